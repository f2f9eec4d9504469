''' <summary>
''' Users, badges, visitors, pictures and companies. User queries name users u and roles r, as the
''' callers' filters do; a list of ids goes in as one JSON array parameter (JsonIds).
''' </summary>
Partial Public Class cXPEServer
	''' <summary>The digits of a badge number GetNextBadge makes up when it generates rather than increments.</summary>
	Friend Const GENERATED_BADGE_DIGITS As Integer = 8
	Private Const USERS_FROM As String = " FROM users u LEFT JOIN roles r ON r.id = u.role_id"
	Private ReadOnly m_rnd As New Random

	''' <summary>An id list as the JSON array that "IN (SELECT value FROM json_each(@pN))" reads.</summary>
	Friend Shared Function JsonIds(ByVal lst As IEnumerable(Of Integer)) As String
		Return "[" & String.Join(",", If(lst, {})) & "]"
	End Function

	''' <summary>
	''' SELECT of the users (u, roles r) with their company, host and where they are now (the
	''' names the user's Fill reads); a WHERE over u and r follows it.
	''' </summary>
	Private Shared Function UsersAndRolesSelect() As String
		Dim lstOwn = ColumnsOf(GetType(UserData)).Select(Function(m) m.Name).Except({NameOf(UserData.company_name), NameOf(UserData.host_name), NameOf(UserData.badge_no)})
		Return "SELECT " & String.Join(", ", lstOwn.Select(Function(s) "u.""" & s & """")) &
			", c.name AS company_name, h.last_name || ', ' || h.first_name AS host_name, lz.current_zone_id, z.name AS current_zone, lz.current_zone_timestamp," &
			" lz.last_seen_reader_id, rd.name AS last_seen_reader_name, lz.last_seen_timestamp" & USERS_FROM & " LEFT JOIN companies c ON c.id = u.company_id" &
			" LEFT JOIN users h ON h.id = u.host_id LEFT JOIN users_last_zones lz ON lz.id = u.id LEFT JOIN zones z ON z.id = lz.current_zone_id LEFT JOIN readers rd ON rd.id = lz.last_seen_reader_id"
	End Function

	''' <summary>
	''' The live users sFilter selects (over u and r), only the user iUserID when above 0, by name,
	''' iLimit of them (-1: all) from iOffset; iTotal is how many the filter selects. bIncludeUDFs
	''' fills lUsersUDFs with their live user-defined field values.
	''' </summary>
	Public Function GetUsers(ByVal iLimit As Integer, ByVal iOffset As Integer, ByVal iUserID As Integer, ByRef sErr As String, ByVal sFilter As String, ByRef iTotal As Integer, ByVal bIncludeUDFs As Boolean) As List(Of UserData)
		Dim sFilterSql As String = ToSQLite(sFilter)
		Dim sWhere As String = " WHERE u.deleted_at IS NULL" & If(iUserID > 0, " AND u.id = @p0", "") & If(sFilterSql = "", "", " AND (" & sFilterSql & ")")
		iTotal = CInt(Query("SELECT COUNT(*)" & USERS_FROM & sWhere, iUserID).Rows(0)(0))
		Dim lst As List(Of UserData) = ReadRecords(GetType(UserData), UsersAndRolesSelect() & sWhere & " ORDER BY u.last_name, u.first_name, u.id LIMIT @p1 OFFSET @p2",
			iUserID, If(iLimit < 0, -1, iLimit), Math.Max(iOffset, 0)).Cast(Of UserData).ToList
		If bIncludeUDFs Then
			Dim lstValues As List(Of UsersUDFsData) = ReadRecords(GetType(UsersUDFsData), "SELECT * FROM users_udfs WHERE deleted_at IS NULL AND user_id IN (SELECT value FROM json_each(@p0)) ORDER BY id",
				JsonIds(lst.Select(Function(u) u.id))).Cast(Of UsersUDFsData).ToList
			lst.ForEach(Sub(u) u.lUsersUDFs = lstValues.Where(Function(v) v.user_id = u.id).ToList)
		End If
		Return lst
	End Function

	''' <summary>
	''' The page iPage (of iLimit users) of the users sFilter selects, with the user iUserID (one just
	''' added) at its end when the filter selects it but the page does not hold it.
	''' </summary>
	Public Function GetUsersWithIncrement(ByVal iUserID As Integer, ByVal iLimit As Integer, ByVal iPage As Integer, ByVal sFilter As String, ByRef iTotal As Integer, ByRef sErr As String) As List(Of UserData)
		Dim lst As List(Of UserData) = GetUsers(iLimit, Math.Max(iPage, 0) * iLimit, -1, sErr, sFilter, iTotal, False)
		If iUserID > 0 AndAlso Not lst.Any(Function(u) u.id = iUserID) Then lst.AddRange(GetUsers(1, 0, iUserID, sErr, sFilter, 0, False))
		Return lst
	End Function

	''' <summary>The live badges, of the badge type iBadgeTypeID and the user iUserID when above 0, by number, iLimit of them (-1: all), with their type's name.</summary>
	Public Function GetBadges(ByVal iLimit As Integer, ByVal iBadgeTypeID As Integer, ByVal iUserID As Integer, ByRef sErr As String) As List(Of BadgeData)
		Dim lst As List(Of BadgeData) = ReadRecords(GetType(BadgeData), "SELECT * FROM badges WHERE deleted_at IS NULL AND (@p0 < 1 OR badge_type_id = @p0) AND (@p1 < 1 OR user_id = @p1) ORDER BY badge_no LIMIT @p2",
			iBadgeTypeID, iUserID, If(iLimit < 0, -1, iLimit)).Cast(Of BadgeData).ToList
		Dim dicTypes As Dictionary(Of Integer, String) = Query("SELECT id, name FROM badge_types").Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r("id")), Function(r) CStr(If(IsDBNull(r("name")), "", r("name"))))
		lst.ForEach(Sub(b) b.badge_type_name = If(dicTypes.ContainsKey(b.badge_type_id), dicTypes(b.badge_type_id), ""))
		Return lst
	End Function

	''' <summary>
	''' The next badge number by the settings: with AutoIncrementBadge one more than the highest live
	''' number (hexadecimal with AutoGenerateHex, else decimal; as wide as that number), else with
	''' AutoGenerateHex or AutoGenerateDecimal an unused random number of GENERATED_BADGE_DIGITS
	''' digits; "" when none is set.
	''' </summary>
	Public Function GetNextBadge() As String Implements IXPressEntryAPI.GetNextBadge
		Dim settings As cSettingsVariables = GetSettings("")
		Dim bHex As Boolean = settings.AutoGenerateHex
		Dim style As Globalization.NumberStyles = If(bHex, Globalization.NumberStyles.AllowHexSpecifier, Globalization.NumberStyles.None)
		If settings.AutoIncrementBadge Then
			Dim lMax As Long = 0, iWidth As Integer = 1
			For Each dr As DataRow In Query("SELECT badge_no FROM badges WHERE deleted_at IS NULL AND badge_no <> '' AND badge_no NOT GLOB @p0", If(bHex, "*[^0-9A-Fa-f]*", "*[^0-9]*")).Rows
				Dim lNo As Long
				If Long.TryParse(CStr(dr(0)), style, Nothing, lNo) AndAlso lNo >= lMax Then
					lMax = lNo
					iWidth = CStr(dr(0)).Length
				End If
			Next
			Return (lMax + 1).ToString(If(bHex, "X", "D") & iWidth)
		ElseIf bHex OrElse settings.AutoGenerateDecimal Then
			Dim sNo As String
			Do
				Dim lNo As Long = CLng(Math.Floor(m_rnd.NextDouble * (If(bHex, 16.0, 10.0) ^ GENERATED_BADGE_DIGITS)))
				sNo = lNo.ToString(If(bHex, "X", "D") & GENERATED_BADGE_DIGITS)
			Loop While CInt(Query("SELECT COUNT(*) FROM badges WHERE deleted_at IS NULL AND badge_no = @p0", sNo).Rows(0)(0)) > 0
			Return sNo
		End If
		Return ""
	End Function

	''' <summary>
	''' Saves the badge (iBadgeID its id) and tells the clients, or with bDelete marks the badge with
	''' badge.id deleted. A number another live badge has is refused with sErr "Duplicate badge".
	''' </summary>
	Public Function SaveOrUpdateBadge(ByVal badge As BadgeData, ByRef sErr As String, ByVal bDelete As Boolean, ByRef iBadgeID As Integer) As Boolean
		If bDelete Then Return DeleteDataObject(ApplicationDataTypes.BadgeData, badge.id, sErr)
		If CInt(Query("SELECT COUNT(*) FROM badges WHERE deleted_at IS NULL AND badge_no = @p0 AND id <> @p1", If(badge.badge_no, ""), badge.id).Rows(0)(0)) > 0 Then
			sErr = "Duplicate badge"
			Return False
		End If
		UpdateOrCreateDataObject(badge, sErr)
		iBadgeID = badge.id
		Return True
	End Function

	''' <summary>The live badges of a temporary badge type: id, user_id, badge_no, badge_type_name, and user_name, the user it is lent to ("" when free).</summary>
	Public Function GetTempBadges(ByRef sErr As String) As DataTable
		Dim dt As DataTable = Query("SELECT b.id, b.user_id, b.badge_no, t.name AS badge_type_name, IFNULL(u.last_name || ', ' || u.first_name, '') AS user_name FROM badges b" &
			" JOIN badge_types t ON t.id = b.badge_type_id LEFT JOIN users u ON u.id = b.user_id AND u.deleted_at IS NULL WHERE b.deleted_at IS NULL AND t.temporary = 1 ORDER BY b.badge_no")
		dt.TableName = "badges"
		Return dt
	End Function

	''' <summary>Lends the live badge iBadgeID to the live user iUserID, or with iUserID -1 takes it back; the clients get the badge.</summary>
	Public Function SetTempBadgeToUser(ByVal iUserID As Integer, ByVal iBadgeID As Integer, ByRef sErr As String) As Boolean
		If iUserID <> -1 AndAlso CInt(Query("SELECT COUNT(*) FROM users WHERE id = @p0 AND deleted_at IS NULL", iUserID).Rows(0)(0)) = 0 Then
			sErr = "There is no user with id " & iUserID
			Return False
		End If
		If Execute("UPDATE badges SET user_id = @p0 WHERE id = @p1 AND deleted_at IS NULL", iUserID, iBadgeID) = 0 Then
			sErr = "There is no badge with id " & iBadgeID
			Return False
		End If
		Return Changed(GetType(BadgeData), iBadgeID, "DataObjectsChanged", sErr)
	End Function

	''' <summary>
	''' Checks in a visitor of the host iUserID: a new user (is_visitor, host_id, start_date now)
	''' named sFirstName sLastName, given the badge iBadgeID. vd is the visitor.
	''' </summary>
	Public Function AddVisitorToUser(ByVal iUserID As Integer, ByVal sFirstName As String, ByVal sLastName As String, ByVal iBadgeID As Integer, ByRef vd As VisitorData, ByRef sErr As String) As Boolean
		Dim host As UserData = GetRecord(GetType(UserData), iUserID)
		If host Is Nothing OrElse Not String.IsNullOrEmpty(host.deleted_at) Then
			sErr = "There is no host with id " & iUserID
			Return False
		End If
		Dim visitor As New VisitorData With {.first_name = sFirstName, .last_name = sLastName, .is_visitor = True, .host_id = iUserID, .start_date = Date.UtcNow}
		UpdateOrCreateDataObject(visitor, sErr)
		If Not SetTempBadgeToUser(visitor.id, iBadgeID, sErr) Then Return False
		vd = visitor
		Return True
	End Function

	''' <summary>Checks out the visitor iUserID: the user is marked deleted and the badges lent to it are free again.</summary>
	Public Function DeleteVisitor(ByVal iUserID As Integer, ByRef sErr As String) As Boolean
		Dim visitor As UserData = GetRecord(GetType(UserData), iUserID)
		If visitor Is Nothing OrElse Not visitor.is_visitor Then
			sErr = "There is no visitor with id " & iUserID
			Return False
		End If
		For Each dr As DataRow In Query("SELECT id FROM badges WHERE user_id = @p0 AND deleted_at IS NULL", iUserID).Rows
			If Not SetTempBadgeToUser(-1, CInt(dr("id")), sErr) Then Return False
		Next
		Return DeleteDataObject(ApplicationDataTypes.UserData, iUserID, sErr)
	End Function

	''' <summary>
	''' The pictures of the users lstUserIDs (their picture_id) and the pictures lstPictureIDs, each
	''' with the user it shows in user_id, with only the sizes asked for.
	''' </summary>
	Public Function GetPictures(ByVal lstUserIDs As List(Of Integer), ByVal lstPictureIDs As List(Of Integer), ByVal bPicture As Boolean, ByVal bThumbnail As Boolean, ByVal bTiny As Boolean, ByRef sErr As String) As List(Of PictureData) Implements IXPressEntryAPI.GetPictures
		Return ReadRecords(GetType(PictureData), "SELECT p.id, p.external_id, p.deleted_at, IFNULL(u.id, p.user_id) AS user_id, p.picture_size, p.thumbnails_created," &
			" CASE WHEN @p2 THEN p.picture END AS picture, CASE WHEN @p3 THEN p.thumbnail END AS thumbnail, CASE WHEN @p4 THEN p.tiny END AS tiny" &
			" FROM pictures p LEFT JOIN users u ON u.picture_id = p.id AND u.deleted_at IS NULL WHERE p.deleted_at IS NULL" &
			" AND (p.id IN (SELECT value FROM json_each(@p1)) OR u.id IN (SELECT value FROM json_each(@p0))) ORDER BY p.id",
			JsonIds(lstUserIDs), JsonIds(lstPictureIDs), bPicture, bThumbnail, bTiny).Cast(Of PictureData).ToList
	End Function

	''' <summary>The live companies by name.</summary>
	Public Function GetCompanies(ByRef sErr As String) As List(Of CompanyData) Implements IXPressEntryAPI.GetCompanies
		Return FindDataObjects(ApplicationDataTypes.CompanyData, "deleted_at IS NULL").Cast(Of CompanyData).ToList
	End Function
End Class
