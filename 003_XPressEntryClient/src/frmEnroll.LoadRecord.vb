' Loads one user record from the API service into the enrollment form's text fields, combos, badge
' grid, picture and user-defined-field panel, and tracks whether the operator has changed anything
' since. LoadSelectedUserRecord drives the load: it raises m_bLoadingRecord, clears the form,
' switches to selecting mode, queries the user and fills each area before lowering the flag. While
' the flag is up, the change handlers ignore the events that filling the controls fires. After
' that, the first edit marks the record dirty, moves selecting mode to updating and raises
' RecordDirty. Badge removals and badge edits are queued in m_liBadgesToRemove and
' m_lBadgeDataToEdit instead of being sent at once, and ClearFields empties both queues.
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Imports Ralvaria.Models
Imports Ralvaria.Forms
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports Ralvaria.Utilities.Logging.DatabaseLogger
Imports Ralvaria.Utilities.modGeneral
Imports Ralvaria.Utilities.Helpers
Imports Ralvaria.Utilities.modGeneral.ENUM_ERROR_CODES
Imports Ralvaria.Utilities.modDialogHelpers

Imports Ralvaria.Forms.modImageProcessing
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Forms.modFormFunctions

Imports XPressEntry.modXPressEntry
Imports XPressEntry.ModXPEFunctions

Imports XPressEntryClient.modConstants
Imports XPressEntryClient.modServiceInterface

