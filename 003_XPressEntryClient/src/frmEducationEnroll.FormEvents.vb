' Drives the education enrollment form for one person record. It docks the form into a host, fills
' the lookup combo boxes, the zone checklist and the badge-grid columns on load, and then locks
' controls the logged-in user may not change. The Add, Save, Cancel and Delete handlers clear the
' fields with m_bLoadingRecord raised, so that change handlers such as
' cboRoles_SelectedIndexChanged do not treat the clearing as user input. They then raise
' UserAdded, UserUpdated, UserDeleted or RecordDirty for the host. Picture handlers track a new
' image in m_bImageChanged. Badge handlers save added badges at once, but only collect the ids of
' removed badges in m_liBadgesToRemove.
Imports System.Data.Odbc
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports AForge
Imports Newtonsoft.Json
Imports Ralvaria.Encryption
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports XPressEntry
Imports XPressEntryAPIServiceInterface
Imports XPressEntryForms
Imports XPressReports

Partial Public Class frmEducationEnroll
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IUserDockInterface

    ''' <summary>
    ''' Set True when a picture is snapped, cropped or loaded from a file. Set False when a capture
    ''' is restarted or the picture is deleted.
    ''' </summary>
    Dim m_bImageChanged As Boolean = False
    Dim m_bAccessGroupChanged As Boolean = False
    ''' <summary>
    ''' Ids of badges the user removed from dgvBadges. btnRemoveUserBadge_Click only adds to this
    ''' list and marks the record dirty; it deletes nothing itself.
    ''' </summary>
    Private m_liBadgesToRemove As List(Of Integer) = New List(Of Integer)
    Private m_lBadgeDataToEdit As New List(Of BadgeData)
    ''' <summary>
    ''' True while fields are cleared or reloaded in code, so that event handlers can tell those
    ''' changes from user edits.
    ''' </summary>
    Private m_bLoadingRecord As Boolean = False
    Private m_bRecordDirty As Boolean = False
    ''' <summary>
    ''' btnSave_Click reads this to choose between raising UserAdded and UserUpdated.
    ''' </summary>
    Private m_uiModeCurrent As UI_MODES = UI_MODES.SELECTING
    ''' <summary>
    ''' Stays -1 until LoadUserRecord is called.
    ''' </summary>
    Private m_iLoadingUserID As Integer = -1
    Public Sub LoadUserRecord(iUser As Integer) Implements IUserDockInterface.LoadUserRecord
        ' The id is stored before the load runs, so it is already set while LoadSelectedUserRecord
        ' works.
        m_iLoadingUserID = iUser
        LoadSelectedUserRecord(iUser)
    End Sub


    ''' <summary>
    ''' Turns the form into a child control that fills the parent. It returns False, with the
    ''' exception message in sErr, if any step throws. TopLevel must be False before Parent is set,
    ''' because WinForms will not add a top-level form as a child control.
    ''' </summary>
    Public Function DockIntoHostForm(parent As Control, ByRef sErr As String) As Boolean Implements IUserDockInterface.DockIntoHostForm
        Dim bReturn As Boolean = False
        Try
            Me.TopLevel = False
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Me.Parent = parent
            Me.Visible = True
            Me.Dock = DockStyle.Fill
            bReturn = True
        Catch ex As Exception
            sErr = ex.Message
        End Try
        Return bReturn
    End Function

    Public Sub SettingsChanged(settings As cSettingsVariables) Implements IUserDockInterface.SettingsChanged
        ' Only the reference is swapped; controls already filled from the old settings are not
        ' refreshed here.
        m_Settings = settings
    End Sub

    Public Sub UDFsChanged(lUDFs As List(Of UDFData)) Implements IUserDockInterface.UDFsChanged
        m_UDFs = lUDFs
    End Sub
    Public Sub New(settings As cSettingsVariables, udfs As List(Of UDFData))
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_Settings = settings
        m_UDFs = udfs
    End Sub


    ''' <summary>
    ''' A failed check is only shown in a message box; the rest of the load still runs.
    ''' </summary>
    Private Sub frmEducationEnroll_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim sErr As String = ""
        If bp.CheckDbAndDrawingViewer(sErr) = False Then
            MsgBox(sErr)
        End If
        UpdateUIForMode(UI_MODES.SELECTING)

        ' Keeps the picture box's design-time bounds, so every later image can be fitted into the
        ' same rectangle by setImageIntoPicRect.
        m_picEmpRect = New Rectangle(picEmp.Left, picEmp.Top, picEmp.Width, picEmp.Height)

        'Fill combo boxes if required here.
        FillComboBoxFromDataType(cboCompany, ApplicationDataTypes.CompanyData, "deleted_at IS NULL", -1, -1, "name ASC", sErr)
        FillComboBoxFromDataType(cboBadgeType, ApplicationDataTypes.BadgeTypeData, "deleted_at IS NULL", -1, -1, "", sErr)
        FillComboBoxFromDataType(cboAccessGroup, ApplicationDataTypes.GroupData, "deleted_at IS NULL", -1, -1, "", sErr)
        ' Only roles that cannot log in to the handheld or the guard app, and are not admin, can
        ' be assigned from this form.
        FillComboBoxFromDataType(cboRoles, ApplicationDataTypes.RoleData, "deleted_at IS NULL AND can_login_handheld=0 AND can_login_guard_app=0 AND is_admin=0", -1, -1, "", sErr)
        clbZones.Items.Clear()

        Dim colZones As List(Of BaseData) = Nothing
        ' Any exception leaves colZones as Nothing, so the zone checklist stays empty and the load
        ' goes on.
        Try
            colZones = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.ZoneData, " deleted_at IS NULL ", -1, -1, "name asc", sErr)
        Catch ex As Exception
        End Try

        ''Populate checkboxlist with filtered zones
        If colZones IsNot Nothing Then

            For Each baseZone As ZoneData In colZones
                clbZones.Items.Add(baseZone)
            Next
        End If

        '' Check if user has permissions to Print
        btnPrintBadge.Visible = modLoggedInUser.LoggedInUser.CanPrintBadges()


        ''Get dropdown
        LoadGridCombos()
        ' This runs before the custom-field controls are added, so those controls are not reached
        ' by the DisableControls pass made here.
        SetControlsEnabledBasedOnRoles()
        AddUDFControlsToFlowLayoutPanel()

    End Sub
    ''' <summary>
    ''' Users who cannot edit get every control disabled or made read-only, and the custom-field
    ''' panel is hidden. Only admins may change the badge type column in the grid.
    ''' </summary>
    Private Sub SetControlsEnabledBasedOnRoles()
        If Not modLoggedInUser.LoggedInUser.CanEdit Then
            For Each oControl As Control In Controls
                DisableControls(oControl)
            Next

            FlowLayoutPanel1.Hide()

        Else
            FlowLayoutPanel1.Show()
        End If
        If Not modLoggedInUser.LoggedInUser.IsAdmin() Then
            colBadgeType.ReadOnly = True
        Else
            colBadgeType.ReadOnly = False
        End If
    End Sub
    ''' <summary>
    ''' Fills the drop-down lists of the badge type and invalid status grid columns. A failed lookup
    ''' is logged to the database and leaves that column with no items, apart from the blank invalid
    ''' entry.
    ''' </summary>
    Private Sub LoadGridCombos()
        ''Fill Grid dropdowns
        Dim sErr As String = ""

        Dim colBadgeTypes As List(Of BaseData) = Nothing
        Dim colInvalidStatuses As List(Of BaseData) = Nothing


        colBadgeType.Items.Clear()

        Try
            colBadgeTypes = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.BadgeTypeData, "deleted_at IS NULL", -1, -1, " name desc ", sErr)
        Catch ex As Exception
            ' Keeps the message the service wrote into sErr if there is one, and only falls back
            ' to the exception text otherwise.
            If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
            DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_LOG, LOG_SOURCE.CLIENT)
        End Try

        If colBadgeTypes IsNot Nothing Then
            If colBadgeTypes.Count > 0 Then
                For Each baseItem As BadgeTypeData In colBadgeTypes
                    colBadgeType.Items.Add(New ItemWithID(baseItem.name, baseItem.id))
                Next
            End If
        End If


        'Combo box for colInvalid
        colInvalid.Items.Clear()

        Try
            colInvalidStatuses = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.BadgeInvalidStatusesData, "deleted_at IS NULL", -1, -1, " name desc ", sErr)
        Catch ex As Exception
            If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
            DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_LOG, LOG_SOURCE.CLIENT)
        End Try

        ' The blank entry comes first, so a badge can have no invalid status.
        colInvalid.Items.Add(New ItemWithID("", ""))

        If colInvalidStatuses IsNot Nothing Then
            If colInvalidStatuses.Count > 0 Then
                For Each baseItem As BadgeInvalidStatusesData In colInvalidStatuses
                    colInvalid.Items.Add(New ItemWithID(baseItem.name, baseItem.id))
                Next
            End If
        End If

        ' Badge type cells store the type id, but invalid cells store the status name as their
        ' value. So a badge marked "Expired" holds the text "Expired", the same string
        ' btnAddUserBadge_Click writes.
        colBadgeType.ValueMember = "ID"
        colBadgeType.DisplayMember = "NAME"

        colInvalid.ValueMember = "NAME"
        colInvalid.DisplayMember = "NAME"
    End Sub
    ''' <summary>
    ''' Walks the control tree recursively. Containers are entered rather than disabled, so each
    ''' child is handled on its own terms. Text boxes become read-only instead of disabled, so their
    ''' text can still be selected. The badge grid is made read-only only when the user also lacks
    ''' the badge-status permission. Every other control is disabled unless its Tag is
    ''' "DONTDISABLE".
    ''' </summary>
    Public Sub DisableControls(ByRef tab As Control)
        ' A control with no children skips the loop, but btnDelete and btnAdd below are still
        ' disabled on every call, recursive calls included.
        If tab.Controls.Count <> 0 Then

            For Each oControl As Control In tab.Controls
                If TypeOf oControl Is TabControl Then
                    DisableControls(oControl)
                ElseIf TypeOf oControl Is SplitContainer Then
                    DisableControls(oControl)
                ElseIf TypeOf oControl Is GroupBox Then
                    DisableControls(oControl)
                ElseIf TypeOf oControl Is Panel Then
                    DisableControls(oControl)
                ElseIf TypeOf oControl Is TextBox Then
                    DirectCast(oControl, TextBox).ReadOnly = True
                ElseIf TypeOf oControl Is DataGridView Then
                    Dim grid As DataGridView = DirectCast(oControl, DataGridView)
                    If grid.Name Is dgvBadges.Name Then
                        If Not modLoggedInUser.LoggedInUser.CanSetBadgeStatus() Then grid.ReadOnly = True
                    End If
                Else
                    If Not (oControl.Tag = "DONTDISABLE") Then
                        oControl.Enabled = False
                    End If



                End If
            Next
        End If

        ''These are outside the tab's group box so disable individually
        btnDelete.Enabled = False
        btnAdd.Enabled = False


    End Sub

    ''' <summary>
    ''' Clears the form before switching to Adding mode. A badge number is fetched from the service
    ''' when any of the three auto-generate settings is on. The badge type, role, company and access
    ''' group are then preset from saved ids, where a value of 0 or less means nothing was saved.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ClearFields()
        UpdateUIForMode(UI_MODES.ADDING)

        If m_Settings IsNot Nothing Then
            If (m_Settings.AutoGenerateDecimal Or m_Settings.AutoIncrementBadge Or m_Settings.AutoGenerateHex) Then 'Used by the stand-alone
                Dim sBadgeNumber As String = g_cXPEAPIService.GetNextBadge()
                txtBadgeNumber.Text = sBadgeNumber
            End If
            If m_Settings.IDefaultBadgeType > 0 Then
                SetComboBaseDataEntry(cboBadgeType, m_Settings.IDefaultBadgeType)
            End If
        End If

        If My.Settings.LastRoleAdded > 0 Then
            SetComboBaseDataEntry(cboRoles, My.Settings.LastRoleAdded)
        End If

        If My.Settings.LastCompanyAdded > 0 Then
            SetComboBaseDataEntry(cboCompany, My.Settings.LastCompanyAdded)
        End If

        If My.Settings.LastAccessGroupAdded > 0 Then
            SetComboBaseDataEntry(cboAccessGroup, My.Settings.LastAccessGroupAdded)
        End If

        ' Marks the new, still unsaved record as dirty straight away.
        RecordIsDirty(sender, e)
    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        Dim sErr As String = ""

        ' Nothing changes when the user declines or the delete fails.
        If Not DeleteUser(sErr) Then Return
        ' The flag stays raised while the fields are cleared, so cboRoles_SelectedIndexChanged
        ' does not auto-pick an access group during the clear.
        m_bLoadingRecord = True
        ClearFields()
        m_bLoadingRecord = False
        RaiseEvent UserDeleted(m_uData.id)
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        If SaveUser() Then
            m_bLoadingRecord = True
            ClearFields()
            m_bLoadingRecord = False
            If (m_uiModeCurrent = UI_MODES.ADDING) Then
                RaiseEvent UserAdded(m_uData.id)
            Else
                ' The second argument is the display name formed as "Last, First".
                RaiseEvent UserUpdated(m_uData.id, m_uData.last_name + ", " + m_uData.first_name)
            End If

            ' Applied again because ClearFields may have left controls enabled that the user's
            ' role does not allow.
            SetControlsEnabledBasedOnRoles()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The flag stays True through both the clear and the reload of the last record, and only
        ' then is RecordDirty(False) raised.
        m_bLoadingRecord = True
        ClearFields()
        LoadSelectedUserRecord(m_uData.id)
        SetControlsEnabledBasedOnRoles()
        m_bLoadingRecord = False
        RaiseEvent RecordDirty(False)
    End Sub

    Private Sub CaptureSubItemsNewImageToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' The menu item's Tag is kept as the chosen video source and saved to user settings before
        ' capture starts.
        My.Settings.LastSelectedVideo = sender.Tag
        My.Settings.Save()
        CaptureImageSetup()
    End Sub


    Private Sub CaptureNewImageToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' Does the same as the sub-item handler: it saves the Tag, then starts capture.
        My.Settings.LastSelectedVideo = sender.Tag
        My.Settings.Save()
        CaptureImageSetup()


    End Sub


    Private Sub btnPicChange_Click(sender As Object, e As EventArgs) Handles btnPicChange.Click

        If (modLoggedInUser.LoggedInUser.canEdit() = False) Then
            Return
        End If
        'Position the Menu based on the position of the button
        Dim menuPos As Point = New Point(0, 0)
        cmdEmpImage.Show(btnPicChange, menuPos)
    End Sub

    Private Sub btnPicDelete_Click(sender As Object, e As EventArgs) Handles btnPicDelete.Click
        ' Users without edit rights get a message and nothing changes.
        If (modLoggedInUser.LoggedInUser.canEdit() = False) Then
            MsgBox("Only administrators can delete pictures")
            Exit Sub
        End If
        If MsgBox(GetLocalizedResource("frmMain_5958_Delete_this_image"), vbYesNo) = MsgBoxResult.No Then Exit Sub
        ' The save stores the person without a picture; the blank face shown in its place is not stored.
        m_uData.picture_id = -1
        m_bImageChanged = False
        setImageIntoPicRect(My.Resources.blank_face, Me.picEmp, m_picEmpRect)
        RecordIsDirty(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Does nothing when there is no picture, or when the crop dialog returns Nothing or the same
    ''' image object. A new bitmap replaces the old one; if fitting it fails, the box is only
    ''' invalidated so it repaints.
    ''' </summary>
    Private Sub btnPicCrop_Click(sender As Object, e As EventArgs) Handles btnPicCrop.Click

        If Me.picEmp.Image IsNot Nothing Then

            Dim fCrop As New XPressEntryForms.frmCropImage()
            Dim bmp As Bitmap = fCrop.GetCroppedImage(picEmp.Image, False)

            If bmp IsNot Nothing Then
                Dim imgOldImage As Image = picEmp.Image()
                If bmp IsNot imgOldImage Then
                    ClearPictureBox(picEmp)
                    Try
                        setImageIntoPicRect(bmp, picEmp, m_picEmpRect)
                        m_bImageChanged = True
                    Catch ex As Exception
                        picEmp.Invalidate()
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The capture button works as a three-state toggle keyed on its localized caption. Capture
    ''' starts the preview. Snap takes the still, shows it and changes the caption to Again. Again
    ''' switches back to Snap, disables Save while the live preview runs, and restarts capture. A
    ''' caption matching none of the three does nothing.
    ''' </summary>
    Private Sub btnCapture_Click(sender As Object, e As EventArgs) Handles btnCapture.Click


        If btnCapture.Text = GetLocalizedResource("frmMain_4989_Snap") Then
            btnCapture.Text = GetLocalizedResource("frmMain_5249_Again")
            SnapPicture()
            picEmp.Visible = True
            picVideoPreview.Visible = False
            m_bImageChanged = True
        ElseIf btnCapture.Text = GetLocalizedResource("frmMain_5249_Again") Then
            btnCapture.Text = GetLocalizedResource("frmMain_4989_Snap")
            btnSave.Enabled = False
            picVideoPreview.Visible = True
            m_bImageChanged = False
            CaptureImageSetup()
        ElseIf btnCapture.Text = GetLocalizedResource("frmMain_4984_Capture") Then
            CaptureImageSetup()
        End If

    End Sub
    Private Sub SelectExistingImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectExistingImageToolStripMenuItem.Click

        Dim openFileDialog1 As Windows.Forms.OpenFileDialog = New Windows.Forms.OpenFileDialog()
        openFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim szFile As String = openFileDialog1.FileName().ToString()
            Try
                ' Image.FromFile keeps the file open until the image is disposed. If loading
                ' fails, a message is shown and the flags and dirty state stay as they were.
                picEmp.Image = Nothing
                Dim img As Image = System.Drawing.Image.FromFile(szFile)
                setImageIntoPicRect(img, picEmp, m_picEmpRect)
                m_bImageChanged = True
                RecordIsDirty(sender, e)
            Catch ex As Exception
                MsgBox(GetLocalizedResource("frmMain_6005_Error_Loading_Image_") + ex.Message)
            End Try
        End If
    End Sub

    Private Sub picEmp_DoubleClick(sender As Object, e As EventArgs) Handles picEmp.DoubleClick

        ' 9-point bold Arial, used for the "copied" notice drawn by CopyImageToClipboard.
        Dim myfont As New Drawing.Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        CopyImageToClipboard(picEmp, txtDataCopy, myfont, GetLocalizedResource("frmMain_13174_Copied_To_Clipboard"))

    End Sub

    Private Sub btnConfigurePrinter_Click(sender As Object, e As EventArgs)

        Dim printD As New PrintDialog()
        ' Only OK saves the chosen default page settings; Cancel leaves the stored printer
        ' settings unchanged.
        Select Case printD.ShowDialog()

            Case DialogResult.OK

                My.Settings.SerializedPrinterSettings = bp.SerializePrintObject(printD.PrinterSettings.DefaultPageSettings)

                My.Settings.Save()

        End Select
    End Sub
    ''' <summary>
    ''' Opens the add-badge dialog for a new badge with id -1. If the number passes
    ''' VerifyGoodBadgeData, the badge gets a grid row and is saved at once for the current user.
    ''' </summary>
    Private Sub btnAddUserBadge_Click(sender As Object, e As EventArgs) Handles btnAddUserBadge.Click
        Dim new_badge As BadgeData = New BadgeData
        new_badge.id = -1

        ' The dialog is placed relative to the form. With the form at (100,50) and flpCustomFields
        ' at X 300, the dialog opens at (400,220).
        Dim LocationPoint As Point = Me.Location
        LocationPoint.X = LocationPoint.X + flpCustomFields.Location.X
        LocationPoint.Y = LocationPoint.Y + 170

        If m_Settings IsNot Nothing Then
            If (m_Settings.AutoGenerateDecimal Or m_Settings.AutoIncrementBadge Or m_Settings.AutoGenerateHex) Then 'Used by the stand-alone
                Dim sBadgeNumber As String = g_cXPEAPIService.GetNextBadge()
                new_badge.badge_no = sBadgeNumber
            End If

        End If

        Dim dtBadgeTypes As DataTable = GetBadgeTypesDataTableFromCombo()
        Dim idefaultBadgeType As Integer = -1
        Dim bUseExpirationDTP As Boolean = False
        If m_Settings IsNot Nothing Then
            idefaultBadgeType = m_Settings.IDefaultBadgeType
            bUseExpirationDTP = m_Settings.BUseExpirationDTP
        End If
        Dim dlgAddBadge As New XPressEntryForms.frmAddBadge()
        Dim result As DialogResult = dlgAddBadge.AddBadge(new_badge, idefaultBadgeType, bUseExpirationDTP, LocationPoint, "Add a Badge", dtBadgeTypes, Nothing, Nothing)
        If result = DialogResult.OK Then
            ''DEAL With badge
            Dim sErr As String = ""

            If VerifyGoodBadgeData(new_badge.badge_no, sErr) Then

                Dim sActDate As String = ""
                Dim sExpDate As String = ""
                If (new_badge.expiration_date.HasValue) Then
                    Dim dtExpire As DateTime = Convert.ToDateTime(new_badge.expiration_date)
                    ' Only dates are compared. A badge expiring today stays valid, while one that
                    ' expired yesterday gets "Expired" before its row is built.
                    If dtExpire.Date < DateTime.Now.Date Then
                        new_badge.invalid = "Expired"
                    End If
                    sExpDate = dtExpire.ToShortDateString
                Else
                    sExpDate = ""
                End If

                If (new_badge.activation_date.HasValue) Then
                    sActDate = Convert.ToDateTime(new_badge.activation_date).ToShortDateString
                Else
                    sActDate = ""
                End If

                ' The values are positional, so their order must match the column order of
                ' dgvBadges.
                Dim rowData() As String = {-1, new_badge.id, new_badge.badge_no, sActDate, sExpDate, new_badge.invalid, "", new_badge.facility_code}

                dgvBadges.Rows.Add(rowData)
                Dim sBattery = ""
                Dim col As DataGridViewComboBoxCell = dgvBadges.Rows(dgvBadges.Rows.Count - 1).Cells("colBadgeType")
                Dim dgCb As ItemWithID = Nothing
                If col.Items.Count > 0 Then

                    For i As Integer = 0 To col.Items.Count - 1
                        dgCb = col.Items(i)
                        If dgCb IsNot Nothing Then
                            If dgCb.ID = new_badge.badge_type_id Then
                                col.Value = new_badge.badge_type_id

                            End If
                        End If
                    Next
                End If
                dgvBadges.Rows(dgvBadges.Rows.Count - 1).Cells("colBadgeType").Value = new_badge.badge_type_id.ToString
                dgvBadges.Rows(dgvBadges.Rows.Count - 1).Cells("colBattery").Value = sBattery

                ' Ties the badge to the person currently loaded before it is saved.
                new_badge.user_id = m_uData.id

                If AddBadge(new_badge, sErr) = True Then
                    ' On success, the id held in new_badge after AddBadge is written into the new
                    ' row. On failure the row stays, and only a message is shown.
                    dgvBadges.Rows(dgvBadges.Rows.Count - 1).Cells("colRowId").Value = new_badge.id
                Else
                    MsgBox("failed to Add badge: " + sErr)
                End If

                Me.Update()

            End If

        End If
    End Sub

    Private Sub btnRemoveUserBadge_Click(sender As Object, e As EventArgs) Handles btnRemoveUserBadge.Click
        If dgvBadges.SelectedRows.Count = 0 Then Exit Sub

        Dim eRes As MsgBoxResult = MsgBox("This will permanently delete this badge from this user.  Are you sure you want to do this?", vbYesNo)
        If eRes = MsgBoxResult.Yes Then


            ' Walks the rows backwards, so RemoveAt does not shift the rows still to be visited.
            ' With rows 1 and 3 selected, row 3 is removed first and row 1 keeps its index.
            For i As Integer = dgvBadges.Rows.Count - 1 To 0 Step -1
                Dim dgRow As DataGridViewRow = dgvBadges.Rows(i)
                If dgRow.Selected = True Then
                    Dim removing_badge As BadgeData = GetBadgeDataFromRow(i)

                    If removing_badge IsNot Nothing Then
                        ''ADd to array

                        m_liBadgesToRemove.Add(removing_badge.id)

                        dgvBadges.Rows.RemoveAt(i)
                        RecordIsDirty(sender, e)
                    Else
                        MsgBox("Invalid Badge selected. Please reload user")

                    End If
                End If

            Next

        End If


    End Sub
    ''' <summary>
    ''' Prints each selected badge with the badge layout of the chosen role. Roles with a layout id
    ''' below 1 stop the print with a message. A failed badge shows its error, and the loop goes on
    ''' to the next selected row.
    ''' </summary>
    Private Sub btnPrintBadge_Click(sender As Object, e As EventArgs) Handles btnPrintBadge.Click
        Dim seBadge As BadgeData = Nothing
        Dim dgRow As DataGridViewRow = Nothing
        GetPictureDataFromPicture()
        Dim iBadgeLayout As Integer = -1
        Dim rd As RoleData = Nothing

        If cboRoles.SelectedItem IsNot Nothing Then
            rd = DirectCast(cboRoles.SelectedItem, RoleData)
            If rd IsNot Nothing Then
                iBadgeLayout = rd.badge_layout_id
            End If
        End If
        Dim cd As CompanyData = Nothing
        If cboCompany.SelectedItem IsNot Nothing Then
            cd = DirectCast(cboCompany.SelectedItem, CompanyData)
        End If

        If iBadgeLayout < 1 Then
            MsgBox("No badge layout is assigned to this role.  Please set layout to role on server.")
            Exit Sub
        End If

        For i As Integer = dgvBadges.Rows.Count - 1 To 0 Step -1
            dgRow = dgvBadges.Rows(i)
            If dgRow.Selected = True Then
                seBadge = GetBadgeDataFromRow(i)

                If seBadge IsNot Nothing Then
                    ''Print this badge

                    Dim sErr As String = ""
                    Dim bSuccess As Boolean = bp.PrepareAndPrintBadge(iBadgeLayout, seBadge.id, m_uData.id, sErr)
                    If bSuccess = False Then
                        MsgBox("Failed to print Badge" + vbCrLf + sErr)
                    End If

                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' The classroom panel is always hidden. The cell-phone panel is shown for roles whose names
    ''' start with "student" in any case, and hidden for all others except those starting with
    ''' "staff". For a "Staff" role the panel keeps whatever state the previous role left.
    ''' </summary>
    Private Sub SetVisibilityForSelectedRole(iwi As RoleData)
        pnlClassroom.Hide()
        ShowOrHideUDFControlsByRole(iwi.id)

        If iwi.name.ToLower.StartsWith("student") Then
            pnlCellPhone.Show()

        ElseIf iwi.name.ToLower.StartsWith("staff") Then
            ''Can see cell phone logins
        Else
            pnlCellPhone.Hide()
        End If

    End Sub
    ''' <summary>
    ''' When the user picks a role, the first access group whose name exactly matches the role name
    ''' is selected. If no group matches, the access group is left unchanged. During loading only
    ''' the panel visibility is updated.
    ''' </summary>
    Private Sub cboRoles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRoles.SelectedIndexChanged

        Dim ri As RoleData = DirectCast(cboRoles.SelectedItem, RoleData)
        If ri IsNot Nothing Then
            SetVisibilityForSelectedRole(ri)
            If Not m_bLoadingRecord Then
                For Each g As GroupData In cboAccessGroup.Items
                    If g.name = ri.name Then
                        cboAccessGroup.SelectedItem = g
                        Return
                    End If

                Next
            End If
        End If


    End Sub

    ''' <summary>
    ''' Runs on every resize. Each custom field is kept 25 pixels narrower
    ''' than the panel, so a 400-pixel panel gives 375-pixel fields.
    ''' </summary>
    Private Sub frmEducationEnroll_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        For Each ctrl As Control In flpCustomFields.Controls
            ctrl.Width = flpCustomFields.Width - 25
        Next
    End Sub
End Class
