Imports System.Reflection
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports XPressEntryClient

<Assembly: EndAnswerers>

''' <summary>Stops, after each test, the dialog answerers it left waiting, so none answers a dialog of a later test.</summary>
Public Class EndAnswerersAttribute
	Inherits Xunit.Sdk.BeforeAfterTestAttribute
	Public Overrides Sub After(ByVal methodUnderTest As MethodInfo)
		ClientTests.Answerers.ForEach(Sub(t) t.Dispose())
		ClientTests.Answerers.Clear()
	End Sub
End Class

''' <summary>The client as it starts: the log-in form against the stand-in server, the main window and its pages.</summary>
Public Class ClientTests
	''' <summary>The timers of the running test that answer a dialog when it shows; the test's end stops them.</summary>
	Friend Shared ReadOnly Answerers As New List(Of Windows.Forms.Timer)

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

	''' <summary>Logs out and ends the program LogIn started, once the client has handled what it took from the feed (no page is handed a batch after it is closed).</summary>
	Friend Shared Sub LogOut(ByVal frm As frmLogin)
		' The poll waits for the timer's, and runs off this thread as the timer's does, so WaitFor serves a page's Invoke meanwhile; the queued invokes run after it.
		' A question a page asks about a late change (its record edited) is closed unanswered: the test is over.
		Dim tmr As New Windows.Forms.Timer With {.Interval = 100}
		AddHandler tmr.Tick, Sub() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)?.Close()
		tmr.Start()
		Dim poll As Task = Task.Run(AddressOf g_cXPEAPIService.PollFeed)
		WaitFor(Function() poll.IsCompleted)
		Application.DoEvents()
		tmr.Dispose()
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