Partial Public Class frmEnroll
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region "Button Click Events"

    ''' <summary>
    ''' Asks once for confirmation, then queues the id of each selected badge for removal and drops
    ''' its row from the grid. Nothing is sent to the server here; the queued ids in
    ''' m_liBadgesToRemove are consumed elsewhere.
    ''' </summary>
    Private Sub btnRemoveUserBadge_Click(sender As Object, e As EventArgs) Handles btnRemoveUserBadge.Click
        If dgvBadges.SelectedRows.Count = 0 Then Exit Sub

        Dim result As MsgBoxResult = MsgBox("This will permanently delete this badge from this user.  Are you sure you want to do this?", MsgBoxStyle.YesNo)
        If result = MsgBoxResult.Yes Then
            'delete each row
            For iRow As Integer = dgvBadges.Rows.Count - 1 To 0 Step -1
                ' The loop runs from the last row down so that RemoveAt only shifts rows already
                ' visited. For example, with rows 1 and 3 of 0..3 selected, row 3 is removed first
                ' and row 1 is still at index 1.
                If dgvBadges.Rows(iRow).Selected Then
                    Dim vBadgeData As BadgeData = GetBadgeDataFromRow(iRow)

                    If vBadgeData IsNot Nothing Then
                        ' The id comes from the colRowId cell, so a row must have been loaded from
                        ' the server for its id to be meaningful.
                        m_liBadgesToRemove.Add(vBadgeData.id)

                        dgvBadges.Rows.RemoveAt(iRow)

                        ' RecordIsDirty is called directly because removing a grid row fires none
                        ' of the events it handles. Only the first removal after a load changes
                        ' the mode and raises the event.
                        RecordIsDirty()
                    Else
                        ' GetBadgeDataFromRow returns Nothing only when the index is past the last
                        ' grid row.
                        MsgBox("Invalid Badge selected. Please reload user")
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Prints every selected badge row through bp.PrepareAndPrintBadge, using the badge layout of
    ''' the role currently chosen in cboRoles rather than the role saved on the server.
    ''' </summary>
    Private Sub btnPrintBadge_Click(sender As Object, e As EventArgs) Handles btnPrintBadge.Click

        'get the role, and the attributes layout
        Dim iLayoutID As Integer = -1
        If cboRoles.SelectedItem IsNot Nothing Then
            Dim oData As RoleData = cboRoles.SelectedItem
            If oData IsNot Nothing Then iLayoutID = oData.badge_layout_id
        End If

        ' Any layout id below 1 stops the print before any badge is touched, including the -1 that
        ' is left when no role is selected.
        If iLayoutID < 1 Then
            MsgBox("No badge layout is assigned to this role.  Please set layout to role on server.")
            Exit Sub
        End If

        For iR As Integer = dgvBadges.Rows.Count - 1 To 0 Step -1
            'for each badge
            If dgvBadges.Rows(iR).Selected Then
                Dim sPrintErr As String = ""
                Dim vBadgeData As BadgeData = GetBadgeDataFromRow(iR)
                If vBadgeData IsNot Nothing Then
                    'call print badge
                    If bp.PrepareAndPrintBadge(iLayoutID, vBadgeData.id, m_uData.id, sPrintErr) = False Then
                        ' A failure is reported for that badge only, with the error text the
                        ' printer call filled in, and the loop goes on to the remaining selected
                        ' rows.
                        MsgBox("Failed to print Badge" & ControlChars.NewLine & sPrintErr)
                    End If
                End If
            End If
        Next
    End Sub
#End Region


    ''' <summary>
    ''' Sets every visible panel in the flow panel to the panel's width less 25 pixels, so UDF rows
    ''' track the panel when it is resized. Hidden panels keep their old width. Suspending layout
    ''' lets the panel reflow once instead of after each resize.
    ''' </summary>
    Private Sub flpUDF_SizeChanged(sender As Object, e As EventArgs) Handles flpUDF.SizeChanged
        flpUDF.SuspendLayout()

        For Each c As Control In flpUDF.Controls
            If TypeOf (c) Is Panel Then
                If c.Visible = True Then
                    c.Width = flpUDF.Width - 25
                End If
            End If

        Next

        flpUDF.ResumeLayout()
        flpUDF.Update()


    End Sub

    ''' <summary>
    ''' Resets every input, error label, badge queue, dirty flag and the picture back to the blank
    ''' face. Clearing text and combos fires the handlers bound to RecordIsDirty, so a caller that
    ''' must not mark the record dirty has to set m_bLoadingRecord first, as LoadSelectedUserRecord
    ''' does.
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

        'uncheck all checkboxes in clbZones
        If clbZones.Items.Count > 0 Then
            For i As Integer = 0 To clbZones.Items.Count - 1
                clbZones.SetItemChecked(i, False)
            Next
        End If

        lblErrFirstName.Visible = False
        lblErrLastName.Visible = False
        lblErrRole.Visible = False

        txtPhone.Text = ""
        txtPhoneCell.Text = ""
        txtEmail.Text = ""
        txtAddress.Text = ""
        txtAddressContd.Text = ""
        txtAddressCity.Text = ""
        txtAddressState.Text = ""
        txtAddressZip.Text = ""

        ClearUDFValues()
        monthCalUserUDF.Hide()

        ' Emptying both queues keeps removals and edits made for one user from being applied when
        ' the next user is saved.
        m_liBadgesToRemove.Clear()
        m_lBadgeDataToEdit.Clear()

        m_bImageChanged = False
        m_bRecordDirty = False

        dgvBadges.Rows.Clear()

        ' If the capture panel is still showing, the capture is torn down so it does not stay open
        ' behind the next record.
        If pnlImageCapture.Visible Then
            CaptureImageDestroy()
        End If

        If picEmp.Image IsNot Nothing Then
            ' The old image is disposed before the blank face replaces it, which releases its
            ' resources instead of leaving that to the garbage collector.
            picEmp.Image.Dispose()
            picEmp.Image = Nothing
        End If

        setImageIntoPicRect(My.Resources.blank_face, picEmp, m_picEmpRect)

    End Sub

    ''' <summary>
    ''' Records the mode in m_uiModeCurrent and shows the controls for it. Add and Delete appear
    ''' only while selecting, Save and Cancel in the other modes. Adding mode shows the new-badge
    ''' panel and puts focus on the first name.
    ''' </summary>
    Private Sub UpdateUIForMode(ByVal uiModes As UI_MODES)
        m_uiModeCurrent = uiModes

        btnAdd.Visible = uiModes = UI_MODES.SELECTING
        btnDelete.Visible = uiModes = UI_MODES.SELECTING

        btnSave.Visible = uiModes <> UI_MODES.SELECTING
        btnCancel.Visible = uiModes <> UI_MODES.SELECTING

        If uiModes = UI_MODES.SELECTING Then
            lblInstruction.ForeColor = Color.Black
            lblInstruction.Text = "SELECTING USER"

            'add contact data tab
            If tcEnroll.TabPages.Contains(Me.tabContactInfo) = False Then
                tcEnroll.TabPages.Add(tabContactInfo)
            End If

            'add misc tab
            If tcEnroll.TabPages.Contains(Me.tabMisc) = False Then
                tcEnroll.TabPages.Add(tabMisc)
            End If

            pnlAddBadge.Visible = False
            pnlUserBadges.Visible = True

        ElseIf uiModes = UI_MODES.UPDATING Then
            lblInstruction.ForeColor = Color.Red
            lblInstruction.Text = "UPDATING USER"

            pnlAddBadge.Visible = False
            pnlUserBadges.Visible = True

        ElseIf uiModes = UI_MODES.ADDING Then
            lblInstruction.ForeColor = Color.Red
            lblInstruction.Text = "ADDING USER"

            tcEnroll.SelectedTab = Me.tabUser

            pnlAddBadge.Visible = True
            pnlUserBadges.Visible = False
            SetFocusToTextBox(txtFirstName)

            'set badge type & facility code display based on autogenerate settings
            If m_Settings IsNot Nothing AndAlso _
                (m_Settings.AutoGenerateDecimal = True Or m_Settings.AutoIncrementBadge = True Or m_Settings.AutoGenerateHex = True) Then
                ' When any auto-generate or auto-increment option is on, the badge number is not
                ' typed by the operator, so the field is read-only and the type and facility code
                ' inputs are hidden.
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

        If tcEnroll.TabPages.Contains(Me.tabPermissions) Then
            ' Adding the page to tcInvisible takes it out of tcEnroll, because a WinForms control
            ' has only one parent. The permissions tab is therefore hidden in every mode.
            tcInvisible.TabPages.Add(Me.tabPermissions)
        End If
    End Sub

    ''' <summary>
    ''' Refills a combo with the objects returned by one service query. If the query throws, the
    ''' exception is logged. sErr keeps any message the service already put there, otherwise it
    ''' takes the exception text.
    ''' </summary>
    Public Shared Sub FillComboBoxFromDataType(ByVal cbo As ComboBox, ByVal adt As ApplicationDataTypes, _
                                         Optional ByVal sFilter As String = "", Optional ByVal iLimit As Integer = -1, Optional ByVal iOffset As Integer = -1, _
                                         Optional ByVal sOrder As String = "", Optional ByRef sErr As String = "")

        cbo.Items.Clear()

        Dim lBData As List(Of BaseData) = Nothing
        Try
            lBData = g_cXPEAPIService.FindDataObjects(adt, sFilter, iLimit, iOffset, sOrder, sErr)
        Catch ex As Exception
            If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
            AddToDatabaseLog(sErr, LOG_TYPE.EXCEPTION)
        End Try

        ' An empty or failed query leaves the combo empty, with no placeholder either.
        If lBData IsNot Nothing AndAlso lBData.Count > 0 Then
            Dim bAddDummyFirst As BaseData = Nothing
            ' For role, group, badge type and company, a placeholder with id -1 is put first so
            ' that the user can pick "none". For example, roles A and B give the items "Not
            ' Selected", A, B. Other data types get no placeholder.
            If adt = ApplicationDataTypes.RoleData Then
                Dim rData As New RoleData
                rData.id = -1
                rData.name = "Not Selected"
                bAddDummyFirst = rData
            ElseIf adt = ApplicationDataTypes.GroupData Then
                Dim gData As New GroupData
                gData.id = -1
                gData.name = ""
                bAddDummyFirst = gData
            ElseIf adt = ApplicationDataTypes.BadgeTypeData Then
                Dim btData As New BadgeTypeData
                btData.id = -1
                btData.name = ""
                bAddDummyFirst = btData
            ElseIf adt = ApplicationDataTypes.CompanyData Then
                Dim cData As New CompanyData
                cData.id = -1
                cData.name = ""
                bAddDummyFirst = cData
            End If

            If bAddDummyFirst IsNot Nothing Then cbo.Items.Add(bAddDummyFirst)

            For Each bd As BaseData In lBData
                cbo.Items.Add(bd)

            Next
        End If


    End Sub

    ''' <summary>
    ''' Selects the combo item whose id equals iBaseID by a linear search, or leaves nothing
    ''' selected. An id of -1 skips the search, so the -1 placeholder is not selected and the combo
    ''' shows blank.
    ''' </summary>
    Private Sub SetComboBaseDataEntry(ByVal cbo As ComboBox, ByVal iBaseID As Integer)
        Dim iSelectIndex As Integer = -1
        Try
            'first try data of company
            If iBaseID <> -1 Then
                For i As Integer = 0 To cbo.Items.Count - 1
                    ' Every item must be a BaseData. If the cast fails, the error is shown and the
                    ' selection falls back to -1.
                    Dim bdItem As BaseData = cbo.Items(i)
                    If iBaseID = bdItem.id Then
                        iSelectIndex = i
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        Try
            ' Changing SelectedIndex fires the combo's change handlers; during a load,
            ' m_bLoadingRecord keeps them from marking the record dirty.
            cbo.SelectedIndex = iSelectIndex
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the chosen badge type's default facility code into the spinner, but only if the type
    ''' uses a default that is above zero. Otherwise the operator's value stays.
    ''' </summary>
    Private Sub cboBadgeType_SelectedINdexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBadgeType.SelectedIndexChanged

        'populate the facility code with the badge type's default
        If cboBadgeType.SelectedItem IsNot Nothing Then
            Dim oData As BadgeTypeData = cboBadgeType.SelectedItem
            If oData IsNot Nothing AndAlso _
                oData.uses_default_facility_code = True AndAlso oData.default_facility_code > 0 Then
                nudFacilityCode.Value = oData.default_facility_code
            End If
        End If

        RecordIsDirty()
    End Sub

    ''' <summary>
    ''' Handles the change events of the plain user fields. Only the first change after a load or
    ''' clear does anything: it moves selecting mode to updating and raises RecordDirty(True). Later
    ''' changes are ignored until ClearFields resets m_bRecordDirty.
    ''' </summary>
    Private Sub RecordIsDirty() Handles txtBadgeNumber.TextChanged, cboAccessGroup.SelectedIndexChanged, nudFacilityCode.ValueChanged, txtLastName.TextChanged, txtFirstName.TextChanged, txtMI.TextChanged, txtEmployeeNo.TextChanged, cboCompany.SelectedIndexChanged, txtAddressContd.TextChanged, txtEmail.TextChanged, txtPhoneCell.TextChanged, txtPhone.TextChanged, txtAddress.TextChanged, txtAddressState.TextChanged, txtAddressZip.TextChanged, txtAddressCity.TextChanged
        If m_bLoadingRecord = False And m_bRecordDirty = False Then
            If m_uiModeCurrent = UI_MODES.SELECTING Then UpdateUIForMode(UI_MODES.UPDATING)

            m_bRecordDirty = True

            RaiseEvent RecordDirty(True)
        End If
    End Sub


    ''' <summary>
    ''' Only acts when m_bAllowUpdateBadge is set. The dirty and mode handling matches
    ''' RecordIsDirty. Unlike that handler, every cell change after loading also queues an edit for
    ''' its row.
    ''' </summary>
    Private Sub dgvBadges_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBadges.CellValueChanged
        If m_bAllowUpdateBadge Then
            If m_bLoadingRecord = False And m_bRecordDirty = False Then
                If m_uiModeCurrent = UI_MODES.SELECTING Then UpdateUIForMode(UI_MODES.UPDATING)

                m_bRecordDirty = True

                RaiseEvent RecordDirty(True)
            End If

            'mark the dataobject as dirty and create a edit (every edit, not only the first one)
            If m_bLoadingRecord = False AndAlso e.RowIndex <> -1 Then
                Dim vBadgeData As BadgeData = GetBadgeDataFromRow(e.RowIndex)

                ' The rebuilt badge gets the loaded user's id, because the grid has no user
                ' column.
                vBadgeData.user_id = m_uData.id

                ' The row keeps its queued edit, which a later change of the row replaces.
                m_lBadgeDataToEdit.Remove(dgvBadges.Rows(e.RowIndex).Tag)
                dgvBadges.Rows(e.RowIndex).Tag = vBadgeData
                ' For example, editing two cells of row 2 first queues object A and tags the row
                ' with it. The second edit removes A and queues B, so the queue holds one entry
                ' per edited row. The first removal, when Tag is still Nothing, finds nothing and
                ' removes nothing.
                m_lBadgeDataToEdit.Add(vBadgeData)

            End If
        End If
    End Sub


    ''' <summary>
    ''' Outside a load, shows the UDF controls for the newly chosen role and applies the same
    ''' first-change dirty logic as RecordIsDirty. During a load, LoadSelectedUserRecord calls
    ''' ShowOrHideUDFControlsByRole itself.
    ''' </summary>
    Private Sub cboRoles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoles.SelectedIndexChanged
        If m_bLoadingRecord = False Then
            Dim iRoleID As Integer = ItemWithID.GetComboIDValue(cboRoles)
            ShowOrHideUDFControlsByRole(iRoleID)

            If m_bRecordDirty = False Then
                If m_uiModeCurrent = UI_MODES.SELECTING Then UpdateUIForMode(UI_MODES.UPDATING)

                m_bRecordDirty = True

                RaiseEvent RecordDirty(True)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Returning DataTable with the Badge Types Data.
    ''' </summary>
    Private Function GetBadgeTypesDataTableFromCombo() As DataTable
        ' The table has one row for each item in cboBadgeType, in combo order. If the combo was
        ' filled by FillComboBoxFromDataType, that includes the -1 placeholder with an empty name.
        ' Every item must be a BadgeTypeData for the loop's cast to succeed.
        Dim dt As New DataTable

        dt.Columns.Add("id", GetType(Integer))
        dt.Columns.Add("name", GetType(String))
        dt.Columns.Add("uses_default_facility_code", GetType(Boolean))
        dt.Columns.Add("default_facility_code", GetType(Integer))

        If cboBadgeType.Items.Count > 0 Then
            For Each bd As BadgeTypeData In cboBadgeType.Items
                dt.Rows.Add(bd.id, bd.name, bd.uses_default_facility_code, bd.default_facility_code)
            Next
        End If

        Return dt
    End Function


    ''' <summary>
    ''' Builds a new BadgeData from the row's cells rather than returning the object the row was
    ''' loaded from, so fields with no grid column stay at the new object's defaults. The index must
    ''' not be negative.
    ''' </summary>
    Private Function GetBadgeDataFromRow(ByVal iIndex As Integer) As BadgeData
        Dim bData As BadgeData = Nothing
        If dgvBadges.Rows.Count - 1 >= iIndex Then
            bData = New BadgeData()
            bData.id = dgvBadges.Rows(iIndex).Cells("colRowId").Value
            bData.badge_no = dgvBadges.Rows(iIndex).Cells("colBadges").Value
            ' Blank date cells pass through NullToDate, which is how dates hidden by
            ' FillBadgesGrid are read back.
            bData.activation_date = NullToDate(dgvBadges.Rows(iIndex).Cells("colActivatedDate").Value)
            bData.expiration_date = NullToDate(dgvBadges.Rows(iIndex).Cells("colExpiredDate").Value)
            bData.invalid = dgvBadges.Rows(iIndex).Cells("colInvalid").Value
            bData.facility_code = dgvBadges.Rows(iIndex).Cells("colFacilityCode").Value
            ' The badge type cell holds the type id that FillBadgesGrid wrote as text, which is
            ' converted on assignment.
            bData.badge_type_id = dgvBadges.Rows(iIndex).Cells("colBadgeType").Value

            bData.badge_field_data_1 = dgvBadges.Rows(iIndex).Cells("colBDF1").Value
            bData.badge_field_data_2 = dgvBadges.Rows(iIndex).Cells("colBDF2").Value
            bData.badge_field_data_3 = dgvBadges.Rows(iIndex).Cells("colBDF3").Value
        End If

        Return bData
    End Function

    ''' <summary>
    ''' The loading flag is set first so that clearing the fields, switching mode and filling the
    ''' controls do not mark the record dirty or queue badge edits.
    ''' </summary>
    Private Sub LoadSelectedUserRecord(ByVal iUserID As Integer)
        m_bLoadingRecord = True

        ClearFields()

        UpdateUIForMode(UI_MODES.SELECTING)

        ' The UDF panel is rebuilt only when m_bReloadUDfs asks for it, then the request is
        ' cleared.
        If m_bReloadUDfs Then
            AddUDFControlsToFlowLayoutPanel()
            m_bReloadUDfs = False
        End If

        Dim sErr As String = ""

        txtFirstName.Text = ""
        txtLastName.Text = ""

        Dim alBData As New List(Of BaseData)

        Try
            ' Asks for at most one non-deleted user with this id, limit 1 and offset 0. If nothing
            ' comes back, the form stays cleared in selecting mode.
            alBData = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.UserData, "deleted_at IS NULL AND id = " & iUserID, 1, 0, "", sErr)
        Catch ex As Exception
            If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
            AddToDatabaseLog(sErr, LOG_TYPE.EXCEPTION)
        End Try

        If alBData IsNot Nothing AndAlso alBData.Count > 0 Then
            m_uData = alBData(0)

            txtFirstName.Text = m_uData.first_name
            txtLastName.Text = m_uData.last_name
            txtMI.Text = m_uData.mi
            ' Company and role are matched by id against combo items that are already loaded. An
            ' id with no matching item leaves that combo blank.
            SetComboBaseDataEntry(cboCompany, m_uData.company_id)
            txtEmployeeNo.Text = m_uData.employee_no
            SetComboBaseDataEntry(cboRoles, m_uData.role_id)

            'contact info
            txtPhone.Text = m_uData.telephone
            txtPhoneCell.Text = m_uData.telephone_cell
            txtEmail.Text = m_uData.email
            txtAddress.Text = m_uData.address_line_1
            txtAddressContd.Text = m_uData.address_line_2
            txtAddressCity.Text = m_uData.address_city
            txtAddressState.Text = m_uData.state
            txtAddressZip.Text = m_uData.address_zip

            'badges
            FillBadgesGrid(m_uData.id)

            'picture
            PopulatePictureFromServer(m_uData)

            ' Called explicitly because the role combo's handler skips its UDF update while
            ' m_bLoadingRecord is set.
            ShowOrHideUDFControlsByRole(m_uData.role_id)
            FillUDFsForUser(iUserID, sErr)

        End If

        ' From here on, edits count as changes to the record.
        m_bLoadingRecord = False


    End Sub

    ''' <summary>
    ''' Runs two queries. The first fills the grid's badge type column with the non-deleted types
    ''' ordered by name descending, shown by name with the id as the value. The second adds one row
    ''' per non-deleted badge of the user. It then sets column visibility and headers from
    ''' m_Settings.
    ''' </summary>
    Private Sub FillBadgesGrid(ByVal iUserID As Integer)
        Dim sErr As String = ""

        Dim alBadgesForUser As List(Of BaseData) = Nothing
        Dim alBadgeTypes As List(Of BaseData) = Nothing

        dgvBadges.Rows.Clear()


        Dim cboGridCol As DataGridViewComboBoxColumn = DirectCast(dgvBadges.Columns("colBadgeType"), DataGridViewComboBoxColumn)
        ' The column's items are cleared before refilling so repeated loads do not duplicate the
        ' type choices.
        cboGridCol.Items.Clear()

        Try
            alBadgeTypes = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.BadgeTypeData, "deleted_at IS NULL", -1, -1, " name desc ", sErr)
        Catch ex As Exception
            If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
            AddToDatabaseLog(sErr, LOG_TYPE.EXCEPTION)
        End Try

        If Not alBadgeTypes Is Nothing AndAlso alBadgeTypes.Count > 0 Then

            For Each bd As BadgeTypeData In alBadgeTypes
                cboGridCol.Items.Add(New ItemWithID(bd.name, bd.id))
            Next
        End If

        cboGridCol.ValueMember = "ID"
        cboGridCol.DisplayMember = "NAME"

        Try
            alBadgesForUser = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.BadgeData, "deleted_at IS NULL AND user_id=" & iUserID, -1, -1, "", sErr)
        Catch ex As Exception
            If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
            AddToDatabaseLog(sErr, LOG_TYPE.EXCEPTION)
        End Try


        If alBadgesForUser IsNot Nothing AndAlso alBadgesForUser.Count > 0 Then
            For Each bd As BadgeData In alBadgesForUser

                Dim sExpirationDate As String = ""
                If bd.expiration_date IsNot Nothing Then
                    ' Dates earlier than the cutoff in the literal show as an empty cell, and so
                    ' do missing dates.
                    If bd.expiration_date < #1/1/1980# Then
                        sExpirationDate = ""
                    Else
                        sExpirationDate = bd.expiration_date.Value
                    End If
                End If

                Dim sActivationDate As String = ""
                If bd.activation_date IsNot Nothing Then
                    If bd.activation_date < #1/1/1980# Then
                        sActivationDate = ""
                    Else
                        sActivationDate = bd.activation_date.Value
                    End If
                End If

                Dim sRow() As String = {bd.external_id, bd.id, bd.badge_no, bd.badge_field_data_1, bd.badge_field_data_2, bd.badge_field_data_3, sActivationDate, sExpirationDate, bd.invalid, "", bd.facility_code}

                dgvBadges.Rows.Add(sRow)
                Dim iR As Integer = dgvBadges.Rows.Count - 1

                ' The badge type cell is set by column name after the row exists, using the id as
                ' text to match the column's value member.
                dgvBadges.Rows(iR).Cells("colBadgeType").Value = bd.badge_type_id.ToString
                iR += 1
            Next
        End If

        'hide the battery column
        dgvBadges.Columns.Item("colBattery").Visible = False

        If m_Settings.BShowBadgeExternalIdInGrid = True Then
            dgvBadges.Columns.Item("colExternalID").Visible = True
        Else
            dgvBadges.Columns.Item("colExternalID").Visible = False
        End If

        dgvBadges.Columns.Item("colFacilityCode").Visible = m_Settings.BShowFacilityCodeInGrid


        dgvBadges.Columns.Item("colBDF1").Visible = m_Settings.BShowBDF1
        If m_Settings.BShowBDF1 Then
            ' When a badge data field is shown, its header takes the name parsed from the matching
            ' BDFWithType setting.
            Dim uw As New UDFWithType(m_Settings.BDFWithType1)
            dgvBadges.Columns.Item("colBDF1").HeaderText = uw.sName
        End If


        dgvBadges.Columns.Item("colBDF2").Visible = m_Settings.BShowBDF2
        If m_Settings.BShowBDF2 Then
            Dim uw As New UDFWithType(m_Settings.BDFWithType2)
            dgvBadges.Columns.Item("colBDF2").HeaderText = uw.sName
        End If


        dgvBadges.Columns.Item("colBDF3").Visible = m_Settings.BShowBDF3
        If m_Settings.BShowBDF3 Then
            Dim uw As New UDFWithType(m_Settings.BDFWithType3)
            dgvBadges.Columns.Item("colBDF3").HeaderText = uw.sName
        End If

    End Sub

    ''' <summary>
    ''' Fetches the user's picture only when picture_id is 1 or more. A picture id below 1 leaves
    ''' the blank face that ClearFields set.
    ''' </summary>
    Private Sub PopulatePictureFromServer(ByVal uData As UserData)
        'if picture id != null then get from server the picture again
        If uData.picture_id >= 1 Then
            Dim sErr As String = ""

            Dim lPData As List(Of BaseData) = Nothing
            Dim pData As PictureData = Nothing

            Try
                lPData = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.PictureData, "id = " & uData.picture_id, -1, -1, "", sErr)

                ' Exactly one result is required. Zero or several results show the blank face and
                ' disable Delete and Change. One result with no bytes changes neither the image
                ' nor the buttons.
                If lPData IsNot Nothing AndAlso lPData.Count = 1 Then
                    pData = lPData(0)

                    If pData.picture IsNot Nothing Then
                        setImageIntoPicRect(ByteArrayToImage(pData.picture), picEmp, m_picEmpRect)
                        btnPicDelete.Enabled = True
                        btnPicChange.Enabled = True
                    End If
                Else
                    setImageIntoPicRect(My.Resources.blank_face, picEmp, m_picEmpRect)
                    btnPicDelete.Enabled = False
                    btnPicChange.Enabled = False
                End If
                ' Resetting m_bImageChanged marks the shown image as the saved one, so a later
                ' save does not treat it as a new picture.
                m_bImageChanged = False
            Catch ex As Exception
                If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
                AddToDatabaseLog(sErr, LOG_TYPE.EXCEPTION)
            End Try
        End If
    End Sub

End Class
