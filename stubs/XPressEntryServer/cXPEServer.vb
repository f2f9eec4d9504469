Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' Stand-in for the XPressEntry server: the API the client calls, answered from one SQLite file.
''' Every Public method of this class can be called over the wire (cServerHost) by a logged-in
''' client; the rest is Friend or Private. The class is split by area:
''' cXPEServer.vb (this file) the database: tables of the models, SQL helpers, records in and out;
''' .Data.vb the generic data calls; .Session.vb log-in, settings and the feed of changes;
''' .People.vb users, badges, visitors, pictures, companies; .Activity.vb activity and alerts;
''' .Muster.vb; .Occupancy.vb zones, doors and occupants; .Alarms.vb; .Readers.vb readers and the
''' RFID reader commands; .HealthCheck.vb the questionnaire.
''' </summary>
Partial Public Class cXPEServer
	Implements IXPressEntryAPI, IXPressEntryMusterAPI, IXPressEntryHealthCheck

	Public Event OnUpdateUIFromRFIDReaderChanges(ByVal iConnectionStatus As Integer, ByVal localId As Integer) Implements IXPressEntryAPI.OnUpdateUIFromRFIDReaderChanges

	''' <summary>Written into SQLite as text that sorts and compares as SQL Server dates do.</summary>
	Friend Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss.fff"
	Private Shared ReadOnly s_SimpleTypes As Type() = {GetType(String), GetType(Integer), GetType(Long), GetType(Short), GetType(Byte), GetType(Double), GetType(Single), GetType(Decimal), GetType(Boolean), GetType(Date), GetType(Byte())}
	Private Shared ReadOnly s_dicColumns As New Dictionary(Of Type, List(Of MemberInfo))

	Private ReadOnly m_con As SqliteConnection
	''' <summary>The name the server reports to clients, which they compare with their certificate identity.</summary>
	Friend ReadOnly Identity As String

	''' <summary>
	''' Opens (or creates) DIR/xpressentry.db and makes the tables. A new database gets the admin
	''' role, the user admin with sAdminPassword, and the default settings.
	''' </summary>
	Public Sub New(ByVal sDataDir As String, ByVal sAdminPassword As String, ByVal sIdentity As String)
		Identity = sIdentity
		Dim sFile As String = Path.Combine(sDataDir, "xpressentry.db")
		Dim bNew As Boolean = Not File.Exists(sFile)
		If bNew AndAlso String.IsNullOrEmpty(sAdminPassword) Then Throw New ArgumentException("A new data folder needs --admin-password")
		Directory.CreateDirectory(sDataDir)
		m_con = New SqliteConnection("Data Source=" & sFile & ";Version=3")
		m_con.Open()
		CreateTables()
		If bNew Then Seed(sAdminPassword)
	End Sub

	''' <summary>Closes the database.</summary>
	Friend Sub Close()
		m_con.Close()
	End Sub

	''' <summary>The model types of 002 that have a table (ParentTable); several may share one (users).</summary>
	Friend Shared Function ModelTypes() As IEnumerable(Of Type)
		Return GetType(BaseData).Assembly.GetTypes.Where(Function(t) t.IsSubclassOf(GetType(BaseData)) AndAlso ParentTableAttribute.GetFor(t) IsNot Nothing)
	End Function

	''' <summary>The table of a model type, e.g. "users" for UserData.</summary>
	Friend Shared Function TableOf(ByVal t As Type) As String
		Dim pt As ParentTableAttribute = ParentTableAttribute.GetFor(t)
		If pt Is Nothing Then Throw New ArgumentException("The stand-in keeps no table for " & t.Name)
		Return pt.TableName
	End Function

	''' <summary>The model type of adt.</summary>
	Friend Shared Function ModelTypeOf(ByVal adt As ApplicationDataTypes) As Type
		Dim t As Type = BaseData.GetTypeFromApplicationDataType(adt)
		If t Is Nothing Then Throw New ArgumentException("There are no records of the type " & adt.ToString)
		Return t
	End Function

	''' <summary>
	''' The members of t stored as columns: its DataMember fields and properties of a simple type
	''' (or a Nullable of one). A password travels to be hashed, never to be kept.
	''' </summary>
	Friend Shared Function ColumnsOf(ByVal t As Type) As List(Of MemberInfo)
		SyncLock s_dicColumns
			If Not s_dicColumns.ContainsKey(t) Then
				s_dicColumns(t) = t.GetMembers(BindingFlags.Public Or BindingFlags.Instance).Where(
					Function(m) m.IsDefined(GetType(DataMemberAttribute), True) AndAlso s_SimpleTypes.Contains(StoredType(m)) AndAlso
						m.Name <> NameOf(UserData.new_password) AndAlso m.Name <> NameOf(UserData.update_password)).ToList
			End If
			Return s_dicColumns(t)
		End SyncLock
	End Function

	Private Shared Function StoredType(ByVal m As MemberInfo) As Type
		Dim t As Type = If(TypeOf m Is FieldInfo, DirectCast(m, FieldInfo).FieldType, If(TypeOf m Is PropertyInfo, DirectCast(m, PropertyInfo).PropertyType, GetType(Void)))
		Return If(Nullable.GetUnderlyingType(t), t)
	End Function

	Private Shared Function SqlTypeOf(ByVal t As Type) As String
		Select Case t
			Case GetType(String) : Return "TEXT COLLATE NOCASE"
			Case GetType(Boolean) : Return "BOOLEAN"
			Case GetType(Date) : Return "DATETIME"
			Case GetType(Byte()) : Return "BLOB"
			Case GetType(Double), GetType(Single) : Return "REAL"
			Case GetType(Decimal) : Return "NUMERIC"
			Case Else : Return "INTEGER"
		End Select
	End Function

	''' <summary>
	''' One table per ParentTable with id and created_at, one column per stored member of the types
	''' that use it; columns a model gained since are added. Text compares without case, as on SQL
	''' Server. users keeps the password hash besides, muster_activities the muster they were filed under.
	''' </summary>
	Private Sub CreateTables()
		For Each grp In ModelTypes().GroupBy(Function(t) TableOf(t))
			Execute("CREATE TABLE IF NOT EXISTS """ & grp.Key & """ (id INTEGER PRIMARY KEY AUTOINCREMENT, created_at DATETIME DEFAULT CURRENT_TIMESTAMP)")
			Dim dicNew As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
			For Each m As MemberInfo In grp.SelectMany(Function(t) ColumnsOf(t))
				dicNew(m.Name) = SqlTypeOf(StoredType(m))
			Next
			If grp.Key = "users" Then dicNew("password_hash") = "TEXT"
			If grp.Key = "muster_activities" Then dicNew("muster_id") = "INTEGER"
			For Each dr As DataRow In Query("PRAGMA table_info(""" & grp.Key & """)").Rows
				dicNew.Remove(CStr(dr("name")))
			Next
			For Each kv In dicNew
				Execute("ALTER TABLE """ & grp.Key & """ ADD COLUMN """ & kv.Key & """ " & kv.Value)
			Next
		Next
		Execute("CREATE TABLE IF NOT EXISTS settings (name TEXT PRIMARY KEY, value TEXT)")
	End Sub

	''' <summary>The admin role and user, and the settings at their defaults.</summary>
	Private Sub Seed(ByVal sAdminPassword As String)
		Dim role As New RoleData With {.name = "Administrator", .is_admin = True, .can_login_guard_app = True, .can_edit_records = True,
			.can_view_records = True, .can_print_badges = True, .can_set_badge_status = True}
		SaveRecord(role)
		SaveRecord(New UserData With {.first_name = "System", .last_name = "Administrator", .login = "admin", .role_id = role.id,
			.update_password = True, .new_password = sAdminPassword})
		SaveSettings(New cSettingsVariables)
	End Sub

	Private Function NewCommand(ByVal sSql As String, ByVal aValues() As Object) As SqliteCommand
		Dim cmd As New SqliteCommand(sSql, m_con)
		For i As Integer = 0 To aValues.Length - 1
			cmd.Parameters.AddWithValue("@p" & i, ToDb(aValues(i)))
		Next
		Return cmd
	End Function

	''' <summary>Runs sSql with aValues as @p0, @p1...; the rows it changed.</summary>
	Friend Function Execute(ByVal sSql As String, ByVal ParamArray aValues() As Object) As Integer
		Using cmd As SqliteCommand = NewCommand(sSql, aValues)
			Return cmd.ExecuteNonQuery
		End Using
	End Function

	''' <summary>The rows of sSql with aValues as @p0, @p1...</summary>
	Friend Function Query(ByVal sSql As String, ByVal ParamArray aValues() As Object) As DataTable
		Using cmd As SqliteCommand = NewCommand(sSql, aValues), rd As SqliteDataReader = cmd.ExecuteReader
			Dim dt As New DataTable
			dt.Load(rd)
			Return dt
		End Using
	End Function

	''' <summary>The records of type t that sSql selects, each made by the model's own Fill.</summary>
	Friend Function ReadRecords(ByVal t As Type, ByVal sSql As String, ByVal ParamArray aValues() As Object) As List(Of BaseData)
		Return Query(sSql, aValues).Rows.Cast(Of DataRow).Select(
			Function(dr)
				Dim bd As BaseData = Activator.CreateInstance(t)
				bd.Fill(dr)
				Return bd
			End Function).ToList
	End Function

	''' <summary>The record of type t with id iID, deleted or not; Nothing when there is none.</summary>
	Friend Function GetRecord(ByVal t As Type, ByVal iID As Integer) As BaseData
		Return ReadRecords(t, SelectAllFrom(t) & " WHERE id = @p0", iID).FirstOrDefault
	End Function

	''' <summary>
	''' Writes bd's stored members into its table: updates the row with its id, or creates one (with
	''' that id when it has one, so a user's last zone keeps the user's id) and sets bd.id. A user
	''' whose password is to change gets its hash.
	''' </summary>
	Friend Sub SaveRecord(ByVal bd As BaseData)
		Dim sTable As String = TableOf(bd.GetType)
		Dim lstCols As List(Of MemberInfo) = ColumnsOf(bd.GetType).Where(Function(m) m.Name <> NameOf(BaseData.id)).ToList
		Dim lstValues As List(Of Object) = lstCols.Select(Function(m) ValueOf(m, bd)).ToList
		Dim sNames As String = String.Join(", ", lstCols.Select(Function(m) """" & m.Name & """"))
		Dim sParams As String = String.Join(", ", lstCols.Select(Function(m, i) "@p" & i))
		Dim sSet As String = String.Join(", ", lstCols.Select(Function(m, i) """" & m.Name & """ = @p" & i))
		If bd.id > 0 AndAlso Execute("UPDATE """ & sTable & """ SET " & sSet & " WHERE id = @p" & lstCols.Count, lstValues.Concat({bd.id}).ToArray) > 0 Then
		ElseIf bd.id > 0 Then
			Execute("INSERT INTO """ & sTable & """ (" & sNames & ", id) VALUES (" & sParams & ", @p" & lstCols.Count & ")", lstValues.Concat({bd.id}).ToArray)
		Else
			Execute("INSERT INTO """ & sTable & """ (" & sNames & ") VALUES (" & sParams & ")", lstValues.ToArray)
			bd.id = CInt(Query("SELECT last_insert_rowid()").Rows(0)(0))
		End If
		Dim ud As UserData = TryCast(bd, UserData)
		If ud IsNot Nothing AndAlso ud.update_password Then Execute("UPDATE users SET password_hash = @p0 WHERE id = @p1", HashPassword(If(ud.new_password, "")), ud.id)
	End Sub

	''' <summary>A member's value as its column keeps it; a live record's deleted_at is NULL, never "".</summary>
	Private Shared Function ValueOf(ByVal m As MemberInfo, ByVal bd As BaseData) As Object
		Dim o As Object = If(TypeOf m Is FieldInfo, DirectCast(m, FieldInfo).GetValue(bd), DirectCast(m, PropertyInfo).GetValue(bd))
		If m.Name = NameOf(BaseData.deleted_at) AndAlso String.IsNullOrEmpty(CStr(o)) Then Return Nothing
		Return o
	End Function

	Private Shared Function ToDb(ByVal o As Object) As Object
		If o Is Nothing Then Return DBNull.Value
		If TypeOf o Is Date Then Return CDate(o).ToString(DATE_FORMAT, Globalization.CultureInfo.InvariantCulture)
		If TypeOf o Is Decimal Then Return CDbl(o)
		If TypeOf o Is Boolean Then Return If(CBool(o), 1, 0)
		Return o
	End Function

	''' <summary>Now (UTC) as a date column keeps it.</summary>
	Friend Shared Function NowText() As String
		Return Date.UtcNow.ToString(DATE_FORMAT, Globalization.CultureInfo.InvariantCulture)
	End Function

	''' <summary>
	''' The callers' filters and orders are SQL Server fragments; this turns the few SQL Server forms
	''' in them into SQLite, outside their string literals: + between operands becomes ||, ISNULL(
	''' IFNULL(, SELECT TOP 1 SELECT (a scalar subquery takes its first row anyway); a leading WHERE
	''' goes.
	''' </summary>
	Friend Shared Function ToSQLite(ByVal sSql As String) As String
		If String.IsNullOrWhiteSpace(sSql) Then Return ""
		Dim s As String = Regex.Replace(sSql, "'(?:[^']|'')*'?|[^']+",
			Function(m) If(m.Value.StartsWith("'"), m.Value,
				Regex.Replace(Regex.Replace(m.Value.Replace("+", "||"), "\bISNULL\s*\(", "IFNULL(", RegexOptions.IgnoreCase), "\bSELECT\s+TOP\s+1\b", "SELECT", RegexOptions.IgnoreCase)))
		Return Regex.Replace(s, "^\s*WHERE\b", "", RegexOptions.IgnoreCase).Trim
	End Function

	''' <summary>" WHERE filter" of a caller's filter, or "".</summary>
	Friend Shared Function WhereOf(ByVal sFilter As String) As String
		Dim s As String = ToSQLite(sFilter)
		Return If(s = "", "", " WHERE " & s)
	End Function

	''' <summary>Salted SHA-256: salt and hash, Base64, joined by ':'.</summary>
	Private Shared Function HashPassword(ByVal sPassword As String, Optional ByVal abSalt As Byte() = Nothing) As String
		If abSalt Is Nothing Then
			abSalt = New Byte(15) {}
			Using rng As RandomNumberGenerator = RandomNumberGenerator.Create
				rng.GetBytes(abSalt)
			End Using
		End If
		Using sha As SHA256 = SHA256.Create
			Return Convert.ToBase64String(abSalt) & ":" & Convert.ToBase64String(sha.ComputeHash(abSalt.Concat(Encoding.UTF8.GetBytes(sPassword)).ToArray))
		End Using
	End Function

	Private Shared Function PasswordMatches(ByVal sPassword As String, ByVal sStored As String) As Boolean
		If String.IsNullOrEmpty(sStored) OrElse Not sStored.Contains(":") Then Return False
		Return HashPassword(If(sPassword, ""), Convert.FromBase64String(sStored.Split(":"c)(0))) = sStored
	End Function
End Class
