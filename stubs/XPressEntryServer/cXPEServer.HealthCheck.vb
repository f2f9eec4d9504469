''' <summary>
''' The health check questionnaire: its fields (activity_form_fields: name, prompt) and the answers
''' given at scans (activity_form_field_values: the badge activity, the field, the value). No
''' model of 002 holds them, so the server keeps these two tables itself; a handheld's scan
''' (scan --answer NAME=VALUE) answers a field, which is made when it is new.
''' </summary>
Partial Public Class cXPEServer
	Private m_bFormTables As Boolean

	''' <summary>Makes the questionnaire's two tables when they are missing.</summary>
	Private Sub MakeFormTables()
		If m_bFormTables Then Return
		Execute("CREATE TABLE IF NOT EXISTS activity_form_fields (id INTEGER PRIMARY KEY AUTOINCREMENT, created_at DATETIME DEFAULT CURRENT_TIMESTAMP, deleted_at TEXT, name TEXT COLLATE NOCASE, prompt TEXT)")
		Execute("CREATE TABLE IF NOT EXISTS activity_form_field_values (id INTEGER PRIMARY KEY AUTOINCREMENT, created_at DATETIME DEFAULT CURRENT_TIMESTAMP, deleted_at TEXT, " &
			"badge_activity_id INTEGER, activity_form_field_id INTEGER, value TEXT)")
		m_bFormTables = True
	End Sub

	''' <summary>Keeps the answers a scan brought (field name to value) with its badge activity, and the time in the user's last_form_field_response.</summary>
	Friend Sub SaveFormAnswers(ByVal act As ActivityData, ByVal dicAnswers As Dictionary(Of String, String))
		MakeFormTables()
		For Each kv In dicAnswers
			If CInt(Query("SELECT COUNT(*) FROM activity_form_fields WHERE name = @p0 AND deleted_at IS NULL", kv.Key).Rows(0)(0)) = 0 Then Execute("INSERT INTO activity_form_fields (name, prompt) VALUES (@p0, @p0)", kv.Key)
			Execute("INSERT INTO activity_form_field_values (badge_activity_id, activity_form_field_id, value) SELECT @p0, id, @p2 FROM activity_form_fields WHERE name = @p1 AND deleted_at IS NULL", act.id, kv.Key, kv.Value)
		Next
		If dicAnswers.Count > 0 Then Execute("UPDATE users SET last_form_field_response = @p0 WHERE id = @p1", act.timestamp, act.user_id)
	End Sub

	''' <summary>The fields, one row each: id, name, prompt; the deleted ones too with bShowDeleted.</summary>
	Public Function GetActivityFormFields(ByVal bShowDeleted As Boolean, ByRef sErr As String) As DataTable Implements IXPressEntryHealthCheck.GetActivityFormFields
		MakeFormTables()
		Return Query("SELECT id, name, prompt FROM activity_form_fields WHERE @p0 OR deleted_at IS NULL ORDER BY id", bShowDeleted)
	End Function

	''' <summary>
	''' The scans that answered the questionnaire, newest first, one row each: user_id, timestamp
	''' (UTC), last_name, first_name, company_name, reader_name, then the answer to each field of
	''' lstFieldIDs in that order (activity_form_field_ID). dFrom to dTo (both Date.MinValue: any
	''' time), the user, company and reader (-1: any) and bAccessGrantedOnly narrow it; deleted scans
	''' and users only show with bShowDeleted.
	''' </summary>
	Public Function GetHealthCheckHistory(ByVal lstFieldIDs As List(Of Integer), ByRef sErr As String, ByVal dTo As Date, ByVal dFrom As Date, ByVal iUserID As Integer, ByVal iCompanyID As Integer, ByVal iReaderID As Integer, ByVal bAccessGrantedOnly As Boolean, ByVal bShowDeleted As Boolean) As DataTable Implements IXPressEntryHealthCheck.GetHealthCheckHistory
		MakeFormTables()
		lstFieldIDs = If(lstFieldIDs, New List(Of Integer))
		Dim bAnyTime As Boolean = dTo = Date.MinValue AndAlso dFrom = Date.MinValue
		Dim dt As DataTable = Query("SELECT a.user_id, a.timestamp, u.last_name, u.first_name, c.name AS company_name, a.reader_name" &
			String.Concat(lstFieldIDs.Select(Function(iID, i) ", (SELECT v.value FROM activity_form_field_values v WHERE v.badge_activity_id = a.id AND v.activity_form_field_id = @p" & (i + 8) &
				" AND v.deleted_at IS NULL ORDER BY v.id DESC LIMIT 1) AS activity_form_field_" & iID)) &
			" FROM badge_activities a LEFT JOIN users u ON u.id = a.user_id LEFT JOIN companies c ON c.id = u.company_id" &
			" WHERE EXISTS (SELECT 1 FROM activity_form_field_values v WHERE v.badge_activity_id = a.id AND v.deleted_at IS NULL) AND (@p0 OR a.timestamp BETWEEN @p1 AND @p2)" &
			" AND (@p3 < 1 OR a.user_id = @p3) AND (@p4 < 1 OR u.company_id = @p4) AND (@p5 < 1 OR a.reader_id = @p5) AND (NOT @p6 OR a.entry_granted)" &
			" AND (@p7 OR (a.deleted_at IS NULL AND u.deleted_at IS NULL)) ORDER BY a.timestamp DESC, a.id DESC",
			{CObj(bAnyTime), dFrom, dTo, iUserID, iCompanyID, iReaderID, bAccessGrantedOnly, bShowDeleted}.Concat(lstFieldIDs.Cast(Of Object)).ToArray)
		dt.TableName = "health_check_history"
		Return dt
	End Function
End Class
