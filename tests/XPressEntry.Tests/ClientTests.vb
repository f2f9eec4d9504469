Imports System.Threading
Imports System.Windows.Forms
Imports XPressEntryClient

''' <summary>The client as it starts: the log-in form against the stand-in server, the main window and its pages.</summary>
Public Class ClientTests
	''' <summary>Runs the form messages until bDone is true or iSeconds have passed.</summary>
	Friend Shared Sub WaitFor(ByVal bDone As Func(Of Boolean), Optional ByVal iSeconds As Integer = 20)
		Dim dtEnd As Date = Now.AddSeconds(iSeconds)
		While Not bDone() AndAlso Now < dtEnd
			Application.DoEvents()
			Thread.Sleep(20)
		End While
	End Sub

	''' <summary>Logs in as admin through frmLogin against srv, as the program starts, until frmMDIHost shows; the log-in form, for LogOut.</summary>
	Friend Shared Function LogIn(ByVal srv As cTestServer) As frmLogin
		XPressEntryClient.My.MySettings.Default.SettingsUpdated = True ' else the log-in form's first start reloads the settings
		XPressEntryClient.My.MySettings.Default.SynchronizerMachineName = "localhost:" & srv.Port
		Dim frm As New frmLogin
		frm.Show()
		WaitFor(Function() frm.btnLogin.Enabled)
		frm.txtUserName.Text = "admin"
		frm.txtPassword.Text = cTestServer.ADMIN_PASSWORD
		frm.btnLogin.PerformClick()
		WaitFor(Function() g_frmMDIHost IsNot Nothing AndAlso g_frmMDIHost.Visible)
		Assert.True(g_frmMDIHost IsNot Nothing, frm.lblStatus.Text)
		Return frm
	End Function

	''' <summary>Logs out and ends the program LogIn started.</summary>
	Friend Shared Sub LogOut(ByVal frm As frmLogin)
		XPressEntryClient.modGuard.LogOut()
		g_bExitApp = True
		frm.Close()
		g_cXPEAPIService = Nothing
	End Sub

	<Fact>
	Public Sub LoginOpensTheMainWindowAndEveryPageOfItsViewMenu()
		Dim lstErrors As New List(Of Exception)
		Dim eh As New ThreadExceptionEventHandler(Sub(s, e) lstErrors.Add(e.Exception))
		AddHandler Application.ThreadException, eh
		Using srv As New cTestServer
			Dim frm As frmLogin = Nothing
			Try
				frm = LogIn(srv)
				Dim lstPages = g_frmMDIHost.SwitchViewToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem).Where(Function(mi) mi IsNot g_frmMDIHost.ReportsToolStripMenuItem).ToList
				Assert.Equal(14, lstPages.Count)
				For Each mi In lstPages
					mi.PerformClick()
					Application.DoEvents()
				Next
				WaitFor(Function() False, 1) ' the pages' delayed work (the muster page's first check) runs before the log-out
				Assert.Equal(lstPages.Count, g_frmMDIHost.DockPanel1.Contents.Count)
				Assert.Empty(lstErrors)
			Finally
				RemoveHandler Application.ThreadException, eh
				If frm IsNot Nothing Then LogOut(frm)
			End Try
		End Using
	End Sub
End Class
