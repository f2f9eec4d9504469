Imports System.ComponentModel
Imports WeifenLuo.WinFormsUI.Docking
Imports XPressEntry
Imports XPressEntry.modGuardSharedEnums
Imports XPressEntry.modLoggedInUser
Imports XPressEntryForms
Imports Ralvaria.Utilities.Logging

''' <summary>
''' The client's shell: opens the main window after the log-in, shows the pages (GUARD_PAGES) in its
''' dock panel, keeps their layout, hands them the current settings and user-defined fields, and
''' logs out.
''' </summary>
Module modGuard
    Public g_bExitApp As Boolean = False
    ''' <summary>True while a log-out closes the main window, which then does not end the program.</summary>
    Public g_bLoggingOut As Boolean = False
    Public g_bCacheImages As Boolean = False
    ''' <summary>Activity column header to the header the activity page shows.</summary>
    Public g_dicClientActivityColumnMappings As New Dictionary(Of String, String) From {
        {"reader_name", "Reader"}, {"access_granted", "Granted"}, {"name", "Name"}, {"badge_no", "Badge"}, {"timestamp", "Time"}}

    Private m_Settings As New cSettingsVariables
    Private m_UDFs As New List(Of UDFData)
    ''' <summary>The open page of each GUARD_PAGES value.</summary>
    Private ReadOnly m_dicPages As New Dictionary(Of GUARD_PAGES, DockContent)

    ''' <summary>The pages of the View menu in their order, with their menu text.</summary>
    Private ReadOnly m_lstViewPages As New List(Of KeyValuePair(Of GUARD_PAGES, String)) From {
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_ACTIVITY, "Activity"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_ALERTS, "Alerts"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_EVENTS, "Events"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_USERS, "Users"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_VISITORS, "Visitors"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_ADVANCED_USERSEARCH, "Advanced User Search"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.ADD_USER, "Guard Desk"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.ISSUE_BADGE, "Issue Badge"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_LIST_OCCUPANCY_CHANGES, "Occupancy Changes"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_MUSTER, "Muster"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_OCCUPANCY, "Occupancy"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_ALARMS, "Alarms"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_READER_STATUS, "Reader Status"),
        New KeyValuePair(Of GUARD_PAGES, String)(GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO, "Add/Edit Info")}

    ''' <summary>
    ''' The page a saved layout names by a part of its persist string (the first part that names
    ''' one): the page's form, or after it the form a user page hosts or the guard desk's mode.
    ''' </summary>
    Private ReadOnly m_dicPersistNames As New Dictionary(Of String, GUARD_PAGES) From {
        {"frmActivity", GUARD_PAGES.GUARD_PAGE_ACTIVITY}, {"frmAlerts", GUARD_PAGES.GUARD_PAGE_ALERTS}, {"frmEvents", GUARD_PAGES.GUARD_PAGE_EVENTS},
        {"frmEnroll", GUARD_PAGES.GUARD_PAGE_USERS}, {"frmVisitor", GUARD_PAGES.GUARD_PAGE_VISITORS}, {"frmEducationEnroll", GUARD_PAGES.GUARD_PAGE_ADVANCED_USERSEARCH},
        {"ADD_USER", GUARD_PAGES.ADD_USER}, {"ISSUE_BADGE", GUARD_PAGES.ISSUE_BADGE}, {"frmListOccupancyChanges", GUARD_PAGES.GUARD_PAGE_LIST_OCCUPANCY_CHANGES},
        {"frmMuster", GUARD_PAGES.GUARD_PAGE_MUSTER}, {"frmOccupancy", GUARD_PAGES.GUARD_PAGE_OCCUPANCY}, {"frmAlarms", GUARD_PAGES.GUARD_PAGE_ALARMS},
        {"frmReaderStatus", GUARD_PAGES.GUARD_PAGE_READER_STATUS}, {"frmAddEditInfo", GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO}}

    ''' <summary>
    ''' Opens the main window for the user just logged in: loads the settings and user-defined
    ''' fields from the service, lists in the View menu the pages the role may open (Add/Edit Info
    ''' only for an admin), and shows the window, which restores the saved dock layout.
    ''' </summary>
    Public Sub ShowApplication()
        g_bLoggingOut = False
        Dim sErr As String = ""
        Dim settings As cSettingsVariables = g_cXPEAPIService.GetSettings(sErr)
        If settings Is Nothing Then
            DatabaseLogger.AddToDatabaseLog("Error loading the settings: " & sErr, LOG_TYPE.LOG_ERROR, LOG_SOURCE.CLIENT)
            settings = New cSettingsVariables
        End If
        settings.LoadUDFs(g_bCacheImages)
        UpdateSettingsFromEvent(settings)
        UpdateUDFsFromEvent(settings.lstUDFs)

        g_frmMDIHost = New frmMDIHost
        AddHandler g_frmMDIHost.Closing, AddressOf GuardFormClosingEventHandler
        Dim mnuView As ToolStripMenuItem = g_frmMDIHost.SwitchViewToolStripMenuItem
        For Each page In m_lstViewPages
            If page.Key = GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO AndAlso Not LoggedInUser.IsAdmin Then Continue For
            Dim gp As GUARD_PAGES = page.Key
            mnuView.DropDownItems.Insert(mnuView.DropDownItems.IndexOf(g_frmMDIHost.ToolStripSeparator1), New ToolStripMenuItem(page.Value, Nothing, Sub() ShowForm(gp)))
        Next
        g_frmMDIHost.Show()
        g_frmMDIHost.UpdateServiceStatus(True, "Service Available")
    End Sub

    ''' <summary>
    ''' Shows the page gp: activates it when open, else creates it as a document of the main
    ''' window. The service setup (GUARD_CONFIGURESERVICE, SETTINGS_PAGE) is a window of its own
    ''' shown in place of the log-in form.
    ''' </summary>
    Public Sub ShowForm(ByVal gp As GUARD_PAGES)
        If gp = GUARD_PAGES.GUARD_CONFIGURESERVICE OrElse gp = GUARD_PAGES.SETTINGS_PAGE Then
            If g_frmServiceSetup Is Nothing Then
                g_frmServiceSetup = New frmServiceSetup
                AddHandler g_frmServiceSetup.Closing, AddressOf GuardFormClosingEventHandler
            End If
            g_frmServiceSetup.Show()
            g_frmServiceSetup.BringToFront()
            g_frmLogin?.Hide()
            Return
        End If
        Dim frm As DockContent = GetExistingForm(gp)
        If frm Is Nothing Then
            frm = CreatePage(gp)
            If frm Is Nothing Then Return
            frm.Show(g_frmMDIHost.DockPanel1, DockState.Document)
            SavePanelLocationsToMySettings()
        Else
            frm.Activate()
        End If
    End Sub

    ''' <summary>The open page of gp, Nothing when it is not open.</summary>
    Public Function GetExistingForm(ByVal gp As GUARD_PAGES) As Form
        Dim frm As DockContent = Nothing
        If m_dicPages.TryGetValue(gp, frm) AndAlso Not frm.IsDisposed Then Return frm
        Return Nothing
    End Function

    ''' <summary>Makes the page of gp with the current settings and user-defined fields and notes it as open.</summary>
    Private Function CreatePage(ByVal gp As GUARD_PAGES) As DockContent
        Dim frm As DockContent
        Select Case gp
            Case GUARD_PAGES.GUARD_PAGE_ACTIVITY : frm = New frmActivity(m_Settings, m_UDFs)
            Case GUARD_PAGES.GUARD_PAGE_ALERTS : frm = New frmAlerts()
            Case GUARD_PAGES.GUARD_PAGE_EVENTS : frm = New frmEvents(m_Settings)
            Case GUARD_PAGES.GUARD_PAGE_USERS : frm = New frmHostUsers(m_Settings, m_UDFs, GUARD_PAGES.ENROLL)
            Case GUARD_PAGES.GUARD_PAGE_VISITORS : frm = New frmHostUsers(m_Settings, m_UDFs, GUARD_PAGES.VISITOR)
            Case GUARD_PAGES.GUARD_PAGE_ADVANCED_USERSEARCH : frm = New frmHostUsers(m_Settings, m_UDFs, GUARD_PAGES.EXTERNAL)
            Case GUARD_PAGES.ADD_USER, GUARD_PAGES.ISSUE_BADGE
                frm = New frmGuard(gp, m_Settings, m_UDFs)
                ' One form serves both modes: the saved layout names the mode.
                frm.DockHandler.GetPersistStringCallback = Function() GetType(frmGuard).ToString & "," & gp.ToString
            Case GUARD_PAGES.GUARD_PAGE_LIST_OCCUPANCY_CHANGES : frm = New frmListOccupancyChanges(g_cXPEAPIService)
            Case GUARD_PAGES.GUARD_PAGE_MUSTER
                Dim frmM As New frmMuster(g_cXPEAPIService, m_Settings, -1, "Guard Application", g_frmMDIHost, m_UDFs, My.Settings)
                frmM.EditSelectedUser = AddressOf EditUser
                frm = frmM
            Case GUARD_PAGES.GUARD_PAGE_OCCUPANCY
                Dim frmO As New frmOccupancy(g_cXPEAPIService, m_Settings, m_UDFs, My.Settings)
                AddHandler frmO.GenerateLocalReport, AddressOf PrintLocalReport
                frm = frmO
            Case GUARD_PAGES.GUARD_PAGE_ALARMS : frm = New frmAlarms(g_cXPEAPIService, m_Settings, g_frmMDIHost)
            Case GUARD_PAGES.GUARD_PAGE_READER_STATUS : frm = New frmReaderStatus(g_cXPEAPIService, m_Settings)
            Case GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO : frm = New frmAddEditInfo(g_cXPEAPIService, m_Settings, g_frmMDIHost, m_UDFs, My.Settings)
            Case Else : Return Nothing
        End Select
        m_dicPages(gp) = frm
        AddHandler frm.FormClosed, Sub() If m_dicPages.ContainsKey(gp) AndAlso m_dicPages(gp) Is frm Then m_dicPages.Remove(gp)
        Return frm
    End Function

    ''' <summary>Opens the person the muster page asks to edit on the users page.</summary>
    Private Sub EditUser(ByVal ud As UserData)
        If ud Is Nothing Then Return
        ShowForm(GUARD_PAGES.GUARD_PAGE_USERS)
        DirectCast(GetExistingForm(GUARD_PAGES.GUARD_PAGE_USERS), frmHostUsers).GetChildForm().LoadUserRecord(ud.id)
    End Sub

    ''' <summary>Keeps the dock layout of the main window's pages in My.Settings.FormLocations.</summary>
    Public Sub SavePanelLocationsToMySettings()
        If g_frmMDIHost Is Nothing Then Return
        Using ms As New IO.MemoryStream
            g_frmMDIHost.DockPanel1.SaveAsXml(ms, Text.Encoding.UTF8)
            My.Settings.FormLocations = Text.Encoding.UTF8.GetString(ms.ToArray)
        End Using
        My.Settings.Save()
    End Sub

    ''' <summary>Docks again the pages My.Settings.FormLocations holds, each made through fnContent.</summary>
    Public Sub LoadPanelLocationsFromMySettings(ByVal dp As DockPanel, ByVal fnContent As DeserializeDockContent)
        If String.IsNullOrWhiteSpace(My.Settings.FormLocations) Then Return
        Try
            Using ms As New IO.MemoryStream(Text.Encoding.UTF8.GetBytes(My.Settings.FormLocations))
                dp.LoadFromXml(ms, fnContent)
            End Using
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error restoring the page layout: " & ex.Message, LOG_TYPE.LOG_ERROR, LOG_SOURCE.CLIENT)
        End Try
    End Sub

    ''' <summary>The page a saved layout names (see m_dicPersistNames), made anew; Nothing for one the role may not open.</summary>
    Public Function GetContentFromPersistString(ByVal sPersistString As String) As IDockContent
        Dim sName As String = sPersistString.Split(","c).Select(Function(s) s.Substring(s.LastIndexOf("."c) + 1)).FirstOrDefault(Function(s) m_dicPersistNames.ContainsKey(s))
        Dim gp As GUARD_PAGES
        If sName Is Nothing OrElse Not m_dicPersistNames.TryGetValue(sName, gp) OrElse (gp = GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO AndAlso Not LoggedInUser.IsAdmin) Then Return Nothing
        Return CreatePage(gp)
    End Function

    ''' <summary>
    ''' Logs the user out: the main window and its pages close (their layout kept) and the log-in
    ''' form comes back.
    ''' </summary>
    Public Sub LogOut()
        LoggedInUser.ClearLogin()
        If g_frmMDIHost Is Nothing Then Return
        g_bLoggingOut = True
        SavePanelLocationsToMySettings()
        g_frmMDIHost.Close()
        m_dicPages.Clear()
        g_frmLogin?.ShowAfterLogout()
    End Sub

    ''' <summary>Puts the logged-in user's name in the main window's menu.</summary>
    Public Sub SetLoggedInInfo(ByVal tsi As ToolStripMenuItem)
        Dim ud As UserData = g_cXPEAPIService?.GetLoggedInRole()?.user
        If ud Is Nothing Then Return
        Dim sName As String = (ud.first_name & " " & ud.last_name).Trim
        tsi.Text = "Welcome: " & If(sName = "", ud.login, sName)
    End Sub

    ''' <summary>
    ''' The closing rule of the guard's windows. Closing the main window (not by a log-out) ends the
    ''' program: the log-in form is closed, which asks first, and the main window stays when it is
    ''' kept. Closing the service setup brings the log-in form back.
    ''' </summary>
    Public Sub GuardFormClosingEventHandler(ByVal sender As Object, ByVal e As CancelEventArgs)
        If sender Is g_frmMDIHost AndAlso Not g_bLoggingOut AndAlso g_frmLogin IsNot Nothing Then
            SavePanelLocationsToMySettings()
            g_frmLogin.Close()
            e.Cancel = Not g_frmLogin.IsDisposed
        ElseIf sender Is g_frmServiceSetup AndAlso g_frmLogin IsNot Nothing AndAlso Not g_frmLogin.Visible Then
            g_frmLogin.ShowAfterLogout()
        End If
    End Sub

    ''' <summary>Shows an error: in the main window's error panel when it is open, else in a message box.</summary>
    Public Sub DisplayError(ByVal sMsg As String)
        If g_frmMDIHost IsNot Nothing Then
            g_frmMDIHost.ShowErrorMessage(sMsg)
        Else
            MsgBox(sMsg, MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>Closes the main window's error panel.</summary>
    Public Sub CloseErrorMsg()
        g_frmMDIHost?.CloseErrorMsg()
    End Sub

    ''' <summary>Keeps the settings the server sent; pages opened from now on get them.</summary>
    Public Sub UpdateSettingsFromEvent(ByVal settings As cSettingsVariables)
        m_Settings = settings
    End Sub

    ''' <summary>Keeps the user-defined fields the server sent; pages opened from now on get them.</summary>
    Public Sub UpdateUDFsFromEvent(ByVal lUDFs As List(Of UDFData))
        m_UDFs = lUDFs
    End Sub
End Module
