''' <summary>
''' The user logged in to this client.
''' </summary>
Public Module modLoggedInUser
	''' <summary>
	''' Who is logged in and what the role and the client settings let them do; nothing is allowed
	''' while no one is logged in.
	''' </summary>
	Public NotInheritable Class LoggedInUser
		Private Shared s_LoggedIn As LoggedInUserRoleData

		''' <summary>Takes the server's answer to the log-in as the logged-in user.</summary>
		Public Shared Sub SetLoggedIn(ByVal loggedInRole As LoggedInUserRoleData)
			s_LoggedIn = loggedInRole
		End Sub

		Public Shared Sub ClearLogin()
			s_LoggedIn = Nothing
		End Sub

		Private Shared Function Role() As RoleData
			Return s_LoggedIn?.role
		End Function

		Private Shared Function Settings() As ClientSettingsData
			Return s_LoggedIn?.client_settings
		End Function

		Public Shared Function IsAdmin() As Boolean
			Return If(Role()?.is_admin, False)
		End Function

		''' <summary>True when the role may log in to this client (an admin always may).</summary>
		Public Shared Function CanLogin() As Boolean
			Return IsAdmin() OrElse If(Role()?.can_login_guard_app, False)
		End Function

		Public Shared Function CanEdit() As Boolean
			Return If(Role()?.can_edit_records, False)
		End Function

		Public Shared Function CanPrintBadges() As Boolean
			Return If(Role()?.can_print_badges, False)
		End Function

		Public Shared Function CanSetBadgeStatus() As Boolean
			Return If(Role()?.can_set_badge_status, False)
		End Function

		''' <summary>The logged-in user's id, -1 when no one is logged in.</summary>
		Public Shared Function UserID() As Integer
			Return If(s_LoggedIn?.user?.id, -1)
		End Function

		''' <summary>True when the user may add and remove badges: as the client settings say, else only an admin.</summary>
		Public Shared Function GetAllowUpdateBadge() As Boolean
			Return If(Settings()?.allow_update_badge, IsAdmin())
		End Function

		''' <summary>True when the badge data fields are shown.</summary>
		Public Shared Function GetBDFDisplay() As Boolean
			Return If(Settings()?.bdf_display, False)
		End Function

		''' <summary>The activity page's visible columns separated by ';' ("": the page's own).</summary>
		Public Shared Function GetActivityColumns() As String
			Return If(Settings()?.activity_columns, "")
		End Function

		''' <summary>The names of the reports the user may run (the client settings list them separated by ';').</summary>
		Public Shared Function GetEnabledReports() As List(Of String)
			Return If(Settings()?.enabled_reports, "").Split(";"c).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToList()
		End Function
	End Class
End Module
