''' <summary>
''' Log-in, the settings for the clients, and the feed: the numbered list of the server's changes
''' that the clients poll (GET /feed?after=N) and raise as the events of
''' cXPressEntryAPIServiceInterface.
''' </summary>
Partial Public Class cXPEServer
	''' <summary>One change in the feed: the client event it raises (its name) and that event's arguments.</summary>
	Friend Class cFeedItem
		Public seq As Long
		Public name As String
		Public args As Object()
	End Class

	Private Const FEED_KEEP As Integer = 5000
	Private ReadOnly m_lstFeed As New List(Of cFeedItem)
	Private m_lFeedSeq As Long

	''' <summary>
	''' The logged-in user with the role and the client settings (the user's, else the role's), or
	''' Nothing with sErr when the name and password do not match a live user or the role may not
	''' log in (neither admin nor guard application nor handheld).
	''' </summary>
	Public Function Login(ByVal sUsername As String, ByVal sPassword As String, ByVal sAppName As String, ByRef sErr As String) As LoggedInUserRoleData
		Dim dr As DataRow = Query("SELECT * FROM users WHERE login = @p0 AND deleted_at IS NULL", If(sUsername, "")).Rows.Cast(Of DataRow).FirstOrDefault(
			Function(r) PasswordMatches(sPassword, TryCast(r("password_hash"), String)))
		If dr Is Nothing Then
			sErr = "Wrong user name or password"
			Return Nothing
		End If
		Dim user As New UserData(dr)
		Dim role As RoleData = GetRecord(GetType(RoleData), user.role_id)
		If role Is Nothing OrElse Not String.IsNullOrEmpty(role.deleted_at) OrElse Not (role.is_admin OrElse role.can_login_guard_app OrElse role.can_login_handheld) Then
			sErr = "The role of " & sUsername & " may not log in"
			Return Nothing
		End If
		Dim iSettingsID As Integer = If(user.client_settings_id > 0, user.client_settings_id, role.client_settings_id)
		Return New LoggedInUserRoleData With {.user = user, .role = role, .client_settings = If(iSettingsID > 0, GetRecord(GetType(ClientSettingsData), iSettingsID), Nothing)}
	End Function

	''' <summary>The settings as stored, in the fields and in SettingsHash, with every user-defined field in lstServerUDFs.</summary>
	Public Function GetSettings(ByRef sErr As String) As cSettingsVariables
		Dim dic As Dictionary(Of String, String) = Query("SELECT name, value FROM settings").Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("name")), Function(r) CStr(r("value")))
		Dim settings As New cSettingsVariables With {.lstServerUDFs = ReadRecords(GetType(UDFData), "SELECT * FROM udfs ORDER BY display_index").Cast(Of UDFData).ToList}
		settings.DeserializeHash(Newtonsoft.Json.JsonConvert.SerializeObject(dic))
		Return settings
	End Function

	''' <summary>
	''' Stores the settings; the clients get them in OnSettingsSaved as the settings before, carrying
	''' the new ones in SettingsHash, so that DeserializeHash names what changed.
	''' </summary>
	Friend Sub SaveSettings(ByVal settings As cSettingsVariables)
		Dim before As cSettingsVariables = GetSettings("")
		before.SettingsHash = settings.SerializeHash()
		For Each kv In Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(before.SettingsHash)
			Execute("INSERT OR REPLACE INTO settings (name, value) VALUES (@p0, @p1)", kv.Key, kv.Value)
		Next
		Publish("OnSettingsSaved", before)
	End Sub

	''' <summary>Puts one change into the feed: sEvent names the client's event, args are its arguments.</summary>
	Friend Sub Publish(ByVal sEvent As String, ByVal ParamArray args() As Object)
		SyncLock m_lstFeed
			m_lFeedSeq += 1
			m_lstFeed.Add(New cFeedItem With {.seq = m_lFeedSeq, .name = sEvent, .args = args})
			If m_lstFeed.Count > FEED_KEEP Then m_lstFeed.RemoveAt(0)
		End SyncLock
	End Sub

	''' <summary>The last sequence number and the changes after lAfter.</summary>
	Friend Function FeedAfter(ByVal lAfter As Long) As Object
		SyncLock m_lstFeed
			Return New With {.last = m_lFeedSeq, .items = m_lstFeed.Where(Function(f) f.seq > lAfter).ToList}
		End SyncLock
	End Function

	Friend ReadOnly Property FeedSeq As Long
		Get
			SyncLock m_lstFeed
				Return m_lFeedSeq
			End SyncLock
		End Get
	End Property
End Class
