''' <summary>
''' Badge activity, alerts, and the messages and history the pages ask the program to show (the
''' server has no window: they go to the clients' message panel, OnShowErrorMessage).
''' </summary>
Partial Public Class cXPEServer
	''' <summary>How many of a user's latest scans UsersHistoryClicked shows.</summary>
	Friend Const HISTORY_SCANS As Integer = 10

	''' <summary>
	''' The badge activity, newest first, as the activity page shows it: id, user_id, reader_id,
	''' reader_name, door_name ("Auto Exit" for an automatic exit), zone_name (where the scan left
	''' the user), access_granted, name and user_name, badge_no, timestamp (UTC), company_name and
	''' company, the user's telephone, telephone_cell, employee_no, first_name, last_name, mi,
	''' auto_exit (0 or 1), then one column per UDF of lstVisibleUDFs, named as it is, with the user's
	''' value. sWhere filters over these columns; iLimit rows (-1: all) from iOffset.
	''' </summary>
	Public Function GetBadgeActivityDataTable(ByVal iLimit As Integer, ByVal iOffset As Integer, ByVal sWhere As String, ByVal lstVisibleUDFs As List(Of UDFData)) As DataTable
		Dim lstUDFs As List(Of UDFData) = If(lstVisibleUDFs, New List(Of UDFData))
		Dim sUDFs As String = String.Concat(lstUDFs.Select(Function(u, i) ", (SELECT value FROM users_udfs v WHERE v.user_id = a.user_id AND v.udf_id = @p" & (i + 2) & " AND v.deleted_at IS NULL) AS udf" & i))
		Dim dt As DataTable = Query("SELECT * FROM (SELECT a.id, a.user_id, a.reader_id, a.reader_name, CASE WHEN a.auto_exit THEN 'Auto Exit' ELSE a.door_name END AS door_name," &
			" a.zone_end_name AS zone_name, a.entry_granted AS access_granted, a.user_name AS name, a.user_name, a.badge_no, a.timestamp, c.name AS company_name, c.name AS company," &
			" u.telephone, u.telephone_cell, u.employee_no, u.first_name, u.last_name, u.mi, CAST(IFNULL(a.auto_exit, 0) AS INTEGER) AS auto_exit" & sUDFs &
			" FROM badge_activities a LEFT JOIN users u ON u.id = a.user_id LEFT JOIN companies c ON c.id = u.company_id WHERE a.deleted_at IS NULL)" & WhereOf(sWhere) &
			" ORDER BY timestamp DESC, id DESC LIMIT @p0 OFFSET @p1", {CObj(If(iLimit < 0, -1, iLimit)), Math.Max(iOffset, 0)}.Concat(lstUDFs.Select(Function(u) CObj(u.id))).ToArray)
		For i As Integer = 0 To lstUDFs.Count - 1
			If Not dt.Columns.Contains(lstUDFs(i).name) Then dt.Columns("udf" & i).ColumnName = lstUDFs(i).name
		Next
		dt.TableName = "badge_activities"
		Return dt
	End Function

	''' <summary>The alerts, newest first, iLimit of them (-1: all) from iOffset.</summary>
	Public Function GetAlerts(ByVal iLimit As Integer, ByVal iOffset As Integer, ByRef sErr As String) As List(Of AlertData)
		Return ReadRecords(GetType(AlertData), "SELECT * FROM alerts WHERE deleted_at IS NULL ORDER BY timestamp DESC, id DESC LIMIT @p0 OFFSET @p1", If(iLimit < 0, -1, iLimit), Math.Max(iOffset, 0)).Cast(Of AlertData).ToList
	End Function

	''' <summary>Sets the acknowledged flag of the alert iAlertID (-1: of every alert); False when there is no such alert.</summary>
	Public Function UpdateAlerts(ByVal bAcknowledged As Boolean, ByVal iAlertID As Integer) As Boolean
		Return Execute("UPDATE alerts SET acknowledged_flags = @p0 WHERE id = @p1 OR @p1 = -1", If(bAcknowledged, 1, 0), iAlertID) > 0 OrElse iAlertID = -1
	End Function

	''' <summary>Puts sMsg into the clients' message panel.</summary>
	Public Sub ShowErrorMessage(ByVal sMsg As String) Implements IXPressEntryAPI.ShowErrorMessage
		Publish("OnShowErrorMessage", sMsg)
	End Sub

	''' <summary>Shows the user's latest HISTORY_SCANS scans (local time, reader, door, zone, granted or denied) in the clients' message panel.</summary>
	Public Sub UsersHistoryClicked(ByVal sUserID As String) Implements IXPressEntryAPI.UsersHistoryClicked
		Dim user As UserData = GetRecord(GetType(UserData), CInt(sUserID))
		If user Is Nothing Then Throw New ArgumentException("There is no user with id " & sUserID)
		Dim lstLines As List(Of String) = ReadRecords(GetType(BadgeActivityData), "SELECT * FROM badge_activities WHERE user_id = @p0 AND deleted_at IS NULL ORDER BY timestamp DESC, id DESC LIMIT @p1", user.id, HISTORY_SCANS).Cast(Of ActivityData).Select(
			Function(a) DateTime.SpecifyKind(a.timestamp, DateTimeKind.Utc).ToLocalTime.ToString("yyyy-MM-dd HH:mm:ss") & "  " & a.reader_name & "  " & a.door_name & "  " & a.zone_end_name & "  " & If(a.entry_granted, "granted", "denied: " & a.notes)).ToList
		Publish("OnShowErrorMessage", "History of " & user.full_name & ":" & If(lstLines.Count = 0, " no scans", vbCrLf & String.Join(vbCrLf, lstLines)))
	End Sub
End Class
