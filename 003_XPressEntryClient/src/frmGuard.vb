' Lets a guard find users, see their details, UDF values and badges, and add, delete or assign
' badges through g_cXPEAPIService. LoadUserList fetches one page of users, their UDF values and
' all badge numbers into two in-memory lists, and FilterUsersList builds the visible list from
' those lists by matching the search text. Selecting a list entry runs LoadSelectedUserRecord,
' which refetches that user and fills the name boxes, date pickers, other-info text and badge
' grid. The badge and visitor buttons act on the selected list entry and the selected grid rows,
' then reload either the whole list or only the selected record. The constructor's page choice,
' kept in m_iGuardPage, sets which buttons show and whether selection updates the visitor buttons.
Imports System.ComponentModel
Imports XPressEntry.modGuardSharedEnums
Imports System.Drawing
Imports System.Windows
Imports XPressEntryClient.ucGuardAdd
Imports WeifenLuo.WinFormsUI.Docking
Imports XPressEntryClient.modServiceInterface
Imports Newtonsoft.Json
Imports System
Imports System.Data
Imports XPressEntry
Imports XPressEntryForms
Imports Ralvaria.Models
Imports Ralvaria.Forms
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging


Public Class frmGuard
    Inherits DockContent
    ''' <summary>
    ''' Each loaded user as full name plus user id. FilterUsersList matches names against it, and it
    ''' is also the only pool that list entries are drawn from.
    ''' </summary>
    Dim m_liAllUsers As New List(Of ItemWithID)
    ''' <summary>
    ''' Searchable values tied to an owner's user id: each UDF value typed by its UDF name, and each
    ''' badge number typed "badge_no". A match here lists the owner only if that owner is also in
    ''' m_liAllUsers.
    ''' </summary>
    Dim m_liAllFields As New List(Of ItemWithIDAndType)
    ''' <summary>
    ''' Kept True while frmGuard_Load runs, so that setting nudUserLimit from the saved value does
    ''' not save it again.
    ''' </summary>
    Dim m_bLoading As Object = True
    ''' <summary>
    ''' Stays ADD_USER unless the constructor is given ISSUE_BADGE.
    ''' </summary>
    Dim m_iGuardPage As GUARD_PAGES = GUARD_PAGES.ADD_USER
    Dim m_Settings As cSettingsVariables = Nothing
    ''' <summary>
    ''' UDF definitions used to turn the UDF ids stored on a user into names and types, both for
    ''' display and for search entries.
    ''' </summary>
    Dim m_UDFs As List(Of UDFData) = Nothing
    ''' <summary>
    ''' Zero-based page of users, -1 before the first load. LoadUserList clamps any negative value
    ''' to 0, so Back on page 0 reloads page 0.
    ''' </summary>
    Dim m_iCurrentPage As Integer = -1


    Public Sub New(gp As GUARD_PAGES, settings As cSettingsVariables, udfs As List(Of UDFData))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Settings = settings
        m_UDFs = udfs
        ' In badge mode, the add and delete badge buttons take the places of the temp-badge
        ' buttons, while the temp-badge and visitor buttons are hidden. Only this branch changes
        ' m_iGuardPage; every other page value leaves the default layout.
        If gp = GUARD_PAGES.ISSUE_BADGE Then
            Me.Text = "Issue Badge"
            Me.btnAddBadge.Visible = True
            Me.btnDeleteBadge.Visible = True
            Me.btnAddBadge.Location = Me.btnAssignTempBadge.Location
            Me.btnDeleteBadge.Location = Me.btnRemoveTempBadge.Location
            Me.btnAssignTempBadge.Visible = False
            Me.btnRemoveTempBadge.Visible = False
            Me.btnCheckInVisitor.Visible = False
            Me.btnCheckOutVisitor.Visible = False
            m_iGuardPage = gp
        End If
    End Sub

    Private Sub PrepFormForBadgeMode()

    End Sub

    ''' <summary>
    ''' Runs on form load and again from the Refresh button. The saved page size is copied into
    ''' nudUserLimit before the list loads, and m_bLoading is set around that copy so nothing is
    ''' saved back.
    ''' </summary>
    Private Sub frmGuard_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_bLoading = True
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        'Keep this at top so it looks nice
        nudUserLimit.Value = My.Settings.UserLimit


        LoadUserList()
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Asks GetUsers for the one user with this id (limit 1, offset 0). It returns full_name only
    ''' when exactly one user comes back, "Not Found" otherwise, and "Not Found " followed by the
    ''' exception message when the call throws.
    ''' </summary>
    Private Function GetFullNameForUserFromID(iUserID As Integer) As String
        Dim sFullName As String = ""
        Dim sException As String = ""

        Try
            Dim lUsers As List(Of UserData) = g_cXPEAPIService.GetUsers(1, 0, iUserID, sException, "", -1, False)
            If lUsers IsNot Nothing AndAlso lUsers.Count = 1 Then
                sFullName = lUsers(0).full_name
            Else
                sFullName = "Not Found"
            End If
        Catch ex As Exception
            sFullName = "Not Found " & ex.Message
        End Try
        Return sFullName
    End Function


    ''' <summary>
    ''' Rebuilds the detail panel for the selected list entry. It clears the fields first, so with
    ''' no selection, or when no user comes back, the panel stays empty. Otherwise it fills the
    ''' names, date pickers, visitor lines, UDF lines and badge grid from a fresh service call.
    ''' </summary>
    Private Sub LoadSelectedUserRecord()
        Dim sException = ""
        txtFirstName.Text = ""
        txtLastName.Text = ""
        txtOtherInfo.Text = ""
        dgvBadges.Rows.Clear()
        Dim selectedItemWithID As ItemWithID = lstRecords.SelectedItem
        If selectedItemWithID IsNot Nothing Then
            Dim lUserList As New List(Of UserData)
            Try
                ' An exception is logged and leaves lUserList as the empty list created above, so
                ' the panel stays blank.
                lUserList = g_cXPEAPIService.GetUsers(-1, -1, selectedItemWithID.ID, sException, "", -1, True)
            Catch ex As Exception
                DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.CRITICAL, LOG_SOURCE.SYSTEM)
            End Try
            ' Only the first returned user is shown.
            If lUserList IsNot Nothing AndAlso lUserList.Count >= 1 Then
                Dim selectedUserInfo As UserData = lUserList(0)
                Me.SuspendLayout()
                txtFirstName.Text = selectedUserInfo.first_name
                txtLastName.Text = selectedUserInfo.last_name

                'start date
                dtpCheckInTime.SuspendLayout()
                If selectedUserInfo.start_date.HasValue AndAlso Not String.IsNullOrEmpty(selectedUserInfo.start_date) Then
                    ' A start date on or before 1970-01-01 is shown as the current time. Only the
                    ' local copy changes; nothing in this method saves it back.
                    If selectedUserInfo.start_date <= New DateTime(1970, 1, 1) Then
                        selectedUserInfo.start_date = DateTime.Now
                    End If
                    dtpCheckInTime.Format = DateTimePickerFormat.Long
                    dtpCheckInTime.Value = NullToDate(selectedUserInfo.start_date)
                Else
                    ' A single-space custom format makes the picker look blank. btnAddBadge_Click
                    ' reads that blank Text as "no date".
                    dtpCheckInTime.Format = DateTimePickerFormat.Custom
                    dtpCheckInTime.CustomFormat = " "
                End If
                dtpCheckInTime.ResumeLayout()

                'end date
                dtpCheckOutTime.SuspendLayout()
                If selectedUserInfo.end_date.HasValue AndAlso Not String.IsNullOrEmpty(selectedUserInfo.end_date) Then
                    ' An end date on or before 1970-01-01 is shown as 2030-01-01. Again only the
                    ' local copy changes.
                    If selectedUserInfo.end_date <= New DateTime(1970, 1, 1) Then
                        selectedUserInfo.end_date = New DateTime(2030, 1, 1)
                    End If
                    dtpCheckOutTime.Format = DateTimePickerFormat.Long
                    dtpCheckOutTime.Value = selectedUserInfo.end_date
                Else
                    dtpCheckOutTime.Format = DateTimePickerFormat.Custom
                    dtpCheckOutTime.CustomFormat = " "
                End If
                dtpCheckOutTime.ResumeLayout()

                'checking in visitor
                If m_iGuardPage = GUARD_PAGES.ADD_USER Then
                    If selectedUserInfo.is_visitor Then
                        btnCheckInVisitor.Hide()
                        btnCheckOutVisitor.Show()
                        txtOtherInfo.Text += "Is a Visitor" & vbCrLf
                        ' Naming the host needs one more GetUsers call, done through
                        ' GetFullNameForUserFromID.
                        If selectedUserInfo.host_id > 0 Then
                            Dim sHostName As String = GetFullNameForUserFromID(selectedUserInfo.host_id)
                            txtOtherInfo.Text += "Host:" & sHostName & vbCrLf
                        End If

                    Else
                        btnCheckInVisitor.Show()
                        btnCheckOutVisitor.Hide()
                    End If


                End If

                'add udfs
                If selectedUserInfo.lUsersUDFs IsNot Nothing _
                        AndAlso selectedUserInfo.lUsersUDFs.Count > 0 _
                        AndAlso m_UDFs IsNot Nothing _
                        AndAlso m_UDFs.Count > 0 Then
                    ' For each stored value, a linear search of m_UDFs finds its definition by id.
                    ' A value with no matching definition prints nothing.
                    For Each lUDF As UsersUDFsData In selectedUserInfo.lUsersUDFs
                        Dim myUDF As UDFData = Nothing
                        'Find UDF model data
                        For Each foundUDF As UDFData In m_UDFs
                            If foundUDF.id = lUDF.udf_id Then
                                myUDF = foundUDF
                                Exit For
                            End If
                        Next

                        'Print UDF
                        If myUDF IsNot Nothing Then
                            PrintUDF(myUDF, lUDF.value)
                        End If

                    Next lUDF

                End If

                ' The badge grid is filled last, and layout resumes after it.
                LoadUserBadge(selectedUserInfo.id)
                Me.ResumeLayout()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends one "name: value" line to the other-info text. A text UDF with an empty value is
    ''' skipped. A checkbox UDF prints "No" when its value is blank or whitespace and "Yes" for any
    ''' other value, for example "x". Other UDF types print nothing.
    ''' </summary>
    Private Sub PrintUDF(udf As UDFData, userfielddata As String)
        If udf IsNot Nothing Then
            If udf.udf_type = UDF_TYPES.TEXT Then
                If userfielddata <> "" Then 'Must have a value for text to display
                    Me.txtOtherInfo.Text += udf.name & ": " & userfielddata & vbCrLf
                End If

            ElseIf udf.udf_type = UDF_TYPES.CHECKBOX Then
                Dim checkboxvalue As String
                checkboxvalue = IIf(userfielddata.Trim = "", "No", "Yes")
                Me.txtOtherInfo.Text += udf.name & ": " & checkboxvalue & vbCrLf
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each change of selection reloads the detail panel, including the selection set by
    ''' FilterUsersList.
    ''' </summary>
    Private Sub lstRecords_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstRecords.SelectedIndexChanged
        LoadSelectedUserRecord()
    End Sub


    ''' <summary>
    ''' Adds one grid row per badge of the user, asking GetBadges for at most UserLimit badges with
    ''' -1 passed as the badge type.
    ''' </summary>
    Private Sub LoadUserBadge(iUserID As Integer)

        Dim sException As String = ""
        Dim listOfBadges As New List(Of BadgeData)
        Dim iBadgeTypeID = -1
        Try
            listOfBadges = g_cXPEAPIService.GetBadges(My.Settings.UserLimit, iBadgeTypeID, iUserID, sException)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.CRITICAL, LOG_SOURCE.SYSTEM)
        End Try

        If listOfBadges IsNot Nothing Then
            For Each badge In listOfBadges
                Dim dtActivated As DateTime
                Dim dtExpired As DateTime
                ' Each date goes through its string form and then to local time, so the grid shows
                ' long local dates.
                Dim activation_date As String = badge.activation_date.ToString
                If Not String.IsNullOrEmpty(activation_date) Then
                    dtActivated = Convert.ToDateTime(activation_date)
                    activation_date = dtActivated.ToLocalTime().ToLongDateString()
                End If

                Dim expired_date As String = ""
                ' An expiration on or before 1970-01-01 is replaced by 2030-01-01 in UTC, and the
                ' display step below turns it back into local time.
                If badge.expiration_date <= New DateTime(1970, 1, 1) Then
                    badge.expiration_date = New DateTime(2030, 1, 1).ToUniversalTime
                End If

                expired_date = badge.expiration_date.ToString
                If Not String.IsNullOrEmpty(expired_date) Then
                    dtExpired = Convert.ToDateTime(expired_date)
                    expired_date = dtExpired.ToLocalTime().ToLongDateString()
                End If


                ' Column order is id, number, activation, expiry, invalid, type name. The delete
                ' and remove handlers read the id back from colBadgeId and the number from
                ' colBadges.
                Dim rowBadge As String() = {badge.id, badge.badge_no, activation_date, expired_date, badge.invalid, badge.badge_type_name}
                dgvBadges.Rows.Add(rowBadge)

            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds a permanent badge to the selected user. It asks for a number and rejects a blank one or
    ''' one already in the grid. It then builds the badge from the date pickers, saves it, and on
    ''' success adds a grid row and a search entry without reloading.
    ''' </summary>
    Private Sub btnAddBadge_Click(sender As Object, e As EventArgs) Handles btnAddBadge.Click
        Dim sException As String = ""
        Dim iException As Integer = -1


        If Me.lstRecords.SelectedItem IsNot Nothing Then
            Dim iSelectedIndex = lstRecords.SelectedIndex
            'Create a new badge
            Dim sNewBadgeNo As String = frmInputBox.ShowInputForm("Add Badge", False, " ", "", DialogResult.OK, 312, 127, 0, -1)
            ' Trim(" ") removes only spaces for the blank test, and a blank answer cancels. The
            ' full Trim then also removes other whitespace from the number that is kept.
            If sNewBadgeNo.Trim(" ") = "" Then
                Exit Sub
            Else
                sNewBadgeNo = sNewBadgeNo.Trim
            End If
            ' This check covers only the badges in this user's grid. Badges of other users are
            ' caught by the service's "Duplicate badge" reply.
            For Each row As DataGridViewRow In dgvBadges.Rows
                Dim sRowBadgeNo As String = row.Cells("colBadges").Value.ToString().Trim()
                If sRowBadgeNo = sNewBadgeNo Then
                    MsgBox("That Badge # (" & sNewBadgeNo & ") is already in use.")
                    Exit Sub
                End If
            Next

            Dim htUserData As Hashtable = New Hashtable()
            Dim newBadge As BadgeData = New BadgeData()
            Dim selectedItemWithID As ItemWithID = Me.lstRecords.SelectedItem

            'check that we have a checkin time
            Dim dtCheckInTime As Date
            Dim dtCheckOutTime As Date
            ' A blank picker means no date. Check-in then defaults to now, and check-out to
            ' DateTime.MinValue, which later leaves the expiration empty.
            If dtpCheckInTime.Text.Trim <> "" Then 'Does control have a text = date set
                dtCheckInTime = dtpCheckInTime.Value
            Else
                dtCheckInTime = DateTime.Now
            End If
            'check for check out date
            If dtpCheckOutTime.Text.Trim <> "" Then
                dtCheckOutTime = dtpCheckOutTime.Value
            Else
                dtCheckOutTime = DateTime.MinValue
            End If


            ' Dates are sent in UTC as "yyyy-MM-dd HH:mm:ss". For example, with a UTC+2 clock,
            ' 09:30:00 local is sent as 07:30:00, while the grid row uses the local long date.
            Dim sFormat As String = "yyyy-MM-dd HH:mm:ss"
            Dim checkintime As String = Format(dtCheckInTime.ToUniversalTime, sFormat)
            Dim checkinlongdate As String = dtCheckInTime.ToLongDateString
            Dim checkouttime As String = ""
            Dim checkoutlongdate As String = ""
            If dtCheckOutTime <> DateTime.MinValue Then
                checkouttime = Format(dtCheckOutTime.ToUniversalTime, sFormat)
                checkoutlongdate = dtCheckOutTime.ToLongDateString
            End If

            newBadge.user_id = selectedItemWithID.ID
            newBadge.activation_date = checkintime
            ' With no check-out date, expiration_date is left unset on the new badge.
            If checkouttime <> "" Then newBadge.expiration_date = checkouttime
            newBadge.badge_no = sNewBadgeNo
            newBadge.badge_type_id = BADGE_TYPES.PERMANENT
            Dim bSaved As Boolean
            Try
                ' False means save rather than delete. The value returned in iException is placed
                ' in the id column of the new grid row.
                bSaved = g_cXPEAPIService.SaveOrUpdateBadge(newBadge, sException, False, iException)
            Catch ex As Exception
                DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.CRITICAL, LOG_SOURCE.SYSTEM)
            End Try

            ' Only the "Duplicate badge" reply gets a prompt. If the call throws, bSaved stays
            ' False, and any other failed save returns with the grid unchanged.
            If Not bSaved And sException = "Duplicate badge" Then
                MsgBox("That Badge # (" & sNewBadgeNo & ") is already in use.")
                Exit Sub
            End If

            If bSaved Then
                ' The array holds five cells: id, number, activation, expiry and invalid. The
                ' type-name column of the new row stays empty.
                Dim rowBadge(5 - 1) As String
                rowBadge(0) = iException
                rowBadge(1) = sNewBadgeNo
                rowBadge(2) = checkinlongdate
                rowBadge(3) = checkoutlongdate
                rowBadge(4) = NullToString(htUserData("invalid"), "")
                dgvBadges.Rows.Add(rowBadge)

                'Add badge vs title for sorting ofter new records
                Dim bValueFound As Boolean = False
                ' The number is added to the search values once, so a search for it finds this
                ' user without a reload.
                For Each item As ItemWithIDAndType In m_liAllFields
                    If item.Name = sNewBadgeNo Then
                        bValueFound = True
                        Exit For
                    End If
                Next
                If Not bValueFound Then
                    'Add badge num to list of all users
                    m_liAllFields.Add(New ItemWithIDAndType(sNewBadgeNo, selectedItemWithID.ID, "badge_no"))
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' After a confirmation, deletes the selected badge rows one by one through the service. It
    ''' then reloads the user list and reselects by position.
    ''' </summary>
    Private Sub btnDeleteBadge_Click(sender As Object, e As EventArgs) Handles btnDeleteBadge.Click
        Dim sException As String = ""
        If Me.lstRecords.SelectedItem IsNot Nothing Then

            Dim iSelectedIndex = lstRecords.SelectedIndex
            Dim sUsersName = lstRecords.SelectedItem.ToString
            Dim iNumBadgesSuccessfullyDeleted As Integer = 0

            Dim iNumSelected As Integer = dgvBadges.SelectedRows.Count

            Dim liBadgesToNotDelete As New List(Of String)

            'Confirm that user wants to delete the badge in regards
            If iNumSelected > 0 Then
                If MsgBox("Are you sure you want to delete " & iNumSelected & " badge(s) from " & sUsersName & "?", vbYesNo) = vbYes Then
                    ' The loop walks from the last row up, so RemoveAt(iRow) never shifts a row
                    ' that has not been visited yet.
                    For iRow As Integer = dgvBadges.Rows.Count - 1 To 0 Step -1
                        Dim b As BadgeData = New BadgeData

                        'Determine whether the current row is selected
                        If dgvBadges.Rows(iRow).Selected Then
                            ' Only the id and number are set. The True argument to
                            ' SaveOrUpdateBadge requests a delete.
                            b.id = dgvBadges.Rows(iRow).Cells("colBadgeId").Value
                            b.badge_no = dgvBadges.Rows(iRow).Cells("colBadges").Value
                            'delete badge
                            Dim bDeleted As Boolean
                            Try
                                bDeleted = g_cXPEAPIService.SaveOrUpdateBadge(b, sException, True, -1)
                            Catch ex As Exception
                                DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.CRITICAL, LOG_SOURCE.SYSTEM)
                            End Try

                            If bDeleted Then
                                iNumBadgesSuccessfullyDeleted += 1
                                dgvBadges.Rows.RemoveAt(iRow)


                                'remove badge vs title for sorting ofter new records
                                For i = 0 To m_liAllFields.Count - 1
                                    ' Removes the first search entry with this number and type
                                    ' "badge_no". The loop exits right after RemoveAt, so the
                                    ' shifted indexes are never read.
                                    If CType(m_liAllFields(i), ItemWithID).Name = b.badge_no And m_liAllFields(i).Type = "badge_no" Then
                                        m_liAllFields.RemoveAt(i)
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        ' Stops as soon as every selected row has been deleted. If any delete
                        ' fails, the walk goes on to row 0.
                        If iNumSelected = iNumBadgesSuccessfullyDeleted Then Exit For
                    Next iRow
                    'reload user list
                    LoadUserList()
                    ' Reselects by position after the rebuilt, sorted list is loaded, not by user
                    ' id, when the list still reaches that position (a search by the deleted
                    ' badge's number no longer lists its owner).
                    If iSelectedIndex < lstRecords.Items.Count Then lstRecords.SelectedIndex = iSelectedIndex
                    ' Repaints the form after the list reload and reselection.
                    Update()
                End If 'message
            End If
        End If
    End Sub

    ''' <summary>
    ''' The show-all box changes the server-side filter built in LoadUserList, so a full reload is
    ''' needed.
    ''' </summary>
    Private Sub chkShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowUsersWOBadge.CheckedChanged
        LoadUserList()
    End Sub

    ''' <summary>
    ''' An empty search matches every loaded name, so all users on the page are listed again.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        txtInput.Text = ""
        FilterUsersList()
    End Sub


    ''' <summary>
    ''' Clears both search lists and the detail panel. Then it loads the current page of users (the
    ''' saved limit a page), their UDF values, and all badge numbers, and finally repopulates the list.
    ''' </summary>
    Private Sub LoadUserList()
        ' Both search lists start empty, so entries from an earlier page or filter never remain.
        m_liAllUsers.Clear()
        m_liAllFields.Clear()

        txtFirstName.Text = ""
        txtLastName.Text = ""
        dtpCheckInTime.Format = DateTimePickerFormat.Custom
        dtpCheckOutTime.Format = DateTimePickerFormat.Custom
        dtpCheckInTime.CustomFormat = " "
        dtpCheckOutTime.CustomFormat = " "
        dgvBadges.Rows.Clear()

        Dim iUserID As Integer = -1
        Dim sException As String = ""
        Dim iBadgeTypeId As Integer = -1
        Dim lUserList As List(Of UserData) = Nothing
        Try
            Dim filters As String = ""
            ' Clamps the page from Back or from the initial -1. For example, with page 3 and a
            ' limit of 200, GetUsers gets offset 600.
            If m_iCurrentPage < 0 Then m_iCurrentPage = 0
            If Not chkShowUsersWOBadge.Checked Then
                ' The filter is a SQL fragment handed to GetUsers that uses the alias u. When the
                ' box is unchecked, only users with at least one badge whose deleted_at is NULL
                ' come back.
                filters &= "(SELECT TOP 1 id as badge_id FROM badges WHERE u.id = user_id AND deleted_at IS NULL) IS NOT NULL"
            End If
            ' The paging buttons choose the page of UserLimit users.
            lUserList = g_cXPEAPIService.GetUsers(My.Settings.UserLimit, m_iCurrentPage * My.Settings.UserLimit, iUserID, sException, filters, -1, True)

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.CRITICAL, LOG_SOURCE.SYSTEM)
        End Try

        If lUserList IsNot Nothing Then
            For Each user As UserData In lUserList

                'if user passes filter add to list
                Dim foundItem As ItemWithID = Nothing
                ' Each user becomes one list entry, shown by full name and keyed by id.
                foundItem = New ItemWithID(user.full_name, user.id)
                'get user name from db
                m_liAllUsers.Add(foundItem)

                'Nullcheck for UDFs
                If user.lUsersUDFs IsNot Nothing AndAlso m_UDFs IsNot Nothing Then

                    'For Each udf
                    For Each udf As UsersUDFsData In user.lUsersUDFs

                        Dim udfinfo As UDFData = Nothing
                        'Find UDF model data
                        For Each foundUDF As UDFData In m_UDFs
                            ' No Exit For here, so when ids repeat in m_UDFs, the last matching
                            ' definition wins.
                            If udf.udf_id = foundUDF.id Then
                                udfinfo = foundUDF
                            End If
                        Next

                        'add to m_liAllFields
                        If udfinfo IsNot Nothing Then m_liAllFields.Add(New ItemWithIDAndType(udf.value, user.id, udfinfo.name))
                    Next udf
                End If

            Next user
        End If


        Dim listOfBadges As List(Of BadgeData) = Nothing
        Try
            ' Every badge returned adds a search entry, including badges of users on other pages.
            ' FilterUsersList only lists owners found in m_liAllUsers.
            listOfBadges = g_cXPEAPIService.GetBadges(-1, -1, -1, sException)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.CRITICAL, LOG_SOURCE.SYSTEM)
        End Try

        If listOfBadges IsNot Nothing Then
            For Each badge In listOfBadges
                ' Rebuilt on every load, so badges added or deleted elsewhere show up after
                ' Refresh or a page change.
                m_liAllFields.Add(New ItemWithIDAndType(badge.badge_no, badge.user_id, "badge_no"))
            Next badge
        End If

        'Populate records
        FilterUsersList()

    End Sub

    ''' <summary>
    ''' Any key hides the placeholder. Enter is swallowed and selects the text, so the next typing
    ''' replaces the search.
    ''' </summary>
    Private Sub txtInput_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtInput.KeyPress
        txtInputMessage.Hide()
        If e.KeyChar = Chr(13) Then
            txtInput.SelectAll()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the placeholder again only when the box is left empty.
    ''' </summary>
    Private Sub txtInput_LostFocus(sender As Object, e As EventArgs) Handles txtInput.LostFocus
        If txtInput.Text = "" Then
            txtInputMessage.Show()
        End If
    End Sub

    ''' <summary>
    ''' The placeholder passes focus on, so a click on it lands in the real search box.
    ''' </summary>
    Private Sub txtInputMessage_GotFocus(sender As Object, e As EventArgs) Handles txtInputMessage.GotFocus
        txtInput.Focus()
    End Sub

    ''' <summary>
    ''' Every text change refilters the list and keeps the placeholder in step with whether the box
    ''' is empty.
    ''' </summary>
    Private Sub txtInput_TextChanged(sender As Object, e As EventArgs) Handles txtInput.TextChanged
        If txtInput.Text = "" Then
            txtInputMessage.Show()
        Else
            txtInputMessage.Hide()
        End If
        FilterUsersList()
    End Sub


    'Filters the users list by doing a case-insensitive search for a user whose name contains what was typed in the textbox
    Private Sub FilterUsersList()
        ' Works in two passes: names first, then search values matched to their owners by id. For
        ' example, typing "12" lists users whose names contain "12" and the owners of a badge
        ' "1234".
        lstRecords.Items.Clear()

        Dim liFilteredUsers As List(Of ItemWithID) = New List(Of ItemWithID)

        If m_liAllUsers.Count > 0 Then
            ' An empty search text is contained in every name, so all users match.
            liFilteredUsers = (From item In m_liAllUsers Where item.Name.ToLower.Contains(txtInput.Text.ToLower)).ToList
            For Each item As ItemWithID In liFilteredUsers
                lstRecords.Items.Add(item)
            Next
        End If

        Dim liFilteredFields As List(Of ItemWithIDAndType) = New List(Of ItemWithIDAndType)
        If m_liAllFields.Count > 0 Then
            'Find all items in alll fields that match the filter conditions (contain user's input)
            liFilteredFields = (From item In m_liAllFields Where item.Name.ToLower.Contains(txtInput.Text.ToLower)).ToList
            'For each field that found matches,
            For Each field As ItemWithID In liFilteredFields
                'Check to see whether user is already in list (prevent duplicates)
                Dim bFound As Boolean = False
                ' An owner already listed from the name pass or an earlier match is skipped.
                For Each row As ItemWithID In lstRecords.Items
                    If field.ID = row.ID Then
                        bFound = True
                        Exit For
                    End If
                Next

                'If user isn't already in list, add it
                If Not bFound Then
                    For Each user As ItemWithID In m_liAllUsers
                        If user.ID = field.ID Then
                            If Not lstRecords.Items.Contains(user) Then
                                lstRecords.Items.Add(user)
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next
            ' Sorting by item text is switched on only when search values exist. Items added later
            ' to a sorted list are placed in order.
            lstRecords.Sorted = True
        End If
        lstRecords.Update()
        If lstRecords.Items.Count >= 1 Then
            ' Setting the index fires SelectedIndexChanged, which loads the detail panel for the
            ' first entry.
            lstRecords.SelectedIndex = 0
        End If
    End Sub

    Public Delegate Sub HandleSettingsChangedDelegate(settings As cSettingsVariables)

    ''' <summary>
    ''' When called off the UI thread, the call is queued back onto the UI thread with BeginInvoke
    ''' and this pass returns. The settings are stored only on the UI thread.
    ''' </summary>
    Public Sub HandleSettingsChanged(settings As cSettingsVariables)
        If Me.InvokeRequired Then
            Dim d As New HandleSettingsChangedDelegate(AddressOf HandleSettingsChanged)
            Me.BeginInvoke(d, New Object() {settings})
            Exit Sub
        End If
        Me.m_Settings = settings

    End Sub


    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Reruns the load steps: it rereads the saved page size into the box and reloads the
        ' current page with the current search.
        frmGuard_Load(Nothing, Nothing)
    End Sub

    Private Sub ToolStripNavFirst_Click(sender As Object, e As EventArgs) Handles ToolStripNavFirst.Click
        m_iCurrentPage = 0
        LoadUserList()
    End Sub

    Private Sub ToolStripNavBack_Click(sender As Object, e As EventArgs) Handles ToolStripNavBack.Click
        m_iCurrentPage -= 1
        LoadUserList()
    End Sub

    Private Sub ToolStripNavNext_Click(sender As Object, e As EventArgs) Handles ToolStripNavNext.Click
        m_iCurrentPage += 1
        LoadUserList()
    End Sub

    Private Sub ToolStripNavLast_Click(sender As Object, e As EventArgs) Handles ToolStripNavLast.Click
        ' Jumps far past the current page. LoadUserList passes the page times UserLimit to
        ' GetUsers as the offset.
        m_iCurrentPage += 1000000 'Giving it a large number
        LoadUserList()
    End Sub

    Private Sub ToolStripNav_Resize(sender As Object, e As EventArgs) Handles tsPageNav.Resize

    End Sub

    ''' <summary>
    ''' Enter in the record box moves to the page that holds the typed record and reloads it.
    ''' </summary>
    Private Sub ToolStripTextBoxCurrentRecord_KeyUp(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxCurrentRecord.KeyUp
        If e.KeyCode = Keys.Enter Then
            If Me.ToolStripTextBoxCurrentRecord.Text <> "" Then 'Must have value to jump to
                Try
                    If IsNumeric(Me.ToolStripTextBoxCurrentRecord.Text) Then 'have to be a numeric value
                        Dim iRecordNumber As Integer = CType(Me.ToolStripTextBoxCurrentRecord.Text, Integer)
                        ' The page that holds the typed record number; a page holds the saved
                        ' user limit. With a limit of 200, entering 450 gives page 2 (records 401
                        ' to 600). Text that is not numeric leaves the page unchanged, but the
                        ' list still reloads.
                        m_iCurrentPage = (iRecordNumber - 1) \ My.Settings.UserLimit
                    End If

                    LoadUserList()
                Catch ex As Exception
                    ' Any error from the conversion or the reload is shown in a message box.
                    MsgBox(ex.Message.ToString)
                End Try
            End If
        End If
    End Sub

    Private Sub ToolStripTextBoxCurrentRecord_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBoxCurrentRecord.TextChanged
        ' The box grows 5 pixels per character plus 20, so 3 characters give a width of 35.
        Me.ToolStripTextBoxCurrentRecord.Size = New System.Drawing.Size((Me.ToolStripTextBoxCurrentRecord.Text.Length * 5) + 20, Me.ToolStripTextBoxCurrentRecord.Height)

    End Sub

    ''' <summary>
    ''' Saves the new page size only after loading has finished. The list is not reloaded here; the
    ''' size applies on the next load or page change.
    ''' </summary>
    Private Sub nudUserLimit_ValueChanged(sender As Object, e As EventArgs) Handles nudUserLimit.ValueChanged
        If Not m_bLoading Then
            My.Settings.UserLimit = nudUserLimit.Value
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Common code for the Assign Temp Badge, and Check In Visitor buttons
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BadgesButtons(sender As Object, e As EventArgs) Handles btnAssignTempBadge.Click, btnCheckInVisitor.Click

        ' A selected list entry is required. The temp badges are fetched, one is chosen in a
        ' dialog, and then the badge is assigned or a visitor is created from it.
        Dim iUserID As Integer = -1
        Dim userItem As ItemWithID = lstRecords.SelectedItem
        If userItem IsNot Nothing Then
            iUserID = CType(userItem.ID, Integer)
            Dim sException As String = ""
            'Get data
            Dim dtAllTempBadges As DataTable = Nothing
            Try
                ' On an exception the table stays Nothing, and the method ends without showing a
                ' dialog.
                dtAllTempBadges = g_cXPEAPIService.GetTempBadges(sException)
            Catch ex As Exception
                dtAllTempBadges = Nothing
            End Try

            If dtAllTempBadges IsNot Nothing Then
                Dim selectTemp As New frmSelectTempBadge()
                Dim dialogloc = Me.Location
                Dim iSelectedBadgeId As Integer = -1
                Dim sSelectedBadgeDescription As String = ""
                Dim sSelectedBadgeNo As String = ""
                Dim AddTempDialogText = "Assign a Temp Badge"
                Dim bAskIfVisitor = False
                ' The sender sets the mode: the dialog title, and whether the dialog asks about a
                ' visitor.
                If sender Is btnCheckInVisitor Then
                    bAskIfVisitor = True
                    AddTempDialogText = "Add a Guest Temp Badge"
                End If
                ' The chosen badge is read back afterwards. An id of -1, or any result other than
                ' OK, leaves everything unchanged.
                Dim dlgResult As DialogResult = selectTemp.SelectTempBadge(dtAllTempBadges, iUserID, iSelectedBadgeId, dialogloc, AddTempDialogText, bAskIfVisitor, sSelectedBadgeDescription, sSelectedBadgeNo)
                If dlgResult = DialogResult.OK And iSelectedBadgeId <> -1 Then
                    Dim bSuccess = True
                    Try
                        If sender Is btnCheckInVisitor Then
                            'Check in visitor
                            Dim newVisitor As VisitorData = Nothing
                            ' The new visitor is added to the list and to m_liAllUsers directly,
                            ' with no list reload.
                            bSuccess = g_cXPEAPIService.AddVisitorToUser(iUserID, sSelectedBadgeDescription, sSelectedBadgeNo, iSelectedBadgeId, newVisitor, sException)
                            If bSuccess And newVisitor IsNot Nothing Then
                                Dim visInfoItem As New ItemWithID(newVisitor.full_name, newVisitor.id)
                                m_liAllUsers.Add(visInfoItem) 'add this user to list too
                                lstRecords.Items.Add(visInfoItem) 'add user to list too
                            End If

                        Else
                            'Add temp badge
                            bSuccess = g_cXPEAPIService.SetTempBadgeToUser(iUserID, iSelectedBadgeId, sException)
                        End If

                    Catch ex As Exception
                        bSuccess = False
                    End Try
                    ' On success only the detail panel is reloaded, so the grid shows the assigned
                    ' badge.
                    If bSuccess Then
                        LoadSelectedUserRecord()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Serves both Check Out Visitor and Remove Temp Badge. The sender and a fresh user lookup
    ''' decide between deleting a visitor and unassigning the selected badges.
    ''' </summary>
    Private Sub btnRemoveTempBadge_Click(sender As Object, e As EventArgs) Handles btnCheckOutVisitor.Click, btnRemoveTempBadge.Click
        Dim iUserID As Integer = -1
        Dim sException As String = ""

        Dim userItem As ItemWithID = lstRecords.SelectedItem
        If userItem IsNot Nothing Then


            Dim iNumSelected As Integer = dgvBadges.SelectedRows.Count
            Dim user = lstRecords.SelectedItem.ToString
            Dim iIndex As Integer = lstRecords.SelectedIndex
            iUserID = CType(userItem.ID, Integer)

            'Determine what type of checkout we're doing
            Dim bNeedsToCheckOutVisitor As Boolean = False
            ' Only the Check Out Visitor button looks up whether the user is a visitor. If the
            ' lookup fails or the user is not a visitor, the selected badges are removed instead.
            If sender Is btnCheckOutVisitor Then
                'Is this user a visitor
                Dim lOutUsers As List(Of UserData) = Nothing
                Try
                    lOutUsers = g_cXPEAPIService.GetUsers(1, 0, iUserID, sException, "", -1, False)
                Catch ex As Exception

                End Try
                If lOutUsers IsNot Nothing AndAlso lOutUsers.Count = 1 Then
                    bNeedsToCheckOutVisitor = lOutUsers(0).is_visitor
                End If
            End If

            'Confirm that user wants to delete the badge in regards
            If bNeedsToCheckOutVisitor Then 'Need to delete visitor and all of their badge assignments
                ' Answering No ends the method before any service call.
                If MsgBox("Are you sure you want to remove visitor '" & user & "'?", vbYesNo) = vbNo Then Exit Sub
            Else
                If MsgBox("Are you sure you want to remove " & iNumSelected & " badge(s) from " & user & "?", vbYesNo) = vbNo Then Exit Sub
            End If

            Dim bSuccess As Boolean = False

            If bNeedsToCheckOutVisitor Then
                'remove visitor
                Try
                    ' When the delete succeeds, the entry leaves both the visible list and
                    ' m_liAllUsers.
                    bSuccess = g_cXPEAPIService.DeleteVisitor(iUserID, sException)
                Catch ex As Exception
                    DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.CRITICAL, LOG_SOURCE.SYSTEM)
                End Try
                If bSuccess Then
                    lstRecords.Items.Remove(userItem)
                    m_liAllUsers.Remove(userItem)
                    'reselect an item
                    If lstRecords.Items.Count > iIndex Then
                        lstRecords.SelectedItem = lstRecords.Items(iIndex)
                    ElseIf lstRecords.Items.Count > 0 Then
                        'select the last item
                        lstRecords.SelectedItem = lstRecords.Items(lstRecords.Items.Count - 1)
                    Else
                        lstRecords.SelectedIndex = -1
                        lstRecords.SelectedItem = Nothing
                    End If
                End If
            Else

                ' Walks the rows from the bottom and processes each selected row.
                For iRow As Integer = dgvBadges.Rows.Count - 1 To 0 Step -1
                    If bNeedsToCheckOutVisitor Or dgvBadges.Rows(iRow).Selected Then

                        'remove badge from visitor
                        Dim iBadgeID As Integer = dgvBadges.Rows(iRow).Cells("colBadgeId").Value
                        Try
                            ' The badge is unassigned by passing -1 as the user id.
                            bSuccess = g_cXPEAPIService.SetTempBadgeToUser(-1, iBadgeID, sException)
                        Catch ex As Exception
                            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.CRITICAL, LOG_SOURCE.SYSTEM)
                        End Try
                        If bSuccess Then
                        Else
                            ' The first failure stops the walk. Rows already processed stay
                            ' changed.
                            Exit For
                        End If
                    End If
                Next iRow
                ' Reloading the record redraws the grid from the server, whatever the outcome.
                LoadSelectedUserRecord()
            End If
        End If
    End Sub


End Class
