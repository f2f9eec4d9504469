' Loads one user and that user's badges from the API service into the enrollment form, and tracks
' the user's edits so they can be saved later. LoadSelectedUserRecord sets m_bLoadingRecord and
' calls ClearFields. It switches to SELECTING mode, then fills the text boxes, combos, UDFs, badge
' grid and picture. While the flag is set, RecordIsDirty ignores the resulting change events, so
' the first real edit switches the form to UPDATING and raises RecordDirty once. Each badge row
' keeps its BadgeData in Tag, and edits to the invalid-state or badge-type cells are copied into
' that object and queued in m_lBadgeDataToEdit.
Imports System.Data
Imports System.Data.Common
Imports System.ComponentModel
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports XPressEntry


Partial Public Class frmEducationEnroll
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IUserDockInterface

    ''' <summary>
    ''' Reads a fresh copy of the single selected badge by the row's id and prompts with its current
    ''' invalid state. A changed value updates the grid and is saved at once; cmsSetInvalid_Opening
    ''' keeps this menu hidden unless exactly one row is selected.
    ''' </summary>
    Private Sub SetInvalidFieldToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetInvalidFieldToolStripMenuItem.Click
        If dgvBadges.SelectedRows.Count = 1 Then
            Dim sErr As String = ""


            Dim dgvRow As DataGridViewRow = dgvBadges.SelectedRows(0)
            Dim bInfo As BadgeData = Nothing
            Dim iBadgeID As Integer = dgvRow.Cells("colRowId").Value

            Try
                ' Exceptions are swallowed here; any message the service left in sErr is not
                ' shown.
                bInfo = CType(g_cXPEAPIService.GetDataObject(modXPEModelDataTypes.ApplicationDataTypes.BadgeData, iBadgeID, sErr), BadgeData)
            Catch ex As Exception
            End Try
            If bInfo Is Nothing Then Return ' the badge could not be read

            Dim sCurrentInvalid As String = bInfo.invalid
            Dim dr As DialogResult = DialogResult.Cancel
            ' dr starts as Cancel, so closing the dialog any way other than OK leaves the badge
            ' untouched.
            Dim sNewInvalid As String = frmInputBox.ShowInputForm("Enter badge invalid state", False, sCurrentInvalid, "", dr, 312, 127, 0, -1)
            If dr = DialogResult.OK Then
                ' An unchanged value skips both the grid update and the save. Writing the cell
                ' raises CellValueChanged, so dgvBadges_CellValueChanged also copies the value
                ' into the row's Tag and queues it, and RecordIsDirty marks the record dirty.
                If sNewInvalid <> sCurrentInvalid Then
                    'need to update value in combo
                    dgvRow.Cells("colInvalid").Value = sNewInvalid
                    'need to check to see if value already added in combo
                    Dim bFound As Boolean = False
                    ' The invalid column is a combo whose cell values must match one of its items,
                    ' so a freely typed state is added as a new item, matched by Name to keep one
                    ' item per distinct value.
                    For Each itm As ItemWithID In colInvalid.Items
                        If itm.Name = sNewInvalid Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then
                        colInvalid.Items.Add(New ItemWithID(sNewInvalid, sNewInvalid))
                    End If
                    ' The object sent is the copy just read from the service, not the row's Tag
                    ' object.
                    bInfo.invalid = sNewInvalid
                    Dim bSaved As Boolean = False
                    Try

                        ' The badge is saved through the API here, without waiting for the form's
                        ' Save button. A failed save puts the row back and is shown.
                        bSaved = g_cXPEAPIService.SaveOrUpdateBadge(bInfo, sErr, False, -1)
                    Catch ex As Exception
                        ' The exception message replaces whatever sErr held, so the box shows the
                        ' exception text.
                        sErr = ex.Message
                    End Try
                    ' On failure only the cell is reverted; the combo item added above stays in
                    ' the list.
                    If Not bSaved Then
                        dgvRow.Cells("colInvalid").Value = sCurrentInvalid
                        MsgBox("Failed to save badge: " & sErr)
                    End If

                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' Cancelling Opening keeps the menu from appearing, so it shows only for a single selected row
    ''' and a user whose CanSetBadgeStatus is True.
    ''' </summary>
    Private Sub cmsSetInvalid_Opening(sender As Object, e As CancelEventArgs) Handles cmsSetInvalid.Opening
        If dgvBadges.SelectedRows.Count = 1 Then
            If modLoggedInUser.LoggedInUser.CanSetBadgeStatus = True Then
                'allow set invalid dialog to show up

            Else
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Resets every input to empty or no selection, drops pending badge edits and removals, and
    ''' clears the dirty flag. LoadSelectedUserRecord calls it after setting m_bLoadingRecord, so
    ''' the resets there don't count as edits.
    ''' </summary>
    Private Sub ClearFields()
        txtFirstName.Text = ""
        txtMI.Text = ""
        txtLastName.Text = ""
        cboCompany.SelectedIndex = -1
        txtEmployeeNo.Text = ""
        cboRoles.SelectedIndex = -1
        txtBadgeNumber.Text = ""
        cboBadgeType.SelectedIndex = -1
        nudFacilityCode.Value = 0
        cboAccessGroup.SelectedIndex = -1

        ' Zones are unchecked but the list items themselves are kept.
        If clbZones.Items.Count > 0 Then
            For i As Integer = 0 To clbZones.Items.Count - 1
                clbZones.SetItemChecked(i, False)
            Next
        End If
        lblErrFirstName.Visible = False
        lblErrLastName.Visible = False

        txtPhone.Text = ""
        txtPhoneCell.Text = ""
        txtEmail.Text = ""

        ClearUDFValues()

        ' Both queues are emptied so pending changes from the previous user can't be saved against
        ' the next one.
        m_liBadgesToRemove.Clear()
        m_lBadgeDataToEdit.Clear()
        m_bImageChanged = False

        ' Cleared after the field resets above, which can themselves reach RecordIsDirty when no
        ' load is in progress.
        m_bRecordDirty = False

        dgvBadges.Rows.Clear()



        ' Live capture is torn down only while its panel is showing.
        If pnlImageCapture.Visible = True Then
            CaptureImageDestroy()
        End If
        ' The old image is disposed before the placeholder replaces it, releasing its resources.
        If picEmp.Image IsNot Nothing Then
            picEmp.Image.Dispose()
            picEmp.Image = Nothing
        End If

        m_iLoadingUserID = -1

        setImageIntoPicRect(My.Resources.blank_face, Me.picEmp, m_picEmpRect)


    End Sub

    ''' <summary>
    ''' Stores the mode and shows the matching buttons. Add and Delete appear only in SELECTING;
    ''' Save and Cancel appear in UPDATING and ADDING. The red label marks the two modes with
    ''' unsaved work.
    ''' </summary>
    Private Sub UpdateUIForMode(uiModes As UI_MODES)
        m_uiModeCurrent = uiModes

        btnAdd.Visible = (uiModes = UI_MODES.SELECTING)

        btnDelete.Visible = (uiModes = UI_MODES.SELECTING)

        btnSave.Visible = (uiModes <> UI_MODES.SELECTING)
        btnCancel.Visible = (uiModes <> UI_MODES.SELECTING)

        If uiModes = UI_MODES.SELECTING Then
            lblInstruction.ForeColor = Drawing.Color.Black
            lblInstruction.Text = "SELECTING USER"
            pnlAddBadge.Visible = False
            pnlUserBadges.Visible = True
        ElseIf uiModes = UI_MODES.UPDATING Then
            lblInstruction.ForeColor = Drawing.Color.Red
            lblInstruction.Text = "UPDATING USER"

            pnlAddBadge.Visible = False
            pnlUserBadges.Visible = True
        ElseIf uiModes = UI_MODES.ADDING Then
            lblInstruction.ForeColor = Drawing.Color.Red
            lblInstruction.Text = "ADDING USER"
            pnlAddBadge.Visible = True
            pnlUserBadges.Visible = False
            modFormFunctions.SetFocusToTextBox(txtFirstName)

            ' If any auto-generate option is on, the badge number can't be typed and the type and
            ' facility code controls are hidden. If m_Settings is Nothing, the fields stay
            ' editable.
            If m_Settings IsNot Nothing AndAlso (m_Settings.AutoGenerateDecimal = True Or m_Settings.AutoIncrementBadge = True Or m_Settings.AutoGenerateHex = True) Then
                'can't enter info...
                txtBadgeNumber.ReadOnly = True
                cboBadgeType.Visible = False
                nudFacilityCode.Visible = False
                lblFC.Visible = False
                lblBadgeType.Visible = False
            Else
                txtBadgeNumber.ReadOnly = False
                cboBadgeType.Visible = True
                nudFacilityCode.Visible = True
                lblFC.Visible = True
                lblBadgeType.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refills a combo from the service. A failure is logged and leaves the combo empty. When data
    ''' arrives, an id -1 placeholder with an empty name goes first, for example three companies
    ''' give four items with the placeholder at index 0. sErr is ByRef, so the caller sees any error
    ''' text.
    ''' </summary>
    Private Sub FillComboBoxFromDataType(cbo As ComboBox, adt As modXPEModelDataTypes.ApplicationDataTypes, Optional sFilter As String = "", Optional iLimit As Integer = -1, Optional iOffset As Integer = -1, Optional sOrder As String = "", Optional ByRef sErr As String = "")
        cbo.Items.Clear()

        Dim liData As List(Of BaseData) = Nothing

        Try
            liData = g_cXPEAPIService.FindDataObjects(adt, sFilter, iLimit, iOffset, sOrder, sErr)
        Catch ex As Exception
            ' A message already set by the service is kept in preference to the exception text.
            If String.IsNullOrEmpty(sErr) Then
                sErr = ex.Message
            End If
            DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.LOG_ERROR, LOG_SOURCE.LOG_CLIENT)
        End Try

        If liData IsNot Nothing AndAlso liData.Count > 0 Then
            Dim bdNoSelect As BaseData = Nothing
            If adt = modXPEModelDataTypes.ApplicationDataTypes.RoleData Then
                Dim rNoSelect As New RoleData
                rNoSelect.id = -1
                rNoSelect.name = ""
                bdNoSelect = rNoSelect
            ElseIf adt = modXPEModelDataTypes.ApplicationDataTypes.GroupData Then
                Dim gNoSelect As New GroupData
                gNoSelect.id = -1
                gNoSelect.name = ""
                bdNoSelect = gNoSelect
            ElseIf adt = modXPEModelDataTypes.ApplicationDataTypes.BadgeTypeData Then
                Dim bdtNoSelect As New BadgeTypeData
                bdtNoSelect.id = -1
                bdtNoSelect.name = ""
                bdNoSelect = bdtNoSelect
            ElseIf adt = modXPEModelDataTypes.ApplicationDataTypes.CompanyData Then
                Dim cNoSelect As New CompanyData
                cNoSelect.id = -1
                cNoSelect.name = ""
                bdNoSelect = cNoSelect
            End If

            cbo.Items.Add(bdNoSelect)

            For Each bd As BaseData In liData
                cbo.Items.Add(bd)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Scans the items in order and selects the first whose id equals iBaseID; for example,
    ''' company_id 7 found at index 3 selects index 3. A value of -1 skips the scan, and no match
    ''' leaves index -1, which clears the selection instead of picking the placeholder. Every item
    ''' must be BaseData; any other item throws, and the error is shown in a message box.
    ''' </summary>
    Private Sub SetComboBaseDataEntry(cbo As ComboBox, iBaseID As Integer)
        Dim iCboIndex As Integer = -1

        Try


            If iBaseID <> -1 Then

                Dim bd As BaseData

                For itm As Integer = 0 To cbo.Items.Count - 1
                    bd = cbo.Items(itm)
                    If iBaseID = bd.id Then
                        iCboIndex = itm
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Errors from assigning the index are ignored.
        Try
            cbo.SelectedIndex = iCboIndex
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A badge type with default facility code enabled and a positive code copies that code into
    ''' nudFacilityCode. That change raises ValueChanged, which RecordIsDirty also handles.
    ''' cboBadgeType isn't in RecordIsDirty's Handles list, so it is called directly here.
    ''' </summary>
    Private Sub cboBadgeType_SelectedINdexChanged(sender As Object, e As EventArgs) Handles cboBadgeType.SelectedIndexChanged
        If cboBadgeType.SelectedItem IsNot Nothing Then
            Dim bt As BadgeTypeData = cboBadgeType.SelectedItem
            If bt IsNot Nothing AndAlso bt.uses_default_facility_code = True AndAlso bt.default_facility_code > 0 Then
                nudFacilityCode.Value = bt.default_facility_code
            End If
        End If

        RecordIsDirty(sender, e)
    End Sub
    ''' <summary>
    ''' A combo cell's new value stays pending until the cell is left; committing immediately makes
    ''' an invalid-state or badge-type pick take effect on selection. The row's Tag is then updated
    ''' and queued. Removing the Tag before adding it keeps each badge in the queue at most once.
    ''' </summary>
    Private Sub dgvBadgeInvalid_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvBadges.CurrentCellDirtyStateChanged
        If dgvBadges.IsCurrentCellDirty Then

            If dgvBadges.CurrentCell IsNot Nothing AndAlso (dgvBadges.CurrentCell.ColumnIndex = colInvalid.Index Or dgvBadges.CurrentCell.ColumnIndex = colBadgeType.Index) Then
                dgvBadges.CommitEdit(DataGridViewDataErrorContexts.Commit)

                UpdateBadgeDataFromRow(dgvBadges.CurrentCell.RowIndex)

                Dim bInfo As BadgeData = dgvBadges.Rows(dgvBadges.CurrentCell.RowIndex).Tag
                If m_lBadgeDataToEdit.Contains(bInfo) Then
                    m_lBadgeDataToEdit.Remove(bInfo)
                End If
                m_lBadgeDataToEdit.Add(bInfo)


                ' Shows the panel with Save and Cancel and enables them the first time a badge
                ' cell changes.
                If FlowLayoutPanel1.Visible = False Then
                    FlowLayoutPanel1.Show()
                    btnSave.Enabled = True
                    btnCancel.Enabled = True
                End If

                ' Clears the grid's dirty state so the same edit isn't handled again.
                dgvBadges.NotifyCurrentCellDirty(False)

                RecordIsDirty(sender, e)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Mono commits a combo cell without CurrentCellDirtyStateChanged: the badge's new invalid state
    ''' or type is queued here too.
    ''' </summary>
    Private Sub dgvBadges_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBadges.CellValueChanged
        ' Skips changes made while FillGrid is loading rows, header-row events, and rows without a
        ' BadgeData in Tag.
        If m_bLoadingRecord OrElse e.RowIndex < 0 OrElse dgvBadges.Rows(e.RowIndex).Tag Is Nothing Then Return
        If e.ColumnIndex <> colInvalid.Index AndAlso e.ColumnIndex <> colBadgeType.Index Then Return
        UpdateBadgeDataFromRow(e.RowIndex)
        ' Remove-then-add keeps one queue entry per badge, moved to the end, even when
        ' CurrentCellDirtyStateChanged has already queued it.
        m_lBadgeDataToEdit.Remove(dgvBadges.Rows(e.RowIndex).Tag)
        m_lBadgeDataToEdit.Add(dgvBadges.Rows(e.RowIndex).Tag)
    End Sub

    ''' <summary>
    ''' Ignored while a record loads. The first change after a load or clear switches SELECTING to
    ''' UPDATING, which shows Save and Cancel, and raises RecordDirty(True) once. Later changes do
    ''' nothing until ClearFields resets m_bRecordDirty.
    ''' </summary>
    Private Sub RecordIsDirty(sender As Object, e As EventArgs) Handles dgvBadges.CellValueChanged, txtLastName.TextChanged, cboRoles.SelectedIndexChanged, txtFirstName.TextChanged, txtMI.TextChanged, txtEmployeeNo.TextChanged, txtEmail.TextChanged, txtPhoneCell.TextChanged, txtPhone.TextChanged, nudFacilityCode.ValueChanged, txtBadgeNumber.TextChanged, cboAccessGroup.SelectedIndexChanged
        If m_bLoadingRecord = True Then
            Exit Sub
        End If

        If m_bRecordDirty = False Then
            If m_uiModeCurrent = UI_MODES.SELECTING Then
                UpdateUIForMode(UI_MODES.UPDATING)
            End If

            m_bRecordDirty = True
            RaiseEvent RecordDirty(True)
        End If
    End Sub

    ''' <summary>
    ''' Builds one table row per badge-type combo item, including the id -1 placeholder when the
    ''' combo holds one. Any item that isn't BadgeTypeData makes CType throw.
    ''' </summary>
    Private Function GetBadgeTypesDataTableFromCombo() As DataTable
        Dim dtBadgeTypes As DataTable = New DataTable()

        dtBadgeTypes.Columns.Add("id", GetType(Integer))
        dtBadgeTypes.Columns.Add("name", GetType(String))
        dtBadgeTypes.Columns.Add("uses_default_facility_code", GetType(Boolean))
        dtBadgeTypes.Columns.Add("default_facility_code", GetType(Integer))

        If cboBadgeType.Items.Count > 0 Then
            Dim bdt As BadgeTypeData

            For Each itm As Object In cboBadgeType.Items
                bdt = CType(itm, BadgeTypeData)
                dtBadgeTypes.Rows.Add(bdt.id, bdt.name, bdt.uses_default_facility_code, bdt.default_facility_code)
            Next
        End If

        Return dtBadgeTypes
    End Function

    ''' <summary>
    ''' Builds a new BadgeData from the cell values rather than returning the row's Tag. An index
    ''' past the last row returns Nothing; a negative index is not checked.
    ''' </summary>
    Private Function GetBadgeDataFromRow(iIndex As Integer) As BadgeData
        Dim bd As BadgeData = Nothing
        If dgvBadges.Rows.Count - 1 >= iIndex Then
            bd = New BadgeData
            bd.id = dgvBadges.Rows(iIndex).Cells("colRowId").Value
            bd.badge_no = dgvBadges.Rows(iIndex).Cells("colBadges").Value
            bd.activation_date = NullToDate(dgvBadges.Rows(iIndex).Cells("colActivatedDate").Value)
            bd.expiration_date = NullToDate(dgvBadges.Rows(iIndex).Cells("colExpiredDate").Value)
            bd.invalid = dgvBadges.Rows(iIndex).Cells("colInvalid").Value
            bd.facility_code = dgvBadges.Rows(iIndex).Cells("colFacilityCode").Value
            bd.badge_type_id = dgvBadges.Rows(iIndex).Cells("colBadgeType").Value
        End If

        Return bd
    End Function

    ''' <summary>
    ''' The loading flag covers the whole load, so none of these programmatic changes marks the
    ''' record dirty. The filter is built by concatenating the integer id, with limit 1 and offset
    ''' 0. If no user matches, the fields stay cleared in SELECTING mode. The combos must already be
    ''' filled for SetComboBaseDataEntry to find matches.
    ''' </summary>
    Private Sub LoadSelectedUserRecord(iUserID As Integer)
        m_bLoadingRecord = True

        'clear all fields
        ClearFields()
        UpdateUIForMode(UI_MODES.SELECTING)
        Dim sErr As String = ""

        txtFirstName.Text = ""
        txtLastName.Text = ""

        Dim liUsers As New List(Of BaseData)
        Try
            liUsers = g_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.UserData, "deleted_at IS NULL AND id = " & iUserID, 1, 0, "", sErr)
        Catch ex As Exception
            If String.IsNullOrEmpty(sErr) Then
                sErr = ex.Message
            End If
            DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.LOG_ERROR, LOG_SOURCE.LOG_CLIENT)
        End Try

        If liUsers IsNot Nothing AndAlso liUsers.Count > 0 Then
            ' The loaded user is stored in m_uData, and its id drives the UDF, badge and picture
            ' loads below.
            m_uData = liUsers(0)

            txtFirstName.Text = m_uData.first_name
            txtLastName.Text = m_uData.last_name
            SetComboBaseDataEntry(cboCompany, m_uData.company_id)
            txtMI.Text = m_uData.mi


            txtEmployeeNo.Text = m_uData.employee_no
            SetComboBaseDataEntry(cboRoles, m_uData.role_id)

            txtPhone.Text = m_uData.telephone
            txtPhoneCell.Text = m_uData.telephone_cell
            txtEmail.Text = m_uData.email

            FillUDFsForUser(m_uData.id, sErr)
            FillGrid(m_uData.id)
            PopulatePictureFromServer(m_uData)

        End If

        ' The flag is cleared only after the grid and picture are filled, so later edits are the
        ' first to raise RecordIsDirty.
        m_bLoadingRecord = False
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the user's non-deleted badges. The invalid column is made read-only
    ''' for users without CanSetBadgeStatus. Cell values in sRow follow the column order, with the
    ''' badge-type cell left blank and set afterwards as the id string, because that column is a
    ''' combo.
    ''' </summary>
    Private Sub FillGrid(iUserID As Integer)
        Dim liData As List(Of BaseData) = Nothing

        Dim sErr As String = ""

        dgvBadges.Rows.Clear()

        colInvalid.ReadOnly = Not LoggedInUser.CanSetBadgeStatus

        Try
            liData = g_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.BadgeData, "deleted_at IS NULL AND user_id=" & iUserID, -1, -1, "", sErr)
        Catch ex As Exception
            If String.IsNullOrEmpty(sErr) Then
                sErr = ex.Message
            End If
            DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.LOG_ERROR, LOG_SOURCE.LOG_CLIENT)
        End Try

        If liData IsNot Nothing AndAlso liData.Count > 0 Then
            Dim sExpiration As String
            Dim sActivation As String
            Dim iRowIndex As Integer

            For Each bd As BadgeData In liData
                sExpiration = ""
                ' Missing dates or dates before 1980 show as blank; for example, an expiration of
                ' 12/31/1979 leaves the cell empty. Assigning a Date to a String uses the current
                ' culture's format.
                If bd.expiration_date.HasValue AndAlso bd.expiration_date >= #1/1/1980# Then
                    sExpiration = bd.expiration_date.Value
                End If

                sActivation = ""
                If bd.activation_date.HasValue AndAlso bd.activation_date >= #1/1/1980# Then
                    sActivation = bd.activation_date.Value
                End If

                Dim sRow() As String = {bd.external_id, bd.id, bd.badge_no, sActivation, sExpiration, bd.invalid, "", bd.facility_code}
                dgvBadges.Rows.Add(sRow)
                iRowIndex = dgvBadges.Rows.Count - 1
                dgvBadges.Rows(iRowIndex).Cells("colBadgeType").Value = bd.badge_type_id.ToString
                ' The row's Tag holds the same BadgeData object that UpdateBadgeDataFromRow later
                ' changes.
                dgvBadges.Rows(iRowIndex).Tag = bd

                Dim bFound As Boolean = False
                ' Any invalid state not yet in the combo's items is added before the cell is set,
                ' because a combo cell value must match one of its items.
                For Each itm As ItemWithID In colInvalid.Items
                    If itm.Name = bd.invalid Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound = False Then
                    colInvalid.Items.Add(New ItemWithID(bd.invalid, bd.invalid))
                End If
                dgvBadges.Rows(iRowIndex).Cells("colInvalid").Value = bd.invalid

                iRowIndex += 1
            Next
        End If

        colBattery.Visible = False
    End Sub

    ''' <summary>
    ''' Copies the badge-type and invalid cells into the row's Tag object, which is the same object
    ''' held in m_lBadgeDataToEdit. An empty badge type leaves the stored id unchanged, and a
    ''' non-numeric one makes CInt throw.
    ''' </summary>
    Private Sub UpdateBadgeDataFromRow(iRowIndex As Integer)
        Dim dgvRow As DataGridViewRow = dgvBadges.Rows(iRowIndex)
        Dim bd As BadgeData = dgvBadges.Rows(iRowIndex).Tag

        If bd IsNot Nothing AndAlso dgvRow IsNot Nothing Then
            Dim sBadgeType As String = dgvRow.Cells("colBadgeType").Value
            If Not String.IsNullOrEmpty(sBadgeType) Then
                bd.badge_type_id = CInt(sBadgeType)
            End If

            bd.invalid = dgvRow.Cells("colInvalid").Value
            dgvBadges.Rows(iRowIndex).Tag = bd
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when picture_id is below 1, which leaves the blank face set by ClearFields.
    ''' Exactly one matching record loads the image and enables the picture buttons. No match or
    ''' several matches show the blank face and disable them. m_bImageChanged is reset so the loaded
    ''' picture doesn't count as a change.
    ''' </summary>
    Private Sub PopulatePictureFromServer(uData As UserData)
        If uData.picture_id >= 1 Then
            Dim liImages As List(Of BaseData) = Nothing

            Dim sErr As String = ""
            Try
                liImages = g_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.PictureData, "id = " & uData.picture_id, -1, -1, "", sErr)
            Catch ex As Exception
                If String.IsNullOrEmpty(sErr) Then
                    sErr = ex.Message
                End If
                DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.LOG_ERROR, LOG_SOURCE.LOG_CLIENT)
            End Try

            If liImages IsNot Nothing AndAlso liImages.Count = 1 Then
                setImageIntoPicRect(ByteArrayToImage(CType(liImages(0), PictureData).picture), Me.picEmp, m_picEmpRect)

                btnPicDelete.Enabled = True
                btnPicChange.Enabled = True
            Else
                setImageIntoPicRect(My.Resources.blank_face, Me.picEmp, m_picEmpRect)

                btnPicDelete.Enabled = False
                btnPicChange.Enabled = False
            End If

            m_bImageChanged = False
        End If
    End Sub

End Class
