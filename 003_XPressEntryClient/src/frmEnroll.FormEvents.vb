' Backs a dockable form for enrolling and editing a person, covering the person's picture and
' badges. The host docks it, then passes in new settings and UDF lists and asks it to load a
' person by id. The Add, Save, Cancel and Delete buttons move between UI_MODES; after each change
' the host is told through the UserAdded, UserUpdated, UserDeleted and RecordDirty events.
' m_bLoadingRecord is raised while the form clears or fills its own fields. m_bImageChanged
' records whether the shown picture came from a new snap, file or crop. Badges added through the
' dialog are appended to dgvBadges, and its change handler is detached while their cells are
' filled.
Imports XPressEntry
Imports Ralvaria.Models
Imports System.ServiceModel
Imports Ralvaria.Forms
Imports XPressEntryForms
Imports Ralvaria.Encryption
Imports Newtonsoft.Json
Imports Ralvaria.Utilities
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports XPressEntry.CredentialStaticFunctions
Imports XPressEntry.modLoggedInUser
Imports Ralvaria.Controls

Partial Public Class frmEnroll
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IUserDockInterface

    ''' <summary>
    ''' Tells the host whether there are unsaved edits; btnCancel_Click raises it with False after
    ''' reloading the record.
    ''' </summary>
    Private Event RecordDirty As IUserDockInterface.RecordIsDirtyEventHandler Implements IUserDockInterface.RecordIsDirty

    ''' <summary>
    ''' Set by UDFsChanged when the host hands over a new UDF list.
    ''' </summary>
    Private m_bReloadUDfs As Boolean = False

    Private m_bImageChanged As Boolean = False
    Private m_bAccessGroupChanged As Boolean = False
    Private m_liBadgesToRemove As New List(Of Integer)
    Private m_lBadgeDataToEdit As New List(Of BadgeData)

    ''' <summary>
    ''' Copied from the logged-in user's permission on load; it enables or disables the add and
    ''' remove badge buttons.
    ''' </summary>
    Private m_bAllowUpdateBadge As Boolean = False

    ''' <summary>
    ''' True while the form itself clears or fills fields (load, add, cancel, after save or delete).
    ''' btnAdd_Click lowers it before calling RecordIsDirty.
    ''' </summary>
    Private m_bLoadingRecord As Boolean = False
    Private m_bRecordDirty As Boolean = False

    Public Sub LoadUserRecord(iUser As Integer) Implements IUserDockInterface.LoadUserRecord
        LoadSelectedUserRecord(iUser)
    End Sub
    ''' <summary>
    ''' Returns False and puts the exception text in sErr on failure; sErr is left untouched on
    ''' success.
    ''' </summary>
    Public Function DockIntoHostForm(parent As Control, ByRef sErr As String) As Boolean Implements IUserDockInterface.DockIntoHostForm
        Dim bReturn As Boolean = False
        Try
            ' WinForms refuses to parent a top-level form, so TopLevel is cleared before Parent is
            ' set.
            Me.TopLevel = False
            Me.FormBorderStyle = FormBorderStyle.None
            Me.Parent = parent
            Me.Visible = True
            Me.Dock = DockStyle.Fill
            bReturn = True
        Catch ex As Exception
            sErr = ex.Message
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Replaces the settings that later add actions read, such as badge auto-numbering and the
    ''' default badge type.
    ''' </summary>
    Public Sub SettingsChanged(settings As cSettingsVariables) Implements IUserDockInterface.SettingsChanged
        m_Settings = settings
    End Sub

    Public Sub UDFsChanged(lUDFs As List(Of UDFData)) Implements IUserDockInterface.UDFsChanged
        m_UDFs = lUDFs
        m_bReloadUDfs = True
    End Sub

    ''' <summary>
    ''' Built from the API service and the printer settings saved in user settings; its
    ''' PrinterSettingsChanged event writes new settings back.
    ''' </summary>
    Private WithEvents bp As cBadgePrinting = New cBadgePrinting(g_cXPEAPIService, My.Settings.SerializedPrinterSettings)
    ''' <summary>
    ''' Starts in SELECTING. btnSave_Click reads it to choose between UserAdded and UserUpdated.
    ''' </summary>
    Private m_uiModeCurrent As UI_MODES = UI_MODES.SELECTING
    Private Sub PrinterSettingsChanged(SerializedPrinterSetting As String) Handles bp.PrinterSettingsChanged
        My.Settings.SerializedPrinterSettings = SerializedPrinterSetting
        My.Settings.Save()
    End Sub

    Public Sub New(ByVal settings As cSettingsVariables, udfs As List(Of UDFData))

        InitializeComponent()

        m_Settings = settings
        m_UDFs = udfs

    End Sub

    Private Sub frmEnroll_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Dim sErr As String = ""
        m_bLoadingRecord = True

        ' A failed check only shows the message; loading carries on.
        If Not bp.CheckDbAndDrawingViewer(sErr) Then
            MsgBox(sErr)
        End If

        UpdateUIForMode(UI_MODES.SELECTING)

        ' The picture box bounds are captured once, before any image is placed, and each later
        ' image is fitted into this rectangle.
        m_picEmpRect = New Rectangle(Me.picEmp.Left, Me.picEmp.Top, Me.picEmp.Width, Me.picEmp.Height)

        ' Each lookup lists only rows whose deleted_at is null. Errors overwrite sErr and are not
        ' shown.
        FillComboBoxFromDataType(Me.cboCompany, ApplicationDataTypes.CompanyData, "deleted_at IS NULL", -1, -1, "", sErr)
        FillComboBoxFromDataType(Me.cboBadgeType, ApplicationDataTypes.BadgeTypeData, "deleted_at IS NULL", -1, -1, "", sErr)
        FillComboBoxFromDataType(Me.cboAccessGroup, ApplicationDataTypes.GroupData, "deleted_at IS NULL", -1, -1, "", sErr)
        ' Roles that can log into the guard app or are admin are excluded.
        FillComboBoxFromDataType(Me.cboRoles, ApplicationDataTypes.RoleData, "deleted_at IS NULL AND can_login_guard_app=0 AND is_admin=0", -1, -1, "", sErr)

        clbZones.Items.Clear()
        Dim lZones As List(Of BaseData) = Nothing
        ' A failed zone lookup is swallowed, so the zone list just stays empty.
        Try
            lZones = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.ZoneData, " deleted_at IS NULL ", -1, -1, "name asc", sErr)
        Catch ex As Exception

        End Try

        If Not lZones Is Nothing Then
            For Each zone As ZoneData In lZones
                clbZones.Items.Add(zone)
            Next
        End If

        btnPrintBadge.Visible = LoggedInUser.CanPrintBadges
        Dim bBDFDisplay As Boolean = LoggedInUser.GetBDFDisplay()

        ' Custom captions from settings replace the name labels only when they are non-empty.
        If m_Settings.NCFirstName <> "" Then lblEnrollFirstName.Text = m_Settings.NCFirstName
        If m_Settings.NCLastName <> "" Then lblEnrollLastName.Text = m_Settings.NCLastName

        m_bAllowUpdateBadge = LoggedInUser.GetAllowUpdateBadge()

        If m_bAllowUpdateBadge Then
            btnAddUserBadge.Enabled = True
            btnRemoveUserBadge.Enabled = True
        Else
            btnAddUserBadge.Enabled = False
            btnRemoveUserBadge.Enabled = False

        End If
        AddUDFControlsToFlowLayoutPanel()
        m_bLoadingRecord = False
    End Sub

    ''' <summary>
    ''' Prefills a new record. A badge number is fetched when any of the three auto-generate
    ''' settings is on. The last role, company and access group come from user settings, where a
    ''' value of 0 or less means none is stored.
    ''' </summary>
    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        m_bLoadingRecord = True
        ClearFields()
        UpdateUIForMode(UI_MODES.ADDING)

        If Not m_Settings Is Nothing Then
            If m_Settings.AutoGenerateDecimal Or m_Settings.AutoIncrementBadge Or m_Settings.AutoGenerateHex Then
                Dim sNewBadge As String = g_cXPEAPIService.GetNextBadge
                Me.txtBadgeNumber.Text = sNewBadge
            End If

            If m_Settings.IDefaultBadgeType > 0 Then
                SetComboBaseDataEntry(Me.cboBadgeType, m_Settings.IDefaultBadgeType)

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

        m_bLoadingRecord = False
        ' Called after the loading flag is lowered, so the new, unsaved record counts as dirty.
        RecordIsDirty()

    End Sub
    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click

        Dim sErr As String = ""
        ' The person's id is concatenated into the filter text, quoted.
        Dim sWhere As String = "user_id = '" & m_uData.id & "' AND deleted_at IS NULL"

        Dim lBadges As List(Of BaseData) = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.BadgeData, sWhere, -1, -1, "", sErr)
        Dim lReturnCards As List(Of BaseData) = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.BadgeData, sWhere, 1, -1, "", sErr)

        ' The return cards (the person's badges again) only choose the warning text; only lBadges are deleted below.
        If (Not lBadges Is Nothing AndAlso lBadges.Count > 0) Or (Not lReturnCards Is Nothing AndAlso lReturnCards.Count > 0) Then

            sErr = GetLocalizedResource("frmMain_8100_This_Record_has_dependent_records__Are_you_sure_you_want_to_delete_it") '"This Record has dependent records.  Are you sure you want to delete it?"

        Else
            sErr = "Are you sure you would like to delete this user?"
        End If

        ' sErr holds the confirmation text here; a No answer deletes nothing.
        If MsgBox(sErr, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            ' Each badge is deleted before the user record, each with its own error string. A
            ' failed delete is shown and leaves the form as it is.
            If Not lBadges Is Nothing AndAlso lBadges.Count > 0 Then
                For Each badge As BadgeData In lBadges
                    Dim iBadge As Integer = badge.id
                    Dim sErr2 As String = ""
                    If Not DeleteBadge(iBadge, sErr2) Then
                        MsgBox(sErr2)
                        Return
                    End If
                Next
            End If

            If Not DeleteUser(sErr) Then
                MsgBox(sErr)
                Return
            End If

            m_bLoadingRecord = True
            ClearFields()
            m_bLoadingRecord = False

            ' The host receives the removed person's id after the fields are cleared.
            RaiseEvent UserDeleted(m_uData.id)
        End If
    End Sub

    ''' <summary>
    ''' On a failed save the fields and mode are kept. On success the host gets the new id, or the
    ''' id plus a "Last, First" name when editing.
    ''' </summary>
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click

        If SaveUser() Then
            m_bLoadingRecord = True
            ClearFields()
            m_bLoadingRecord = False
            If m_uiModeCurrent = UI_MODES.ADDING Then
                RaiseEvent UserAdded(m_uData.id)
            Else
                RaiseEvent UserUpdated(m_uData.id, m_uData.last_name & ", " & m_uData.first_name)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Discards edits by reloading the current person from data, then tells the host the record is
    ''' clean.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        m_bLoadingRecord = True
        ClearFields()
        LoadSelectedUserRecord(m_uData.id)
        m_bLoadingRecord = False
        RaiseEvent RecordDirty(False)
    End Sub

    ''' <summary>
    ''' Delegate bound to VideoSource_NewFrame, created when the form is constructed.
    ''' </summary>
    Dim eh As New AForge.Video.NewFrameEventHandler(AddressOf VideoSource_NewFrame)
    ''' <summary>
    ''' The clicked menu item's Tag identifies the video device; it is saved as LastSelectedVideo
    ''' before capture starts.
    ''' </summary>
    Private Sub CaptureSubItemsNewImageToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        My.Settings.LastSelectedVideo = sender.Tag()
        My.Settings.Save()
        CaptureImageSetup()
    End Sub

    Private Sub btnPicChange_Click(sender As System.Object, e As System.EventArgs) Handles btnPicChange.Click
        If LoggedInUser.CanEdit Then
            Dim p As New Point(0, 0)
            ' The picture menu opens at the button's top-left corner, and only for users who can
            ' edit.
            cmdEmpImage.Show(btnPicChange, p)
        End If
    End Sub

    Private Sub btnPicDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnPicDelete.Click

        If LoggedInUser.CanEdit = False Then
            MsgBox("Only administrators can delete pictures")
            Exit Sub
        End If

        If MsgBox(GetLocalizedResource("frmMain_5958_Delete_this_image"), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        ' The save stores the person without a picture; the blank face shown in its place is not stored.
        m_uData.picture_id = -1
        ' Cleared because there is no new image to upload.
        m_bImageChanged = False
        setImageIntoPicRect(My.Resources.blank_face, picEmp, m_picEmpRect)
        RecordIsDirty()
    End Sub

    ''' <summary>
    ''' Does nothing when no picture is shown.
    ''' </summary>
    Private Sub btnPicCrop_Click(sender As System.Object, e As System.EventArgs) Handles btnPicCrop.Click
        Dim newBmp As Bitmap

        If Not picEmp.Image Is Nothing Then
            Dim frm As frmCropImage = New frmCropImage
            newBmp = frm.GetCroppedImage(picEmp.Image)
            ' A Nothing result or the same image object means the crop gave nothing new, so the
            ' current picture stays.
            If newBmp Is Nothing Then Exit Sub
            If newBmp Is picEmp.Image Then Exit Sub
            ClearPictureBox(picEmp)
            Try
                setImageIntoPicRect(newBmp, picEmp, m_picEmpRect)
                m_bImageChanged = True
            Catch ex As Exception
                ' If placing the cropped image fails, the box is only asked to repaint.
                picEmp.Invalidate()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' One button with three states, chosen by comparing its text with localized resources, so the
    ''' labels must come from these same keys. Capture starts the preview. Snap takes a still, shows
    ''' it and relabels to Again. Again relabels to Snap, disables Save until the next snap and
    ''' restarts the preview.
    ''' </summary>
    Private Sub btnCapture_Click(sender As System.Object, e As System.EventArgs) Handles btnCapture.Click
        If btnCapture.Text = GetLocalizedResource("frmMain_4989_Snap") Then
            RecordIsDirty()
            btnCapture.Text = GetLocalizedResource("frmMain_5249_Again")
            SnapPicture()
            picEmp.Visible = True
            picVideoPreview.Visible = False
            m_bImageChanged = True
        ElseIf btnCapture.Text = GetLocalizedResource("frmMain_5249_Again") Then
            btnCapture.Text = GetLocalizedResource("frmMain_4989_Snap")
            btnSave.Enabled = False
            Me.m_bImageChanged = False
            CaptureImageSetup()
        ElseIf btnCapture.Text = GetLocalizedResource("frmMain_4984_Capture") Then
            CaptureImageSetup()
        End If
    End Sub

    Private Sub SelectExistingImageToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SelectExistingImageToolStripMenuItem.Click
        Dim dlgOpen As New OpenFileDialog
        dlgOpen.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        ' The dialog starts in the user's Pictures folder. Any load failure is shown with the
        ' exception text, and the record is not marked dirty.
        If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strFileName As String = dlgOpen.FileName.ToString

            Try
                Me.picEmp.Image = Nothing
                ' Image.FromFile keeps the file open for as long as the image exists.
                setImageIntoPicRect(Image.FromFile(strFileName), picEmp, m_picEmpRect)
                m_bImageChanged = True
                RecordIsDirty()
            Catch ex As Exception
                MsgBox(GetLocalizedResource("frmMain_6005_Error_Loading_Image_") & ex.Message)
            End Try
        End If

    End Sub

    Private Sub picEmp_DoubleClick(sender As System.Object, e As System.EventArgs) Handles picEmp.DoubleClick

        ' Font for the text CopyImageToClipboard shows in txtDataCopy.
        Dim fEmp As Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        Call CopyImageToClipboard(picEmp, txtDataCopy, fEmp, GetLocalizedResource("frmMain_13174_Copied_To_Clipboard"))


    End Sub



    Private Sub btnConfigurePrinter_Click(sender As System.Object, e As System.EventArgs) Handles btnConfigurePrinter.Click
        Dim printDialog1 As System.Windows.Forms.PrintDialog = New System.Windows.Forms.PrintDialog()
        Dim DialogResult As DialogResult = printDialog1.ShowDialog()
        ' Any result other than Cancel stores the printer's default page settings, serialized, in
        ' the same user setting that bp's event updates.
        If DialogResult <> DialogResult.Cancel Then
            Dim sPrinterSettings As String = bp.SerializePrintObject(Of System.Drawing.Printing.PageSettings)(printDialog1.PrinterSettings.DefaultPageSettings)
            My.Settings.SerializedPrinterSettings = sPrinterSettings
            My.Settings.Save()
        End If

    End Sub

    ''' <summary>
    ''' Lets the user enter a badge in a dialog, checks the number, then appends a grid row for it.
    ''' The badge is not stored here; it only exists in dgvBadges.
    ''' </summary>
    Private Sub btnAddUserBadge_Click(sender As System.Object, e As System.EventArgs) Handles btnAddUserBadge.Click
        Dim bd As New BadgeData
        ' An id of -1 marks a badge that has not been saved.
        bd.id = -1

        Dim loc As Point = Me.Location
        loc.X += cboCompany.Location.X
        ' The dialog is placed relative to the form: shifted right by the company combo's X and
        ' 170 pixels down.
        loc.Y += 170

        If Not m_Settings Is Nothing Then
            If m_Settings.AutoGenerateDecimal Or m_Settings.AutoIncrementBadge Or m_Settings.AutoGenerateHex Then
                Dim sNewBadge As String = g_cXPEAPIService.GetNextBadge
                bd.badge_no = sNewBadge
            End If


        End If

        ' The dialog's badge type choices come from the entries already loaded in the badge type
        ' combo.
        Dim dtBadgeTypes As DataTable = GetBadgeTypesDataTableFromCombo()

        Dim iDefaultBadgeType As Integer = -1
        Dim bUseExpirationDTP As Boolean = False
        If Not m_Settings Is Nothing Then
            iDefaultBadgeType = m_Settings.IDefaultBadgeType
            bUseExpirationDTP = m_Settings.BUseExpirationDTP
        End If

        Dim frmAddBadge As New frmAddBadge

        Dim loginFormResult As System.Windows.Forms.DialogResult = frmAddBadge.AddBadge(bd, iDefaultBadgeType, bUseExpirationDTP, loc, "Add a Badge", dtBadgeTypes)


        If loginFormResult = Windows.Forms.DialogResult.OK Then
            Dim sErr As String = ""
            ' A number that fails verification only shows sErr, and no row is added.
            Dim goodBadge As Boolean = VerifyGoodBadgeData(bd.badge_no, sErr)
            If goodBadge Then
                'add the badge'
                Dim sActiveDate As String = ""
                Dim sExpiredDate As String = ""
                If bd.expiration_date Is Nothing = False Then

                    Dim dtExpirationDate As DateTime = Convert.ToDateTime(bd.expiration_date)

                    ' Dates are compared without time. An expiry of yesterday marks the badge
                    ' "Expired"; an expiry of today does not.
                    If dtExpirationDate.Date < Date.Now.Date Then
                        bd.invalid = "Expired"
                    End If
                    sExpiredDate = dtExpirationDate.ToShortDateString()
                Else
                    sExpiredDate = ""
                End If
                If bd.activation_date Is Nothing = False Then
                    Dim dtActiveDate As DateTime = Convert.ToDateTime(bd.activation_date)
                    sActiveDate = dtActiveDate.ToShortDateString()
                Else
                    sActiveDate = ""
                End If

                ' The first values follow the grid's column order (external id, row id, badge); the
                ' columns after them are written again by name below.
                Dim bdRow() As String = {bd.external_id, bd.id, bd.badge_no, sActiveDate, sExpiredDate, bd.invalid, "", bd.facility_code}


                ' Detached so that filling the new row's cells does not run
                ' dgvBadges_CellValueChanged. It is reattached before colRowId is set, so that
                ' last write does run it.
                RemoveHandler dgvBadges.CellValueChanged, AddressOf dgvBadges_CellValueChanged
                Me.dgvBadges.Rows.Add(bdRow) ' add the new row to the end of the datagridview

                Dim strBatt As String = ""

                ' The last row is the one just added.
                Dim c As DataGridViewComboBoxCell = dgvBadges.Rows(dgvBadges.Rows.Count - 1).Cells("colBadgeType")

                Dim bt As ItemWithID = Nothing
                ' The cell's value is set only when one of its items has the badge's type id. A
                ' combo cell whose value matches no item raises a grid DataError when drawn.
                If c.Items.Count > 0 Then
                    For i As Integer = 0 To c.Items.Count - 1 Step 1
                        bt = c.Items.Item(i)
                        If bt Is Nothing = False Then
                            If bt.ID = bd.badge_type_id Then
                                c.Value() = bd.badge_type_id
                            End If
                        End If
                    Next

                End If
                Dim iNewRowIndex As Integer = dgvBadges.Rows.Count - 1
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colActivatedDate").Value = NullToDate(bd.activation_date).ToShortDateString()
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colExpiredDate").Value = NullToDate(bd.expiration_date).ToShortDateString()
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colInvalid").Value = bd.invalid
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colFacilityCode").Value = bd.facility_code
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colBadgeType").Value = bd.badge_type_id
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colBDF1").Value = bd.badge_field_data_1
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colBDF2").Value = bd.badge_field_data_2
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colBDF3").Value = bd.badge_field_data_3
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colBattery").Value = strBatt
                ' Links the badge to the person currently shown.
                bd.user_id = m_uData.id
                AddHandler dgvBadges.CellValueChanged, AddressOf dgvBadges_CellValueChanged
                Me.dgvBadges.Rows(iNewRowIndex).Cells("colRowId").Value = bd.id
                Me.Update()
                If Not goodBadge Then
                    MsgBox("failed to Add badge: " & sErr)
                End If
            Else
                MsgBox(sErr)
            End If
        End If

    End Sub


End Class
