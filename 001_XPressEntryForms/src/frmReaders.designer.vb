<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReaders
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReaders))
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlReaderTabSettings = New System.Windows.Forms.Panel()
        Me.pnlReaderCardAndPINMode = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboReaderCardAndPINMode = New System.Windows.Forms.ComboBox()
        Me.grbMergeReader = New System.Windows.Forms.GroupBox()
        Me.lblMergeReaderGUID = New System.Windows.Forms.Label()
        Me.cboReaderMerge = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.btnReaderPerformMerge = New System.Windows.Forms.Button()
        Me.btnClearReaderCredential = New System.Windows.Forms.Button()
        Me.txtReaderName = New System.Windows.Forms.TextBox()
        Me.pnlExternalMusterReader = New System.Windows.Forms.Panel()
        Me.btnClearExternalMusterReader = New System.Windows.Forms.Button()
        Me.chkIsMusterReader = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cboMusterZone = New System.Windows.Forms.ComboBox()
        Me.lblExternalMusterReader = New System.Windows.Forms.Label()
        Me.cboExternalMusterReader = New System.Windows.Forms.ComboBox()
        Me.pnlReaderTimezone = New System.Windows.Forms.Panel()
        Me.chkReaderDST = New System.Windows.Forms.CheckBox()
        Me.lblReaderTimezone = New System.Windows.Forms.Label()
        Me.cboReaderTimezone = New System.Windows.Forms.ComboBox()
        Me.lblReaderName = New System.Windows.Forms.Label()
        Me.cboReaderManway = New System.Windows.Forms.ComboBox()
        Me.btnCreateReaderCredential = New System.Windows.Forms.Button()
        Me.lblEditReaderDoorName = New System.Windows.Forms.Label()
        Me.btnShowReaderQRCode = New System.Windows.Forms.Button()
        Me.cboReaderProfiles = New System.Windows.Forms.ComboBox()
        Me.lblReaderProfile = New System.Windows.Forms.Label()
        Me.txtReaderGUID = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.grbSwitchReader = New System.Windows.Forms.GroupBox()
        Me.btnReaderPerformSwitch = New System.Windows.Forms.Button()
        Me.cboReaderSwitch = New System.Windows.Forms.ComboBox()
        Me.lblReaderCredential = New System.Windows.Forms.Label()
        Me.txtReaderCredential = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.grpBoxIDScan = New System.Windows.Forms.GroupBox()
        Me.lblIDScanLicenseCount = New System.Windows.Forms.Label()
        Me.chkSetIDScanLicense = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnFreedomKey = New System.Windows.Forms.Button()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.txtReaderFreedomName = New System.Windows.Forms.TextBox()
        Me.chkReaderFreedomEnqueueRequests = New System.Windows.Forms.CheckBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.chkRelaySense = New System.Windows.Forms.CheckBox()
        Me.chkReaderFreedomDebug = New System.Windows.Forms.CheckBox()
        Me.txtReaderFreedomSuccess = New System.Windows.Forms.TextBox()
        Me.cboSuccessValue = New System.Windows.Forms.ComboBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.txtReaderFreedomIP = New System.Windows.Forms.TextBox()
        Me.txtReaderFreedomPort = New System.Windows.Forms.TextBox()
        Me.grpRFID = New System.Windows.Forms.GroupBox()
        Me.cboRFIDEntryMode = New System.Windows.Forms.ComboBox()
        Me.chkRFIDProcessTrend = New System.Windows.Forms.CheckBox()
        Me.chkSameZoneEntry = New System.Windows.Forms.CheckBox()
        Me.cboRfidReader = New System.Windows.Forms.ComboBox()
        Me.nuAntennaNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.lblReaderConnected = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.pnlReaderTabSettings.SuspendLayout()
        Me.pnlReaderCardAndPINMode.SuspendLayout()
        Me.grbMergeReader.SuspendLayout()
        Me.pnlExternalMusterReader.SuspendLayout()
        Me.pnlReaderTimezone.SuspendLayout()
        Me.grbSwitchReader.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.grpBoxIDScan.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpRFID.SuspendLayout()
        CType(Me.nuAntennaNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.pnlReaderTabSettings, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel28, 1, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'pnlReaderTabSettings
        '
        Me.pnlReaderTabSettings.Controls.Add(Me.pnlReaderCardAndPINMode)
        Me.pnlReaderTabSettings.Controls.Add(Me.grbMergeReader)
        Me.pnlReaderTabSettings.Controls.Add(Me.btnClearReaderCredential)
        Me.pnlReaderTabSettings.Controls.Add(Me.txtReaderName)
        Me.pnlReaderTabSettings.Controls.Add(Me.pnlExternalMusterReader)
        Me.pnlReaderTabSettings.Controls.Add(Me.pnlReaderTimezone)
        Me.pnlReaderTabSettings.Controls.Add(Me.lblReaderName)
        Me.pnlReaderTabSettings.Controls.Add(Me.cboReaderManway)
        Me.pnlReaderTabSettings.Controls.Add(Me.btnCreateReaderCredential)
        Me.pnlReaderTabSettings.Controls.Add(Me.lblEditReaderDoorName)
        Me.pnlReaderTabSettings.Controls.Add(Me.btnShowReaderQRCode)
        Me.pnlReaderTabSettings.Controls.Add(Me.cboReaderProfiles)
        Me.pnlReaderTabSettings.Controls.Add(Me.lblReaderProfile)
        Me.pnlReaderTabSettings.Controls.Add(Me.txtReaderGUID)
        Me.pnlReaderTabSettings.Controls.Add(Me.Label49)
        Me.pnlReaderTabSettings.Controls.Add(Me.grbSwitchReader)
        resources.ApplyResources(Me.pnlReaderTabSettings, "pnlReaderTabSettings")
        Me.pnlReaderTabSettings.Name = "pnlReaderTabSettings"
        '
        'pnlReaderCardAndPINMode
        '
        resources.ApplyResources(Me.pnlReaderCardAndPINMode, "pnlReaderCardAndPINMode")
        Me.pnlReaderCardAndPINMode.Controls.Add(Me.Label1)
        Me.pnlReaderCardAndPINMode.Controls.Add(Me.cboReaderCardAndPINMode)
        Me.pnlReaderCardAndPINMode.Name = "pnlReaderCardAndPINMode"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cboReaderCardAndPINMode
        '
        resources.ApplyResources(Me.cboReaderCardAndPINMode, "cboReaderCardAndPINMode")
        Me.cboReaderCardAndPINMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReaderCardAndPINMode.FormattingEnabled = True
        Me.cboReaderCardAndPINMode.Items.AddRange(New Object() {resources.GetString("cboReaderCardAndPINMode.Items"), resources.GetString("cboReaderCardAndPINMode.Items1")})
        Me.cboReaderCardAndPINMode.Name = "cboReaderCardAndPINMode"
        '
        'grbMergeReader
        '
        resources.ApplyResources(Me.grbMergeReader, "grbMergeReader")
        Me.grbMergeReader.Controls.Add(Me.lblMergeReaderGUID)
        Me.grbMergeReader.Controls.Add(Me.cboReaderMerge)
        Me.grbMergeReader.Controls.Add(Me.Label48)
        Me.grbMergeReader.Controls.Add(Me.btnReaderPerformMerge)
        Me.grbMergeReader.Name = "grbMergeReader"
        Me.grbMergeReader.TabStop = False
        '
        'lblMergeReaderGUID
        '
        resources.ApplyResources(Me.lblMergeReaderGUID, "lblMergeReaderGUID")
        Me.lblMergeReaderGUID.Name = "lblMergeReaderGUID"
        '
        'cboReaderMerge
        '
        resources.ApplyResources(Me.cboReaderMerge, "cboReaderMerge")
        Me.cboReaderMerge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReaderMerge.DropDownWidth = 400
        Me.cboReaderMerge.FormattingEnabled = True
        Me.cboReaderMerge.Name = "cboReaderMerge"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'btnReaderPerformMerge
        '
        resources.ApplyResources(Me.btnReaderPerformMerge, "btnReaderPerformMerge")
        Me.btnReaderPerformMerge.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReaderPerformMerge.Name = "btnReaderPerformMerge"
        Me.btnReaderPerformMerge.UseVisualStyleBackColor = False
        '
        'btnClearReaderCredential
        '
        resources.ApplyResources(Me.btnClearReaderCredential, "btnClearReaderCredential")
        Me.btnClearReaderCredential.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClearReaderCredential.Name = "btnClearReaderCredential"
        Me.btnClearReaderCredential.UseVisualStyleBackColor = False
        '
        'txtReaderName
        '
        resources.ApplyResources(Me.txtReaderName, "txtReaderName")
        Me.txtReaderName.Name = "txtReaderName"
        '
        'pnlExternalMusterReader
        '
        resources.ApplyResources(Me.pnlExternalMusterReader, "pnlExternalMusterReader")
        Me.pnlExternalMusterReader.Controls.Add(Me.btnClearExternalMusterReader)
        Me.pnlExternalMusterReader.Controls.Add(Me.chkIsMusterReader)
        Me.pnlExternalMusterReader.Controls.Add(Me.Label24)
        Me.pnlExternalMusterReader.Controls.Add(Me.cboMusterZone)
        Me.pnlExternalMusterReader.Controls.Add(Me.lblExternalMusterReader)
        Me.pnlExternalMusterReader.Controls.Add(Me.cboExternalMusterReader)
        Me.pnlExternalMusterReader.Name = "pnlExternalMusterReader"
        '
        'btnClearExternalMusterReader
        '
        resources.ApplyResources(Me.btnClearExternalMusterReader, "btnClearExternalMusterReader")
        Me.btnClearExternalMusterReader.Name = "btnClearExternalMusterReader"
        Me.btnClearExternalMusterReader.UseVisualStyleBackColor = True
        '
        'chkIsMusterReader
        '
        resources.ApplyResources(Me.chkIsMusterReader, "chkIsMusterReader")
        Me.chkIsMusterReader.Name = "chkIsMusterReader"
        Me.chkIsMusterReader.UseVisualStyleBackColor = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'cboMusterZone
        '
        resources.ApplyResources(Me.cboMusterZone, "cboMusterZone")
        Me.cboMusterZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMusterZone.FormattingEnabled = True
        Me.cboMusterZone.Name = "cboMusterZone"
        '
        'lblExternalMusterReader
        '
        resources.ApplyResources(Me.lblExternalMusterReader, "lblExternalMusterReader")
        Me.lblExternalMusterReader.Name = "lblExternalMusterReader"
        '
        'cboExternalMusterReader
        '
        resources.ApplyResources(Me.cboExternalMusterReader, "cboExternalMusterReader")
        Me.cboExternalMusterReader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExternalMusterReader.FormattingEnabled = True
        Me.cboExternalMusterReader.Name = "cboExternalMusterReader"
        '
        'pnlReaderTimezone
        '
        Me.pnlReaderTimezone.Controls.Add(Me.chkReaderDST)
        Me.pnlReaderTimezone.Controls.Add(Me.lblReaderTimezone)
        Me.pnlReaderTimezone.Controls.Add(Me.cboReaderTimezone)
        resources.ApplyResources(Me.pnlReaderTimezone, "pnlReaderTimezone")
        Me.pnlReaderTimezone.Name = "pnlReaderTimezone"
        '
        'chkReaderDST
        '
        resources.ApplyResources(Me.chkReaderDST, "chkReaderDST")
        Me.chkReaderDST.Name = "chkReaderDST"
        Me.chkReaderDST.UseVisualStyleBackColor = True
        '
        'lblReaderTimezone
        '
        resources.ApplyResources(Me.lblReaderTimezone, "lblReaderTimezone")
        Me.lblReaderTimezone.Name = "lblReaderTimezone"
        '
        'cboReaderTimezone
        '
        resources.ApplyResources(Me.cboReaderTimezone, "cboReaderTimezone")
        Me.cboReaderTimezone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReaderTimezone.FormattingEnabled = True
        Me.cboReaderTimezone.Name = "cboReaderTimezone"
        '
        'lblReaderName
        '
        resources.ApplyResources(Me.lblReaderName, "lblReaderName")
        Me.lblReaderName.Name = "lblReaderName"
        '
        'cboReaderManway
        '
        resources.ApplyResources(Me.cboReaderManway, "cboReaderManway")
        Me.cboReaderManway.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReaderManway.FormattingEnabled = True
        Me.cboReaderManway.Name = "cboReaderManway"
        '
        'btnCreateReaderCredential
        '
        resources.ApplyResources(Me.btnCreateReaderCredential, "btnCreateReaderCredential")
        Me.btnCreateReaderCredential.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCreateReaderCredential.Name = "btnCreateReaderCredential"
        Me.btnCreateReaderCredential.UseVisualStyleBackColor = False
        '
        'lblEditReaderDoorName
        '
        resources.ApplyResources(Me.lblEditReaderDoorName, "lblEditReaderDoorName")
        Me.lblEditReaderDoorName.Name = "lblEditReaderDoorName"
        '
        'btnShowReaderQRCode
        '
        resources.ApplyResources(Me.btnShowReaderQRCode, "btnShowReaderQRCode")
        Me.btnShowReaderQRCode.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnShowReaderQRCode.Name = "btnShowReaderQRCode"
        Me.btnShowReaderQRCode.UseVisualStyleBackColor = False
        '
        'cboReaderProfiles
        '
        resources.ApplyResources(Me.cboReaderProfiles, "cboReaderProfiles")
        Me.cboReaderProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReaderProfiles.FormattingEnabled = True
        Me.cboReaderProfiles.Name = "cboReaderProfiles"
        '
        'lblReaderProfile
        '
        resources.ApplyResources(Me.lblReaderProfile, "lblReaderProfile")
        Me.lblReaderProfile.Name = "lblReaderProfile"
        '
        'txtReaderGUID
        '
        resources.ApplyResources(Me.txtReaderGUID, "txtReaderGUID")
        Me.txtReaderGUID.BackColor = System.Drawing.Color.White
        Me.txtReaderGUID.Name = "txtReaderGUID"
        Me.txtReaderGUID.ReadOnly = True
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'grbSwitchReader
        '
        resources.ApplyResources(Me.grbSwitchReader, "grbSwitchReader")
        Me.grbSwitchReader.Controls.Add(Me.btnReaderPerformSwitch)
        Me.grbSwitchReader.Controls.Add(Me.cboReaderSwitch)
        Me.grbSwitchReader.Controls.Add(Me.lblReaderCredential)
        Me.grbSwitchReader.Controls.Add(Me.txtReaderCredential)
        Me.grbSwitchReader.Controls.Add(Me.Label75)
        Me.grbSwitchReader.Name = "grbSwitchReader"
        Me.grbSwitchReader.TabStop = False
        '
        'btnReaderPerformSwitch
        '
        resources.ApplyResources(Me.btnReaderPerformSwitch, "btnReaderPerformSwitch")
        Me.btnReaderPerformSwitch.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReaderPerformSwitch.Name = "btnReaderPerformSwitch"
        Me.btnReaderPerformSwitch.UseVisualStyleBackColor = False
        '
        'cboReaderSwitch
        '
        resources.ApplyResources(Me.cboReaderSwitch, "cboReaderSwitch")
        Me.cboReaderSwitch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReaderSwitch.DropDownWidth = 400
        Me.cboReaderSwitch.FormattingEnabled = True
        Me.cboReaderSwitch.Name = "cboReaderSwitch"
        '
        'lblReaderCredential
        '
        resources.ApplyResources(Me.lblReaderCredential, "lblReaderCredential")
        Me.lblReaderCredential.Name = "lblReaderCredential"
        '
        'txtReaderCredential
        '
        resources.ApplyResources(Me.txtReaderCredential, "txtReaderCredential")
        Me.txtReaderCredential.BackColor = System.Drawing.Color.White
        Me.txtReaderCredential.Name = "txtReaderCredential"
        Me.txtReaderCredential.ReadOnly = True
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        '
        'Panel28
        '
        Me.Panel28.Controls.Add(Me.grpBoxIDScan)
        Me.Panel28.Controls.Add(Me.GroupBox1)
        Me.Panel28.Controls.Add(Me.grpRFID)
        resources.ApplyResources(Me.Panel28, "Panel28")
        Me.Panel28.Name = "Panel28"
        '
        'grpBoxIDScan
        '
        resources.ApplyResources(Me.grpBoxIDScan, "grpBoxIDScan")
        Me.grpBoxIDScan.Controls.Add(Me.lblIDScanLicenseCount)
        Me.grpBoxIDScan.Controls.Add(Me.chkSetIDScanLicense)
        Me.grpBoxIDScan.Name = "grpBoxIDScan"
        Me.grpBoxIDScan.TabStop = False
        '
        'lblIDScanLicenseCount
        '
        resources.ApplyResources(Me.lblIDScanLicenseCount, "lblIDScanLicenseCount")
        Me.lblIDScanLicenseCount.Name = "lblIDScanLicenseCount"
        '
        'chkSetIDScanLicense
        '
        resources.ApplyResources(Me.chkSetIDScanLicense, "chkSetIDScanLicense")
        Me.chkSetIDScanLicense.Name = "chkSetIDScanLicense"
        Me.chkSetIDScanLicense.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.btnFreedomKey)
        Me.GroupBox1.Controls.Add(Me.Label117)
        Me.GroupBox1.Controls.Add(Me.txtReaderFreedomName)
        Me.GroupBox1.Controls.Add(Me.chkReaderFreedomEnqueueRequests)
        Me.GroupBox1.Controls.Add(Me.Label114)
        Me.GroupBox1.Controls.Add(Me.chkRelaySense)
        Me.GroupBox1.Controls.Add(Me.chkReaderFreedomDebug)
        Me.GroupBox1.Controls.Add(Me.txtReaderFreedomSuccess)
        Me.GroupBox1.Controls.Add(Me.cboSuccessValue)
        Me.GroupBox1.Controls.Add(Me.Label116)
        Me.GroupBox1.Controls.Add(Me.Label115)
        Me.GroupBox1.Controls.Add(Me.txtReaderFreedomIP)
        Me.GroupBox1.Controls.Add(Me.txtReaderFreedomPort)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnFreedomKey
        '
        resources.ApplyResources(Me.btnFreedomKey, "btnFreedomKey")
        Me.btnFreedomKey.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnFreedomKey.Name = "btnFreedomKey"
        Me.btnFreedomKey.UseVisualStyleBackColor = False
        '
        'Label117
        '
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.Name = "Label117"
        '
        'txtReaderFreedomName
        '
        resources.ApplyResources(Me.txtReaderFreedomName, "txtReaderFreedomName")
        Me.txtReaderFreedomName.Name = "txtReaderFreedomName"
        '
        'chkReaderFreedomEnqueueRequests
        '
        resources.ApplyResources(Me.chkReaderFreedomEnqueueRequests, "chkReaderFreedomEnqueueRequests")
        Me.chkReaderFreedomEnqueueRequests.Name = "chkReaderFreedomEnqueueRequests"
        Me.chkReaderFreedomEnqueueRequests.UseVisualStyleBackColor = True
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.Name = "Label114"
        '
        'chkRelaySense
        '
        resources.ApplyResources(Me.chkRelaySense, "chkRelaySense")
        Me.chkRelaySense.Name = "chkRelaySense"
        Me.chkRelaySense.UseVisualStyleBackColor = True
        '
        'chkReaderFreedomDebug
        '
        resources.ApplyResources(Me.chkReaderFreedomDebug, "chkReaderFreedomDebug")
        Me.chkReaderFreedomDebug.Name = "chkReaderFreedomDebug"
        Me.chkReaderFreedomDebug.UseVisualStyleBackColor = True
        '
        'txtReaderFreedomSuccess
        '
        resources.ApplyResources(Me.txtReaderFreedomSuccess, "txtReaderFreedomSuccess")
        Me.txtReaderFreedomSuccess.Name = "txtReaderFreedomSuccess"
        '
        'cboSuccessValue
        '
        resources.ApplyResources(Me.cboSuccessValue, "cboSuccessValue")
        Me.cboSuccessValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSuccessValue.FormattingEnabled = True
        Me.cboSuccessValue.Items.AddRange(New Object() {resources.GetString("cboSuccessValue.Items"), resources.GetString("cboSuccessValue.Items1")})
        Me.cboSuccessValue.Name = "cboSuccessValue"
        '
        'Label116
        '
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.Name = "Label116"
        '
        'Label115
        '
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.Name = "Label115"
        '
        'txtReaderFreedomIP
        '
        resources.ApplyResources(Me.txtReaderFreedomIP, "txtReaderFreedomIP")
        Me.txtReaderFreedomIP.Name = "txtReaderFreedomIP"
        '
        'txtReaderFreedomPort
        '
        resources.ApplyResources(Me.txtReaderFreedomPort, "txtReaderFreedomPort")
        Me.txtReaderFreedomPort.Name = "txtReaderFreedomPort"
        '
        'grpRFID
        '
        resources.ApplyResources(Me.grpRFID, "grpRFID")
        Me.grpRFID.Controls.Add(Me.cboRFIDEntryMode)
        Me.grpRFID.Controls.Add(Me.chkRFIDProcessTrend)
        Me.grpRFID.Controls.Add(Me.chkSameZoneEntry)
        Me.grpRFID.Controls.Add(Me.cboRfidReader)
        Me.grpRFID.Controls.Add(Me.nuAntennaNumber)
        Me.grpRFID.Controls.Add(Me.Label122)
        Me.grpRFID.Controls.Add(Me.Label123)
        Me.grpRFID.Controls.Add(Me.Label125)
        Me.grpRFID.Controls.Add(Me.lblReaderConnected)
        Me.grpRFID.Name = "grpRFID"
        Me.grpRFID.TabStop = False
        '
        'cboRFIDEntryMode
        '
        Me.cboRFIDEntryMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRFIDEntryMode.FormattingEnabled = True
        resources.ApplyResources(Me.cboRFIDEntryMode, "cboRFIDEntryMode")
        Me.cboRFIDEntryMode.Name = "cboRFIDEntryMode"
        '
        'chkRFIDProcessTrend
        '
        resources.ApplyResources(Me.chkRFIDProcessTrend, "chkRFIDProcessTrend")
        Me.chkRFIDProcessTrend.Name = "chkRFIDProcessTrend"
        Me.chkRFIDProcessTrend.UseVisualStyleBackColor = True
        '
        'chkSameZoneEntry
        '
        resources.ApplyResources(Me.chkSameZoneEntry, "chkSameZoneEntry")
        Me.chkSameZoneEntry.Name = "chkSameZoneEntry"
        Me.chkSameZoneEntry.UseVisualStyleBackColor = True
        '
        'cboRfidReader
        '
        Me.cboRfidReader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRfidReader.FormattingEnabled = True
        resources.ApplyResources(Me.cboRfidReader, "cboRfidReader")
        Me.cboRfidReader.Name = "cboRfidReader"
        '
        'nuAntennaNumber
        '
        resources.ApplyResources(Me.nuAntennaNumber, "nuAntennaNumber")
        Me.nuAntennaNumber.Name = "nuAntennaNumber"
        Me.nuAntennaNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label122
        '
        resources.ApplyResources(Me.Label122, "Label122")
        Me.Label122.Name = "Label122"
        '
        'Label123
        '
        resources.ApplyResources(Me.Label123, "Label123")
        Me.Label123.Name = "Label123"
        '
        'Label125
        '
        resources.ApplyResources(Me.Label125, "Label125")
        Me.Label125.Name = "Label125"
        '
        'lblReaderConnected
        '
        resources.ApplyResources(Me.lblReaderConnected, "lblReaderConnected")
        Me.lblReaderConnected.ForeColor = System.Drawing.Color.DarkRed
        Me.lblReaderConnected.Name = "lblReaderConnected"
        '
        'frmReaders
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Name = "frmReaders"
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.pnlReaderTabSettings.ResumeLayout(False)
        Me.pnlReaderTabSettings.PerformLayout()
        Me.pnlReaderCardAndPINMode.ResumeLayout(False)
        Me.pnlReaderCardAndPINMode.PerformLayout()
        Me.grbMergeReader.ResumeLayout(False)
        Me.grbMergeReader.PerformLayout()
        Me.pnlExternalMusterReader.ResumeLayout(False)
        Me.pnlExternalMusterReader.PerformLayout()
        Me.pnlReaderTimezone.ResumeLayout(False)
        Me.pnlReaderTimezone.PerformLayout()
        Me.grbSwitchReader.ResumeLayout(False)
        Me.grbSwitchReader.PerformLayout()
        Me.Panel28.ResumeLayout(False)
        Me.grpBoxIDScan.ResumeLayout(False)
        Me.grpBoxIDScan.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpRFID.ResumeLayout(False)
        Me.grpRFID.PerformLayout()
        CType(Me.nuAntennaNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents pnlReaderTabSettings As Panel
    Friend WithEvents grbMergeReader As GroupBox
    Friend WithEvents lblMergeReaderGUID As Label
    Friend WithEvents cboReaderMerge As ComboBox
    Friend WithEvents Label48 As Label
    Friend WithEvents btnReaderPerformMerge As Button
    Friend WithEvents txtReaderCredential As TextBox
    Friend WithEvents lblReaderCredential As Label
    Friend WithEvents btnClearReaderCredential As Button
    Friend WithEvents txtReaderName As TextBox
    Friend WithEvents pnlExternalMusterReader As Panel
    Friend WithEvents lblExternalMusterReader As Label
    Friend WithEvents cboExternalMusterReader As ComboBox
    Friend WithEvents pnlReaderTimezone As Panel
    Friend WithEvents chkReaderDST As CheckBox
    Friend WithEvents lblReaderTimezone As Label
    Friend WithEvents cboReaderTimezone As ComboBox
    Friend WithEvents grbSwitchReader As GroupBox
    Friend WithEvents btnReaderPerformSwitch As Button
    Friend WithEvents cboReaderSwitch As ComboBox
    Friend WithEvents Label75 As Label
    Friend WithEvents lblReaderName As Label
    Friend WithEvents cboReaderManway As ComboBox
    Friend WithEvents btnCreateReaderCredential As Button
    Friend WithEvents lblEditReaderDoorName As Label
    Friend WithEvents btnShowReaderQRCode As Button
    Friend WithEvents cboReaderProfiles As ComboBox
    Friend WithEvents lblReaderProfile As Label
    Friend WithEvents txtReaderGUID As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents Panel28 As Panel
    Friend WithEvents grpBoxIDScan As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btnFreedomKey As Button
    Friend WithEvents Label117 As Label
    Friend WithEvents txtReaderFreedomName As TextBox
    Friend WithEvents chkReaderFreedomEnqueueRequests As CheckBox
    Friend WithEvents Label114 As Label
    Friend WithEvents chkRelaySense As CheckBox
    Friend WithEvents chkReaderFreedomDebug As CheckBox
    Friend WithEvents txtReaderFreedomSuccess As TextBox
    Friend WithEvents cboSuccessValue As ComboBox
    Friend WithEvents Label116 As Label
    Friend WithEvents Label115 As Label
    Friend WithEvents txtReaderFreedomIP As TextBox
    Friend WithEvents txtReaderFreedomPort As TextBox
    Friend WithEvents grpRFID As GroupBox
    Friend WithEvents chkRFIDProcessTrend As CheckBox
    Friend WithEvents chkSameZoneEntry As CheckBox
    Friend WithEvents cboRfidReader As ComboBox
    Friend WithEvents nuAntennaNumber As NumericUpDown
    Friend WithEvents cboRFIDEntryMode As ComboBox
    Friend WithEvents Label122 As Label
    Friend WithEvents Label123 As Label
    Friend WithEvents Label125 As Label
    Friend WithEvents lblReaderConnected As Label
    Friend WithEvents chkIsMusterReader As CheckBox
    Friend WithEvents Label24 As Label
    Friend WithEvents cboMusterZone As ComboBox
    Friend WithEvents pnlReaderCardAndPINMode As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents cboReaderCardAndPINMode As ComboBox
    Friend WithEvents btnClearExternalMusterReader As Button
    Friend WithEvents lblIDScanLicenseCount As Label
    Friend WithEvents chkSetIDScanLicense As CheckBox
End Class
