' Turns the user form's controls back into a UserData record and handles the form's badge, group,
' timezone-interval and user-defined-field editing. GetData reads the text boxes, combos and
' pickers into a new UserData. It also fills shared lists that travel with the record:
' m_lstGroupUsers, m_lstUserDependencies, m_lstUserUDFs and DependenciesRemoved. The badge and
' group buttons change the grid or list box and the matching list (m_lstBadges, m_lstGroupUsers)
' together, then call RecordIsDirtySub. The two month calendars work as popups: their Tag holds
' the text box or grid cell to fill, and every path that closes a calendar hides it and clears
' that Tag.
Option Explicit On
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports System.Drawing
Imports Ralvaria.Utilities.Logging
Imports XPressEntry
Imports Ralvaria.RFID
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports gCursor.Library
Imports System.Timers
Imports System.Text
Imports Newtonsoft.Json
Imports Ralvaria.Controls
Imports Ralvaria.Utilities

Partial Public Class frmUsers
    Inherits frmBase

    ''' <summary>
    ''' Adds one grid row for each interval of timezone bd. Each row holds the timezone name, the
    ''' start and end times as HH:mm:ss, the seven day flags, bd.id in column 10 and timezoneUserID
    ''' in column 11. The grid is never cleared here, so each call appends to the rows already
    ''' shown.
    ''' </summary>
    Sub fillTimezoneIntervals(bd As TimezoneData, timezoneUserID As Int32)
        ' Layout is suspended while rows are added and resumed at the end, so the grid lays out
        ' once rather than once per row.
        dgvUsersTimezones.SuspendLayout()
        ' For example, a timezone with id 7 gives the filter "timezone_id = 7 And deleted_at Is
        ' NULL", which selects only the intervals that are not soft-deleted.
        Dim sFilterExtra As String =
                    "timezone_id = " & CStr(bd.id) & " And deleted_at Is NULL"
        Dim lstTimeZoneIntervals As List(Of BaseData) = GetList(modXPEModelDataTypes.ApplicationDataTypes.TimezoneIntervalData, sFilterExtra, "", -1)

        ' Column headers and the selection reset are applied only when at least one interval was
        ' found; an empty result leaves the grid as it was.
        If (Not lstTimeZoneIntervals Is Nothing) AndAlso (lstTimeZoneIntervals.Count > 0) Then
            For Each bdInterval As BaseData In lstTimeZoneIntervals
                Dim ti As TimezoneIntervalData = DirectCast(bdInterval, TimezoneIntervalData)
                If Not ti Is Nothing Then
                    Dim row As New DataGridViewRow
                    row.CreateCells(Me.dgvUsersTimezones)
                    row.Cells(0).Value = bd.name
                    row.Cells(1).Value = ti.start_time.ToString("HH:mm:ss")
                    row.Cells(2).Value = ti.end_time.ToString("HH:mm:ss")
                    row.Cells(3).Value = ti.monday
                    row.Cells(4).Value = ti.tuesday
                    row.Cells(5).Value = ti.wednesday
                    row.Cells(6).Value = ti.thursday
                    row.Cells(7).Value = ti.friday
                    row.Cells(8).Value = ti.saturday
                    row.Cells(9).Value = ti.sunday
                    ' Column 10 carries the timezone id and column 11 the id of the user-timezone
                    ' link, so the row can later be matched back for an update.
                    row.Cells(10).Value = bd.id ' Timezone ID, but false ID.
                    row.Cells(11).Value = timezoneUserID ' ID for update
                    Me.dgvUsersTimezones.Rows.Add(row)
                End If
            Next
            Me.dgvUsersTimezones.Columns(0).HeaderText = "Name"
            Me.dgvUsersTimezones.Columns(1).HeaderText = GetLocalizedResource("frmMain_7076_Start") '"Start"
            Me.dgvUsersTimezones.Columns(2).HeaderText = GetLocalizedResource("frmMain_11830_1_End") ' "End"
            Me.dgvUsersTimezones.Columns(3).HeaderText = GetLocalizedResource("frmMain_7074_Mon") '"Mon"
            Me.dgvUsersTimezones.Columns(4).HeaderText = GetLocalizedResource("frmMain_7074_1_Tue") '"Tue"
            Me.dgvUsersTimezones.Columns(5).HeaderText = GetLocalizedResource("frmMain_7074_2_Wed") '"Wed"
            Me.dgvUsersTimezones.Columns(6).HeaderText = GetLocalizedResource("frmMain_7074_3_Th") ' "Thu"
            Me.dgvUsersTimezones.Columns(7).HeaderText = GetLocalizedResource("frmMain_7074_4_Fri") '"Fri"
            Me.dgvUsersTimezones.Columns(8).HeaderText = GetLocalizedResource("frmMain_16025_Sat") '"Sat"
            Me.dgvUsersTimezones.Columns(9).HeaderText = GetLocalizedResource("frmMain_7074_6_Sun") '"Sun"

            Me.dgvUsersTimezones.ClearSelection()

        End If
        Me.dgvUsersTimezones.ResumeLayout()

    End Sub
    ''' <summary>
    ''' Checks and removes deleted controls.
    ''' </summary>
    Private Sub CheckAndRemoveDeletedControls()
        ' Walks backwards so RemoveAt does not shift the indexes still to be visited. Every child
        ' of flpUDF must be a udfControl, or DirectCast throws.
        For i As Integer = flpUDF.Controls.Count - 1 To 0 Step -1
            Dim udfControl As udfControl = DirectCast(flpUDF.Controls(i), udfControl)
            Dim udf As UDFData = udfControl.udf
            ' Control no longer exists in m_UDFs, so remove it from the FlowLayoutPanel
            If Not m_UDFs.Any(Function(data) data.id = udf.id) Then
                flpUDF.Controls.RemoveAt(i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Gives the UDF controls child positions equal to their UDFData.display_index values, taken in
    ''' ascending order. For example, indices 2, 0 and 1 set the controls to positions 0, 1 and 2 in
    ''' that sequence.
    ''' </summary>
    Private Sub ReorderUDFs()
        ' Create a dictionary to hold the controls keyed by their display_index.
        Dim controlDict As New Hashtable()
        Dim displayIndices As New List(Of Integer)()

        ' Iterate over the existing UDF controls and store them in the dictionary.
        For Each ctrl As udfControl In flpUDF.Controls
            Dim udf As UDFData = ctrl.udf
            ' Keyed by display_index, so when two controls share an index the later one replaces
            ' the earlier in the table, and that one control is then positioned twice.
            controlDict(udf.display_index) = ctrl
            displayIndices.Add(udf.display_index)
        Next

        ' Sort the display indices to ensure they are in the correct order.
        displayIndices.Sort()

        ' Place the controls in the FlowLayoutPanel based on their sorted display indices.
        For Each index As Integer In displayIndices
            Dim udfControl As udfControl = DirectCast(controlDict(index), udfControl)
            If udfControl IsNot Nothing Then
                ' The display_index value itself is used as the child index, not its rank in the
                ' sorted list.
                flpUDF.Controls.SetChildIndex(udfControl, index)
            End If
        Next
    End Sub
    ''' <summary>
    ''' This method takes the user role selection changed event and shows any applicable user defined fields for that user role that are associated with the user
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowOrHideUDFControlsByRole(iRoleID As Integer)

        ' role_ids is a comma-separated list of role ids. A control with an empty list is shown
        ' for every role; otherwise it is shown only when iRoleID appears in the list.
        For i As Integer = flpUDF.Controls.Count - 1 To 0 Step -1

            Dim udfControl As udfControl = DirectCast(flpUDF.Controls(i), udfControl)
            Dim udf As UDFData = udfControl.udf
            If String.IsNullOrEmpty(udf.role_ids) Then
                udfControl.Visible = True
                Continue For
            End If

            Dim roleIds As String = udf.role_ids
            If Not String.IsNullOrEmpty(roleIds) Then

                Dim roleIdArray() As String = roleIds.Split(","c)

                Dim enabled As Boolean = False

                For Each roleId As String In roleIdArray
                    ' Each entry goes through CInt, so every piece of role_ids must be a number.
                    ' For example, with "2,5" role 5 shows the control and role 3 hides it.
                    If CInt(roleId) = iRoleID Then
                        enabled = True
                        udfControl.Visible = True
                        Exit For
                    End If
                Next
                If enabled = False Then
                    udfControl.Visible = False
                End If
            Else
                Continue For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Builds the UserData from the form's controls and also changes shared state. It may add
    ''' default group links and a zone-change record, clears the watch-list combo, rebuilds
    ''' m_lstUserUDFs, queues removed or blank UDF values in DependenciesRemoved, and rebuilds the
    ''' picture when it has changed.
    ''' </summary>
    Public Overrides Function GetData() As BaseData
        Dim userData As New UserData
        userData.id = m_ID
        ' The external fields come only from the loaded record; when no user is selected they keep
        ' UserData's defaults.
        If Not m_SelectedUserData Is Nothing Then
            userData.external_id = m_SelectedUserData.external_id
            userData.external_data = m_SelectedUserData.external_data
            userData.external_data_2 = m_SelectedUserData.external_data_2
        End If
        userData.login = Me.txtLogin.Text.Trim
        userData.first_name = Me.txtFirstName.Text.Trim
        userData.last_name = Me.txtLastName.Text.Trim

        userData.mi = Me.txtMI.Text.Trim

        ' Each combo yields -1 when nothing is selected; role_id, watch_list_id and current zone
        ' use the same fallback.
        userData.company_id = ItemWithID.GetComboIDValue(Me.cboCompanies, -1)
        userData.client_settings_id = ItemWithID.GetComboIDValue(Me.cboUserClientSettings, -1)

        If Not m_lstGrpDefault Is Nothing Then

            If m_lstGrpDefault.Count > 0 Then
                ' Default groups are added only for a record whose id is -1. The Find on group and
                ' user id keeps repeated GetData calls from adding the same link twice.
                If userData.id = -1 Then
                    For Each grp As GroupData In m_lstGrpDefault
                        Dim groupUser As GroupUserData = DirectCast(m_lstGroupUsers.Find(
                                            Function(ab)
                                                Dim value = DirectCast(ab, GroupUserData)
                                                Return value.group_id = grp.id And value.user_id = m_ID
                                            End Function), GroupUserData)
                        If groupUser Is Nothing Then
                            groupUser = New GroupUserData
                            groupUser.group_id = grp.id
                            groupUser.user_id = m_ID
                            m_lstGroupUsers.Add(groupUser)
                        End If

                    Next
                End If
            End If
        End If


        Dim iNewZone As Integer = ItemWithID.GetComboIDValue(Me.cboCurrentZone, -1)

        ' With no loaded user, any zone counts as a change. The change is recorded only for a
        ' saved user (m_ID > 0), and it uses one timestamp for both the zone time and the
        ' last-seen time.
        If m_SelectedUserData Is Nothing OrElse m_SelectedUserData.current_zone_id <> iNewZone Then
            If m_ID > 0 Then
                Dim dTimestamp As Date = modFormsGlobalCalls.UtcNowForDBInsert()
                Dim userLastZoneData As New UserLastZoneData
                If Not m_SelectedUserData Is Nothing Then
                    userLastZoneData.external_id = m_SelectedUserData.external_id
                End If
                userLastZoneData.current_zone_id = iNewZone
                userLastZoneData.id = m_ID
                userLastZoneData.current_zone_timestamp = dTimestamp
                userLastZoneData.last_seen_timestamp = dTimestamp
                userLastZoneData.current_zone_id = iNewZone
                ' Added on every call in which the zone differs, since m_lstUserDependencies is
                ' not checked for an earlier entry.
                m_lstUserDependencies.Add(userLastZoneData)
            End If
        End If

        userData.email = Me.txtEmpEmail.Text.Trim
        userData.telephone = Me.txtEmpPhone.Text.Trim
        userData.address_line_1 = Me.txtEmpAddress1.Text.Trim
        userData.address_line_2 = Me.txtEmpAddress2.Text.Trim
        userData.telephone_cell = Me.txtEmpCellPhone.Text.Trim
        userData.address_city = Me.txtEmpCity.Text.Trim
        userData.address_zip = Me.txtEmpZipcode.Text.Trim
        userData.state = Me.txtEmpState.Text
        userData.role_id = ItemWithID.GetComboIDValue(Me.cboRoles, -1)

        Dim role As RoleData = Nothing
        If Not cboRoles.SelectedItem Is Nothing Then
            ' The role object sits in the selected item's oObject; it stays Nothing when no role
            ' is selected and is used only for the password decision below.
            role = DirectCast(DirectCast(cboRoles.SelectedItem, ItemWithIDAndObject).oObject, RoleData)
        End If

        userData.updated_by = CInt(IIf(LoggedInUser.UserID() <> -1, LoggedInUser.UserID(), ""))
        userData.created_by = CInt(IIf(LoggedInUser.UserID() <> -1, LoggedInUser.UserID(), ""))


        userData.employee_no = Me.txtEmployeeID.Text.Trim

        userData.is_visitor = Me.chkUserIsVisitor.Checked
        userData.is_host = Me.chkUserIsHost.Checked

        userData.alerts_on_data_manager = Me.chkUserAlertsOnDataManager.Checked
        userData.alerts_on_muster = Me.chkUserAlertsOnMuster.Checked

        userData.alerts_on_rfid = Me.chkUserAlertsOnRFID.Checked
        userData.alerts_on_panic = Me.chkUserAlertsOnPanic.Checked


        Dim iWatchListId As Integer = ItemWithID.GetComboIDValue(Me.cboUserWatchList, -1)
        userData.watch_list_id = iWatchListId
        ' Clears the watch-list selection after reading it, so a later call reads -1 unless the
        ' combo is set again.
        Me.cboUserWatchList.SelectedIndex = -1

        ' A CustomFormat of a single space marks a picker shown as blank; that case stores Nothing
        ' instead of the picker's Value.
        If Me.dtpUserStartDate.CustomFormat <> " " Then
            userData.start_date = Me.dtpUserStartDate.Value
        Else
            userData.start_date = Nothing
        End If
        If Me.dtpUserEndDate.CustomFormat <> " " Then
            userData.end_date = Me.dtpUserEndDate.Value
        Else
            userData.end_date = Nothing
        End If

        ' A blank login sets update_password with an empty new_password. With a login, the
        ' password fields are touched only when a role is selected and SelectedRoleNeedsLogin
        ' accepts it; they then follow m_bChangingPassword.
        If String.IsNullOrWhiteSpace(txtLogin.Text) Then
            userData.update_password = True
            userData.new_password = ""
        Else
            If userData.role_id <> -1 Then
                If SelectedRoleNeedsLogin(role) Then
                    userData.update_password = m_bChangingPassword
                    If m_bChangingPassword Then
                        userData.new_password = Me.txtPassword.Text.Trim
                    End If
                End If

            End If
        End If
        ' Matches each UDF value held so far against the freshly gathered list by id. A held value
        ' whose id is missing from the fresh list is queued in DependenciesRemoved.
        Dim lstRawUserUDFs As List(Of UsersUDFsData) = GetUDFValues(m_ID)
        For Each bd As UsersUDFsData In m_lstUserUDFs
            Dim userUDF As UsersUDFsData = lstRawUserUDFs.Find(Function(uud)
                                                                   Return uud.id = bd.id
                                                               End Function)
            If Not userUDF Is Nothing Then
                userUDF.id = bd.id
            Else
                Me.DependenciesRemoved.Add(bd)
            End If
        Next

        ' Blank values are queued for removal and dropped before m_lstUserUDFs is replaced. For
        ' example, held ids 4 and 7 with fresh ids 4 ("x") and 9 ("") queue 7 and 9 and keep only
        ' 4.
        Dim lstEmptyUDF As List(Of UsersUDFsData) = lstRawUserUDFs.FindAll(Function(l) String.IsNullOrWhiteSpace(l.value))
        Me.DependenciesRemoved.AddRange(lstEmptyUDF)
        lstRawUserUDFs.RemoveAll(Function(uv) String.IsNullOrWhiteSpace(uv.value))
        m_lstUserUDFs.Clear()
        m_lstUserUDFs.AddRange(lstRawUserUDFs)
        ' The picture is rebuilt from the image only when it has changed. Without a picture,
        ' picture_id keeps its default.
        If m_bImageChanged Then
            m_picture = GetPictureDataFromPicture()
        End If
        If Not m_picture Is Nothing Then
            userData.picture_id = m_picture.id
        End If

        Return userData


    End Function

    ''' <summary>
    ''' Converts an array of bytes to a hex string. Borrowed from:
    ''' http://stackoverflow.com/questions/301395/how-do-i-use-c-to-convert-a-byte-array-into-a-hexadecimal-string-and-vice-versa
    ''' </summary>
    ''' <param name="arr">Array of bytes</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BytesToHex(ByVal arr() As Byte, Optional ByVal bUpperCase As Boolean = False) As String
        ' Each byte becomes exactly two hex digits, so the result is twice the array length and an
        ' empty array gives "". For example, {10, 255} gives "0AFF", then "0aff" unless bUpperCase
        ' is set.
        Dim sb As StringBuilder = New StringBuilder()

        For Each b As Byte In arr
            sb.AppendFormat("{0:X2}", b)
        Next

        If bUpperCase Then
            Return sb.ToString().ToUpper()
        Else
            Return sb.ToString.ToLower
        End If
    End Function


    ''' <summary>
    ''' Tells the base form which record type this form edits; GetDataTypeName below supplies its
    ''' display name.
    ''' </summary>
    Public Overrides Function GetApplicationDataType() As modXPEModelDataTypes.ApplicationDataTypes
        Return modXPEModelDataTypes.ApplicationDataTypes.UserData
    End Function
    Public Overrides Function GetDataTypeName() As String
        Return "Users"
    End Function

    Private Sub frmUsers_Load(sender As Object, e As EventArgs)

        AddSetRecordDirtyHandlers(Me.pnlUsers)
    End Sub
    Private Sub DisposePicture()
        Try
            ' The image is detached from the PictureBox before it is disposed, so the control
            ' never paints a disposed image. Any exception here is ignored.
            Dim oOldImage As Image = Me.picEmp.Image
            Me.picEmp.Image = Nothing
            If Not oOldImage Is Nothing Then
                oOldImage.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub StopVideo()
        ' Stop is called only on a source that exists and is running.
        If Not Me.videoSource Is Nothing AndAlso Me.videoSource.IsRunning Then
            Me.videoSource.Stop()
        End If
    End Sub

    Private Sub monthCalUserUDF_DateSelected(sender As Object, e As DateRangeEventArgs)
        ' The calendar's Tag holds the text box that opened it; the chosen date is written there
        ' as a short date string.
        Dim udfDatePicker As TextBox = DirectCast(monthCalUserUDF.Tag, TextBox)
        If Not udfDatePicker Is Nothing Then
            udfDatePicker.Text = monthCalUserUDF.SelectionStart.ToShortDateString
        End If
        Me.monthCalUserUDF.SendToBack()
        Me.monthCalUserUDF.Hide()
        ' Clearing Tag keeps a later selection from writing into a text box that no longer asked
        ' for it.
        monthCalUserUDF.Tag = Nothing
    End Sub
    Private Sub monthCalendarSelector_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MonthCalendarSelector.DateSelected
        'set value in the cell
        Dim badgeDateCell As DataGridViewCell = DirectCast(MonthCalendarSelector.Tag, DataGridViewCell)
        If Not badgeDateCell Is Nothing Then

            Dim i As Integer = badgeDateCell.RowIndex
            Dim j As Integer = badgeDateCell.ColumnIndex
            ' The row and column are checked against the grid's current size because rows can be
            ' removed while the calendar is open.
            If i > -1 AndAlso j > -1 Then
                If Me.dgvBadges.Rows.Count > i AndAlso Me.dgvBadges.Rows(i).Cells.Count > j Then
                    ' Value gets the displayed short date and Tag keeps the real Date, so later
                    ' code can read the date without parsing text.
                    badgeDateCell.Value = MonthCalendarSelector.SelectionRange.Start.ToShortDateString
                    badgeDateCell.Tag = MonthCalendarSelector.SelectionRange.Start
                End If
            End If
        End If

        Me.MonthCalendarSelector.SendToBack()
        Me.MonthCalendarSelector.Tag = Nothing
        Me.MonthCalendarSelector.Hide()
    End Sub

    Private Sub dgvBadges_AutoSizeRowsModeChanged(sender As Object, e As DataGridViewAutoSizeModeEventArgs) Handles dgvBadges.AutoSizeRowsModeChanged
    End Sub
    Private Sub monthCalendarSelector_LostFocus(sender As Object, e As EventArgs) Handles MonthCalendarSelector.LostFocus
        ' sender is a MonthCalendar here; Hide and tag go through late binding on the Object.
        TryCast(sender, MonthCalendar).SendToBack()
        sender.Hide()
        sender.tag = Nothing
    End Sub
    ''' <summary>
    ''' Hides the calender if badge container is clicked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvBadges_Click(sender As Object, e As EventArgs) Handles dgvBadges.Click

        ' If the monthCalendar does not have focus hide it
        Me.MonthCalendarSelector.SendToBack()
        Me.MonthCalendarSelector.Tag = Nothing
        Me.MonthCalendarSelector.Hide()

    End Sub

    Private Sub dgvBadges_lostfocus() Handles dgvBadges.LostFocus
        ' The calendar stays open when focus moved from the grid into the calendar itself, so a
        ' click on it can still pick a date.
        If Not Me.MonthCalendarSelector.Focused Then
            Me.MonthCalendarSelector.SendToBack()
            Me.MonthCalendarSelector.Tag = Nothing
            Me.MonthCalendarSelector.Hide()
        End If
    End Sub
    ''' <summary>
    ''' For example, three grid rows give the localized "Badges" text, a line break, then " (3)".
    ''' </summary>
    Private Sub UpdateUserBadgeCountLabel()
        ' Get badge count from badge data grid.
        lblUserBadgeCount.Text = GetLocalizedResource("frmMain_12770_Badges") & vbCrLf & " (" & CStr(Me.dgvBadges.Rows.Count) & ")"
        ' Update repaints the label at once instead of waiting for the next paint message.
        lblUserBadgeCount.Update()
    End Sub

    Private Sub btnPicChange_Click(sender As Object, e As EventArgs) Handles btnPicChange.Click

        ' The image context menu opens at the button's top-left corner, and only for users who can
        ' edit.
        If LoggedInUser.CanEdit() Then
            Dim ptLoc As Point = New Point(0, 0)
            cmdEmpImage.Show(Me.btnPicChange, ptLoc)
        End If

    End Sub
    ''' <summary>
    ''' Returns True when the badge conflicts and must not be added. The database check looks for
    ''' another live badge with the same number and facility code owned by a live user. The local
    ''' check looks in m_lstBadges, but only for a new badge.
    ''' </summary>
    Private Function checkBadgeExists(badge As BadgeData, ByRef serr As String) As Boolean
        Dim ret As Boolean = False
        Dim ssql As String = ""
        Dim scode As String = ""
        'check facility code null
        If String.IsNullOrEmpty(badge.facility_code) Then
            ' An empty or missing facility code is compared as "-1", matching the
            ' ISNULL(facility_code,'-1') in the query, so such a badge matches stored rows whose
            ' facility code is NULL.
            scode = "-1"
        Else
            scode = badge.facility_code
        End If
        'check badge already has an id and added
        ssql = " deleted_at is null and badge_no = '" & If(badge.badge_no, "").Replace("'", "''") & "' and ISNULL(facility_code,'-1') = '" & scode.Replace("'", "''") & "'" &
            " and id <> " & CStr(badge.id) & " and exists (select id from users where id = badges.user_id and deleted_at IS NULL)"
        Dim lstBadges As List(Of BaseData) = GetList(modXPEModelDataTypes.ApplicationDataTypes.BadgeData, ssql, " badge_no ASC", serr)
        If Not lstBadges Is Nothing AndAlso lstBadges.Count > 0 Then
            Dim err As String = "Badge number " + badge.badge_no + " already in use!"
            DatabaseLogger.AddToDatabaseLog(err, LOG_TYPE.ERROR_LOG, LOG_SOURCE.GUI)
            m_cXPEAPIService.ShowErrorMessage(err)
            ret = True
            Return ret
        End If

        ' VB's string = treats Nothing and "" as equal, so a missing and an empty facility code
        ' match here.
        Dim onlineBadge = DirectCast(m_lstBadges.Find(Function(ob) DirectCast(ob, BadgeData).badge_no = badge.badge_no And DirectCast(ob, BadgeData).facility_code = badge.facility_code), BadgeData)

        If Not onlineBadge Is Nothing Then
            ' A local match counts only for an unsaved badge (id -1); an existing badge matching
            ' itself is not a conflict.
            If badge.id = -1 Then
                DatabaseLogger.AddToDatabaseLog("Badge already added for the user!", LOG_TYPE.ERROR_LOG, LOG_SOURCE.GUI)
                m_cXPEAPIService.ShowErrorMessage("Badge already added for the user!")
                ret = True
            End If
        End If
        Return ret
    End Function

    Private Sub btnAddUserBadge_Click(sender As Object, e As EventArgs) Handles btnAddUserBadge.Click

        Dim iNewBadge As Integer = -1
        Dim bNewBadgeExpirationDates As Boolean = False
        ' id -1 marks the badge as unsaved for checkBadgeExists and for the grid's row id.
        Dim bncBadge = New BadgeData
        bncBadge.id = -1
        Dim ptLoc As Point = Me.Location
        ptLoc.X = ptLoc.X + cboCompanies.Location.X
        ' Places the add dialog at the form's position, shifted right by the companies combo's X
        ' and down by 170 pixels.
        ptLoc.Y = ptLoc.Y + 170

        If Not m_Settings Is Nothing Then
            ' The badge number is prefilled from the API only when one of the auto-generation
            ' settings is on; otherwise it starts empty in the dialog.
            If m_Settings.AutoGenerateDecimal OrElse m_Settings.AutoIncrementBadge OrElse m_Settings.AutoGenerateHex Then
                Dim nextBadge As String = m_cXPEAPIService.GetNextBadge()
                bncBadge.badge_no = nextBadge
            End If
        End If

        If Not m_Settings Is Nothing Then
            iNewBadge = m_Settings.IDefaultBadgeType
            bNewBadgeExpirationDates = m_Settings.BUseExpirationDTP
        End If
        Dim Addform As New frmAddBadge
        ' The dialog fills bncBadge in place; nothing below runs unless it returns OK.
        Dim addBadgeResults As DialogResult = Addform.AddBadge(bncBadge, iNewBadge, bNewBadgeExpirationDates, ptLoc, "Add a Badge", m_lstBadgeTypes, Date.MinValue, Date.MinValue)
        Dim badgeExistMsg As String = ""
        Dim bRetry As Boolean = True
        If addBadgeResults = DialogResult.OK Then
            If checkBadgeExists(bncBadge, badgeExistMsg) = False Then
                If bRetry = True Then

                    Dim strActivationDate As String = ""
                    Dim dtDate As Date
                    Dim strExpirationDate As String = ""

                    If Not bncBadge.expiration_date Is Nothing Then
                        dtDate = Convert.ToDateTime(bncBadge.expiration_date)
                        ' Only the date parts are compared. A badge expiring today stays valid,
                        ' while one that expired yesterday is marked "Expired".
                        If DateTime.Compare(dtDate.Date, Date.Now.Date) < 0 Then
                            bncBadge.invalid = "Expired"
                        End If
                        strExpirationDate = dtDate.ToShortDateString()
                    Else
                        bncBadge.expiration_date = Nothing
                        strExpirationDate = ""
                    End If
                    If Not bncBadge.activation_date Is Nothing Then
                        dtDate = Convert.ToDateTime(bncBadge.activation_date)
                        strActivationDate = dtDate.ToShortDateString()
                    Else
                        bncBadge.activation_date = Nothing
                        strActivationDate = ""

                    End If
                    ' The CellValueChanged handler is detached while the new row's cells are
                    ' filled and attached again afterwards, so these programmatic writes do not
                    ' run the edit handler.
                    RemoveHandler dgvBadges.CellValueChanged, AddressOf dgvBadges_CellValueChanged
                    ' The order must match the grid's column order, as in fillBadgeGrid: no external
                    ' id yet, the badge id, and index 12 the facility code; the type is set below.
                    Dim rowVals As String() = {"", CStr(bncBadge.id), bncBadge.badge_no, "", "", "", strActivationDate, strExpirationDate, CStr(bncBadge.pin_exempt), bncBadge.pin, bncBadge.invalid, "", bncBadge.facility_code}
                    Me.dgvBadges.Rows.Add(rowVals)


                    Dim strBattery As String = ""
                    Dim cbo As DataGridViewComboBoxCell = DirectCast(Me.dgvBadges.Rows(Me.dgvBadges.Rows.Count - 1).Cells("colBadgeType"), DataGridViewComboBoxCell)

                    Dim typeItem As Ralvaria.Forms.ItemWithID = Nothing
                    If cbo.Items.Count > 0 Then
                        ' Selects the type only when a combo item's ID equals the badge's
                        ' badge_type_id.
                        For i As Integer = 0 To cbo.Items.Count - 1
                            typeItem = DirectCast(cbo.Items(i), Ralvaria.Forms.ItemWithID)
                            If Not typeItem Is Nothing AndAlso CDbl(typeItem.ID()) = bncBadge.badge_type_id Then
                                cbo.Value = bncBadge.badge_type_id
                            End If
                        Next i
                    End If
                    Dim iRowEdited As Integer = Me.dgvBadges.Rows.Count - 1

                    If Not bncBadge.activation_date Is Nothing Then
                        Me.dgvBadges.Rows(iRowEdited).Cells("colActivatedDate").Value = NullToDate(bncBadge.activation_date).ToShortDateString()
                    End If

                    If Not bncBadge.expiration_date Is Nothing Then
                        Me.dgvBadges.Rows(iRowEdited).Cells("colExpiredDate").Value = NullToDate(bncBadge.expiration_date).ToShortDateString()
                    End If

                    If Not String.IsNullOrEmpty(bncBadge.pin) Then
                        Me.dgvBadges.Rows(iRowEdited).Cells("colPIN").Value = bncBadge.pin
                        Me.dgvBadges.Rows(iRowEdited).Cells("colPinExempt").Value = bncBadge.pin_exempt
                    End If

                    Me.dgvBadges.Rows(iRowEdited).Cells("colInvalid").Value = bncBadge.invalid
                    Me.dgvBadges.Rows(iRowEdited).Cells("colFacilityCode").Value = bncBadge.facility_code
                    Me.dgvBadges.Rows(iRowEdited).Cells("colBadgeType").Value = bncBadge.badge_type_id

                    Me.dgvBadges.Rows(iRowEdited).Cells("colBDF1").Value = bncBadge.badge_field_data_1
                    Me.dgvBadges.Rows(iRowEdited).Cells("colBDF2").Value = bncBadge.badge_field_data_2
                    Me.dgvBadges.Rows(iRowEdited).Cells("colBDF3").Value = bncBadge.badge_field_data_3

                    Me.dgvBadges.Rows(iRowEdited).Cells("colBattery").Value = strBattery

                    ' A badge added before any user is loaded gets user_id -1.
                    If Not m_SelectedUserData Is Nothing Then
                        bncBadge.user_id = m_SelectedUserData.id
                    Else
                        bncBadge.user_id = -1
                    End If

                    ' Added to m_lstBadges so a second add of the same number in this session is
                    ' caught by the local check in checkBadgeExists.
                    m_lstBadges.Add(bncBadge)
                    Me.dgvBadges.Rows(iRowEdited).Cells("colRowId").Value = bncBadge.id


                    UpdateUserBadgeCountLabel()
                    AddHandler dgvBadges.CellValueChanged, AddressOf dgvBadges_CellValueChanged
                    RecordIsDirtySub()
                    Update()
                Else
                    ' badgeExistMsg holds any error text returned by the database lookup inside
                    ' checkBadgeExists.
                    DatabaseLogger.AddToDatabaseLog(badgeExistMsg, LOG_TYPE.ERROR_LOG, LOG_SOURCE.GUI)
                End If

            End If
        End If
    End Sub

    Private Sub btnAddUserGroup_Click(sender As Object, e As EventArgs) Handles btnAddUserGroup.Click

        ' Ignored while the record is loading so filling the combo cannot create links.
        If m_bRecordLoading Then
            Exit Sub
        End If

        Dim bAlreadyAdded As Boolean = False
        Dim iUserID As Integer = m_ID
        'Add Item Create new Client
        If Me.cboUserGroup.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim itmGrp As ItemWithID = DirectCast(cboUserGroup.Items(cboUserGroup.SelectedIndex), ItemWithID)
        ' The duplicate check compares group_id only, whatever user_id the existing link holds.
        If Not m_lstGroupUsers Is Nothing AndAlso m_lstGroupUsers.Count > 0 Then

            Dim ginfo As GroupUserData = DirectCast(m_lstGroupUsers.Find(
                                            Function(gu)
                                                Dim value = DirectCast(gu, GroupUserData)
                                                Return value.group_id = itmGrp.ID
                                            End Function), GroupUserData)
            If Not ginfo Is Nothing Then
                DatabaseLogger.AddToDatabaseLog("User already added to this group", LOG_TYPE.INFO_LOG, LOG_SOURCE.GUI)
                bAlreadyAdded = True
            End If
        End If
        If Not bAlreadyAdded Then
            Dim gpInfo As New GroupUserData
            gpInfo.group_id = itmGrp.ID
            ' The link takes m_ID as it is now, which may still be -1 for an unsaved user.
            gpInfo.user_id = iUserID
            Dim groupData As GroupData = DirectCast(m_lstGroups.Find(
                                        Function(gc)
                                            Dim groupValue As GroupData = DirectCast(gc, GroupData)
                                            Return groupValue.id = gpInfo.group_id
                                        End Function), GroupData)
            Dim s As String = groupData.name
            ' The list item carries the GroupUserData itself, so removal can find the item by
            ' group id.
            Me.lstUserGroups.Items.Add(New ItemWithIDAndBaseData(s, groupData.id, gpInfo))
            m_lstGroupUsers.Add(gpInfo)
            DatabaseLogger.AddToDatabaseLog("Save changes to add user to group.", LOG_TYPE.INFO_LOG, LOG_SOURCE.GUI)
            RecordIsDirtySub()
        End If

    End Sub
    ''' <param name="sender">Parameterized, but not passed values at this time.</param>
    ''' <param name="e">Parameterized, but not passed values at this time.</param>
    Private Sub btnRemoveUserFromGroup_Click(sender As Object, e As EventArgs) Handles btnRemoveUserFromGroup.Click
        Try
            Dim oItem As ItemWithIDAndBaseData = GetSelectedUserGroup()

            If oItem Is Nothing Then

                DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("frmMain_12832_Select_a_Group_to_Remove"), LOG_TYPE.WARNING_LOG, LOG_SOURCE.GUI)
                Exit Sub
            End If
            ' The link is found by group id, removed from both the list box and m_lstGroupUsers,
            ' and queued in DependenciesRemoved. Any exception is logged rather than shown.
            Dim gpInfo As GroupUserData = DirectCast(m_lstGroupUsers.Find(
                                            Function(gu)
                                                Dim value = DirectCast(gu, GroupUserData)
                                                Return value.group_id = CInt(oItem.ID)
                                            End Function), GroupUserData)
            Me.lstUserGroups.Items.Remove(oItem)
            m_lstGroupUsers.Remove(gpInfo)

            DependenciesRemoved.Add(gpInfo)
            RecordIsDirtySub()
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in removing user group : " & ex.Message, LOG_TYPE.ERROR_LOG, LOG_SOURCE.GUI)
        End Try


    End Sub


End Class
