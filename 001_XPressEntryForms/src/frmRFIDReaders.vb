' Provides the editor for one RFID reader record. It loads the record's columns and its
' base64-serialized settings table into type-specific tabs, and writes them back when the record
' is saved. The base form drives it through ClearFields or LoadRecord, then VerifyGoodData,
' GetData and PostSave. m_RFIDReader holds the record being edited, and m_ID is its key, with -1
' meaning unsaved. The XPE_ wrappers cast the API service to IRalvariaRFIDReaders to start, stop,
' query or reset reader threads. The service's status event and a blink timer keep the colored
' status label current, and the Enable/Disable button's caption is itself the enabled state the
' click handler toggles.
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Utilities.modGeneral
Imports XPressEntry
Imports Ralvaria.Utilities
Imports Ralvaria.Models
Imports Ralvaria.Forms
Imports Ralvaria.RFID
Imports Ralvaria.RFID.modRFIDHelpers
Imports Ralvaria.Utilities.Logging
Public Class frmRFIDReaders
    Inherits frmBase
    ''' <summary>
    ''' The record being edited. It stays Nothing until ClearFields or LoadRecord runs, so
    ''' UpdateUiFromDownloadLists must check it before use.
    ''' </summary>
    Private m_RFIDReader As RFIDReaderData = Nothing
    ''' <summary>
    ''' Set by every IP text change and cleared at the end of LoadRecord and GetData, so GetData can
    ''' tell that the user edited the address after the record was loaded.
    ''' </summary>
    Private m_bChangedIP As Boolean = False

    Public Sub New(ByVal api As IXPressEntryAPI, ByVal thisParentForm As frmAddEditInfo, ByVal settings As System.Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)

        ' The subscription is made before the controls exist, so status events can arrive before
        ' any record is loaded; the Closed handler removes it so the service stops calling into a
        ' closed form.
        AddHandler api.OnUpdateUIFromRFIDReaderChanges, AddressOf UpdateUiFromDownloadLists

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub frmRFIDReaders_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        RemoveHandler m_cXPEAPIService.OnUpdateUIFromRFIDReaderChanges, AddressOf UpdateUiFromDownloadLists
    End Sub

    ''' <summary>
    ''' Receives connection-status events raised for every reader, possibly off the UI thread;
    ''' UpdateRFIDStatusLabel drops events whose localId is not this form's record.
    ''' </summary>
    Public Sub UpdateUiFromDownloadLists(ByVal iConnectionStatus As Integer, ByVal localId As Integer)

        If Me.InvokeRequired Then
            If Not Me.IsDisposed Then
                ' Re-enters this method on the UI thread with the same arguments; a disposed form
                ' is skipped because Invoke on it would throw.
                Me.Invoke(New UpdateUiFromResponse(AddressOf UpdateUiFromDownloadLists), iConnectionStatus, localId)
            End If
        Else
            'If we aren't enabled then don't change the connection status
            If m_RFIDReader Is Nothing Then
            Else
                Dim bEnabled As Boolean = m_RFIDReader.enabled
                If bEnabled = False Then iConnectionStatus = -1
                ' Only an enabled reader updates the label, so a disabled one keeps the red
                ' "disabled" state set by LoadRecord or the Enable/Disable button.
                If bEnabled = True Then UpdateRFIDStatusLabel(iConnectionStatus, localId)
            End If
        End If

    End Sub

    Public Overrides Sub ClearFields()
        ' An ID of -1 marks a new, unsaved record; UpdateRFIDStatusLabel hides the status for any
        ' ID below 1.
        m_ID = -1
        m_RFIDReader = New RFIDReaderData

        lblRFIDStatus.Visible = False
        ' There is no saved reader to start or stop yet; LoadRecord and GetData turn the button
        ' back on.
        btnConnect.Enabled = False
        Me.ClearDataFields(Me)

        ' These boxes are cleared by hand as well as by ClearDataFields.
        txtTMUserName.Text = ""
        txtTMPassword.Text = ""
        txtTagCollectionIntervalMS.Text = ""
        txtMilliSecondsVendGate.Text = ""
    End Sub

    Public Overrides Sub SetFocus()
        Me.txtRFIDName.Focus()
    End Sub

    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean

        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(Me.txtRFIDName, lblRFIDReaderName))

        cboRFIDReaderTypes.Items.Clear()

        Dim strTagMaster = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.TagMaster)
        Dim strHandheld = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.Handheld)
        Dim strImpinj = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.Impinj)
        Dim strAlien = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.Alien)
        Dim strFreedom = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.Freedom)

        ' The IDs 0 to 4 given here are the values SetComboEntry in LoadRecord matches against
        ' rfid_reader_type_id, and the values GetData stores back.
        cboRFIDReaderTypes.Items.Add(New ItemWithID(strTagMaster, 0))
        cboRFIDReaderTypes.Items.Add(New ItemWithID(strHandheld, 1))
        cboRFIDReaderTypes.Items.Add(New ItemWithID(strImpinj, 2))
        cboRFIDReaderTypes.Items.Add(New ItemWithID(strAlien, 3))
        cboRFIDReaderTypes.Items.Add(New ItemWithID(strFreedom, 4))

        cboReaderInterface.Items.Clear()
        ' ID 0 is TCPIP and ID 1 is RS232, matching the connection_mode values LoadRecord selects
        ' and GetData saves.
        cboReaderInterface.Items.Add(New ItemWithID(modRFIDHelpers.RFID_CONNECTION_MODE.TCPIP.ToString, 0))
        cboReaderInterface.Items.Add(New ItemWithID(modRFIDHelpers.RFID_CONNECTION_MODE.RS232.ToString, 1))

        ' tcReaderSettings serves as a holding area for the type-specific tabs; SetRFIDSettingsTab
        ' moves the one for the chosen type into tcRFID and parks the rest back here.
        tcReaderSettings.TabPages.Add(Me.tabAlien)
        tcReaderSettings.TabPages.Add(Me.tabImpinj)
        tcReaderSettings.TabPages.Add(Me.tabTagMaster)
        tcReaderSettings.TabPages.Add(Me.tabFreedom)

        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(Me.txtRFIDName, lblRFIDReaderName))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(Me.cboRFIDReaderTypes, lblRFIDReaderType))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(Me.txtRFIDReaderIP, lblRFIDTCPIPCOM))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(Me.txtRFIDReaderPort, lblTCPIPPortBaudRate))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(Me.cboReaderInterface, lblConnectionMode))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(Me.txtTagCollectionIntervalMS, lblTagCollectionInterval))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(Me.txtRFIDWaitToSendAlert, lblWaitToSendAlert))

        Return True
    End Function

    Public Overrides Function LoadRecord(ByVal bd As BaseData, ByRef sErr As String) As Boolean
        Dim bSuccess = True
        Try
            lblRFIDStatus.Visible = True
            btnConnect.Enabled = True
            ' The incoming BaseData is treated as an RFIDReaderData; a different subtype would
            ' fail here and be reported through sErr.
            m_RFIDReader = bd
            m_ID = bd.id
            txtRFIDName.Text = m_RFIDReader.name
            txtRFIDReaderIP.Text = m_RFIDReader.ip_address
            txtRFIDReaderPort.Text = m_RFIDReader.port
            Dim eReaderType As modRFIDHelpers.RFID_READER_TYPES

            'set combo box values
            ItemWithID.SetComboEntry(cboReaderInterface, CInt(m_RFIDReader.connection_mode), False)

            ' Selecting the type raises cborfidReaderTypes_selectedindexchanged, which sets the
            ' visible antenna boxes, the interface and port enablement, and which settings tab is
            ' shown before the fields below are filled.
            ItemWithID.SetComboEntry(cboRFIDReaderTypes, m_RFIDReader.rfid_reader_type_id, False)

            If m_RFIDReader.rfid_reader_type_id = modRFIDHelpers.RFID_READER_TYPES.TagMaster Then
                cboReaderInterface.Enabled = False
                txtRFIDReaderPort.Enabled = False
            End If

            eReaderType = m_RFIDReader.rfid_reader_type_id

            chkRFIDKnownBadges.Checked = m_RFIDReader.only_known_badges

            'TagMaster and Alien Settings.
            txtTMUserName.Text = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "username")
            txtTMPassword.Text = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "password")

            txtAlienUserName.Text = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "username")
            txtAlienPassword.Text = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "password")

            txtMilliSecondsVendGate.Text = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "milliseconds_vend_gate")
            txtSecondsBetweenPersonelUpdates.Text = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "seconds_until_update_personel")

            txtTagCollectionIntervalMS.Text = m_RFIDReader.tag_collection_interval_ms
            ' A stored -1 shows as 1000 ms, and a stored -1 alert wait below shows as 45000 ms, so
            ' saving unchanged writes those numbers instead of -1.
            If txtTagCollectionIntervalMS.Text = "-1" Then txtTagCollectionIntervalMS.Text = 1000
            txtRFIDWaitToSendAlert.Text = m_RFIDReader.wait_to_send_alert_ms
            If txtRFIDWaitToSendAlert.Text = "-1" Then txtRFIDWaitToSendAlert.Text = 45000

            chkSingleTagMode.Checked = m_RFIDReader.single_tag_mode

            Dim sPower As String = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "power")
            If Not sPower.Trim = "" Then
                ' CInt throws on non-numeric text, and the Catch below turns that into a failed
                ' load with the message in sErr.
                nudPower.Value = CInt(sPower)
                nudPowerAlien.Value = CInt(sPower)
            End If

            If eReaderType = modRFIDHelpers.RFID_READER_TYPES.Impinj Then
                Dim sSession = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "session")
                If Not sSession.Trim = "" Then
                    nuSession.Value = CInt(sSession)
                End If
                Dim sReaderMode = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "reader_mode")
                If Not sReaderMode = "" Then
                    ' Selects the reader-mode entry whose ID equals the stored number; with
                    ' duplicate IDs the last match wins, and with no match the selection is left
                    ' as it was.
                    For i = 0 To cboReaderMode.Items.Count - 1
                        Dim iwID As ItemWithID = cboReaderMode.Items.Item(i)
                        If iwID IsNot Nothing Then
                            If iwID.ID = CType(sReaderMode, Integer) Then
                                cboReaderMode.SelectedIndex = i
                            End If
                        End If
                    Next
                End If
                Dim sSearchMode = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "search_mode")
                If Not sSearchMode = "" Then
                    ItemWithID.SetComboEntry(cboSearchMode, CInt(sSearchMode), False)
                End If
                ' Unlike the shared username and password boxes above, the fields on this tab fall
                ' back to their own defaults when the key is missing.
                txtImpinjUsername.Text = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "username", "root")
                txtImpinjPassword.Text = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "password", "impinj")

                ' The value goes into the control ByRef, so VB writes the parsed number back into
                ' Value; if parsing fails, TryParse yields 0 and that 0 is written.
                Integer.TryParse(GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "reboot_after_failures", "0"), nudRebootAfterErrors.Value)
                Integer.TryParse(GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "link_down_threshold", "5"), nudLinkDownThreshold.Value)
                Integer.TryParse(GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "keep_alive_timeout", "3000"), nudKeepAliveTimout.Value)
                Boolean.TryParse(GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "query_mode", "false"), chkQueryMode.Checked)

            ElseIf eReaderType = modRFIDHelpers.RFID_READER_TYPES.Freedom Then
                nudRFIDDaysBetweenPurge.Value = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "days_between_purge", "7")
                ' The checkbox is ticked unless the stored version_old text is exactly "True", so
                ' a missing key leaves it ticked.
                chkBoardVersionNew.Checked = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "version_old", False) <> "True"
                ' The key itself is kept in the button's Tag and never shown; the caption reports
                ' only whether it is the built-in default or empty, or has been set.
                btnFreedomAccessKey.Tag = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "password", "")
                If btnFreedomAccessKey.Tag = "RALVARIARALVARIA" Or btnFreedomAccessKey.Tag = "" Then
                    btnFreedomAccessKey.Text = GetLocalizedResource("frmMain_15141_Key_DEFAULT")
                Else
                    btnFreedomAccessKey.Text = GetLocalizedResource("frmMain_15143_Key_IS_SET")
                End If
                Integer.TryParse(GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "badge_allocation", "10000"), nudRFIDFreedomBadgeAllocation.Value)
                Dim whereClause = String.Format(" rfid_reader_id = {0} AND deleted_at IS NULL", m_ID)
                ' Only the oldest undeleted memory row for this reader, by ascending id, is used
                ' for the board figures below.
                Dim lstFreedomMemory As List(Of BaseData) = Me.GetList(ApplicationDataTypes.FreedomMemoryData, whereClause, " id ASC ", "")
                If lstFreedomMemory IsNot Nothing AndAlso lstFreedomMemory.Count > 0 Then
                    Dim dataFreedom As FreedomMemoryData = lstFreedomMemory.Item(0)
                    If dataFreedom.badges_on_board > -1 Then
                        Dim SingleLine As Integer = dataFreedom.badge_length
                        txtBadgesOnFreedomBoard.Text = dataFreedom.badges_on_board
                        Dim totalSize As Integer = &H20000
                        Dim headSize As Integer = 16
                        ' With badge_length 8 and an allocation of 10000 the result is (131072 -
                        ' 80000 - 16) / 256 / 13 = 15.34, so the box shows 15.
                        txtActivityAllocation.Text = Math.Floor((totalSize - (SingleLine * nudRFIDFreedomBadgeAllocation.Value) - headSize) / 256 / (SingleLine + 5))
                    Else
                        txtBadgesOnFreedomBoard.Text = GetLocalizedResource("frmMain_15286_Unknown")
                    End If
                End If
            End If

            Dim sAntennaPorts As String = GetSettingsFromOtherSetting(m_RFIDReader.other_settings, "antenna_ports")
            ' A substring test against the saved list such as "1, 3" ticks boxes 1 and 3; a
            ' missing key gives an empty string and leaves all four unticked.
            chkAntenna1.Checked = sAntennaPorts.Contains("1")
            chkAntenna2.Checked = sAntennaPorts.Contains("2")
            chkAntenna3.Checked = sAntennaPorts.Contains("3")
            chkAntenna4.Checked = sAntennaPorts.Contains("4")

            Dim bEnabled As Boolean = m_RFIDReader.enabled
            If bEnabled Then
                btnConnect.Text = GetLocalizedResource("frmMain_15469_Disable")
            Else
                btnConnect.Text = GetLocalizedResource("frmMain_15471_Enable")
            End If

            ' A disabled reader is never queried and always shows the disabled state (-1).
            Dim iStatus As Integer = -1
            If bEnabled Then
                Dim sIP As String = ""
                Dim iPower As Integer = -1
                iStatus = XPE_GetReaderState(m_ID, sIP, iPower)
            End If
            UpdateRFIDStatusLabel(iStatus, m_ID)

            ' Filling txtRFIDReaderIP above raised TextChanged and set the flag, so it is cleared
            ' here; otherwise loading alone would count as an IP change.
            m_bChangedIP = False

        Catch ex As Exception
            sErr = ex.Message
            bSuccess = False
        End Try

        Return bSuccess
    End Function

    Public Overrides Function GetData() As BaseData
        m_RFIDReader.name = Me.txtRFIDName.Text.Trim
        m_RFIDReader.ip_address = Me.txtRFIDReaderIP.Text.Trim

        ' The port text is kept only while its box is enabled; otherwise -1 is stored, and that -1
        ' is what the box shows on the next load.
        If txtRFIDReaderPort.Enabled = True Then
            m_RFIDReader.port = Me.txtRFIDReaderPort.Text.Trim
        Else
            m_RFIDReader.port = -1
        End If

        ' Turns the button back on after onRecordDirty disabled it for unsaved edits.
        btnConnect.Enabled = True
        If cboReaderInterface.SelectedIndex > -1 Then
            m_RFIDReader.connection_mode = ItemWithID.GetComboIDValue(cboReaderInterface, Nothing)
        Else
            m_RFIDReader.connection_mode = -1
        End If

        If cboRFIDReaderTypes.SelectedIndex > -1 Then
            m_RFIDReader.rfid_reader_type_id = ItemWithID.GetComboIDValue(cboRFIDReaderTypes, Nothing)
            ' The settings of the reader type's own tab, as LoadRecord reads them back.
            m_RFIDReader.other_settings = FormatOtherSettingsForDBInsert()
        Else
            m_RFIDReader.rfid_reader_type_id = -1
        End If

        m_RFIDReader.only_known_badges = chkRFIDKnownBadges.Checked
        ' CInt throws if these boxes hold non-numeric text.
        m_RFIDReader.tag_collection_interval_ms = CInt(Me.txtTagCollectionIntervalMS.Text)
        m_RFIDReader.single_tag_mode = chkSingleTagMode.Checked
        m_RFIDReader.wait_to_send_alert_ms = CInt(Me.txtRFIDWaitToSendAlert.Text)

        Dim eReaderType As modRFIDHelpers.RFID_READER_TYPES = m_RFIDReader.rfid_reader_type_id

        'TagMaster and Alien Settings.
        If eReaderType = modRFIDHelpers.RFID_READER_TYPES.TagMaster Then
            ' These keys are layered onto the table that FormatOtherSettingsForDBInsert just
            ' produced; if no type is selected, they are added to whatever settings string the
            ' record already had.
            SetSettingsFromOtherSetting(m_RFIDReader.other_settings, "username", txtTMUserName.Text)
            SetSettingsFromOtherSetting(m_RFIDReader.other_settings, "password", txtTMPassword.Text)
        ElseIf eReaderType = modRFIDHelpers.RFID_READER_TYPES.Alien Then
            SetSettingsFromOtherSetting(m_RFIDReader.other_settings, "username", txtAlienUserName.Text)
            SetSettingsFromOtherSetting(m_RFIDReader.other_settings, "password", txtAlienPassword.Text)
        End If

        ' Written for every reader type, including types whose table above did not carry these
        ' keys.
        SetSettingsFromOtherSetting(m_RFIDReader.other_settings, "milliseconds_vend_gate", txtMilliSecondsVendGate.Text)
        SetSettingsFromOtherSetting(m_RFIDReader.other_settings, "seconds_until_update_personel", txtSecondsBetweenPersonelUpdates.Text)

        If eReaderType = modRFIDHelpers.RFID_READER_TYPES.TagMaster Then
            SetSettingsFromOtherSetting(m_RFIDReader.other_settings, "antenna_ports", "1")
        Else
            Dim sAntennaPorts As String = ""
            If chkAntenna1.Checked Then sAntennaPorts &= "1, "
            If chkAntenna2.Checked Then sAntennaPorts &= "2, "
            If chkAntenna3.Checked Then sAntennaPorts &= "3, "
            If chkAntenna4.Checked Then sAntennaPorts &= "4, "
            ' Drops the trailing ", ", so boxes 1 and 3 ticked give "1, 3"; with none ticked the
            ' value is an empty string.
            If Not sAntennaPorts = "" Then sAntennaPorts = sAntennaPorts.Substring(0, sAntennaPorts.Length - 2)
            SetSettingsFromOtherSetting(m_RFIDReader.other_settings, "antenna_ports", sAntennaPorts)
        End If

        ' Fires only for a saved record whose IP text changed since it was loaded and whose button
        ' currently offers Disable. The flag is cleared just below, so it fires once per edit.
        If m_bChangedIP = True And m_ID > -1 And btnConnect.Text = GetLocalizedResource("frmMain_15469_Disable") Then
            UpdateRFIDStatusLabel(0, m_ID)
            XPE_NotifyReadersDisconnect(m_ID)
        End If
        m_bChangedIP = False

        Return m_RFIDReader
    End Function

    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        Dim bSuccess = True
        Dim iReaderPort As Integer = 80

        ' Returns at once when the name check fails, leaving sErr as VerifyNameLength set it and
        ' skipping the remaining checks.
        If VerifyNameLength("RFID Reader", Me.txtRFIDName, sErr, 255) = False Then Return False

        ' The port is checked only while its box is enabled, which matches GetData storing -1
        ' otherwise.
        If txtRFIDReaderPort.Enabled AndAlso Not Integer.TryParse(Me.txtRFIDReaderPort.Text.Trim, iReaderPort) Then
            bSuccess = False
            sErr = "RFID Reader Port must be an Integer"
        End If

        'For Integer values
        If bSuccess = True Then bSuccess = VerifyData(m_lstControlsToValidate, sErr)
        Return bSuccess
    End Function

    Public Overrides Sub PostSave()
        'Update any changes immediately.
        XPE_UpdateOrCreateReaderThreadsFromDatabase(m_ID)
    End Sub

    Public Overrides Function GetApplicationDataType() As ApplicationDataTypes
        Return ApplicationDataTypes.RFIDReaderData
    End Function

    Public Overrides Function GetDataTypeName() As String
        Return "RFID"
    End Function

    Public Overrides Sub onRecordDirty()
        ' Editing disables Enable/Disable, so the service is never started or stopped against
        ' settings that have not been saved yet; GetData enables it again.
        btnConnect.Enabled = False
    End Sub

    ''' <summary>
    ''' Decodes the whole table on each call and returns sDefault when the string does not decode to
    ''' a table or lacks the key; a present key whose value is null gives an empty string.
    ''' </summary>
    Public Function GetSettingsFromOtherSetting(ByVal sOtherSettings As String, ByVal sSettingToFind As String, Optional ByVal sDefault As String = "") As String
        Dim sReturn As String = ""

        Dim htData = New Hashtable
        htData = DeSerializeDataFromB64(sOtherSettings)

        If htData IsNot Nothing AndAlso htData.Contains(sSettingToFind) = True Then
            sReturn = NullToString(htData(sSettingToFind), "")
        Else
            sReturn = sDefault
        End If

        Return sReturn
    End Function

    ''' <summary>
    ''' Decodes, sets or overwrites the one key, and re-encodes into the caller's ByRef string; an
    ''' undecodable or empty input starts a fresh table holding only this key.
    ''' </summary>
    Public Sub SetSettingsFromOtherSetting(ByRef sOtherSettings As String, ByVal sSettingName As String, ByVal sSettingValue As String)
        Dim htData As Hashtable = DeSerializeDataFromB64(sOtherSettings)

        If htData Is Nothing Then htData = New Hashtable

        htData(sSettingName) = sSettingValue
        sOtherSettings = SerializeDatatoB64(htData)
    End Sub

    Private Sub cboReaderInterface_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReaderInterface.SelectedIndexChanged
        ' The selected index is compared directly with the connection-mode value, so the combo's
        ' item order must match the order used in LoadFormData.
        If cboReaderInterface.SelectedIndex = modRFIDHelpers.RFID_CONNECTION_MODE.RS232 Then
            lblRFIDTCPIPCOM.Text = GetLocalizedResource("frmMain_17176_Serial_Port")
            lblTCPIPPortBaudRate.Text = GetLocalizedResource("frmMain_17177_Baud_Rate")
            txtRFIDReaderPort.Enabled = True
        Else
            lblRFIDTCPIPCOM.Text = GetLocalizedResource("frmMain_17181_TCPIP_Address")
            lblTCPIPPortBaudRate.Text = GetLocalizedResource("frmMain_17182_TCPIP_Port")
            ' In TCP/IP mode the port box is disabled, so VerifyGoodData skips it and GetData
            ' saves -1.
            txtRFIDReaderPort.Enabled = False
        End If
    End Sub

    Private Sub cborfidReaderTypes_selectedindexchanged(sender As Object, e As EventArgs) Handles cboRFIDReaderTypes.SelectedIndexChanged
        Dim cbx As ComboBox = cboRFIDReaderTypes
        Dim iwid As ItemWithID = cbx.SelectedItem

        chkSingleTagMode.Visible = True
        If Not iwid Is Nothing Then 'Don't show anything if "Select Reader" is not selected.
            ' Types are matched by display name from GetReaderTypeName, not by combo ID, so the
            ' names must stay unique.
            If iwid.Name = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.TagMaster) Then
                'Select TagMaster
                cboReaderInterface.Enabled = True
                txtRFIDReaderPort.Enabled = True
                chkAntenna1.Checked = True
                chkAntenna2.Visible = False
                chkAntenna3.Visible = False
                chkAntenna4.Visible = False
                gbAntennaPorts.Enabled = False
                chkSingleTagMode.Checked = True
                chkSingleTagMode.Enabled = False

                ' Setting the index raises cboReaderInterface_SelectedIndexChanged only when the
                ' index actually changes, and that handler disables the port box; when TCP/IP was
                ' already selected, the box stays enabled from the line above.
                cboReaderInterface.SelectedIndex = modRFIDHelpers.RFID_CONNECTION_MODE.TCPIP
                cboReaderInterface.Enabled = False
                ' The port box shows 80 whenever this type is picked, including while loading an
                ' existing record.
                txtRFIDReaderPort.Text = "80"  ' When auto selected TagMaster - set port to 80
                SetRFIDSettingsTab(Me.tabTagMaster)
            ElseIf iwid.Name = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.Handheld) Then
                'Select Handheld
                chkSingleTagMode.Visible = False
                cboReaderInterface.Enabled = True
                txtRFIDReaderPort.Enabled = False
                chkAntenna2.Visible = False
                chkAntenna3.Visible = False
                chkAntenna4.Visible = False
                gbAntennaPorts.Enabled = False
                SetRFIDSettingsTab(Nothing)

            ElseIf iwid.Name = GetReaderTypeName(RFID_READER_TYPES.Impinj) Then
                'Select Impinj
                cboReaderInterface.Enabled = True
                chkAntenna2.Visible = True
                chkAntenna3.Visible = True
                chkAntenna4.Visible = True
                gbAntennaPorts.Enabled = True
                chkSingleTagMode.Enabled = True
                SetRFIDSettingsTab(Me.tabImpinj)
            ElseIf iwid.Name = GetReaderTypeName(RFID_READER_TYPES.Alien) Then
                'Select Alien
                cboReaderInterface.Enabled = True
                txtRFIDReaderPort.Enabled = True
                chkAntenna2.Visible = True
                chkAntenna3.Visible = True
                chkAntenna4.Visible = True
                gbAntennaPorts.Enabled = True
                chkSingleTagMode.Enabled = True
                SetRFIDSettingsTab(Me.tabAlien)
            ElseIf iwid.Name = GetReaderTypeName(RFID_READER_TYPES.Freedom) Then
                txtRFIDReaderPort.Enabled = True
                chkAntenna2.Visible = True
                chkAntenna3.Visible = False
                chkAntenna4.Visible = False
                gbAntennaPorts.Enabled = True
                cboReaderInterface.SelectedIndex = modRFIDHelpers.RFID_CONNECTION_MODE.TCPIP
                ' The interface is fixed to TCP/IP for this type, and single tag mode is locked
                ' below at whatever value it already had.
                cboReaderInterface.Enabled = False
                SetRFIDSettingsTab(Me.tabFreedom)
                chkSingleTagMode.Enabled = False
            End If
        Else
            ' With no type selected, no settings tab is shown and the port box is disabled, so
            ' GetData saves port -1.
            txtRFIDReaderPort.Enabled = False
            chkAntenna2.Visible = False
            chkAntenna3.Visible = False
            chkAntenna4.Visible = False
            gbAntennaPorts.Enabled = False
            SetRFIDSettingsTab(Nothing)
        End If
        ' Any type change, including one made during LoadRecord, reports the record as dirty
        ' through the base form.
        RecordIsDirtySub()
    End Sub

    Private Sub SetRFIDSettingsTab(ByVal SettingsTab As TabPage)
        'Move the reader specific tabs out first.
        For Each tp As TabPage In tcRFID.TabPages
            ' Adding a page to tcReaderSettings takes it out of tcRFID, so only tabRFIDSettings
            ' stays before the chosen tab is added.
            If Not tp Is tabRFIDSettings Then tcReaderSettings.TabPages.Add(tp)
        Next
        If Not SettingsTab Is Nothing Then tcRFID.TabPages.Add(SettingsTab)
    End Sub

    ''' <summary>
    ''' Builds a fresh table holding only the keys of the selected type, so keys saved under a
    ''' previous type are dropped when the type changes. It is called only when a type is selected,
    ''' because iwid would otherwise be Nothing.
    ''' </summary>
    Private Function FormatOtherSettingsForDBInsert() As String
        'Need to figure out which other settings to save.
        Dim iwid As ItemWithID = cboRFIDReaderTypes.SelectedItem
        Dim cTable As New Hashtable

        Dim eReaderType As String = iwid.Name
        Dim nPower As Integer

        ' Compares the display name with literal strings; these types save an empty table.
        If eReaderType = "Unknown" OrElse eReaderType = "Emulator" OrElse eReaderType = "Handheld" Then
            'Nothing Needed.
        Else
            If eReaderType = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.Impinj) Then
                Dim sAntennaPorts As String = ""
                If chkAntenna1.Checked Then sAntennaPorts &= "1, "
                If chkAntenna2.Checked Then sAntennaPorts &= "2, "
                If chkAntenna3.Checked Then sAntennaPorts &= "3, "
                If chkAntenna4.Checked Then sAntennaPorts &= "4, "
                If Not sAntennaPorts = "" Then sAntennaPorts = sAntennaPorts.Substring(0, sAntennaPorts.Length - 2)
                cTable("antenna_ports") = sAntennaPorts

                Dim iwSearchModeID As ItemWithID = cboSearchMode.SelectedItem
                If iwSearchModeID IsNot Nothing Then
                    cTable("search_mode") = iwSearchModeID.ID
                Else
                    ' Defaults used when no entry is selected: search mode 1 and, below, reader
                    ' mode 1000.
                    cTable("search_mode") = 1
                End If

                Dim iwReaderModeID As ItemWithID = cboReaderMode.SelectedItem
                If iwReaderModeID IsNot Nothing Then
                    cTable("reader_mode") = iwReaderModeID.ID
                Else
                    cTable("reader_mode") = 1000
                End If

                ' Session and power are saved only inside their accepted ranges; a session of 0,
                ' or a power outside 1 to 100, leaves the key out, and LoadRecord then keeps the
                ' control's current value.
                If nuSession.Value > 0 Then cTable("session") = nuSession.Value.ToString
                If nudPower.Value > 0 And nudPower.Value < 101 Then cTable("power") = nudPower.Value.ToString
                cTable("username") = txtImpinjUsername.Text
                cTable("password") = txtImpinjPassword.Text
                cTable("reboot_after_failures") = nudRebootAfterErrors.Value
                cTable("link_down_threshold") = nudLinkDownThreshold.Value
                cTable("keep_alive_timeout") = nudKeepAliveTimout.Value
                cTable("query_mode") = chkQueryMode.Checked
            ElseIf eReaderType = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.TagMaster) Then
                cTable("username") = txtTMUserName.Text
                cTable("password") = txtTMPassword.Text
                ' nPower is never assigned, so this key is always saved as "0".
                cTable("antenna_power") = nPower.ToString
                cTable("milliseconds_vend_gate") = txtMilliSecondsVendGate.Text
                cTable("seconds_until_update_personel") = txtSecondsBetweenPersonelUpdates.Text
                cTable("antenna_ports") = "1"
            ElseIf eReaderType = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.Alien) Then
                cTable("username") = txtAlienUserName.Text
                cTable("password") = txtAlienPassword.Text

                Dim sAntennaPorts As String = ""
                If chkAntenna1.Checked Then sAntennaPorts &= "1, "
                If chkAntenna2.Checked Then sAntennaPorts &= "2, "
                If chkAntenna3.Checked Then sAntennaPorts &= "3, "
                If chkAntenna4.Checked Then sAntennaPorts &= "4, "
                If Not sAntennaPorts = "" Then sAntennaPorts = sAntennaPorts.Substring(0, sAntennaPorts.Length - 2)
                cTable("antenna_ports") = sAntennaPorts
                cTable("power") = nudPowerAlien.Value
            ElseIf eReaderType = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.Freedom) Then
                cTable("days_between_purge") = nudRFIDDaysBetweenPurge.Value
                cTable("version_old") = Not chkBoardVersionNew.Checked
                cTable("badge_allocation") = nudRFIDFreedomBadgeAllocation.Value
                ' Saves whatever key the button's Tag holds, which LoadRecord filled from the
                ' stored password.
                cTable("password") = btnFreedomAccessKey.Tag
                cTable("antenna_ports") = "1"

                Dim sAntennaPorts As String = ""
                If chkAntenna1.Checked Then sAntennaPorts &= "1, "
                If chkAntenna2.Checked Then sAntennaPorts &= "2, "
                If chkAntenna3.Checked Then sAntennaPorts &= "3, "
                If chkAntenna4.Checked Then sAntennaPorts &= "4, "
                If Not sAntennaPorts = "" Then sAntennaPorts = sAntennaPorts.Substring(0, sAntennaPorts.Length - 2)
                ' This replaces the "1" set above with the ticked boxes.
                cTable("antenna_ports") = sAntennaPorts

            ElseIf eReaderType = modRFIDHelpers.GetReaderTypeName(modRFIDHelpers.RFID_READER_TYPES.Handheld) Then
                cTable("antenna_ports") = "1"
            End If
        End If

        ' The result replaces other_settings in GetData, and LoadRecord reads it back through
        ' GetSettingsFromOtherSetting.
        Return SerializeDatatoB64(cTable)
    End Function

    Private Sub btnConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        btnConnect.Enabled = False
        ' The caption is the only record of the reader's enabled state on this form, so both
        ' branches flip it after asking the service to act.
        If btnConnect.Text = GetLocalizedResource("frmMain_15471_Enable") Then
            UpdateRFIDStatusLabel(0, m_ID)
            ' Enabling shows "connecting" first and has the service rebuild the reader's thread
            ' from the database; disabling below shows the disabled state and asks the service to
            ' remove the reader.
            XPE_UpdateOrCreateReaderThreadsFromDatabase(m_ID)
            btnConnect.Text = GetLocalizedResource("frmMain_15469_Disable")
        Else
            UpdateRFIDStatusLabel(-1, m_ID)
            XPE_NotifyReadersRemoval(m_ID)
            btnConnect.Text = GetLocalizedResource("frmMain_15471_Enable")
        End If
        btnConnect.Enabled = True
    End Sub

    Private Sub tmrUpdateRFIDdisplay_Tick(sender As Object, e As EventArgs) Handles tmrUpdateRFIDdisplay.Tick
        ' Runs only while the label is yellow (connecting) and steps through four localized
        ' captions in a cycle; a caption that matches none of them is left unchanged.
        If lblRFIDStatus.BackColor = Color.Yellow Then
            Select Case lblRFIDStatus.Text
                Case GetLocalizedResource("frmMain_15728_Attempting_To_Connect")
                    lblRFIDStatus.Text = GetLocalizedResource("frmMain_15934__Attempting_To_Connect")
                Case GetLocalizedResource("frmMain_15934__Attempting_To_Connect")
                    lblRFIDStatus.Text = GetLocalizedResource("frmMain_15936___Attempting_To_Connect")
                Case GetLocalizedResource("frmMain_15936___Attempting_To_Connect")
                    lblRFIDStatus.Text = GetLocalizedResource("frmMain_15938____Attempting_To_Connect")
                Case GetLocalizedResource("frmMain_15938____Attempting_To_Connect")
                    lblRFIDStatus.Text = GetLocalizedResource("frmMain_15728_Attempting_To_Connect")
            End Select
            ' Repaints at once so each step of the cycle shows without waiting for the next paint.
            lblRFIDStatus.Update()
        End If
    End Sub

    Private Sub UpdateRFIDStatusLabel(ByVal iConnectionStatus As Integer, ByVal localId As Integer)

        ' An unsaved record (ID below 1) has no reader in the service, so the label is hidden.
        If m_ID < 1 Then
            lblRFIDStatus.Visible = False
            Return
        End If

        If localId = m_ID Then
            ' -1 shows red "disabled", 0 shows yellow "connecting" and starts the blink timer, 1
            ' shows green "active"; any other value leaves the label as it was.
            Select Case iConnectionStatus
                Case -1
                    lblRFIDStatus.Visible = True
                    picRFIDIsConnecting.Visible = False
                    lblRFIDStatus.Text = GetLocalizedResource("frmMain_15722_RFID_Reader_is_Disabled")
                    lblRFIDStatus.BackColor = Color.Tomato
                    tmrUpdateRFIDdisplay.Enabled = False
                Case 0
                    lblRFIDStatus.Visible = True
                    picRFIDIsConnecting.Visible = True
                    ' Keeps the current step of the blink cycle if the caption already contains
                    ' the base "connecting" text, so repeated 0 events do not restart it.
                    If Not lblRFIDStatus.Text.Contains(GetLocalizedResource("frmMain_15728_Attempting_To_Connect")) Then
                        lblRFIDStatus.Text = GetLocalizedResource("frmMain_15728_Attempting_To_Connect")
                    End If
                    lblRFIDStatus.BackColor = Color.Yellow
                    tmrUpdateRFIDdisplay.Enabled = True
                Case 1
                    lblRFIDStatus.Visible = True
                    lblRFIDStatus.Text = GetLocalizedResource("frmMain_15733_Connection_is_Active")
                    lblRFIDStatus.BackColor = Color.Lime
                    picRFIDIsConnecting.Visible = False
                    tmrUpdateRFIDdisplay.Enabled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns -1, which UpdateRFIDStatusLabel shows as disabled, when there is no service or when
    ''' the call or the interface cast throws; iAntennaPower is not filled.
    ''' </summary>
    Public Function XPE_GetReaderState(ByVal iReaderID As Integer, ByRef sIPAddress As String, ByRef iAntennaPower As Integer) As Integer

        Try
            If Not m_cXPEAPIService Is Nothing Then
                Dim iReturn As Integer = CType(m_cXPEAPIService, IRalvariaRFIDReaders).RFID_GetReaderState(iReaderID, sIPAddress)
                Return iReturn
            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("modXPEFormHelpers_397_Error_With_Service_"), LOG_TYPE.ERROR, LOG_SOURCE.DESKTOP_CLIENT)
        End Try

        Return -1
    End Function
    ''' <summary>
    ''' The default of -1 is passed through to the service unchanged. Like the other wrappers, this
    ''' one logs a generic error and swallows any exception, including a failed cast to
    ''' IRalvariaRFIDReaders.
    ''' </summary>
    Public Sub XPE_UpdateOrCreateReaderThreadsFromDatabase(Optional ByVal iReaderID As Integer = -1)
        Try
            If Not m_cXPEAPIService Is Nothing Then
                CType(m_cXPEAPIService, IRalvariaRFIDReaders).RFID_UpdateOrCreateReaderThreadsFromDatabase(iReaderID)
            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("modXPEFormHelpers_397_Error_With_Service_"), LOG_TYPE.ERROR, LOG_SOURCE.DESKTOP_CLIENT)
        End Try
    End Sub

    Public Sub XPE_NotifyReadersRemoval(ByVal iReaderID As Integer)
        Try
            If Not m_cXPEAPIService Is Nothing Then
                CType(m_cXPEAPIService, IRalvariaRFIDReaders).RFID_NotifyReadersRemoval(iReaderID)
            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("modXPEFormHelpers_397_Error_With_Service_"), LOG_TYPE.ERROR, LOG_SOURCE.DESKTOP_CLIENT)
        End Try
    End Sub


    Public Sub XPE_NotifyReadersDisconnect(ByVal iReaderID As Integer)
        Try
            If Not m_cXPEAPIService Is Nothing Then
                CType(m_cXPEAPIService, IRalvariaRFIDReaders).RFID_NotifyReadersDisconnect(iReaderID)
            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("modXPEFormHelpers_397_Error_With_Service_"), LOG_TYPE.ERROR, LOG_SOURCE.DESKTOP_CLIENT)
        End Try
    End Sub

    Private Sub txtRFIDReaderIP_TextChanged(sender As Object, e As EventArgs) Handles txtRFIDReaderIP.TextChanged
        ' Fires for programmatic changes too, which is why LoadRecord clears the flag after
        ' filling the box.
        m_bChangedIP = True
    End Sub

    Private Sub btnFreedomResetActivityBuffer_Click(sender As Object, e As EventArgs) Handles btnFreedomResetActivityBuffer.Click
        ' The reset is sent only after the user answers Yes to the confirmation box.
        If MsgBox(GetLocalizedResource("frmMain_16871_This_will_reset_the_freedom_board_activity_memory_Are_you_sure_you_would_like_to_proceed"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            XPE_NotifyReadersToNukeActivities(m_ID)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other wrappers, this one logs the exception text and also shows it to the user.
    ''' </summary>
    Public Sub XPE_NotifyReadersToNukeActivities(ByVal iReaderId As Integer)
        Try
            If Not m_cXPEAPIService Is Nothing Then
                CType(m_cXPEAPIService, IRalvariaRFIDReaders).RFID_NotifyReadersToDeleteActivities(iReaderId)
            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.ERROR, LOG_SOURCE.DESKTOP_CLIENT)
            MsgBox("Failed To Nuke Activities: " & ex.Message)
        End Try
    End Sub

End Class
