Imports System.Drawing
Imports Newtonsoft.Json
Imports XPressEntry

''' <summary>
''' The core rules the pages rest on: what the logged-in role may do, and the settings as the server
''' sends them.
''' </summary>
Public Class CoreTests
	''' <summary>
	''' Every log-in uses user id 7. cs is optional, so some roles log in without client settings.
	''' </summary>
	Private Shared Function LogIn(ByVal role As RoleData, Optional ByVal cs As ClientSettingsData = Nothing) As Boolean
		LoggedInUser.SetLoggedIn(New LoggedInUserRoleData With {.user = New UserData With {.id = 7}, .role = role, .client_settings = cs})
		' Returns CanLogin, which lets a test check whether the role may log into this app.
		Return LoggedInUser.CanLogin
	End Function

	<Fact>
	Public Sub LoggedInUserAnswersFromTheRoleAndClientSettings()
		' An admin role is expected to log in without can_login_guard_app.
		Assert.True(LogIn(New RoleData With {.is_admin = True}))
		Assert.True(LoggedInUser.IsAdmin AndAlso LoggedInUser.GetAllowUpdateBadge)
		Assert.Equal(7, LoggedInUser.UserID)

		Assert.True(LogIn(New RoleData With {.can_login_guard_app = True, .can_edit_records = True, .can_print_badges = True},
						  New ClientSettingsData With {.enabled_reports = "Activity; Muster;", .activity_columns = "name;badge_no"}))
		' This non-admin role is denied badge updates and badge status even though it can edit
		' records.
		Assert.False(LoggedInUser.IsAdmin OrElse LoggedInUser.CanSetBadgeStatus OrElse LoggedInUser.GetAllowUpdateBadge)
		Assert.True(LoggedInUser.CanEdit AndAlso LoggedInUser.CanPrintBadges)
		Assert.Equal({"Activity", "Muster"}, LoggedInUser.GetEnabledReports)
		Assert.Equal("name;badge_no", LoggedInUser.GetActivityColumns)

		' A role with only handheld rights is refused.
		Assert.False(LogIn(New RoleData With {.can_login_handheld = True, .can_set_badge_status = True}))

		LoggedInUser.ClearLogin()
		Assert.False(LoggedInUser.CanLogin OrElse LoggedInUser.CanEdit OrElse LoggedInUser.IsAdmin)
		Assert.Equal(-1, LoggedInUser.UserID)
		Assert.Equal("", LoggedInUser.GetActivityColumns)
	End Sub

	<Fact>
	Public Sub SettingsTravelAsJsonAndDeserializeHashNamesTheChanges()
		Dim saved As New cSettingsVariables With {.NCZone = "Area", .IPagination = 25, .ShowMaps = True, .OccupantHighlightDuration_1 = 1.5,
			.TileImageSize = New Size(64, 40), .OccupantHighlightColor_2 = Color.FromArgb(10, 20, 30)}
		' The server sends its previous settings carrying the new ones in the hash, with the fields.
		Dim sent As New cSettingsVariables With {.SettingsHash = saved.SerializeHash(), .lstServerUDFs = New List(Of UDFData) From {
			New UDFData With {.name = "B", .display_index = 2}, New UDFData With {.name = "Gone", .display_index = 0, .deleted_at = "2024-01-01"},
			New UDFData With {.name = "A", .display_index = 1}}}
		' The same settings object is used for both calls, so the type names written with Auto are
		' read back.
		Dim js As New JsonSerializerSettings With {.TypeNameHandling = TypeNameHandling.Auto}
		Dim got As cSettingsVariables = JsonConvert.DeserializeObject(Of cSettingsVariables)(JsonConvert.SerializeObject(sent, js), js)

		Dim sHash As String = ""
		' sHash receives the hash that was read. The settings inside it replace the fields.
		Assert.True(got.DeserializeHash(sHash))
		Assert.Equal(saved.SettingsHash, sHash)
		Assert.Equal("Area", got.NCZone)
		Assert.Equal(25, got.IPagination)
		Assert.Equal(1.5, got.OccupantHighlightDuration_1)
		Assert.Equal(New Size(64, 40), got.TileImageSize)
		Assert.Equal(Color.FromArgb(10, 20, 30).ToArgb, got.OccupantHighlightColor_2.ToArgb)
		' The six names set in saved are reported as changed, sorted so the order of the result
		' does not matter.
		Assert.Equal({"IPagination", "NCZone", "OccupantHighlightColor_2", "OccupantHighlightDuration_1", "ShowMaps", "TileImageSize"},
					 got.GetChangedSettings.Keys.Cast(Of String).OrderBy(Function(s) s))
		' "Gone" has deleted_at set and is expected to be left out. The other two come back
		' ordered by display_index, so A comes before B.
		got.LoadUDFs(False)
		Assert.Equal({"A", "B"}, got.lstUDFs.Select(Function(u) u.name))

		' The same settings again change nothing; a hash that does not read is refused.
		Assert.True(got.DeserializeHash(saved.SettingsHash))
		Assert.Empty(got.GetChangedSettings)
		' NCZone as an array does not read, so the call returns False and NCZone keeps "Area".
		Assert.False(got.DeserializeHash("{""NCZone"": [1]}"))
		Assert.Equal("Area", got.NCZone)
	End Sub
End Class
