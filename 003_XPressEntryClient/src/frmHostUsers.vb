' Hosts one enrollment-style child form beside a paged, searchable list of users and keeps the two
' in step. The constructor picks the child from the guard page value and binds it through a
' WithEvents field. The child's add, update, delete, reload and dirty events then come back to the
' handlers here, while selecting a list row sends that user's ID to the child. Each list load
' builds a filter, fetches one page from the API service, and then calls UpdatePagination, which
' may correct m_iCurrentPage, before the list is rebuilt. Settings and UDF changes that arrive off
' the UI thread are marshalled onto it before they reach the child.
Imports WeifenLuo.WinFormsUI.Docking
Imports XPressEntry
Imports Ralvaria.Utilities.Logging
Imports Ralvaria.Models
Imports Ralvaria.Forms
Public Class frmHostUsers
    Inherits DockContent
    Private WithEvents m_ChildForm As IUserDockInterface

    Private m_iPageSize As Integer = 200
    ''' <summary>
    ''' Stays True until the Load handler finishes, so the role combo's change handler does not
    ''' reload the list during start-up.
    ''' </summary>
    Private m_bLoading = True

    ''' <summary>
    ''' Users fetched per page. The service offset is page times this value, so page 2 starts at
    ''' offset 2000.
    ''' </summary>
    Private Const ILIMIT = 1000
    Private m_iOffset As Int32 = -1
    ''' <summary>
    ''' Index of the row most recently selected; each selection change records it.
    ''' </summary>
    Private m_iLastIndex As Int32 = -1
    ''' <summary>
    ''' Zero-based page number. It starts at -1, and UpdatePagination raises a negative value to 0
    ''' once the total fills at least one page.
    ''' </summary>
    Private m_iCurrentPage As Int32 = -1
    ''' <summary>
    ''' Search text used by the previous LoadUserList. A change in it sends the list back to page 0.
    ''' </summary>
    Private m_sLastFilter As String = ""

    Public Function GetChildForm() As IUserDockInterface
        Return m_ChildForm
    End Function

    Protected Overrides Function GetPersistString() As String
        ' The child's type name is appended after a comma so the saved docking layout records
        ' which child page this host held.
        Return MyBase.GetPersistString() & "," & m_ChildForm.GetType.ToString()
    End Function

    Public Sub New(settings As cSettingsVariables, ByVal udfs As List(Of Ralvaria.Models.UDFData), ByVal gp As XPressEntry.modGuardSharedEnums.GUARD_PAGES)
        InitializeComponent()
        dpHost.Theme = New WeifenLuo.WinFormsUI.Docking.PlainDockTheme()
        Dim sKeyName As String = ""
        Dim tmpForm As System.Windows.Forms.Form = Nothing

        ' gp must be one of the four pages handled here, since tmpForm is used without a check
        ' after the If.
        If gp = modGuardSharedEnums.GUARD_PAGES.ENROLL Then
            tmpForm = New frmEnroll(settings, udfs)
            ' Assigning through the WithEvents field wires the child's events to the Handles
            ' methods below. The child form must implement IUserDockInterface.
            m_ChildForm = tmpForm
            m_ChildForm.DockIntoHostForm(dpHost, sKeyName)
            Me.Text = "Enroll"
        ElseIf gp = modGuardSharedEnums.GUARD_PAGES.VISITOR Then
            tmpForm = New frmVisitor(settings, udfs)
            m_ChildForm = tmpForm
            m_ChildForm.DockIntoHostForm(dpHost, sKeyName)
            Me.Text = "Enroll Visitor"
        ElseIf gp = modGuardSharedEnums.GUARD_PAGES.EXTERNAL Then
            tmpForm = New frmEducationEnroll(settings, udfs)
            m_ChildForm = tmpForm
            m_ChildForm.DockIntoHostForm(dpHost, sKeyName)
            Me.Text = "Enroll"
        ElseIf gp = modGuardSharedEnums.GUARD_PAGES.BLUVISIONENROLL Then
            tmpForm = New frmBluvisionEnroll(settings, udfs)
            m_ChildForm = tmpForm
            m_ChildForm.DockIntoHostForm(dpHost, sKeyName)
            Me.Text = "Enroll"
        End If
        ' The child is a plain control of dpHost: it must lie above the dock panel's own (empty) dock windows to be seen.
        tmpForm.BringToFront()
        ' The tab takes the child's icon when the child has one.
        If Not tmpForm.Icon Is Nothing Then
            Me.Icon = tmpForm.Icon
        End If
    End Sub

    Public Delegate Sub HandleSettingsChangedDelegate(settings As XPressEntry.cSettingsVariables)
    Public Sub HandleSettingsChanged(settings As cSettingsVariables)
        ' BeginInvoke queues the call on the UI thread and returns without waiting. The re-entered
        ' call then takes the Else branch and reaches the child there.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HandleSettingsChangedDelegate(AddressOf HandleSettingsChanged), {settings})
        Else
            Me.m_ChildForm.SettingsChanged(settings)
        End If
    End Sub

    Public Delegate Sub HandleUDFsChangedDelegate(lUDFs As List(Of UDFData))
    Public Sub HandleUDFsChanged(lUDFs As List(Of UDFData))
        ' Same marshalling as HandleSettingsChanged, for changed user-defined field definitions.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HandleUDFsChangedDelegate(AddressOf HandleUDFsChanged), {lUDFs})
        Else
            Me.m_ChildForm.UDFsChanged(lUDFs)
        End If
    End Sub

    ''' <summary>
    ''' Turns a form into a borderless child control that fills the right panel of SplitContainer1.
    ''' TopLevel must be False before Parent is set, because WinForms refuses to parent a top-level
    ''' form.
    ''' </summary>
    Private Sub DockFormIntoForm(frmChild As System.Windows.Forms.Form)
        With frmChild
            .TopLevel = False
            .FormBorderStyle = FormBorderStyle.None
            .Parent = SplitContainer1.Panel2
            .Visible = True
            .Enabled = True
            .Dock = DockStyle.Fill
        End With
        SplitContainer1.Panel2.Enabled = True
        SplitContainer1.Enabled = True
    End Sub

    Private Sub ChildformReloadUserList() Handles m_ChildForm.ReloadUserList
        ' Re-enables the list panel that RecordDirty may have disabled while the child held
        ' unsaved changes. The other child event handlers do the same.
        SplitContainer1.Panel1.Enabled = True
        ' The selected item is captured before LoadUserList clears the list, and its ID is handed
        ' to SetComboEntryListBox after the rebuild.
        Dim iwCurrentUser As ItemWithID = Nothing
        If lstRecords.SelectedIndex > -1 Then
            iwCurrentUser = lstRecords.Items(lstRecords.SelectedIndex)
        End If

        LoadUserList()
        If iwCurrentUser IsNot Nothing Then
            ItemWithID.SetComboEntryListBox(lstRecords, CInt(iwCurrentUser.ID), False)
        End If

    End Sub
    Private Sub ChildFormUserAdded(ByVal iUserId As Int32) Handles m_ChildForm.UserAdded
        SplitContainer1.Panel1.Enabled = True

        ' The search box and last filter are cleared so the search text cannot hide the new user.
        ' With both empty, a later LoadUserList sees no filter change and keeps the page.
        txtSearch.Text = ""
        m_sLastFilter = ""

        LoadUserListOnAdd(iUserId)

        If lstRecords.Items.Count > 0 Then
            ItemWithID.SetComboEntryListBox(lstRecords, iUserId, False)
        End If


    End Sub
    ''' <summary>
    ''' Assumes the selected row is the user just saved, because iUserId is not consulted. Writing
    ''' the item back into Items makes the ListBox redraw the new name.
    ''' </summary>
    Private Sub ChildFormUserUpdated(ByVal iUserId As Int32, ByVal sUserName As String) Handles m_ChildForm.UserUpdated
        SplitContainer1.Panel1.Enabled = True
        If lstRecords.Items.Count > 0 Then
            If lstRecords.SelectedIndex > -1 Then
                Dim it As ItemWithID = lstRecords.Items(lstRecords.SelectedIndex)
                it.Name = sUserName
                lstRecords.Items(lstRecords.SelectedIndex) = it
                ' Mono raises no SelectedIndexChanged for it, so the saved record is shown again here.
                lstRecords_SelectedIndexChanged(Nothing, Nothing)
            Else
                lstRecords_SelectedIndexChanged(Nothing, Nothing)
            End If
        End If
    End Sub
    Private Sub ChildformUserRemoved(ByVal iUserId As Int32) Handles m_ChildForm.UserDeleted
        SplitContainer1.Panel1.Enabled = True
        ' After a delete, the list is reloaded and the first row is selected, which loads that
        ' user into the child.
        LoadUserList()
        If lstRecords.Items.Count > 0 Then
            lstRecords.SelectedIndex = 0
        End If
    End Sub
    Private Sub RecordDirty(ByVal bDirty As Boolean) Handles m_ChildForm.RecordIsDirty
        ' While the child reports unsaved changes, the list cannot be used to switch records.
        SplitContainer1.Panel1.Enabled = Not bDirty
    End Sub
    Private Sub frmHostUsers_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_bLoading = True
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        ' Setting SelectedIndex to 0 below raises SelectedIndexChanged, which loads the first user
        ' into the child.
        Call LoadUserList()
        Call LoadRolesCombo()
        If lstRecords.Items.Count > 0 Then
            lstRecords.SelectedIndex = 0
        End If
        m_bLoading = False
    End Sub
    Private Sub lstRecords_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstRecords.SelectedIndexChanged
        If lstRecords.SelectedIndex > -1 Then
            m_iLastIndex = lstRecords.SelectedIndex
            Dim p As ItemWithID = lstRecords.Items(lstRecords.SelectedIndex)
            If p IsNot Nothing Then
                ' The ID was stored as a string by the list loaders, so it is converted back to an
                ' integer for the child.
                Me.m_ChildForm.LoadUserRecord(CInt(p.ID))
            End If
        End If
    End Sub
    Private Sub ToolStripNavFirst_Click(sender As Object, e As EventArgs) Handles ToolStripNavFirst.Click
        m_iCurrentPage = 0
        Call LoadUserList()
        If lstRecords.Items.Count > 0 Then
            lstRecords.SelectedIndex = 0
        End If
    End Sub
    Private Sub ToolStripNavBack_Click(sender As Object, e As EventArgs) Handles ToolStripNavBack.Click
        ' Going below page 0 is caught by UpdatePagination, which raises a negative page to 0.
        m_iCurrentPage -= 1
        Call LoadUserList()
        If lstRecords.Items.Count > 0 Then
            lstRecords.SelectedIndex = 0
        End If
    End Sub
    Private Sub ToolStripNavNext_Click(sender As Object, e As EventArgs) Handles ToolStripNavNext.Click
        m_iCurrentPage += 1
        Call LoadUserList()
        If lstRecords.Items.Count > 0 Then
            lstRecords.SelectedIndex = 0
        End If
    End Sub

    Private Sub ToolStripNavLast_Click(sender As Object, e As EventArgs) Handles ToolStripNavLast.Click
        ' Pushes the page past 999999 so that UpdatePagination recomputes it from the total. With
        ' 2500 users, CInt(2.5 + 1) gives 4, start 4000 exceeds 2500, so the page becomes 2500 \
        ' 1000 - 1 = 1, plus 1 for the remainder, giving page 2 (rows 2001 to 2500).
        m_iCurrentPage += 1000000
        Call LoadUserList()
        ' The first load learns the count and moves the page back to the last one, which this one
        ' fetches.
        Call LoadUserList()
        If lstRecords.Items.Count > 0 Then
            lstRecords.SelectedIndex = 0
        End If
    End Sub

    Private Sub ToolStripNav_Resize(sender As Object, e As EventArgs) Handles tsPageNav.Resize

    End Sub

    Private Sub ToolStripTextBoxCurrentRecord_KeyUp(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxCurrentRecord.KeyUp
        If e.KeyCode = Keys.Enter Then
            If ToolStripTextBoxCurrentRecord.Text = "" Then Return
            Try
                ' Typing 2500 gives (2499) \ 1000 = page 2. Non-numeric text leaves the page as it
                ' is and just reloads it. A number too large for Integer throws inside the Try and
                ' is shown in a message box.
                If IsNumeric(ToolStripTextBoxCurrentRecord.Text) Then
                    Dim iTextBoxValue As Integer = CInt(ToolStripTextBoxCurrentRecord.Text)
                    ' The page of ILIMIT users that holds the typed record number (1 is the first).
                    m_iCurrentPage = Math.Max(iTextBoxValue - 1, 0) \ ILIMIT

                End If
                LoadUserList()
            Catch ex As Exception
                MsgBox(ex.Message.ToString)
            End Try
        End If
    End Sub

    Private Sub ToolStripTextBoxCurrentRecord_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBoxCurrentRecord.TextChanged
        ' Width grows 5 pixels per character plus 20, so "1001" gives 40 pixels.
        ToolStripTextBoxCurrentRecord.Size = New Size(ToolStripTextBoxCurrentRecord.Text.Length * 5 + 20, ToolStripTextBoxCurrentRecord.Height)
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        ' Removes the "Search" placeholder before the pressed key is typed into the box.
        If txtSearch.Text.Trim.ToLower = "search" Then txtSearch.Text = ""
    End Sub
    Private Sub txtSearch_MouseDown(sender As Object, e As MouseEventArgs) Handles txtSearch.MouseDown
        txtSearch.SelectAll()
        ToggleSearchBoxDisplay(txtSearch, True)
    End Sub
    Private Sub txtSearch_LostFocus(sender As Object, e As EventArgs) Handles txtSearch.LostFocus
        ' Applies the focused styling on leaving too, which clears a leftover placeholder.
        ToggleSearchBoxDisplay(txtSearch, True)
    End Sub
    Private Sub txtSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyUp
        ' An emptied box gets the placeholder back, selected, so the next key replaces it.
        If txtSearch.Text.Trim = "" Then
            txtSearch.Text = "Search"
            txtSearch.SelectAll()
        End If
    End Sub
    Private Sub txtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearch.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.m_iCurrentPage = 0
            Call LoadUserList()
            ' Marking the Enter key handled stops the TextBox from processing it further.
            e.Handled = True
        End If
    End Sub
    Private Sub btnSearchClr_Click(sender As Object, e As EventArgs) Handles btnSearchClr.Click
        ' Puts the grey, centred placeholder back. LoadUserList then sees "Search" and builds no
        ' search clause.
        ToggleSearchBoxDisplay(txtSearch, False)
        Me.m_iCurrentPage = 0
        Me.LoadRolesCombo()
        Call LoadUserList()
    End Sub
    Private Sub btnSearchGo_Click(sender As Object, e As EventArgs) Handles btnSearchGo.Click
        ' Does not reset the page itself. LoadUserList does that when the text differs from the
        ' last search.
        Call LoadUserList()
    End Sub
    Public Sub ToggleSearchBoxDisplay(txt As TextBox, bHasFocus As Boolean)
        If bHasFocus Then
            txt.ForeColor = Color.Black
            txt.TextAlign = HorizontalAlignment.Left
            If txt.Text.Trim.ToLower = "search" Then
                txt.Clear()
            End If
        Else
            txt.ForeColor = Color.DimGray
            txt.Text = "Search"
            txt.TextAlign = HorizontalAlignment.Center
        End If
    End Sub

    ''' <summary>
    ''' Builds the SQL condition text for the service, using aliases u and r. Single quotes are
    ''' doubled for the literal, so O'Brien becomes LIKE '%O''Brien%'. The search matches first
    ''' name, last name or employee number as a substring. Users whose role allows admin, handheld
    ''' or guard-app login are always excluded.
    ''' </summary>
    Private Function BuildFilterString()
        Dim sFilter As String = ""
        If Not String.IsNullOrEmpty(txtSearch.Text) AndAlso txtSearch.Text <> "Search" Then
            Dim sSearch As String = txtSearch.Text.Replace("'", "''")
            sFilter = "((u.first_name LIKE '%" & sSearch & "%') OR "
            sFilter &= "(u.last_name LIKE '%" & sSearch & "%') OR "
            sFilter &= "(u.employee_no LIKE '%" & sSearch & "%')) AND "
        End If
        sFilter &= "((r.is_admin=0) AND (r.can_login_handheld=0) AND (r.can_login_guard_app=0))"
        If cboRoles.SelectedIndex > -1 Then
            Dim iGetRole As Ralvaria.Models.RoleData = cboRoles.Items(cboRoles.SelectedIndex)
            If (Not iGetRole Is Nothing) Then
                ' A role ID of -1 means no role restriction. Otherwise the role condition is ANDed
                ' onto the always-present role clause.
                If iGetRole.id <> -1 = True Then
                    If Not String.IsNullOrEmpty(sFilter) Then
                        sFilter &= " AND "
                    End If
                    sFilter &= "(r.id=" & iGetRole.id & ")"
                End If
            End If
        End If

        Return sFilter
    End Function

    Private Sub LoadRolesCombo()
        pnlRoleSelection.Hide()
    End Sub

    Private Sub LoadUserList(Optional ByVal iUserID As Int32 = -1)
        ' Resets to page 0 when the trimmed text changed since the last load. The exception is the
        ' placeholder after an empty filter: last "" with box "Search" keeps the page, while last
        ' "smith" with box "jones" resets it.
        If m_sLastFilter.Trim <> txtSearch.Text.Trim And Not (txtSearch.Text.ToLower = "search" And m_sLastFilter = "") Then
            m_iCurrentPage = 0
        End If
        m_sLastFilter = txtSearch.Text
        ' do query, filtered or not
        Dim iNewTotal As Integer = 0
        Dim sErr As String = ""
        Dim lstUsers As List(Of UserData) = Nothing
        Dim iOffset As Int32 = -1

        ' Page 3 gives offset 3000. Before the first UpdatePagination the page is still -1, so the
        ' offset is -1000.
        iOffset = CInt(m_iCurrentPage * ILIMIT)
        Try

            Dim sFilter As String = BuildFilterString()

            lstUsers = g_cXPEAPIService.GetUsers(ILIMIT, iOffset, iUserID, sErr, sFilter, iNewTotal, False)
        Catch ex As Exception
            ' A failed call is only logged. The list then comes out empty and the zero total hides
            ' the page navigation.
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.ERROR, LOG_SOURCE.CLIENT)

        End Try
        Call Me.UpdatePagination(iNewTotal, CInt(ILIMIT), -1)

        lstRecords.Items.Clear()
        If lstUsers IsNot Nothing Then
            For Each S In lstUsers
                ' Rows read "last, first", and the user ID is kept as a string in the item.
                Dim iWItem As New ItemWithID(S.last_name & ", " & S.first_name, CStr(S.id))
                lstRecords.Items.Add(iWItem)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same rebuild as LoadUserList, but it passes the new user's ID and the page number, not an
    ''' offset, to GetUsersWithIncrement. It neither resets the page nor records the filter.
    ''' </summary>
    Private Sub LoadUserListOnAdd(ByVal iUserID As Int32)
        Dim sErr As String = ""
        Dim iNewTotal As Integer = 0
        Dim lstUsers As List(Of UserData) = Nothing
        Try
            Dim sFilter As String = BuildFilterString()
            lstUsers = g_cXPEAPIService.GetUsersWithIncrement(iUserID, ILIMIT, m_iCurrentPage, sFilter, iNewTotal, sErr)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.ERROR, LOG_SOURCE.CLIENT)

        End Try
        Call Me.UpdatePagination(iNewTotal, CInt(ILIMIT), -1)

        lstRecords.Items.Clear()
        If lstUsers IsNot Nothing Then
            For Each S In lstUsers
                Dim iWItem As New ItemWithID(S.last_name & ", " & S.first_name, CStr(S.id))
                lstRecords.Items.Add(iWItem)
            Next
        End If
    End Sub

    Private Sub UpdatePagination(ByVal RecordCount As Integer, ByRef iLimit As Integer, Optional ByVal iRecordSelect As Integer = -1)
        ' A total smaller than one page hides the navigation entirely. Exactly 1000 users still
        ' shows it, as "1 to 1000 of 1000", with Next and Last disabled.
        If RecordCount < iLimit Then
            tsPageNav.Hide()
            Return
        End If
        If m_iCurrentPage < 0 Then m_iCurrentPage = 0
        If m_iCurrentPage > 999999 Then m_iCurrentPage = CInt((RecordCount / iLimit) + 1)
        ' Last row number on the page, capped at the total. Page 2 of 2500 gives 3000, capped to
        ' 2500, so the label reads "2001 to 2500 of 2500".
        Dim iTopBound As Long = (m_iCurrentPage + 1) * iLimit
        If iTopBound > RecordCount Then iTopBound = RecordCount
        Dim iStartText As Integer = m_iCurrentPage * iLimit
        ' A page that starts past the total is pulled back to the last page that holds rows.
        If iStartText > RecordCount Then
            m_iCurrentPage = RecordCount \ iLimit - 1
            If (RecordCount Mod iLimit) > 0 Then m_iCurrentPage += 1
            iStartText = m_iCurrentPage * iLimit
        End If

        If m_iCurrentPage <= 0 Then
            ToolStripNavBack.Enabled = False
            ToolStripNavFirst.Enabled = False
        Else
            ToolStripNavBack.Enabled = True
            ToolStripNavFirst.Enabled = True
        End If
        If iTopBound >= RecordCount Then
            ToolStripNavNext.Enabled = False
            ToolStripNavLast.Enabled = False
        Else
            ToolStripNavNext.Enabled = True
            ToolStripNavLast.Enabled = True
        End If
        tsPageNav.Show()
        tsPageNav.Enabled = True
        ToolStripTextBoxCurrentRecord.Enabled = True
        ToolStripTextBoxCurrentRecord.Text = (iStartText + 1).ToString
        ToolStripNavLabel.Text = " to " & iTopBound & " of " & RecordCount.ToString
    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

    End Sub
    Private Sub cboRoles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRoles.SelectedIndexChanged
        If m_bLoading Then Return
        ' Ignores a cleared selection, and during Load the m_bLoading check above returns first.
        If cboRoles.SelectedIndex < 0 Then Return
        Dim iGetRole As Ralvaria.Models.RoleData = cboRoles.Items(cboRoles.SelectedIndex)
        If (iGetRole Is Nothing) Then Return
        Call LoadUserList(-1)
    End Sub

    Private Sub frmHostUsers_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        ' Each time this dock content gains focus, the list is reloaded from the service and the
        ' current selection is kept.
        Me.ChildformReloadUserList()
    End Sub
End Class
