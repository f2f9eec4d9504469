''' <summary>
''' Zones, doors, the occupants of the zones and the activity at them. Where a user is lives in
''' users_last_zones (a row per user, with the user's id); SaveUserLastZones moves users and tells
''' the clients.
''' </summary>
Partial Public Class cXPEServer
	''' <summary>
	''' The users with where they are (the columns UserData.Fill reads into user_occupancy), their
	''' company name and their newest live badge number; u is users, l users_last_zones.
	''' </summary>
	Friend Shared ReadOnly Property UsersSelect As String
		Get
			Return "SELECT " & ColumnList(GetType(UserData), "u", "badge_no", "company_name") & ", l.current_zone_id, z.name AS current_zone, " &
				"l.current_zone_timestamp, l.last_seen_reader_id, rd.name AS last_seen_reader_name, l.last_seen_timestamp, c.name AS company_name, " &
				"(SELECT b.badge_no FROM badges b WHERE b.user_id = u.id AND b.deleted_at IS NULL ORDER BY b.id DESC LIMIT 1) AS badge_no " &
				"FROM users u LEFT JOIN users_last_zones l ON l.id = u.id LEFT JOIN zones z ON z.id = l.current_zone_id " &
				"LEFT JOIN readers rd ON rd.id = l.last_seen_reader_id LEFT JOIN companies c ON c.id = u.company_id"
		End Get
	End Property

	''' <summary>
	''' SELECT * of the table of t; a user comes with its company's name and where it is (as
	''' GetDataObject's callers read company_name, current_zone_id and the last seen reader), through
	''' subqueries so that the callers' filters keep a single table.
	''' </summary>
	Friend Shared Function SelectAllFrom(ByVal t As Type) As String
		If t IsNot GetType(UserData) Then Return "SELECT * FROM """ & TableOf(t) & """"
		Return "SELECT " & ColumnList(t, "users", "company_name") & ", (SELECT c.name FROM companies c WHERE c.id = users.company_id) AS company_name" & String.Concat({"current_zone_id", "current_zone_timestamp", "last_seen_reader_id", "last_seen_timestamp"}.Select(
			Function(s) ", (SELECT l." & s & " FROM users_last_zones l WHERE l.id = users.id) AS " & s)) & " FROM ""users"""
	End Function

	''' <summary>The stored columns of t as sAlias."name", those named in asExcept left out (a query gives them itself).</summary>
	Friend Shared Function ColumnList(ByVal t As Type, ByVal sAlias As String, ByVal ParamArray asExcept() As String) As String
		Return String.Join(", ", ColumnsOf(t).Where(Function(m) Not asExcept.Contains(m.Name)).Select(Function(m) sAlias & ".""" & m.Name & """"))
	End Function

	''' <summary>"@pN, @pN+1, ..." for the values of lst from parameter iFirst on ("NULL" for none); the values go after the others.</summary>
	Friend Shared Function InList(ByVal lst As IEnumerable(Of Integer), ByVal iFirst As Integer) As String
		Return If(lst.Any, String.Join(", ", lst.Select(Function(i, n) "@p" & (iFirst + n))), "NULL")
	End Function

	''' <summary>The name of the record iID of sTable (zones, readers, doors...), or "".</summary>
	Friend Function RecordName(ByVal sTable As String, ByVal iID As Integer) As String
		Dim dt As DataTable = Query("SELECT name FROM """ & sTable & """ WHERE id = @p0", iID)
		Return If(dt.Rows.Count = 0, "", If(TryCast(dt.Rows(0)(0), String), ""))
	End Function

	''' <summary>
	''' Stores where the users now are (a record has the user's id; with ignore_occupancy_update
	''' only the last seen reader and time change), with the zone and reader names, and tells the
	''' clients: OnUserZoneChanged with the records, then OnZoneOccupanciesChanged.
	''' </summary>
	Friend Sub SaveUserLastZones(ByVal lst As List(Of UserLastZoneData))
		For Each ulz As UserLastZoneData In lst
			Dim old As UserLastZoneData = GetRecord(GetType(UserLastZoneData), ulz.id)
			If ulz.ignore_occupancy_update AndAlso old IsNot Nothing Then
				ulz.current_zone_id = old.current_zone_id
				ulz.current_zone_timestamp = old.current_zone_timestamp
			End If
			ulz.current_zone = RecordName("zones", ulz.current_zone_id)
			ulz.last_seen_reader_name = RecordName("readers", ulz.last_seen_reader_id)
			SaveRecord(ulz)
		Next
		Publish("OnUserZoneChanged", lst)
		Publish("OnZoneOccupanciesChanged")
	End Sub

	Public Sub UserLastZoneHasChanged(ByVal lstUserLastZones As List(Of UserLastZoneData)) Implements IXPressEntryAPI.UserLastZoneHasChanged
		SaveUserLastZones(lstUserLastZones)
	End Sub

	''' <summary>The live zones by name, each with the number of live users in it.</summary>
	Public Function GetZones(Optional ByRef sErr As String = "") As List(Of ZoneData) Implements IXPressEntryAPI.GetZones
		Return ReadRecords(GetType(ZoneData), "SELECT " & ColumnList(GetType(ZoneData), "z", "zone_occupancy") & ", (SELECT COUNT(*) FROM users_last_zones l " &
			"JOIN users u ON u.id = l.id WHERE l.current_zone_id = z.id AND u.deleted_at IS NULL) AS zone_occupancy FROM zones z WHERE z.deleted_at IS NULL ORDER BY z.name").Cast(Of ZoneData).ToList
	End Function

	Public Function GetAllDoors(ByRef sErr As String) As List(Of DoorData) Implements IXPressEntryAPI.GetAllDoors
		Return ReadRecords(GetType(DoorData), "SELECT * FROM doors WHERE deleted_at IS NULL ORDER BY name").Cast(Of DoorData).ToList
	End Function

	''' <summary>
	''' The live readers with their status and, as Fill(dr, True) reads them, the user logged in at
	''' the reader (0: none), its inactivity time (0: not watched) and its last sync as text.
	''' </summary>
	Public Function GetReadersForTreeview(ByRef sErr As String) As List(Of ReaderData) Implements IXPressEntryAPI.GetReadersForTreeview
		Dim sLogin As String = "(SELECT {0} FROM reader_activities ra LEFT JOIN users u ON u.id = ra.user_id WHERE ra.reader_id = r.id AND ra.deleted_at IS NULL " &
			"AND ra.logged_in_at IS NOT NULL AND ra.logged_out_at IS NULL ORDER BY ra.logged_in_at DESC LIMIT 1)"
		Dim dt As DataTable = Query("SELECT " & ColumnList(GetType(ReaderData), "r", "current_user_id", "inactivity_time", "last_checked_in_at", "logged_in_user_name") & ", " &
			ReaderStatusColumns & ", IFNULL(" & String.Format(sLogin, "ra.user_id") & ", 0) AS current_user_id, IFNULL(r.inactivity_time, 0) AS inactivity_time, " &
			"IFNULL(s.last_synced_at, '') AS last_checked_in_at, IFNULL(" & String.Format(sLogin, "u.last_name || ', ' || u.first_name") & ", '') AS logged_in_user_name " &
			"FROM readers r LEFT JOIN reader_statuses s ON s.id = r.id WHERE r.deleted_at IS NULL ORDER BY r.name")
		Return dt.Rows.Cast(Of DataRow).Select(Function(dr) New ReaderData(dr, True)).ToList
	End Function

	''' <summary>
	''' The badge activity newer than dMoreRecentThan, newest first, at the zones (entered or left;
	''' -1 among them: everywhere), doors or readers lstIDs as adtNodeType says, whose names, badge
	''' or places contain sFilterText.
	''' </summary>
	Public Function GetBadgeActivity(ByVal adtNodeType As ApplicationDataTypes, ByVal lstIDs As List(Of Integer), ByVal sFilterText As String, ByVal dMoreRecentThan As Date, ByVal iLimit As Integer, ByVal iOffset As Integer, ByRef sErr As String) As List(Of ActivityData) Implements IXPressEntryAPI.GetBadgeActivity
		lstIDs = If(lstIDs, New List(Of Integer))
		Dim sIDs As String = InList(lstIDs, 4)
		Dim sPlace As String
		Select Case adtNodeType
			Case ApplicationDataTypes.ZoneData : sPlace = If(lstIDs.Contains(-1), "1", "(a.zone_start_id IN (" & sIDs & ") OR a.zone_end_id IN (" & sIDs & "))")
			Case ApplicationDataTypes.DoorData : sPlace = "a.door_id IN (" & sIDs & ")"
			Case ApplicationDataTypes.ReaderData : sPlace = "a.reader_id IN (" & sIDs & ")"
			Case Else : Throw New ArgumentException("Badge activity is found by zone, door or reader, not by " & adtNodeType.ToString)
		End Select
		Return ReadRecords(GetType(BadgeActivityData), "SELECT * FROM badge_activities a WHERE a.deleted_at IS NULL AND a.timestamp > @p0 AND " & sPlace & " AND " &
			TextMatch("@p1", "a.user_name", "a.badge_no", "a.reader_name", "a.door_name", "a.zone_start_name", "a.zone_end_name") & " ORDER BY a.timestamp DESC LIMIT @p2 OFFSET @p3",
			{CObj(dMoreRecentThan), If(sFilterText, "").Trim, If(iLimit > 0, iLimit, -1), Math.Max(iOffset, 0)}.Concat(lstIDs.Cast(Of Object)).ToArray).Cast(Of ActivityData).ToList
	End Function

	''' <summary>"(p = '' OR one of the columns contains p)" for the text parameter sParam.</summary>
	Friend Shared Function TextMatch(ByVal sParam As String, ByVal ParamArray asColumns() As String) As String
		Return "(" & sParam & " = ''" & String.Concat(asColumns.Select(Function(c) " OR " & c & " LIKE '%' || " & sParam & " || '%'")) & ")"
	End Function

	''' <summary>The live users now in the zones lstZoneIDs (-1, the tree's "All Zones", is no zone), newest arrival first, sFilter applied.</summary>
	Public Function GetZoneOccupants(ByVal lstZoneIDs As List(Of Integer), ByVal sFilter As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of UserData) Implements IXPressEntryAPI.GetZoneOccupants
		Dim lstIDs As List(Of Integer) = If(lstZoneIDs, New List(Of Integer)).Where(Function(i) i <> -1).ToList
		Dim sWhere As String = ToSQLite(sFilter)
		Return ReadRecords(GetType(UserData), UsersSelect & " WHERE u.deleted_at IS NULL AND l.current_zone_id IN (" & InList(lstIDs, 1) & ")" & If(sWhere = "", "", " AND (" & sWhere & ")") &
			" ORDER BY l.current_zone_timestamp DESC LIMIT @p0", {CObj(If(iMaxRecords > 0, iMaxRecords, -1))}.Concat(lstIDs.Cast(Of Object)).ToArray).Cast(Of UserData).ToList
	End Function
End Class
