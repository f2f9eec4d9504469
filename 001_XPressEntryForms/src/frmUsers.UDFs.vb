' Handles the per-user edits on the users form: zone and timezone permissions, user-defined field
' (UDF) controls, badges, and the user's photo taken from a camera. Permission and badge edits
' change only in-memory lists and grids. Removed items are queued in DependenciesRemoved, and
' RecordIsDirtySub marks the record changed; nothing here writes to the database, and reminder
' logs tell the user to save. fillUsersUDFs matches the controls in flpUDF to m_UDFs and then
' loads the user's values, and GetUDFValues reads them back. For the photo, CaptureImageSetup
' starts a camera, VideoSource_NewFrame feeds the preview, and btnCapture_Click moves between
' Capture, Snap and Again by the button's text.
Imports Ralvaria
Imports Ralvaria.RFID
Imports System.Data.SqlClient
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports Ralvaria.Models
Imports Ralvaria.Forms
Imports System.IO
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports XPressEntry

Partial Public Class frmUsers : Inherits frmBase


    ''' <summary>
    ''' Removes the zone permission shown in the selected grid row. The row's zone id finds its
    ''' UserZoneData, which leaves both the grid and m_lstZonesUsers and is queued in
    ''' DependenciesRemoved. With no row chosen a localized error is logged; with no matching list
    ''' entry nothing changes.
    ''' </summary>
    Private Sub btnRemoveUserFromZone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveUserFromZone.Click

        Try

            ' GetSelectedRow returns the only row when the grid holds one, so a lone zone can be
            ' removed without selecting it.
            Dim drv As DataGridViewRow = GetSelectedRow(dgvUsersZones)

            If drv Is Nothing Then
                DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("frmMain_11766_Select_a_Zone_to_Remove_Permission_from"), Utilities.Logging.LOG_TYPE.ERR)
                Exit Sub
            End If

            ' Cell 1 holds the zone id written by btnAddUserToZone_Click; the Object cell value is
            ' compared late-bound with the Integer zone_id.
            Dim objUserZoneDataToRemove As UserZoneData = m_lstZonesUsers.Find(Function(a) CType(a, UserZoneData).zone_id = drv.Cells(1).Value)
            If objUserZoneDataToRemove Is Nothing Then Exit Sub

            dgvUsersZones.Rows.Remove(drv)
            m_lstZonesUsers.Remove(objUserZoneDataToRemove)
            DependenciesRemoved.Add(objUserZoneDataToRemove)
            RecordIsDirtySub()
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in removing user zone : " & ex.Message, Utilities.Logging.LOG_TYPE.ERR)
        End Try

    End Sub

    ''' <summary>
    ''' Grants the user being edited (m_ID) the zone picked in cboUserZone. It does nothing while a
    ''' record is loading, so filling the combo cannot add zones. A zone id already in
    ''' m_lstZonesUsers is refused with an error log; otherwise a grid row and a list entry are
    ''' added.
    ''' </summary>
    Private Sub btnAddUserToZone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddUserToZone.Click

        If m_bRecordLoading Then Exit Sub
        Dim bResult As Boolean
        Dim UserList As Integer
        bResult = False
        UserList = m_ID
        If cboUserZone.SelectedIndex >= 0 Then
            Dim Zone As ItemWithID = cboUserZone.Items(cboUserZone.SelectedIndex)


            If m_lstZonesUsers IsNot Nothing Then
                If m_lstZonesUsers.Count > 0 Then
                    ' bResult means the zone is already present, not success; only False lets the
                    ' add go ahead.
                    If CType(m_lstZonesUsers.Find(Function(a) CType(a, UserZoneData).zone_id = Zone.ID), UserZoneData) IsNot Nothing Then
                        DatabaseLogger.AddToDatabaseLog("User already added to this zone", Utilities.Logging.LOG_TYPE.ERR)
                        bResult = True
                    End If
                End If
            End If

            If bResult = False Then
                Dim objUserZone As New UserZoneData
                objUserZone.zone_id = Zone.ID
                objUserZone.user_id = UserList

                ' The zone's name comes from m_lstZones; cells 0 to 2 get the name, the zone id
                ' that the remove handler reads back, and the new link's id as the fresh
                ' UserZoneData holds it.
                Dim zdZone As ZoneData = m_lstZones.Find(Function(a) CType(a, ZoneData).id = objUserZone.zone_id)
                If objUserZone IsNot Nothing Then
                    Dim drv As New DataGridViewRow
                    drv.CreateCells(dgvUsersZones)
                    drv.Cells(0).Value = zdZone.name
                    drv.Cells(1).Value = zdZone.id
                    drv.Cells(2).Value = objUserZone.id
                    drv.ReadOnly = True
                    dgvUsersZones.Rows.Add(drv)
                    RecordIsDirtySub()
                End If
                m_lstZonesUsers.Add(objUserZone)
                DatabaseLogger.AddToDatabaseLog("Save changes to add user to zone", Utilities.Logging.LOG_TYPE.REMINDER)


            End If


        End If

    End Sub
    ''' <summary>
    ''' Timezone counterpart of the zone add: rejects a timezone id already in m_lstTimezoneUsers
    ''' and otherwise lets fillTimezoneIntervals put the timezone into the grid. It then adds the
    ''' link to the list and marks the record dirty.
    ''' </summary>
    Private Sub btnAllowUsertoTimezone_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bRecordLoading Then Exit Sub
        Dim bResult As Boolean
        Dim UserList As Integer
        bResult = False
        UserList = m_ID
        If cboUserTimezone.SelectedIndex >= 0 Then
            Dim Timezone As ItemWithID = cboUserTimezone.Items(cboUserTimezone.SelectedIndex)

            If m_lstTimezoneUsers IsNot Nothing Then
                If m_lstTimezoneUsers.Count > 0 Then
                    If CType(m_lstTimezoneUsers.Find(Function(a) CType(a, TimezonesUserData).timezone_id = Timezone.ID), TimezonesUserData) IsNot Nothing Then
                        DatabaseLogger.AddToDatabaseLog("User already added to this timezone", Utilities.Logging.LOG_TYPE.ERR)
                        bResult = True
                    End If
                End If
            End If
            If bResult = False Then
                Dim TimezoneUserData As New TimezonesUserData
                TimezoneUserData.timezone_id = Timezone.ID
                TimezoneUserData.user_id = UserList

                Dim timezoneItem As TimezoneData = m_lstTimezones.Find(Function(a) CType(a, TimezoneData).id = TimezoneUserData.timezone_id)
                If TimezoneUserData IsNot Nothing Then
                    fillTimezoneIntervals(timezoneItem, -1)
                End If
                m_lstTimezoneUsers.Add(TimezoneUserData)
                DatabaseLogger.AddToDatabaseLog("Save changes to add user to the timezone", Utilities.Logging.LOG_TYPE.REMINDER)

                RecordIsDirtySub()
            End If


        End If
    End Sub
    ''' <summary>
    ''' Removes the selected timezone permission. Cell 10 gives the timezone id used to find the
    ''' list entry, and every grid row whose cell 11 equals the selected row's cell 11 is removed,
    ''' so a timezone spread over several rows disappears at once.
    ''' </summary>
    Private Sub btnRemoveUserFromTimezone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveUserFromTimezone.Click

        Try

            Dim timezoneid As Integer
            Dim userzoneid As Integer


            Dim drv As DataGridViewRow = GetSelectedRow(dgvUsersTimezones)

            If drv Is Nothing Then
                DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("frmMain_11766_Select_a_Zone_to_Remove_Permission_from"), Utilities.Logging.LOG_TYPE.ERR)
                Exit Sub
            End If

            ' A null cell makes ToString throw, and an unparsable one makes Integer.Parse throw;
            ' both land in the Catch and are only logged.
            timezoneid = Integer.Parse(drv.Cells(10).Value.ToString)
            userzoneid = Integer.Parse(drv.Cells(11).Value.ToString)

            Dim objTimezonesUserDataToRemove As TimezonesUserData = m_lstTimezoneUsers.Find(Function(a) CType(a, TimezonesUserData).timezone_id = timezoneid)

            ' Walks backward so RemoveAt does not shift rows still to be checked; with matches at
            ' rows 1 and 2, row 2 goes first and row 1 keeps its index.
            For i As Integer = dgvUsersTimezones.Rows.Count - 1 To 0 Step -1
                If dgvUsersTimezones.Rows(i).Cells(11).Value = userzoneid Then
                    dgvUsersTimezones.Rows.RemoveAt(i)
                End If
            Next

            m_lstTimezoneUsers.Remove(objTimezonesUserDataToRemove)
            DependenciesRemoved.Add(objTimezonesUserDataToRemove)

            RecordIsDirtySub()
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in removing user timezone : " & ex.Message, Utilities.Logging.LOG_TYPE.ERR)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the UDF panel for the current user in a fixed order. Old values are cleared, each
    ''' UDF in m_UDFs gets a created or updated control, and controls for deleted UDFs are dropped.
    ''' The panel is reordered only if a step asked for it, and then controls are shown or hidden
    ''' for the user's role. Values are applied last so each one lands in the control built for the
    ''' UDF's current type.
    ''' </summary>
    Private Sub fillUsersUDFs(ByVal bd As BaseData)
        Try

            ' Layout is suspended while controls are added and removed so the panel lays out once,
            ' at ResumeLayout.
            flpUDF.SuspendLayout()

            ClearUDFValues()
            Dim bTriggerReorder As Boolean = False


            ' Loop through UDFs and create or update controls
            For Each udf As UDFData In m_UDFs
                CreateOrUpdateUdfs(udf, bTriggerReorder)
            Next


            ' Remove any controls linked to deleted UDFs
            CheckAndRemoveDeletedControls()


            If bTriggerReorder Then
                ReorderUDFs()
            End If


            ShowOrHideUDFControlsByRole(m_SelectedUserData.role_id)
            flpUDF.ResumeLayout()
            If m_lstUserUDFs IsNot Nothing AndAlso m_lstUserUDFs.Count > 0 Then
                For Each uudf As UsersUDFsData In m_lstUserUDFs
                    ' A stored value whose UDF no longer exists in m_UDFs is skipped.
                    Dim udfItem As UDFData = m_UDFs.Find(Function(a) CType(a, UDFData).id = uudf.udf_id)
                    If udfItem IsNot Nothing Then
                        SetUDFValue(udfItem, uudf)
                    End If
                Next
            End If

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in fillUsersUDFs : " & ex.Message, Utilities.Logging.LOG_TYPE.WARN)
        End Try
    End Sub
    ''' <summary>
    ''' Matches one UDF against the panel's controls and returns whether a control for it already
    ''' existed. A changed display index flags a reorder, a changed type replaces the control, and
    ''' any other difference updates it in place. The cast means every control in flpUDF must be a
    ''' udfControl. bTriggerReorder is only ever set to True here, so a flag raised for one UDF
    ''' survives the rest of the loop.
    ''' </summary>
    Private Function CreateOrUpdateUdfs(udfNew As UDFData, ByRef bTriggerReorder As Boolean) As Boolean
        Dim bIsUDFAlreadyExist As Boolean = False


        ' Check current controls for matching UDFs
        For index As Integer = flpUDF.Controls.Count - 1 To 0 Step -1
            Dim ctr As udfControl = flpUDF.Controls(index)
            Dim oldUDF As UDFData = ctr.udf

            If oldUDF IsNot Nothing AndAlso oldUDF.id = udfNew.id Then
                bIsUDFAlreadyExist = True
                ' If display index has changed, mark for reorder
                If oldUDF.display_index <> udfNew.display_index Then
                    bTriggerReorder = True
                End If
                ' If UDF type has changed, remove the control so that a new one can be created.
                If oldUDF.udf_type <> udfNew.udf_type Then
                    ' The replacement control is appended at the panel's end, not at the old
                    ' position.
                    flpUDF.Controls.RemoveAt(index)
                    AddOrUpdateExistingUDF(udfNew, Nothing)
                ElseIf Not oldUDF.Equals(udfNew) Then
                    ' If the UDF changed, update it.
                    AddOrUpdateExistingUDF(udfNew, ctr)
                End If
            End If
        Next


        ' If no matching control found, add the UDF.
        If bIsUDFAlreadyExist = False Then
            AddOrUpdateExistingUDF(udfNew, Nothing)
            ' A new control is expected at position display_index: if display_index is 3 and the
            ' panel now holds 3 controls no reorder is needed, but with display_index 1 and 3
            ' controls the reorder is flagged.
            If flpUDF.Controls.Count <> udfNew.display_index Then
                bTriggerReorder = True
            End If
        End If


        Return bIsUDFAlreadyExist
    End Function


    ''' <summary>
    ''' Picks the control class from udf_type: a check control for BOOL_TYPE, a text control for
    ''' CHAR64_TYPE and a date control for DATE_TYPE. A new control has DataChanged wired to
    ''' RecordIsDirtySub, and the date control also opens the calendar on TextClicked. ctr is ByRef,
    ''' so the caller's variable receives the new control. A new control joins the panel only if the
    ''' UDF has a name; an unnamed one is never added, and an existing one is hidden.
    ''' </summary>
    Private Sub AddOrUpdateExistingUDF(UDF As UDFData, ByRef ctr As udfControl)
        ' Represents whether a new control is being created.
        Dim bIsNewUDF As Boolean = (ctr Is Nothing)


        ' Set control based on UDF type
        If UDF.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
            If ctr Is Nothing Then
                Dim chk As New udfCheck(UDF)
                AddHandler chk.DataChanged, AddressOf RecordIsDirtySub
                ctr = chk
            Else
                ' To set a new UDF value we assign it via SetUDF() method.
                CType(ctr, udfCheck).SetUDF(UDF)
            End If
        ElseIf UDF.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
            If ctr Is Nothing Then
                Dim txt As New udfText(UDF)
                AddHandler txt.DataChanged, AddressOf RecordIsDirtySub
                ctr = txt
            Else
                ' To set a new UDF value we assign it via SetUDF() method.
                CType(ctr, udfText).SetUDF(UDF)
            End If
        ElseIf UDF.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
            If ctr Is Nothing Then
                Dim dtp As New udfDatetime(UDF)
                AddHandler dtp.DataChanged, AddressOf RecordIsDirtySub
                AddHandler dtp.TextClicked, AddressOf ShowUDFDateTimePicker
                ctr = dtp
            Else
                ' The passed control is treated as the date control, so an existing control must
                ' match the UDF's type; CreateOrUpdateUdfs replaces it on a type change.
                Dim dt As udfDatetime = ctr
                dt.SetUDF(UDF)
                dt.Enabled = True
            End If
        End If


        ' Still Nothing only for a udf_type other than the three handled above; no control is made
        ' for it.
        If ctr Is Nothing Then
            Exit Sub
        End If

        ctr.Enabled = True
        If Not String.IsNullOrEmpty(UDF.name) Then
            ctr.Visible = True
            If bIsNewUDF Then
                ' Same width rule as flpUDF_SizeChanged, so new and resized controls line up.
                ctr.Width = flpUDF.Width - CONTROLPADDING
                flpUDF.Controls.Add(ctr)
            End If
        Else
            ctr.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Keeps every UDF control as wide as the panel minus CONTROLPADDING after a resize, with
    ''' layout suspended during the loop.
    ''' </summary>
    Private Sub flpUDF_SizeChanged(sender As Object, e As EventArgs) Handles flpUDF.SizeChanged


        flpUDF.SuspendLayout()
        Dim i As udfControl
        For Each i In flpUDF.Controls
            i.Width = flpUDF.Width - CONTROLPADDING
        Next
        flpUDF.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Places the shared calendar over the date control that was clicked; Tag records that control
    ''' as the one the calendar belongs to, and sender.Location is resolved late-bound.
    ''' </summary>
    Sub ShowUDFDateTimePicker(ByVal sender As Object, ByVal e As EventArgs)

        monthCalUserUDF.Location = sender.Location
        monthCalUserUDF.Tag = sender
        monthCalUserUDF.BringToFront()
        monthCalUserUDF.Show()
        monthCalUserUDF.Focus()
    End Sub

    Public Sub ClearUDFValues()
        Dim i As udfControl
        For Each i In flpUDF.Controls
            i.ClearValues()
        Next
    End Sub

    ''' <summary>
    ''' Builds one UsersUDFsData per panel control, in panel order, for saving. A control without a
    ''' stored record gets a new one with id -1 for iUserID. The value comes from GetValue, and text
    ''' controls also supply a status.
    ''' </summary>
    Private Function GetUDFValues(ByVal iUserID As Integer) As List(Of UsersUDFsData)
        Dim retval As New List(Of UsersUDFsData)
        Dim ctr As udfControl
        For Each ctr In flpUDF.Controls
            Dim UsersUDFData As UsersUDFsData = ctr.UsersUDFData
            Dim udfItem As UDFData = ctr.udf
            If UsersUDFData Is Nothing Then
                UsersUDFData = New UsersUDFsData
                UsersUDFData.id = -1
                UsersUDFData.udf_id = udfItem.id
                UsersUDFData.user_id = iUserID
            End If
            UsersUDFData.value = ctr.GetValue
            If udfItem.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
                Dim txt As udfText = ctr
                UsersUDFData.status = txt.GetStatus()
            End If
            retval.Add(UsersUDFData)
        Next
        Return retval
    End Function

    ''' <summary>
    ''' Hands the stored value to the first control whose UDF id matches; if none matches, nothing
    ''' happens.
    ''' </summary>
    Public Sub SetUDFValue(udf As UDFData, user_udf As UsersUDFsData)
        Dim ctr As udfControl
        For Each ctr In flpUDF.Controls
            If ctr.udf.id = udf.id Then
                ctr.SetUsersUDF(user_udf)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same rule as GetSelectedRow: a single group is returned even if unselected, otherwise the
    ''' first selected index, otherwise Nothing.
    ''' </summary>
    Private Function GetSelectedUserGroup() As ItemWithIDAndBaseData
        If lstUserGroups.Items.Count = 1 Then
            Return lstUserGroups.Items(0)
        ElseIf lstUserGroups.SelectedIndices.Count > 0 Then
            Return lstUserGroups.Items(lstUserGroups.SelectedIndices(0))
        End If
        Return Nothing
    End Function

    Private Function GetSelectedRow(ByVal dgv As DataGridView) As DataGridViewRow
        If dgv.Rows.Count = 1 Then
            Return dgv.Rows(0) 'one row so select this
        ElseIf dgv.SelectedCells.Count > 0 Then
            ' With several rows this is the row of the first selected cell, which need not be the
            ' topmost selected row.
            Return dgv.Rows(dgv.SelectedCells(0).RowIndex) ' multiple rows so pick first selected item 
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' True when the role grants any of editing records, viewing records, guard app login, entering
    ''' or exiting users, or admin; a Nothing role gives False.
    ''' </summary>
    Public Function SelectedRoleNeedsLogin(dRoles As RoleData) As Boolean
        If dRoles IsNot Nothing Then
            If dRoles.can_edit_records = True OrElse dRoles.can_view_records = True OrElse dRoles.can_login_guard_app = True OrElse dRoles.can_enter_exit_users = True OrElse dRoles.is_admin Then
                Return True
            End If
        End If
        Return False
    End Function


    ''' <summary>
    ''' Only for admins: unlocks both password boxes, sets m_bChangingPassword and disables the
    ''' button so it cannot start the change twice.
    ''' </summary>
    Private Sub btnChangePassword_Click(sender As Object, e As EventArgs)
        If LoggedInUser.IsAdmin() Then
            btnChangePassword.Enabled = False
            m_bChangingPassword = True
            txtPassword.Enabled = True
            txtPassword2.Enabled = True
            txtPassword.Focus()
        End If
    End Sub
    Private Sub btnRemoveUserBadge_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveUserBadge.Click
        If dgvBadges.SelectedRows.Count = 0 Then Exit Sub
        ' The row's badge is found by its id (colRowId); an unsaved badge (id -1) by its number.
        Dim iID As Integer = CInt(dgvBadges.SelectedRows(0).Cells("colRowId").Value)
        ' With iID -1 and two unsaved badges both -1, only the one whose badge_no equals the row's
        ' colBadges text matches; with a positive iID the number is not checked.
        Dim bd As BadgeData = m_lstBadges.Find(Function(a) CType(a, BadgeData).id = iID AndAlso (iID > 0 OrElse CType(a, BadgeData).badge_no = CStr(dgvBadges.SelectedRows(0).Cells("colBadges").Value)))
        If bd IsNot Nothing Then
            m_lstBadges.Remove(bd)
            DependenciesRemoved.Add(bd)
            dgvBadges.Rows.Remove(dgvBadges.SelectedRows(0))
            RecordIsDirtySub()
        Else
            ' No match means the grid and m_lstBadges disagree, so nothing is removed.
            DatabaseLogger.AddToDatabaseLog("Invalid Badge selected. Please reload user", Utilities.Logging.LOG_TYPE.WARN)
        End If
    End Sub

    ''' <summary>
    ''' Builds a BadgeData from grid row iIndex. For a positive id it reuses the matching object in
    ''' m_lstBadges, otherwise it makes a new one, then copies every column into it. An index past
    ''' the last row returns Nothing.
    ''' </summary>
    Private Function GetBadgeDataFromRow(ByVal iIndex As Integer) As BadgeData
        Dim retval As BadgeData = Nothing
        If iIndex <= dgvBadges.Rows.Count - 1 Then
            Dim iID As Integer = CInt(dgvBadges.Rows(iIndex).Cells("colRowId").Value)
            If iID > 0 AndAlso m_lstBadges.Count > 0 Then
                retval = m_lstBadges.Find(Function(a) CType(a, BadgeData).id = iID)
            End If


            If retval Is Nothing Then
                retval = New BadgeData
            End If

            ' When retval came from m_lstBadges these assignments change that list entry itself,
            ' as BadgeData is a reference type.
            retval.id = dgvBadges.Rows(iIndex).Cells("colRowId").Value
            retval.badge_no = dgvBadges.Rows(iIndex).Cells("colBadges").Value
            ' Dates and PIN are set only when their cell text is non-empty, so a blank cell leaves
            ' the reused object's earlier value; pin_exempt is read only alongside a PIN.
            If Not String.IsNullOrEmpty(dgvBadges.Rows(iIndex).Cells("colActivatedDate").Value) Then
                retval.activation_date = NullToDate(dgvBadges.Rows(iIndex).Cells("colActivatedDate").Value)
            End If
            If Not (String.IsNullOrEmpty(dgvBadges.Rows(iIndex).Cells("colExpiredDate").Value)) Then
                retval.expiration_date = NullToDate(dgvBadges.Rows(iIndex).Cells("colExpiredDate").Value)
            End If
            If Not (String.IsNullOrEmpty(dgvBadges.Rows(iIndex).Cells("colPIN").Value)) Then
                retval.pin = NullToString(dgvBadges.Rows(iIndex).Cells("colPIN").Value, "")
                retval.pin_exempt = NullToBoolean(dgvBadges.Rows(iIndex).Cells("colPinExempt").Value)
            End If
            retval.facility_code = dgvBadges.Rows(iIndex).Cells("colFacilityCode").Value
            retval.badge_type_id = dgvBadges.Rows(iIndex).Cells("colBadgeType").Value
            retval.badge_field_data_1 = dgvBadges.Rows(iIndex).Cells("colBDF1").Value
            retval.badge_field_data_2 = dgvBadges.Rows(iIndex).Cells("colBDF2").Value
            retval.badge_field_data_3 = dgvBadges.Rows(iIndex).Cells("colBDF3").Value
            retval.invalid = dgvBadges.Rows(iIndex).Cells("colInvalid").Value
        End If
        Return retval
    End Function

    ''' <summary>
    ''' Shows the stored picture if m_picture has bytes and copies its id onto the user; otherwise
    ''' it shows the blank face and disables delete. Delete is also disabled for users with an
    ''' external_id when editing external data is not allowed. m_bImageChanged is reset because the
    ''' shown image now matches what was loaded.
    ''' </summary>
    Private Sub PopulatePictureFromServer()
        Dim imEmp As Bitmap
        If m_picture IsNot Nothing AndAlso m_picture.picture IsNot Nothing Then

            m_SelectedUserData.picture_id = m_picture.id

            ' The stream is left open because a Bitmap built from a stream needs that stream for
            ' the image's lifetime.
            Dim ms As New MemoryStream(m_picture.picture)
            imEmp = New Bitmap(ms)
            Ralvaria.Forms.modImageProcessing.setImageIntoPicRect(imEmp, picEmp, m_picEmpRect)
            If Not (String.IsNullOrEmpty(m_SelectedUserData.external_id)) AndAlso Not m_Settings.BAllowEditingExternalData Then
                btnPicDelete.Enabled = False
            Else
                btnPicDelete.Enabled = True
            End If
        Else
            imEmp = My.Resources.blank_face
            modImageProcessing.setImageIntoPicRect(imEmp, picEmp, m_picEmpRect)
            btnPicDelete.Enabled = False
        End If

        m_bImageChanged = False
    End Sub

    ''' <summary>
    ''' Takes the current preview frame as the user's photo, hides the capture panel, marks the
    ''' image and record changed, and stops the camera. Errors are logged, not raised.
    ''' </summary>
    Private Sub SnapPicture()
        Try
            DisposePicture()
            ' A clone is taken because the frame handler keeps replacing and disposing the preview
            ' image; the caller has already checked that it is not Nothing.
            Dim bm As Bitmap = picVideoPreview.Image.Clone
            If picEmp.Image IsNot Nothing Then
                picEmp.Image.Dispose()
            End If
            m_bImageChanged = True
            pnlImageCapture.Hide()
            setImageIntoPicRect(bm, picEmp, m_picEmpRect)
            RecordIsDirtySub()
            StopVideo()
            picVideoPreview.Image = Nothing
            picVideoPreview.Invalidate()
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in SnapPicture : " & ex.Message, Utilities.Logging.LOG_TYPE.ERR)
        End Try
    End Sub
    ''' <summary>
    ''' Loops until a camera is running or the user gives up. Each pass opens the device named by
    ''' CameraToUse, attaches the frame handler, picks the capability at index CameraSettingsToUse
    ''' and starts it. Each failure asks Yes/No; No leaves the sub, and Yes opens frmCameraSetup
    ''' with m_Mysettings before the next pass. Only a running camera leaves through Exit Do to show
    ''' the capture panel with the button reading Snap.
    ''' </summary>
    Private Sub CaptureImageSetup()
        StopVideo()
        Do
            Dim retry As Boolean = False
            ' An empty CameraToUse skips opening and sets retry, so the setup dialog is shown
            ' straight away.
            If Not String.IsNullOrEmpty(m_Mysettings("CameraToUse")) Then
                Try
                    videoSource = New VideoCaptureDevice(m_Mysettings("CameraToUse"))
                Catch ex As Exception
                    If MsgBox(GetLocalizedResource("frmMain_Failed_to_open_camera") & vbNewLine & vbNewLine & "Error- " & ex.Message, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        retry = True
                    Else
                        Exit Sub
                    End If
                End Try
            Else
                retry = True
            End If


            If Not (videoSource Is Nothing) Then
                ' Removing before adding keeps a single subscription even when the loop or the sub
                ' runs again.
                RemoveHandler Me.videoSource.NewFrame, AddressOf Me.VideoSource_NewFrame
                AddHandler Me.videoSource.NewFrame, AddressOf Me.VideoSource_NewFrame
                Dim lstCaps As List(Of VideoCapabilities) = videoSource.VideoCapabilities.ToList
                If lstCaps.Count > 0 Then
                    ' The setting indexes lstCaps; a value below zero takes the prompt branch
                    ' instead of starting the camera.
                    If m_Mysettings("CameraSettingsToUse") > -1 Then
                        videoSource.VideoResolution = lstCaps(m_Mysettings("CameraSettingsToUse"))
                        videoSource.Start()
                        If videoSource.IsRunning Then
                            Exit Do
                        Else
                            If MsgBox(GetLocalizedResource("frmMain_Failed_to_open_camera"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                retry = True
                            Else
                                Exit Sub
                            End If
                        End If
                    Else
                        If MsgBox(GetLocalizedResource("frmMain_Video_resolution_not_selected"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            retry = True
                        Else
                            Exit Sub
                        End If
                    End If
                Else
                    If MsgBox(GetLocalizedResource("frmMain_Could_not_get_capability_list"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        retry = True
                    Else
                        Exit Sub
                    End If
                End If


            Else
                If Not retry Then Exit Sub
            End If


            ' Cancelling the setup dialog ends the attempt; otherwise the next pass reads both
            ' camera settings again.
            If retry Then
                Using frmSetup As New frmCameraSetup(m_Mysettings)
                    If frmSetup.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                End Using
            End If
        Loop
        pnlImageCapture.Visible = True
        pnlImageCapture.BringToFront()
        picVideoPreview.Visible = True
        btnCapture.Text = GetLocalizedResource("frmMain_4989_Snap")
        btnCapture.Text = GetLocalizedResource("frmMain_4989_Snap")
    End Sub

    ''' <summary>
    ''' Called for each camera frame. The frame is cloned because the event's bitmap belongs to the
    ''' video source, and the copy is handed to the UI thread with BeginInvoke. There it becomes the
    ''' preview image, and the previous image is disposed. Frames that arrive after the form is gone
    ''' are disposed at once.
    ''' </summary>
    Private Sub VideoSource_NewFrame(ByVal sender As Object, ByVal eventargs As NewFrameEventArgs)
        Dim frame As Image = DirectCast(eventargs.Frame.Clone(), Image)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            frame.Dispose()
            Return
        End If
        ' The form's handle can go between the check above and this call.
        Try
            Me.BeginInvoke(New Action(Sub()
                                          Dim oldFrame As Image = Me.picVideoPreview.Image
                                          Me.picVideoPreview.Image = frame
                                          If oldFrame IsNot Nothing Then oldFrame.Dispose()
                                      End Sub))
        Catch ex As InvalidOperationException
            ' BeginInvoke throws InvalidOperationException once the handle is gone, so the copy is
            ' disposed here instead of leaking.
            frame.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Drives photo capture by the button's current text: Capture starts the camera, Snap takes the
    ''' picture and switches to Again, and Again discards it, returns to Snap and restarts the
    ''' camera. Snap with no preview frame yet does nothing.
    ''' </summary>
    Private Sub btnCapture_Click(sender As Object, e As EventArgs) Handles btnCapture.Click

        If btnCapture.Text = GetLocalizedResource("frmMain_4989_Snap") Then
            If picVideoPreview.Image Is Nothing Then Exit Sub
            ' Saved before RecordIsDirtySub so Again can tell whether the record was dirty apart
            ' from the snap.
            m_bDirtyBeforeSnap = m_parentForm.m_bRecordDirty
            RecordIsDirtySub()
            btnCapture.Text = GetLocalizedResource("frmMain_5249_Again")
            SnapPicture()
            picEmp.Visible = True
            picVideoPreview.Visible = False
            m_bImageChanged = True
        ElseIf btnCapture.Text = GetLocalizedResource("frmMain_5249_Again") Then
            btnCapture.Text = GetLocalizedResource("frmMain_4989_Snap")
            ' Choosing Again discards the snapped image, so the image is marked unchanged, and the
            ' parent form clean only when nothing else was edited before the snap.
            If Not m_bDirtyBeforeSnap Then m_parentForm.RecordClean()
            m_bImageChanged = False
            CaptureImageSetup()


        ElseIf btnCapture.Text = GetLocalizedResource("frmMain_4984_Capture") Then
            CaptureImageSetup()
        End If
    End Sub

    ''' <summary>
    ''' Returns to the state before capture: camera stopped, preview hidden, stored photo box shown
    ''' and the button back to Capture.
    ''' </summary>
    Private Sub CancelSnap()
        StopVideo()
        DisposePicture()
        pnlImageCapture.Hide()
        picEmp.Show()
        picVideoPreview.Hide()
        btnCapture.Text = GetLocalizedResource("frmMain_4984_Capture")
    End Sub

    ''' <summary>
    ''' Stops the camera and hides the capture panel; any exception during teardown is ignored so
    ''' the caller carries on.
    ''' </summary>
    Private Sub CaptureImageDestroy()

        Try

            StopVideo()


            picVideoPreview.Image = Nothing
            picVideoPreview.Invalidate()
            DisposePicture()
            pnlImageCapture.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    Public Sub LoadFingerPrintsFromDB(ByVal iEmpID As Integer)
        Dim rec1size As Drawing.Size = m_recFP1OriginalRect.Size
    End Sub


End Class
