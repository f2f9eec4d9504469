' Runs the main docking window: it restores and saves its own position, size and window state
' through My.Settings, and restores the saved dock layout after the form is shown. Any dock
' content or docking change saves the layout again, unless m_bLoading is set. m_bLoading starts
' True so that nothing raised during construction or Load overwrites the saved layout. Other
' threads reach the status label, the error panel and local report printing through BeginInvoke.
' The error panel slides open and shut as two timers widen or narrow it, keeping it anchored to
' the form's right edge.
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports XPressEntry
Imports XPressEntryForms
Imports XPressReports

Public Class frmMDIHost
    ''' <summary>
    ''' Handed to the layout restore in Shown so each persisted content string can be turned back
    ''' into a dock window by modGuard.
    ''' </summary>
    Dim m_DeserializeDockContent As WeifenLuo.WinFormsUI.Docking.DeserializeDockContent = Nothing
    ''' <summary>
    ''' While True, the dock event handlers skip saving the layout. It is True until Load finishes,
    ''' again during the restore in Shown, and from Closing onward.
    ''' </summary>
    Dim m_bLoading As Boolean = True

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' DockPanelSuite shows no page without a theme; saved layouts are read back through modGuard.
        DockPanel1.Theme = New WeifenLuo.WinFormsUI.Docking.PlainDockTheme()
        m_DeserializeDockContent = New WeifenLuo.WinFormsUI.Docking.DeserializeDockContent(AddressOf modGuard.GetContentFromPersistString)
    End Sub

    ''' <summary>
    ''' Returns True only if the whole rectangle fits inside one screen's working area. For example,
    ''' a saved point (1800,100) with size 300x200 on a single 1920-wide screen reaches 2100, so the
    ''' result is False and the saved placement is ignored.
    ''' </summary>
    Public Function IsOnScreen(ByVal pt As Point, ByVal sz As Size) As Boolean
        For Each screen As Screen In Screen.AllScreens
            Dim formRectangle As New Rectangle(pt.X, pt.Y, sz.Width, sz.Height)
            If screen.WorkingArea.Contains(formRectangle) Then
                Return True
            End If
        Next

        Return False
    End Function

    Delegate Sub UpdateServiceStatusDelegate(bConnected As Boolean, sMsg As String)
    Public Sub UpdateServiceStatus(bConnected As Boolean, sMsg As String)
        If Me.InvokeRequired Then
            ' BeginInvoke queues the call and returns at once, so the calling thread does not
            ' wait; the same method runs again on the UI thread and does the work there.
            Me.BeginInvoke(New UpdateServiceStatusDelegate(AddressOf UpdateServiceStatus), New Object() {bConnected, sMsg})
            Exit Sub
        End If

        If bConnected Then
            tsLblServiceStatus.BackColor = Color.LimeGreen
        Else
            tsLblServiceStatus.BackColor = Color.Red
        End If

        tsLblServiceStatus.Text = sMsg
    End Sub

    Private Sub frmMDIHost_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Saved location and size are applied only when both exist and fit on a screen; otherwise
        ' the designer's placement is kept.
        If My.Settings.MDIHostLocation.IsEmpty = False Then
            If My.Settings.MDIHostSize.IsEmpty = False Then
                If IsOnScreen(My.Settings.MDIHostLocation, My.Settings.MDIHostSize) Then
                    Me.Location = My.Settings.MDIHostLocation
                    Me.Size = My.Settings.MDIHostSize
                End If
            End If
        End If

        ' ' Make sure the dirty FormWindowState.Minimized did not sneak in a setting!
        If My.Settings.MDIHostWindowState = FormWindowState.Normal Or My.Settings.MDIHostWindowState = FormWindowState.Maximized Then
            Me.WindowState = My.Settings.MDIHostWindowState
        End If

        ' Starting at width 1 means the opening timer grows the panel from its collapsed width,
        ' the same width the closing timer stops at.
        pnlErrorMessage.Size = New Size(1, 200) 'To hide the error message pannel on screen
        pnlErrorMessage.Visible = False
        rtbErrorMessage.SelectionAlignment = HorizontalAlignment.Center
        tsbtnShowError.Visible = False

        modGuard.SetLoggedInInfo(tsLoggedInUser)

        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        ' From here on, dock changes made by the user are saved.
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' The saved dock layout is restored once the window is shown and laid out, with saving held
    ''' off meanwhile.
    ''' </summary>
    Private Sub frmMDIHost_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        m_bLoading = True
        modGuard.LoadPanelLocationsFromMySettings(DockPanel1, m_DeserializeDockContent)
        m_bLoading = False
    End Sub

    Private Sub frmMDIHost_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles Me.Closing

        ' Set before anything else so dock events raised while the form closes no longer save the
        ' layout.
        m_bLoading = True

        ' Bounds are saved only while Normal, so maximized bounds never replace the restored ones;
        ' the state itself is always saved and Load filters it.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.MDIHostLocation = Me.Location
            My.Settings.MDIHostSize = Me.Size
        End If

        My.Settings.MDIHostWindowState = Me.WindowState
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Drops the global reference so later code does not reach a closed form.
    ''' </summary>
    Private Sub frmMDIHost_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If g_frmMDIHost IsNot Nothing Then
            g_frmMDIHost.Dispose()
            g_frmMDIHost = Nothing
        End If
    End Sub

    Private Sub ConnectionSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenSettingsToolStripMenuItem.Click
        ' '
        ' ' Log out before we allow the user to open Settings
        ' ' This is to force them to log in with a new account or just confirm their old one.
        ' '
        modGuard.LogOut()

        ' ' Now show them the settings
        ShowForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.SETTINGS_PAGE)
    End Sub

    Private Sub LogOffToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogOutToolStripMenuItem.Click
        modGuard.LogOut()
    End Sub

    Delegate Sub PrintLocalReportDelegate(sReportName As String)
    ''' <summary>
    ''' The argument is the report name passed to LoadReportByName. The report is generated with its
    ''' default values into a byte array, written as a PDF to the temp folder and opened with the
    ''' system's default handler. Every failure is logged to the database and nothing is shown to
    ''' the user.
    ''' </summary>
    Public Sub PrintLocalReport(smsg As String)
        Dim ReportInfo As ReportInformation
        Dim rv As XPRReportValues
        Dim sdstFile As String
        Dim baGeneratedReport() As Byte
        Dim sError As String
        Dim sReportName As String

        If (Me.InvokeRequired) Then
            Me.BeginInvoke(New PrintLocalReportDelegate(AddressOf PrintLocalReport), New Object() {smsg})
            Exit Sub
        End If

        sError = ""

        Try
            ReportInfo = g_xpr.LoadReportByName(smsg, "")
            If (ReportInfo Is Nothing) Then
                DatabaseLogger.AddToDatabaseLog("Error Generating Occupancy Report", LOG_TYPE.LOG_ERROR, LOG_SOURCE.XPR_CLIENT)
                Exit Sub
            End If

            rv = ReportInfo.BuildDefaultReportValues()

            For Each f As XPRFilter In rv.lstFilterDatas
                If (f.name.ToLower.Contains("muster")) Then
                End If
            Next

            sReportName = g_xpr.BuildDefaultReportName("Current Occupany")
            ' The file name comes from BuildDefaultReportName, and the temp path returned by
            ' GetTempPath already ends with a separator.
            sdstFile = IO.Path.GetTempPath() & sReportName & ".pdf"

            baGeneratedReport = Nothing

            If g_xpr.GenerateReport(ReportInfo, rv, GenerationModes.Generate, baGeneratedReport, "", False, sError) Then
                ' Any earlier file with the same name is removed so only the newly generated bytes
                ' are opened.
                If IO.File.Exists(sdstFile) Then IO.File.Delete(sdstFile)
                ByteArrayToFile(sdstFile, baGeneratedReport, False, 0)
                Process.Start(sdstFile)
            Else
                DatabaseLogger.AddToDatabaseLog("Error Generating Current Occupany Report: " & sError, LOG_TYPE.LOG_ERROR, LOG_SOURCE.XPR_CLIENT)
            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error Generating Current Occupany Report: " & GetExceptionText(ex, 25), LOG_TYPE.LOG_ERROR, LOG_SOURCE.XPR_CLIENT)
        End Try
    End Sub

    Private Sub ReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportsToolStripMenuItem.Click
        Dim sError As String = ""

        ' Only administrators may change reports in the reports window opened below.
        g_xpr.g_AllowReportsChanges = LoggedInUser.IsAdmin

        'Open the XPressReports
        If Not (ShowXPressReports(g_xpr,
                                  LoggedInUser.GetEnabledReports,
                                  My.Settings.SelectedAppCulture,
                                  sError)) Then
            MsgBox(GetLocalizedResource("frmMain_10010_Error_Showing_Report") & sError)
        End If

        Dim dc As New WeifenLuo.WinFormsUI.Docking.DockContent
    End Sub

    ''' <summary>
    ''' This handler and the two below it all persist the layout the same way, each guarded by
    ''' m_bLoading.
    ''' </summary>
    Private Sub DockPanel1_ContentAdded(sender As Object, e As WeifenLuo.WinFormsUI.Docking.DockContentEventArgs) Handles DockPanel1.ContentAdded
        If m_bLoading = False Then
            modGuard.SavePanelLocationsToMySettings()
        End If
    End Sub

    Private Sub DockPanel1_ContentRemoved(sender As Object, e As WeifenLuo.WinFormsUI.Docking.DockContentEventArgs) Handles DockPanel1.ContentRemoved
        If m_bLoading = False Then
            modGuard.SavePanelLocationsToMySettings()
        End If
    End Sub

    Private Sub DockPanel1_DockChanged(sender As Object, e As EventArgs) Handles DockPanel1.DockChanged
        If m_bLoading = False Then
            modGuard.SavePanelLocationsToMySettings()
        End If
    End Sub

    Private Sub tsbtnShowError_Click(sender As Object, e As EventArgs) Handles tsbtnShowError.Click

        If pnlErrorMessage.Visible = True Then
            CloseErrorMsg()
        Else
            OpenErrorMsg()
        End If

    End Sub
    Private Sub rtbErrorMessage_DoubleClick(sender As Object, e As EventArgs) Handles rtbErrorMessage.DoubleClick

        CloseErrorMsg()

    End Sub


    ''' <summary>
    ''' Each tick widens the panel by 5 and moves it so its right edge stays 15 pixels inside the
    ''' form: with Me.Width 1000 and width 100, X is 885. Starting from 1, it takes 46 ticks to
    ''' reach 231, which stops the timer.
    ''' </summary>
    Private Sub tmrErrorOpenning_Tick(sender As Object, e As EventArgs) Handles tmrErrorOpenning.Tick
        If pnlErrorMessage.Width >= 230 Then
            tmrErrorOpenning.Enabled = False
            btnAcknowledge.Visible = True
        Else
            pnlErrorMessage.Width += 5
            pnlErrorMessage.Location = New Point(Me.Width - pnlErrorMessage.Width - 15, pnlErrorMessage.Location.Y)
        End If

        If btnAcknowledge.Visible = False Then
            ' The button and header label appear only once the panel is wide enough to clear the
            ' header's right end.
            If btnAcknowledge.Location.X > (lblErrorHeader.Location.X + lblErrorHeader.Width) Then
                btnAcknowledge.Visible = True
            End If
        End If

        If lblErrorHeader.Visible = False Then
            If lblErrorHeader.Location.X + lblErrorHeader.Width < pnlErrorMessage.Width Then
                lblErrorHeader.Visible = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Mirrors the opening timer, narrowing by 5 per tick: from 231, 46 ticks bring it to 1, when
    ''' the panel is hidden and the timer stops.
    ''' </summary>
    Private Sub tmrErrorClosing_Tick(sender As Object, e As EventArgs) Handles tmrErrorClosing.Tick
        If pnlErrorMessage.Width <= 1 Then
            pnlErrorMessage.Visible = False
            tmrErrorClosing.Enabled = False
        Else
            pnlErrorMessage.Width -= 5
            pnlErrorMessage.Location = New Point(Me.Width - pnlErrorMessage.Width - 15, pnlErrorMessage.Location.Y)
        End If

        If btnAcknowledge.Visible = True Then
            ' Button and header are hidden as soon as the shrinking panel no longer clears them.
            If btnAcknowledge.Location.X < (lblErrorHeader.Location.X + lblErrorHeader.Width) Then
                btnAcknowledge.Visible = False
            End If
        End If

        If lblErrorHeader.Visible = True Then
            If lblErrorHeader.Location.X + lblErrorHeader.Width > pnlErrorMessage.Width Then
                lblErrorHeader.Visible = False
            End If
        End If

    End Sub

    Delegate Sub ShowErrorMessageDelegate(smsg As String)
    Public Sub ShowErrorMessage(smsg As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ShowErrorMessageDelegate(AddressOf ShowErrorMessage), New Object() {smsg})
            Exit Sub
        End If

        OpenErrorMsg(smsg)

    End Sub
    ''' <summary>
    ''' Stops any opening animation so the two timers never run together. The toolbar button stays
    ''' visible only while message text remains, so it can reopen the panel later.
    ''' </summary>
    Sub CloseErrorMsg()
        If tmrErrorOpenning.Enabled Then
            tmrErrorOpenning.Enabled = False
        End If
        tsbtnShowError.Visible = Not String.IsNullOrEmpty(rtbErrorMessage.Text)
        tmrErrorClosing.Enabled = True
    End Sub

    ''' <summary>
    ''' An empty sMsg reopens the panel with the message already held. The panel opens only for
    ''' LOG_ERROR with non-empty text; any other log type changes nothing visible.
    ''' </summary>
    Sub OpenErrorMsg(Optional sMsg As String = "", Optional logType As Ralvaria.Utilities.Logging.LOG_TYPE = LOG_TYPE.LOG_ERROR)
        If logType = LOG_TYPE.LOG_ERROR Then
            pnlErrorMessage.BackColor = Color.Red
            pnlErrorMessage.BackColor2 = Color.Red
            lblErrorHeader.Text = "ERROR"
        End If

        ' Halts a closing animation in progress so the opening timer can widen the panel from its
        ' current width.
        If tmrErrorClosing.Enabled Then
            tmrErrorClosing.Enabled = False
        End If

        If Not String.IsNullOrEmpty(sMsg) Then
            rtbErrorMessage.Text = sMsg
        End If

        If Not String.IsNullOrEmpty(rtbErrorMessage.Text) AndAlso logType = LOG_TYPE.LOG_ERROR Then
            tsbtnShowError.Visible = True
            pnlErrorMessage.BringToFront()
            pnlErrorMessage.Visible = True
            tmrErrorOpenning.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Clearing the text first makes CloseErrorMsg hide the toolbar button, so an acknowledged
    ''' error cannot be reopened.
    ''' </summary>
    Private Sub btnAcknowledge_Click(sender As Object, e As EventArgs) Handles btnAcknowledge.Click
        rtbErrorMessage.Text = ""
        CloseErrorMsg()
    End Sub

    Private Sub SwitchViewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SwitchViewToolStripMenuItem.Click

    End Sub
End Class
