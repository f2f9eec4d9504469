' Edits one reader record. LoadFormData fills the lookup combo boxes from the API service, and it
' must run before LoadRecord, because LoadRecord selects combo entries by matching IDs against the
' items LoadFormData added. LoadRecord copies a ReaderData into the controls. GetData writes the
' controls back into that same object, and VerifyGoodData checks the name and the ID-scan license
' count. The merge and switch buttons stage changes to a second reader: merge queues the other
' reader, with its GUID removed, in DependenciesRemoved, while switch keeps a modified copy in
' m_SwitchedReaderData for PostSave. The credential buttons only set flags on the record and mark
' it dirty.
Imports Ralvaria.Models
Imports System.ComponentModel
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports XPressEntry
Imports Ralvaria.Forms
Imports QRCoder
Imports Ralvaria.Controls

Public Class frmReaders
    Inherits XPressEntryForms.frmBase

    ''' <summary>
    ''' Set by LoadFormData only when the service returns a non-empty license. While it is empty,
    ''' LoadRecord hides the license checkbox, and GetData copies this string into the record when
    ''' the box is checked.
    ''' </summary>
    Private m_sIDScanLicense As String = ""
    ''' <summary>
    ''' The record being edited. ClearFields replaces it with a new ReaderData, LoadRecord replaces
    ''' it with the loaded one, and GetData fills in and returns this same instance rather than a
    ''' copy.
    ''' </summary>
    Private m_ReaderData As ReaderData = Nothing
    ''' <summary>The other reader of a GUID switch, written by PostSave once this reader is saved.</summary>
    Private m_SwitchedReaderData As ReaderData = Nothing

    Public Sub New(api As IXPressEntryAPI, thisParentForm As frmAddEditInfo, Settings As System.Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, Settings)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Reader records can be filtered by their name and guid fields.
    ''' </summary>
    Public Overrides Function getFilterFields() As System.Collections.Generic.List(Of System.String)
        Return New List(Of String) From {
            "name", "guid"
        }
    End Function

    ''' <summary>
    ''' Resets the form to a new, unsaved record. Clearing DependenciesRemoved and
    ''' m_SwitchedReaderData drops any merge or switch staged for the previous record, so it cannot
    ''' be written along with this one.
    ''' </summary>
    Public Overrides Sub ClearFields()
        m_ID = InvalidID
        m_ReaderData = New ReaderData
        If (DependenciesRemoved IsNot Nothing) Then
            DependenciesRemoved.Clear()
        End If
        m_SwitchedReaderData = Nothing

        ClearDataFields(Me)
        ' The button's Tag holds the actual Freedom key, and the Text only says whether it is the
        ' default. Resetting the Tag to the default sentinel means an untouched new record saves
        ' the default key through GetData.
        btnFreedomKey.Tag = ("RALVARIARALVARIA")
    End Sub

    Public Overrides Sub SetFocus()
        txtReaderName.Focus()
    End Sub

    ''' <summary>
    ''' Any exception inside the Try stops the remaining lookups, puts its message in sErr and makes
    ''' the result False. The validation pairs and the license lookup after the Try still run.
    ''' </summary>
    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        Dim bRetVal As Boolean = True
        cboReaderProfiles.Items.Clear()
        cboReaderManway.Items.Clear()

        cboExternalMusterReader.Items.Clear()
        cboMusterZone.Items.Clear()

        Dim ldtData As List(Of BaseData) = Nothing

        Me.lblEditReaderDoorName.Text = m_Settings.NCPluralDoor

        ' The item IDs 0 and 1 are the values stored in card_and_pin_mode and read back by
        ' GetData.
        cboReaderCardAndPINMode.Items.Clear()
        cboReaderCardAndPINMode.Items.Add(New ItemWithID("CARD ONLY", 0))
        cboReaderCardAndPINMode.Items.Add(New ItemWithID("CARD AND PIN", 1))

        Try

            cboReaderTimezone.Items.Clear()
            ' The blank first entry lets a reader have no timezone. Each other item's ID is
            ' TimeZoneInfo.Id, not the display name, and LoadRecord matches timezone_info against
            ' that ID.
            cboReaderTimezone.Items.Add(New ItemWithID("", ""))
            For Each tz As TimeZoneInfo In TimeZoneInfo.GetSystemTimeZones
                cboReaderTimezone.Items.Add(New ItemWithID(tz.DisplayName, tz.Id))
            Next

            ' Every lookup query skips rows whose deleted_at is set and sorts by name, so each
            ' combo lists live records alphabetically.
            ldtData = m_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.ReaderProfileData, " deleted_at IS NULL ", -1, -1, " name ASC", sErr)
            For Each bd As ReaderProfileData In ldtData
                cboReaderProfiles.Items.Add(New ItemWithID(bd.name, bd.id))
            Next

            ldtData = m_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.DoorData, " deleted_at IS NULL ", -1, -1, " name ASC", sErr)
            For Each bd As DoorData In ldtData
                cboReaderManway.Items.Add(New ItemWithID(bd.name, bd.id))
            Next

            'only list readers with external IDs in external muster drop
            ldtData = m_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.ReaderData, " deleted_at IS NULL AND external_id IS NOT NULL AND external_id <> ''", -1, -1, " name ASC", sErr)
            For Each bd As ReaderData In ldtData
                Me.cboExternalMusterReader.Items.Add(New ItemWithID(bd.name, bd.id))
            Next

            ldtData = m_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.ZoneData, " is_muster_point<>0 AND deleted_at IS NULL ", -1, -1, " name ASC", sErr)
            ' The blank entry with InvalidID lets the muster zone be left unset. Only zones
            ' flagged is_muster_point are offered.
            cboMusterZone.Items.Add(New ItemWithID("", modXPEModelDataTypes.InvalidID))
            For Each bd As ZoneData In ldtData
                cboMusterZone.Items.Add(New ItemWithID(bd.name, bd.id))
            Next

            ldtData = m_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.RFIDReaderData, " deleted_at IS NULL ", -1, -1, " name ASC", sErr)
            For Each bd As RFIDReaderData In ldtData
                cboRfidReader.Items.Add(New ItemWithID(bd.name, bd.id))
            Next


            'only list readers with no external ids in merge guid drop
            ldtData = m_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.ReaderData, " (external_id IS NULL OR external_id = '') AND (GUID is not null) AND (GUID != '') AND deleted_at IS NULL ", -1, -1, " name ASC", sErr)
            For Each bd As ReaderData In ldtData
                Me.cboReaderMerge.Items.Add(New ItemWithID(bd.name, bd.id))
            Next


            'only list readers with no guids in Switch GUID drop
            ldtData = m_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.ReaderData, " ((GUID is null) OR (GUID = '')) AND deleted_at IS NULL ", -1, -1, " name ASC", sErr)
            For Each bd As ReaderData In ldtData
                Me.cboReaderSwitch.Items.Add(New ItemWithID(bd.name, bd.id))
            Next

            ' The guard keeps repeated loads from adding the mode entries twice. The IDs -1, 0, 1,
            ' 3 and 8 are the values stored in rfid_entry_mode, with -1 as the blank choice.
            If cboRFIDEntryMode.Items.Count = 0 Then
                Dim imExit As New ItemWithID(GetLocalizedResource("frmMain_8506_Exit"), 0)
                Dim imEntry As New ItemWithID(GetLocalizedResource("frmMain_8507_Entry"), 1)
                Dim imMuster As New ItemWithID(GetLocalizedResource("frmMain_8508_Muster"), 3)
                Dim imVerify As New ItemWithID(GetLocalizedResource("frmMain_8509_Verify"), 8)

                cboRFIDEntryMode.Items.Add(New ItemWithID("", -1))
                cboRFIDEntryMode.Items.Add(imExit)
                cboRFIDEntryMode.Items.Add(imEntry)
                cboRFIDEntryMode.Items.Add(imMuster)
                cboRFIDEntryMode.Items.Add(imVerify)
            End If

        Catch ex As Exception
            sErr = ex.Message
            bRetVal = False
        End Try

        ' These registrations sit after the Try, so they happen even when a lookup query has
        ' thrown.
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtReaderName, lblReaderName))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(cboReaderProfiles, lblReaderProfile))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(cboReaderManway, lblEditReaderDoorName))

        ' An empty result leaves m_sIDScanLicense as it was rather than clearing it.
        Dim sLicense As String = cSharedClientHelpers.GetIDScanLicense(m_cXPEAPIService)
        If Not String.IsNullOrEmpty(sLicense) Then
            m_sIDScanLicense = sLicense
        End If


        Return bRetVal
    End Function


    ''' <summary>
    ''' Fills the controls from bd. m_bRecordLoading is True while the controls are set and is reset
    ''' to False on both the success and the failure path.
    ''' </summary>
    Public Overrides Function LoadRecord(ByVal bd As BaseData, ByRef sErr As String) As Boolean

        Dim bRetVal As Boolean = True
        m_bRecordLoading = True
        If (DependenciesRemoved IsNot Nothing) Then
            DependenciesRemoved.Clear()
        End If
        m_SwitchedReaderData = Nothing

        ' Clears any merge or switch target picked for a previous record, so it cannot be applied
        ' to this one by mistake.
        cboReaderSwitch.SelectedIndex = -1
        cboReaderMerge.SelectedIndex = -1
        Try
            ' CType throws if bd is not a ReaderData. The catch below turns that into sErr and a
            ' False result.
            m_ReaderData = CType(bd, ReaderData)
            m_ID = bd.id

            ' Only the Clear and Create credential buttons set these flags. Resetting them here
            ' keeps a request made on an earlier edit from going out again with this record.
            m_ReaderData.clear_credential = False
            m_ReaderData.update_credential = False

            Me.txtReaderName.Text = m_ReaderData.name
            Me.txtReaderGUID.Text = m_ReaderData.guid
            txtReaderFreedomName.Text = m_ReaderData.freedom_name

            txtReaderFreedomPort.Text = m_ReaderData.freedom_port
            txtReaderFreedomIP.Text = m_ReaderData.freedom_ip
            txtReaderCredential.Text = m_ReaderData.credential
            chkRelaySense.Checked = m_ReaderData.freedom_relay_sense
            chkReaderFreedomEnqueueRequests.Checked = m_ReaderData.freedom_enqueue_requests
            chkReaderFreedomDebug.Checked = m_ReaderData.freedom_debug
            txtReaderFreedomSuccess.Text = m_ReaderData.freedom_success

            ' A null or empty stored key is treated as the default sentinel. The button text then
            ' shows only default or set, never the key itself.
            btnFreedomKey.Tag = m_ReaderData.freedom_key
            If (String.IsNullOrEmpty(btnFreedomKey.Tag)) Then btnFreedomKey.Tag = ("RALVARIARALVARIA")
            If (btnFreedomKey.Tag = "RALVARIARALVARIA") Then
                btnFreedomKey.Text = GetLocalizedResource("frmMain_15141_Key_DEFAULT")
            Else
                btnFreedomKey.Text = GetLocalizedResource("frmMain_15143_Key_IS_SET")
            End If
            ' A null port becomes 0, and a negative port is clamped to 0 (for example, -1 becomes
            ' 0). A NumericUpDown throws if Value is given a number below its Minimum.
            Dim iPort As Integer = modGeneral.NullToInteger(m_ReaderData.antenna_port, 0)
            If (iPort < 0) Then iPort = 0
            nuAntennaNumber.Value = iPort
            chkSameZoneEntry.Checked = m_ReaderData.enable_same_zone_entry
            ItemWithID.SetComboEntry(Me.cboReaderProfiles, m_ReaderData.profile_id, False)
            ItemWithID.SetComboEntry(Me.cboReaderManway, m_ReaderData.door_id, False)
            ItemWithID.SetComboEntry(Me.cboRfidReader, m_ReaderData.rfid_reader_id, False)
            ItemWithID.SetComboEntry(Me.cboRFIDEntryMode, m_ReaderData.rfid_entry_mode, False)

            ItemWithID.SetComboEntry(Me.cboExternalMusterReader, m_ReaderData.external_muster_reader_id, False)
            ItemWithID.SetComboEntry(Me.cboMusterZone, m_ReaderData.muster_to_zone, False)

            ' Searches by hand, comparing each item's ID object with the stored timezone_info
            ' string. If no item matches, index stays -1 and no timezone is selected.
            Dim index As Integer = -1
            For i As Integer = 0 To Me.cboReaderTimezone.Items.Count - 1
                If DirectCast(cboReaderTimezone.Items(i), ItemWithID).ID.Equals(m_ReaderData.timezone_info) Then
                    index = i
                    Exit For
                End If
            Next
            cboReaderTimezone.SelectedIndex = index

            chkIsMusterReader.Checked = m_ReaderData.is_external_muster_reader
            ' Set directly because the CheckedChanged handler does not run when Checked keeps its
            ' previous value.
            cboMusterZone.Enabled = chkIsMusterReader.Checked


            ' Clearing the selection and then setting Text shows the stored response type even if
            ' it is not a list item. GetData writes it back only when an item is selected.
            cboSuccessValue.SelectedIndex = -1
            cboSuccessValue.Text = m_ReaderData.freedom_response_type


            ' Without a credential, only Create is offered. With a credential, both remaining
            ' branches show Clear and QR code whatever the GUID is.
            If (m_ReaderData.credential = "") Then
                Me.btnClearReaderCredential.Visible = False
                Me.btnCreateReaderCredential.Visible = True
                Me.btnShowReaderQRCode.Visible = False
            ElseIf (m_ReaderData.guid = "") Then
                Me.btnClearReaderCredential.Visible = True
                Me.btnShowReaderQRCode.Visible = True
                Me.btnCreateReaderCredential.Visible = False
            Else
                Me.btnCreateReaderCredential.Visible = False
                Me.btnClearReaderCredential.Visible = True
                Me.btnShowReaderQRCode.Visible = True
            End If

            ' A reader without a GUID can only be a merge target holder, and one with a GUID can
            ' only be switched. The ID-scan group is shown or hidden only in the GUID branch;
            ' otherwise its visibility is left unchanged.
            If (m_ReaderData.guid = "") Then
                If (m_Settings.ShowReaderMerging) Then
                    grbMergeReader.Show()
                Else
                    grbMergeReader.Hide()
                End If
                grbSwitchReader.Hide()
            Else
                grbMergeReader.Hide()

                If (m_Settings.BAllowGUIDSwitching) Then
                    grbSwitchReader.Show()
                Else
                    grbSwitchReader.Hide()
                End If

                grpBoxIDScan.Hide()

                If (m_Settings.ShowIDScanOptions) Then
                    grpBoxIDScan.Show()
                Else
                    grpBoxIDScan.Hide()
                End If

            End If

            ' Falls back to the first item, card only, when the stored mode matches neither item
            ' ID.
            ItemWithID.SetComboEntry(cboReaderCardAndPINMode, m_ReaderData.card_and_pin_mode, False)
            If cboReaderCardAndPINMode.SelectedIndex < 0 Then
                cboReaderCardAndPINMode.SelectedIndex = 0
            End If

            pnlReaderTimezone.Visible = m_Settings.ShowReaderTimezones

            'keep credential and ability to call up credential text box on form for Enterprise users.
            Me.txtReaderCredential.Visible = False
            lblReaderCredential.Visible = False

            ' Without a license, the checkbox is hidden, so GetData always stores Nothing for
            ' id_scan_license.
            If (String.IsNullOrEmpty(Me.m_sIDScanLicense)) Then
                chkSetIDScanLicense.Visible = False
                Me.lblIDScanLicenseCount.Text = "ID Scan not enabled in XPressEntry license. Please contact Ralvaria for information"
            Else
                chkSetIDScanLicense.Visible = True

                ' The assigned count and the checkbox are filled only when the licensed total is
                ' above zero. For example, 3 assigned of 5 shows "3/5 Assigned".
                Dim IDScanLicense As Integer = cSharedClientHelpers.GetIDScanLicenseCountTotal(Me.m_cXPEAPIService)
                If (IDScanLicense > 0) Then
                    chkSetIDScanLicense.Checked = Not String.IsNullOrEmpty(m_ReaderData.id_scan_license)

                    Dim IDScanLicenseAssigned As Integer = cSharedClientHelpers.GetIDScanReaderCountTotal(Me.m_cXPEAPIService, -1)
                    Me.lblIDScanLicenseCount.Text = String.Format(IDScanLicenseAssigned & "/" & IDScanLicense & " Assigned")
                End If
            End If
        Catch ex As Exception
            sErr = ex.Message
            bRetVal = False
            m_bRecordLoading = False
        End Try

        m_bRecordLoading = False
        Return bRetVal
    End Function

    ''' <summary>
    ''' Writes the switched reader's copy, with this reader's old GUID, through the service.
    ''' Clearing the field afterwards keeps a later save from writing it again.
    ''' </summary>
    Public Overrides Sub PostSave()
        If m_SwitchedReaderData IsNot Nothing Then m_cXPEAPIService.UpdateOrCreateDataObject(m_SwitchedReaderData, "")
        m_SwitchedReaderData = Nothing
    End Sub

    ''' <summary>
    ''' Copies every control into m_ReaderData and returns that object. An exception is caught, so a
    ''' partly updated record is still returned.
    ''' </summary>
    Public Overrides Function GetData() As BaseData
        Try
            m_ReaderData.name = Me.txtReaderName.Text
            m_ReaderData.guid = Me.txtReaderGUID.Text
            m_ReaderData.freedom_name = txtReaderFreedomName.Text
            m_ReaderData.freedom_port = txtReaderFreedomPort.Text
            m_ReaderData.freedom_ip = txtReaderFreedomIP.Text
            m_ReaderData.credential = txtReaderCredential.Text
            m_ReaderData.freedom_relay_sense = chkRelaySense.Checked
            m_ReaderData.freedom_enqueue_requests = chkReaderFreedomEnqueueRequests.Checked
            m_ReaderData.freedom_relay_sense = chkRelaySense.Checked
            m_ReaderData.freedom_debug = chkReaderFreedomDebug.Checked
            m_ReaderData.enable_same_zone_entry = chkSameZoneEntry.Checked
            m_ReaderData.freedom_success = txtReaderFreedomSuccess.Text
            ' The key comes from the button's Tag, so it stays the default sentinel unless the key
            ' dialog set another value.
            m_ReaderData.freedom_key = btnFreedomKey.Tag
            m_ReaderData.is_external_muster_reader = chkIsMusterReader.Checked

            ' NumericUpDown.Value is a Decimal, so it is converted to Int32 for the port.
            m_ReaderData.antenna_port = Convert.ToInt32(nuAntennaNumber.Value)

            ' Each lookup combo with no selection stores InvalidID instead of keeping the record's
            ' old value.
            If (cboReaderManway.SelectedIndex > -1) Then
                m_ReaderData.door_id = ItemWithID.GetComboIDValue(cboReaderManway, Nothing)
            Else
                m_ReaderData.door_id = InvalidID
            End If

            If (cboReaderProfiles.SelectedIndex > -1) Then
                m_ReaderData.profile_id = ItemWithID.GetComboIDValue(cboReaderProfiles, Nothing)
            Else
                m_ReaderData.profile_id = InvalidID
            End If

            If (cboRfidReader.SelectedIndex > -1) Then
                m_ReaderData.rfid_reader_id = ItemWithID.GetComboIDValue(cboRfidReader, Nothing)
            Else
                m_ReaderData.rfid_reader_id = InvalidID
            End If

            If (cboExternalMusterReader.SelectedIndex > -1) Then
                m_ReaderData.external_muster_reader_id = ItemWithID.GetComboIDValue(cboExternalMusterReader, Nothing)
            Else
                m_ReaderData.external_muster_reader_id = InvalidID
            End If

            If (cboMusterZone.SelectedIndex > -1) Then
                m_ReaderData.muster_to_zone = ItemWithID.GetComboIDValue(cboMusterZone, Nothing)
            Else
                m_ReaderData.muster_to_zone = InvalidID
            End If

            If (cboRFIDEntryMode.SelectedIndex > -1) Then
                m_ReaderData.rfid_entry_mode = ItemWithID.GetComboIDValue(cboRFIDEntryMode, Nothing)
            Else
                m_ReaderData.rfid_entry_mode = InvalidID
            End If

            ' An empty timezone_info means no timezone. The blank first item also yields an empty
            ' ID.
            If (cboReaderTimezone.SelectedIndex > -1) Then
                m_ReaderData.timezone_info = ItemWithID.GetComboIDValue(cboReaderTimezone, Nothing)
            Else
                m_ReaderData.timezone_info = ""
            End If
            If cboSuccessValue.SelectedIndex > -1 Then
                m_ReaderData.freedom_response_type = cboSuccessValue.Text
            Else
                m_ReaderData.freedom_response_type = InvalidID
            End If

            ' InvalidID is the fallback passed to GetComboIDValue when no card-and-PIN item is
            ' selected.
            m_ReaderData.card_and_pin_mode = ItemWithID.GetComboIDValue(cboReaderCardAndPINMode, InvalidID)

            ' Checking the box assigns the form's license string to this reader, and unchecking it
            ' stores Nothing.
            If (chkSetIDScanLicense.Checked) Then
                m_ReaderData.id_scan_license = Me.m_sIDScanLicense
            Else
                m_ReaderData.id_scan_license = Nothing
            End If

        Catch ex As Exception
            m_bRecordLoading = False
        End Try

        Return m_ReaderData
    End Function

    Public Overrides Function GetApplicationDataType() As modXPEModelDataTypes.ApplicationDataTypes
        Return modXPEModelDataTypes.ApplicationDataTypes.ReaderData
    End Function

    Public Overrides Function GetDataTypeName() As String
        Return "Readers"
    End Function

    ''' <summary>
    ''' Asks the service for this reader's setup data and encodes it as a QR code with QRCoder. ECC
    ''' level Q lets roughly a quarter of the symbol be damaged and still read, and GetGraphic(5)
    ''' draws each module as 5 pixels. The image is then shown in frmShowImage.
    ''' </summary>
    Private Sub btnShowReaderQRCode_Click(sender As Object, e As EventArgs) Handles btnShowReaderQRCode.Click
        Dim qrGenerator As New QRCodeGenerator()
        Dim sError As String = ""

        Dim sBarCodeData As String = m_cXPEAPIService.BuildReaderSetupData(Val(m_ID), sError)

        Dim qrCodeData As QRCodeData = qrGenerator.CreateQrCode(sBarCodeData, QRCodeGenerator.ECCLevel.Q)
        Dim qrCode As System.Drawing.Image = New QRCode(qrCodeData).GetGraphic(5)

        Dim qrCodeAsBase64 As Base64QRCode = New Base64QRCode(qrCodeData)

        sError = ""
        Dim thisForm As New frmShowImage
        thisForm.ShowImage(qrCode, sError)
    End Sub

    ''' <summary>
    ''' Takes the GUID of the selected reader into this form and queues that reader, with its GUID
    ''' cleared, in DependenciesRemoved. Nothing is written until the user saves this record.
    ''' </summary>
    Private Sub btnReaderPerformMerge_Click(sender As Object, e As EventArgs) Handles btnReaderPerformMerge.Click
        Dim iReaderID As Integer = -1
        If Me.cboReaderMerge.SelectedIndex >= 0 Then
            iReaderID = CInt(cboReaderMerge.SelectedItem.ID)
        End If

        If iReaderID = InvalidID Then
            'show error message
            DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("frmMain_12855_Must_Select_Reader_to_Merge_With"), LOG_TYPE.ERROR_MESSAGE, LOG_SOURCE.LOG_LOCAL)
            Exit Sub
        End If

        ' A Nothing result means the selected reader could not be fetched, which is logged as a
        ' critical error.
        Dim tmpBD As BaseData = m_cXPEAPIService.GetDataObject(modXPEModelDataTypes.ApplicationDataTypes.ReaderData, iReaderID, "")
        Dim tmpRD As ReaderData = Nothing
        If (tmpBD Is Nothing) Then
            'show error message
            DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("frmMain_12861_Serious_Error_Selecting_Reader__Contact_supportralvariacom"), LOG_TYPE.CRITICAL_ERROR, LOG_SOURCE.LOG_LOCAL)
            Exit Sub
        End If

        tmpRD = DirectCast(tmpBD, ReaderData)
        Me.txtReaderGUID.Text = tmpRD.guid
        ' The GUID is moved, not shared: this form gets it and the other reader's queued copy
        ' loses it.
        tmpRD.guid = Nothing

        DependenciesRemoved.Add(tmpRD)

        DatabaseLogger.AddToDatabaseLog("Please verify the data is correct and save to merge these two records.", LOG_TYPE.ERROR_MESSAGE, LOG_SOURCE.LOG_LOCAL)
    End Sub

    ''' <summary>
    ''' Switching hands this reader's GUID to the selected reader's copy and blanks this form's GUID
    ''' box, so GetData then writes an empty GUID for this reader and PostSave writes the copy.
    ''' </summary>
    Private Sub btnReaderPerformSwitch_Click(sender As Object, e As EventArgs) Handles btnReaderPerformSwitch.Click
        Dim iReaderID As Integer = -1
        If Me.cboReaderSwitch.SelectedIndex >= 0 Then
            iReaderID = CInt(cboReaderSwitch.SelectedItem.ID)
        End If

        If iReaderID = InvalidID Then
            'show error message
            DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("frmMain_12888_Must_Select_Reader_to_Switch_To"), LOG_TYPE.ERROR_MESSAGE, LOG_SOURCE.LOG_LOCAL)
            Exit Sub
        End If

        Dim tmpBD As BaseData = m_cXPEAPIService.GetDataObject(modXPEModelDataTypes.ApplicationDataTypes.ReaderData, iReaderID, "")
        If (tmpBD Is Nothing) Then
            'show error message
            DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("frmMain_12861_Serious_Error_Selecting_Reader__Contact_supportralvariacom"), LOG_TYPE.CRITICAL_ERROR, LOG_SOURCE.LOG_LOCAL)
            Exit Sub
        End If
        Dim tmpRD As ReaderData = CType(tmpBD, ReaderData)
        ' Uses the GUID loaded into m_ReaderData, not the text box, so edits typed into the GUID
        ' box before switching are not passed on.
        tmpRD.guid = Me.m_ReaderData.guid
        Me.txtReaderGUID.Text = Nothing
        ' The copy waits here until PostSave runs. ClearFields and LoadRecord discard it if
        ' another record is opened first.
        m_SwitchedReaderData = tmpRD

        DatabaseLogger.AddToDatabaseLog("This will switch guids on these two records. Please save record to proceed.", LOG_TYPE.ERROR_MESSAGE, LOG_SOURCE.LOG_LOCAL)

    End Sub

    ''' <summary>
    ''' A muster zone can be chosen only while the reader is marked as an external muster reader.
    ''' </summary>
    Private Sub chkIsMusterReader_checkedChanged(sender As Object, e As EventArgs) Handles chkIsMusterReader.CheckedChanged
        cboMusterZone.Enabled = chkIsMusterReader.Checked
    End Sub

    ''' <summary>
    ''' Asks for confirmation before clearing. On success the Clear button hides; on failure the
    ''' service shows sError and the button stays visible.
    ''' </summary>
    Private Sub btnClearReaderCredential_Click(sender As Object, e As EventArgs) Handles btnClearReaderCredential.Click
        If (MsgBoxResult.Yes = MsgBox(GetLocalizedResource("frmMain_6013_This_will_clear_the_Credential_from_the_selected_reader__This_can_not_be_undone__Are_you_sure"), MsgBoxStyle.YesNo, GetLocalizedResource("frmMain_6013_1_Please_Confirm"))) Then
            Dim sError As String = ""
            If (ClearReaderCredential(Val(m_ID), sError)) Then
                btnClearReaderCredential.Visible = False
            Else
                m_cXPEAPIService.ShowErrorMessage(sError)
                btnClearReaderCredential.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rejects InvalidID, a record that has not been stored yet. Otherwise it empties the
    ''' credential box, sets clear_credential on the record and marks the record dirty, so the
    ''' clearing is sent only when the record is saved.
    ''' </summary>
    Public Function ClearReaderCredential(iReaderID As Integer, ByRef sErr As String) As Boolean
        If (iReaderID = InvalidID) Then
            sErr = ("Invalid Input Data.  Reader_id: " & iReaderID)
            Return False
        End If
        txtReaderCredential.Text = ""
        m_ReaderData.clear_credential = True
        RecordIsDirtySub()
        Return True
    End Function

    ''' <summary>
    ''' Only sets update_credential and marks the record dirty, so the credential request goes out
    ''' with the next save of this reader.
    ''' </summary>
    Private Sub btnCreateReaderCredential_Click(sender As Object, e As EventArgs) Handles btnCreateReaderCredential.Click
        '' one could set this here and use the existing update call to move it over and let the database notice the command when saving the reader.
        m_ReaderData.update_credential = True
        RecordIsDirtySub()
    End Sub

    ''' <summary>
    ''' Opens an input box preset to the default key, passing the remaining numeric arguments as
    ''' they stand. Cancel leaves both the Tag and the button text unchanged, and OK stores the
    ''' entered key in the Tag and marks the record dirty.
    ''' </summary>
    Private Sub btnFreedomKey_Click(sender As Object, e As EventArgs) Handles btnFreedomKey.Click
        Dim dlgResult As DialogResult = Windows.Forms.DialogResult.OK
        Dim returnValue As String = ""
        returnValue = frmInputBox.ShowInputForm(GetLocalizedResource("frmMain_16751_Enter_Freedom_Key"), False, "RALVARIARALVARIA", "", dlgResult, 312, 127, 16, 16)
        If (dlgResult = Windows.Forms.DialogResult.OK) Then
            btnFreedomKey.Tag = returnValue
            If (btnFreedomKey.Tag = "RALVARIARALVARIA") Then
                btnFreedomKey.Text = GetLocalizedResource("frmMain_15141_Key_DEFAULT")
            Else
                btnFreedomKey.Text = GetLocalizedResource("frmMain_15143_Key_IS_SET")
            End If
            RecordIsDirtySub()
        End If
    End Sub

    ''' <summary>
    ''' With no selection, GetData stores InvalidID as the external muster reader.
    ''' </summary>
    Private Sub btnClearExternalMusterReader_Click(sender As Object, e As EventArgs) Handles btnClearExternalMusterReader.Click
        cboExternalMusterReader.SelectedIndex = -1
    End Sub


    ''' <summary>
    ''' A name longer than 255 characters returns at once. After that, each check can set sErr, so
    ''' when several fail the message from the last failing check is the one returned. For example,
    ''' a duplicate name that also contains a quote reports the quote message.
    ''' </summary>
    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        Dim bRetVal As Boolean = True
        'Override this class to validate the record data

        If Not VerifyNameLength("Reader", txtReaderName, sErr, 255) Then
            Return False
        End If

        If bRetVal Then
            bRetVal = VerifyDuplicate(m_ReaderData, modXPEModelDataTypes.ApplicationDataTypes.ReaderData, "name", txtReaderName.Text, sErr)
        End If

        If String.IsNullOrEmpty(Me.txtReaderName.Text) Then
            SetFocusToTextBox(txtReaderName)
            sErr = "Reader" & GetLocalizedResource("frmMain_7871__name_can_not_be_empty")
            bRetVal = False
        Else

            If InStr(txtReaderName.Text, ControlChars.Quote) > 0 Then
                SetFocusToTextBox(txtReaderName)
                sErr = "Reader" & GetLocalizedResource("frmMain_7874__name_contains_invalid_characters")
                bRetVal = False
            End If
        End If
        ' Checked only while the ID-scan group is visible, which LoadRecord allows only for
        ' readers with a GUID and ShowIDScanOptions on.
        If grpBoxIDScan.Visible AndAlso chkSetIDScanLicense.Checked Then
            Dim iLicenseCount As Integer = cSharedClientHelpers.GetIDScanLicenseCountTotal(Me.m_cXPEAPIService)
            ' This reader's id is passed here, where LoadRecord passes -1. Reaching or exceeding
            ' the total fails, so 5 assigned of 5 licenses rejects the save.
            Dim IDScanLicenseAssigned As Integer = cSharedClientHelpers.GetIDScanReaderCountTotal(Me.m_cXPEAPIService, m_ReaderData.id)

            If (IDScanLicenseAssigned >= iLicenseCount) Then
                sErr = "Reader" & GetLocalizedResource("frmMain_7874__IDSCAN_license_exceeded")
                bRetVal = False
            End If
        End If
        Return bRetVal
    End Function


End Class
