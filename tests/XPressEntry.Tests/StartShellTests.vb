Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports WeifenLuo.WinFormsUI.Docking
Imports XPressEntry.modGuardSharedEnums
Imports XPressEntry.modLoggedInUser
Imports XPressEntryClient

''' <summary>
''' The client's start and shell against the stand-in server: the log-in form's
''' refusals, the unattended start, the service setup, the update check, the status and the error
''' panel, log-out and exit, the reports window, and the layout kept across a restart.
''' </summary>
Public Class StartShellTests
	''' <summary>Shows the log-in form pointed at srv and logs in as sUser.</summary>
	Private Shared Function LogIn(ByVal srv As cTestServer, Optional ByVal sUser As String = "admin", Optional ByVal sPassword As String = cTestServer.ADMIN_PASSWORD) As frmLogin
		' These values must be in place before the form is created, because the form reads the
		' server address from these settings when it checks the service.
		XPressEntryClient.My.MySettings.Default.SettingsUpdated = True
		XPressEntryClient.My.MySettings.Default.SynchronizerMachineName = "localhost:" & srv.Port
		Dim frm As New frmLogin
		frm.Show()
		' btnLogin stays disabled while a service check or log-in is running, so waiting for it to
		' be enabled again means the asynchronous step has finished.
		ClientTests.WaitFor(Function() frm.btnLogin.Enabled)
		SubmitLogIn(frm, sUser, sPassword)
		Return frm
	End Function

	Private Shared Sub SubmitLogIn(ByVal frm As frmLogin, ByVal sUser As String, ByVal sPassword As String)
		frm.txtUserName.Text = sUser
		frm.txtPassword.Text = sPassword
		frm.btnLogin.PerformClick()
		ClientTests.WaitFor(Function() frm.btnLogin.Enabled)
	End Sub

	''' <summary>Logs out and closes the log-in form without asking, as a test's end.</summary>
	Private Shared Sub CloseClient(ByVal frm As frmLogin)
		Try
			' The log-out sits inside Try so that the form is closed and the global service is
			' released even when the log-out throws, leaving the next test a fresh client.
			XPressEntryClient.modGuard.LogOut()
		Finally
			g_bExitApp = True
			If Not frm.IsDisposed Then frm.Close()
			g_cXPEAPIService?.Dispose()
			g_cXPEAPIService = Nothing
		End Try
	End Sub

	''' <summary>Answers the next message box with the button sButton and puts its text into lstTexts (Mono's message box form).</summary>
	Friend Shared Sub AnswerMessageBox(ByVal sButton As String, ByVal lstTexts As List(Of String))
		' A Windows Forms timer ticks on the UI thread, so it keeps running while a modal message
		' box pumps messages. This is why the answer must be armed before the click that opens the
		' box.
		Dim tmr As New Timer With {.Interval = 50}
		ClientTests.Answerers.Add(tmr)
		AddHandler tmr.Tick, Sub()
								 ' The box is found by its type name because Mono's message box
								 ' class is not public; until it appears, each tick returns and
								 ' tries again 50 ms later.
								 Dim frmBox As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm")
								 If frmBox Is Nothing Then Return
								 ' The timer is disposed as soon as a box is found, so each call
								 ' answers exactly one box.
								 tmr.Dispose()
								 ' The box's text is read from its private msgbox_text field by
								 ' reflection, since the form has no public property for it.
								 lstTexts.Add(CStr(frmBox.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmBox)))
								 ' "&" mnemonic markers are removed so that a caption such as
								 ' "&Yes" matches "Yes".
								 frmBox.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = sButton).PerformClick()
							 End Sub
		tmr.Start()
	End Sub

	Private Shared Sub OpenPage(ByVal sMenuText As String)
		' A page opens the way a guard opens it, by clicking the View menu item with that exact
		' text.
		g_frmMDIHost.SwitchViewToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem).First(Function(mi) mi.Text = sMenuText).PerformClick()
	End Sub

	<Fact>
	Public Sub LogInRefusesAWrongPasswordInRedAndARoleThatMayNotUseTheClientInOrange()
		Using srv As New cTestServer
			' A handheld operator: the server lets the role log in, this client does not.
			Dim api = srv.Connect(), sErr As String = ""
			' can_login_handheld lets the server accept this role, but the role lacks whatever
			' right the desktop client checks, so the client must refuse it after the server
			' accepts it.
			Dim role As New RoleData With {.name = "Handheld", .can_login_handheld = True}
			api.UpdateOrCreateDataObject(role, sErr)
			api.UpdateOrCreateDataObject(New UserData With {.first_name = "Hana", .login = "hana", .role_id = role.id, .update_password = True, .new_password = "hana-pw-1"}, sErr)
			Dim frm As frmLogin = LogIn(srv, "admin", "wrong")
			Try
				' A wrong password turns the status label and the password caption red; the role
				' refusal below is shown in orange instead.
				Assert.Equal("Wrong user name or password", frm.lblStatus.Text)
				Assert.Equal(Color.Red, frm.lblStatus.BackColor)
				Assert.Equal(Color.Red, frm.lblPassword.ForeColor)
				SubmitLogIn(frm, "hana", "hana-pw-1")
				Assert.Equal("Role does not have sufficient permissions", frm.lblStatus.Text)
				Assert.Equal(Color.Orange, frm.lblStatus.BackColor)
				' No main window is created for the refused role, and the typed user name stays in
				' the box.
				Assert.Null(g_frmMDIHost)
				Assert.Equal("hana", frm.txtUserName.Text)
			Finally
				CloseClient(frm)
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub UnattendedStartLogsInCallsTheMethodsAndQuits()
		Dim sBin As String = AppDomain.CurrentDomain.BaseDirectory
		Dim sIni As String = Path.Combine(sBin, "Global.ini")
		' The settings folder has a new unique name for each run, so the client starts with no
		' user.config, just as on a new installation.
		Dim sSettings As String = Path.Combine(Path.GetTempPath, "xpe-settings-" & Guid.NewGuid.ToString("N"))
		Using srv As New cTestServer
			Dim p As Process = Nothing
			Try
				' A new installation: the machine's Global.ini names the server and there are no settings yet.
				File.WriteAllText(sIni, "SynchronizerMachineName=localhost:" & srv.Port)
				' The client runs as a separate process under mono. The /a= arguments list the
				' calls to make, including the unknown NoSuchCall, and /q=yes makes it quit
				' afterwards; exit code 0 shows an unknown call does not fail the run.
				Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(sBin, "XPressEntryClient.exe") & """ /username=admin /password=" & cTestServer.ADMIN_PASSWORD &
												" /a=GetNextBadge /a=NoSuchCall /a=GetConnectedReaderStreams /q=yes") With {.UseShellExecute = False}
				' Pointing XDG_DATA_HOME at the temporary folder makes the client write its
				' user.config there, where the test can find and read it.
				psi.EnvironmentVariables("XDG_DATA_HOME") = sSettings
				p = Process.Start(psi)
				' The process gets 60 seconds to exit; the Finally block kills it if it is still
				' running so no client outlives the test.
				Assert.True(p.WaitForExit(60000), "the client did not quit")
				Assert.Equal(0, p.ExitCode)
				' The settings it saved keep the defaults it never set, for the next start.
				Dim sConfig As String = File.ReadAllText(Directory.GetFiles(sSettings, "user.config", SearchOption.AllDirectories).Single)
				Assert.Contains("<value>localhost:" & srv.Port & "</value>", sConfig)
				' The saved file holds the default service identity, which the client never set
				' itself.
				Assert.Contains("<value>XPressEntryService</value>", sConfig)
			Finally
				If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
				File.Delete(sIni)
				If Directory.Exists(sSettings) Then Directory.Delete(sSettings, True)
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub ServiceSetupSavesTheConnectionOnlyWhenItLogsInAndReturnsToTheLogIn()
		Dim settings = XPressEntryClient.My.MySettings.Default
		Using srv As New cTestServer
			settings.SettingsUpdated = True
			' Nothing answers on port 1, so the first service check fails and the status turns
			' red.
			settings.SynchronizerMachineName = "localhost:1"
			settings.ServiceCertificateIdentity = "XPressEntryService"
			Dim frm As New frmLogin
			Try
				frm.Show()
				ClientTests.WaitFor(Function() frm.btnLogin.Enabled)
				Assert.Equal(Color.Red, frm.lblStatus.BackColor)
				' Configure Service hides the log-in form and shows the setup form through the
				' global g_frmServiceSetup.
				frm.btnConfigureService.PerformClick()
				Dim frmSetup As frmServiceSetup = g_frmServiceSetup
				Assert.True(frmSetup.Visible AndAlso Not frm.Visible)
				frmSetup.txtServiceMachine.Text = "localhost:" & srv.Port
				frmSetup.txtServiceUsername.Text = "admin"
				frmSetup.txtServicePassword.Text = cTestServer.ADMIN_PASSWORD
				frmSetup.chkValidateServiceCertificate.Checked = True
				frmSetup.txtServiceCertIdentity.Text = "another-server"
				frmSetup.btnServiceConnect.PerformClick()
				' When the identity does not match, the message names the identity the server
				' actually presents, and nothing is saved: the identity setting keeps its old
				' value.
				Assert.StartsWith("The server identifies itself as 'test-server'", frmSetup.lblStatus.Text)
				Assert.Equal(Color.Red, frmSetup.lblStatus.BackColor)
				Assert.Equal("XPressEntryService", settings.ServiceCertificateIdentity)

				frmSetup.txtServiceCertIdentity.Text = cTestServer.IDENTITY
				frmSetup.btnServiceConnect.PerformClick()
				Assert.Equal("Login Successful" & vbCrLf & "Hit 'Return To Application'", frmSetup.lblStatus.Text)
				Assert.Equal(Color.LimeGreen, frmSetup.lblStatus.BackColor)
				' Reload reads the settings back from disk, so the assertion proves the successful
				' connect saved them and did not just change them in memory.
				settings.Reload() ' what the next start reads
				Assert.Equal({"localhost:" & srv.Port, cTestServer.IDENTITY}, {settings.SynchronizerMachineName, settings.ServiceCertificateIdentity})
				Assert.True(settings.ValidateServiceCertificate)

				' Returning disposes the setup form, clears the global, and shows the log-in form
				' again, which checks the service anew until it reports "Service Available".
				frmSetup.btnReturn.PerformClick()
				ClientTests.WaitFor(Function() frm.lblStatus.Text = "Service Available")
				Assert.True(frm.Visible AndAlso frmSetup.IsDisposed)
				Assert.Null(g_frmServiceSetup)
				Assert.Equal(Color.LimeGreen, frm.lblStatus.BackColor)
			Finally
				' The settings object is shared by all tests in the process, so certificate
				' validation is switched off again here.
				settings.ValidateServiceCertificate = False
				CloseClient(frm)
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub UpdateCheckWithNoAnswerShowsTheUnknownFormatMessage()
		Dim frm As New frmServiceSetup
		Try
			frm.Show()
			Dim lstTexts As New List(Of String)
			' The answer is armed before the click, because the click blocks inside the modal
			' message box until the timer presses OK.
			AnswerMessageBox("OK", lstTexts)
			frm.btnCheckForUpdates.PerformClick()
			Assert.StartsWith("Response from server in unknown format. " & vbCrLf & "HttpGet Error", lstTexts.Single)
		Finally
			frm.Close()
		End Try
	End Sub

	<Fact>
	Public Sub ServerErrorOpensTheRedPanelAcknowledgeClearsItAndTheStatusButtonReopensIt()
		Using srv As New cTestServer
			Dim frm As frmLogin = LogIn(srv)
			Try
				Dim host As frmMDIHost = g_frmMDIHost
				Assert.Equal(Color.LimeGreen, host.tsLblServiceStatus.BackColor)
				Dim api = srv.Connect()
				' The error is sent over a separate connection and reaches the logged-in client
				' asynchronously, which is why each panel change is waited for.
				api.ShowErrorMessage("Door 3 is offline")
				ClientTests.WaitFor(Function() host.btnAcknowledge.Visible)
				Assert.Equal("Door 3 is offline", host.rtbErrorMessage.Text)
				host.btnAcknowledge.PerformClick()
				ClientTests.WaitFor(Function() Not host.pnlErrorMessage.Visible)
				Assert.False(host.tsbtnShowError.Visible)

				api.ShowErrorMessage("Reader 2 lost its stream")
				ClientTests.WaitFor(Function() host.btnAcknowledge.Visible)
				host.CloseErrorMsg() ' a double click on the text
				ClientTests.WaitFor(Function() Not host.pnlErrorMessage.Visible)
				host.tsbtnShowError.PerformClick()
				ClientTests.WaitFor(Function() host.btnAcknowledge.Visible)
				Assert.Equal("Reader 2 lost its stream", host.rtbErrorMessage.Text)

				' The service no longer reached turns the status red.
				g_cXPEAPIService.SetServiceConnectionDetails("localhost:1", "admin", "", False, "")
				g_cXPEAPIService.CheckServiceConnection(False, "")
				ClientTests.WaitFor(Function() host.tsLblServiceStatus.BackColor = Color.Red)
				Assert.Equal(Color.Red, host.tsLblServiceStatus.BackColor)
			Finally
				CloseClient(frm)
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub LogOutGoesBackToTheLogInFormWhichAsksBeforeTheProgramEnds()
		Using srv As New cTestServer
			Dim frm As frmLogin = LogIn(srv)
			Try
				' Logging out clears g_frmMDIHost, shows the log-in form again, and clears the
				' user's log-in right.
				g_frmMDIHost.LogOutToolStripMenuItem.PerformClick()
				Assert.Null(g_frmMDIHost)
				Assert.True(frm.Visible)
				Assert.False(LoggedInUser.CanLogin)
				' With g_bExitApp cleared, each close asks first. "No" cancels the close, so the
				' form survives; "Yes" lets it close and be disposed. Both questions are captured
				' in lstTexts.
				g_bExitApp = False
				Dim lstTexts As New List(Of String)
				AnswerMessageBox("No", lstTexts)
				frm.Close()
				Assert.False(frm.IsDisposed)
				AnswerMessageBox("Yes", lstTexts)
				frm.Close()
				Assert.True(frm.IsDisposed)
				Assert.Equal({"Exit XPressEntry Client?", "Exit XPressEntry Client?"}, lstTexts)
			Finally
				CloseClient(frm)
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub ReportsWindowListsTheReportsOfTheRole()
		Using srv As New cTestServer
			Dim api = srv.Connect(), sErr As String = ""
			' enabled_reports holds the report names separated by semicolons. Linking the settings
			' to the admin's role before the log-in makes the Reports window list exactly these
			' two, in this order.
			Dim cs As New ClientSettingsData With {.name = "Front desk", .enabled_reports = "Current Occupancy;Muster List"}
			api.UpdateOrCreateDataObject(cs, sErr)
			Dim role As RoleData = api.GetLoggedInRole.role
			role.client_settings_id = cs.id
			api.UpdateOrCreateDataObject(role, sErr)
			Dim frm As frmLogin = LogIn(srv)
			Try
				g_frmMDIHost.ReportsToolStripMenuItem.PerformClick()
				Using frmReports As Form = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "Reports")
					Assert.Equal({"Current Occupancy", "Muster List"}, frmReports.Controls.OfType(Of ListBox).Single.Items.Cast(Of String))
				End Using
			Finally
				CloseClient(frm)
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub WindowAndDockLayoutAreKeptAcrossARestart()
		Dim settings = XPressEntryClient.My.MySettings.Default
		Using srv As New cTestServer
			' The saved layout is cleared so that a layout left by an earlier test cannot take
			' effect.
			settings.FormLocations = ""
			Dim frm As frmLogin = LogIn(srv)
			Try
				OpenPage("Activity")
				OpenPage("Events")
				OpenPage("Occupancy") ' its layout names it with its filter after a comma
				' Where a user on Windows drags a page (DockPanelSuite lets none be dragged under Mono).
				CType(GetExistingForm(GUARD_PAGES.GUARD_PAGE_EVENTS), DockContent).DockState = DockState.DockRight
				' The normal state (under Xvfb, without a window manager, Mono keeps no window maximized).
				g_frmMDIHost.WindowState = FormWindowState.Normal
				g_frmMDIHost.Bounds = New Rectangle(30, 20, 700, 500)
				' Logging out writes the window bounds and dock layout into the settings. Reload
				' then reads them back from disk, as a new start would, before the second log-in
				' rebuilds the three pages from them.
				g_frmMDIHost.LogOutToolStripMenuItem.PerformClick()
				settings.Reload()
				SubmitLogIn(frm, "admin", cTestServer.ADMIN_PASSWORD)
				ClientTests.WaitFor(Function() g_frmMDIHost.DockPanel1.Contents.Count = 3)
				Assert.Equal(New Rectangle(30, 20, 700, 500), g_frmMDIHost.Bounds)
				Assert.Equal(DockState.Document, CType(GetExistingForm(GUARD_PAGES.GUARD_PAGE_ACTIVITY), DockContent).DockState)
				Assert.Equal(DockState.Document, CType(GetExistingForm(GUARD_PAGES.GUARD_PAGE_OCCUPANCY), DockContent).DockState)
				Assert.Equal(DockState.DockRight, CType(GetExistingForm(GUARD_PAGES.GUARD_PAGE_EVENTS), DockContent).DockState)
			Finally
				CloseClient(frm)
			End Try
		End Using
	End Sub
End Class
