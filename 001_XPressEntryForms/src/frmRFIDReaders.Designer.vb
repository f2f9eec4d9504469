<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRFIDReaders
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRFIDReaders))
        Me.tcRFID = New System.Windows.Forms.TabControl()
        Me.tabRFIDSettings = New System.Windows.Forms.TabPage()
        Me.lblRFIDStatus = New System.Windows.Forms.Label()
        Me.txtRFIDWaitToSendAlert = New System.Windows.Forms.TextBox()
        Me.lblWaitToSendAlert = New System.Windows.Forms.Label()
        Me.txtTagCollectionIntervalMS = New System.Windows.Forms.TextBox()
        Me.lblTagCollectionInterval = New System.Windows.Forms.Label()
        Me.chkSingleTagMode = New System.Windows.Forms.CheckBox()
        Me.chkRFIDKnownBadges = New System.Windows.Forms.CheckBox()
        Me.gbAntennaPorts = New System.Windows.Forms.GroupBox()
        Me.chkAntenna4 = New System.Windows.Forms.CheckBox()
        Me.chkAntenna3 = New System.Windows.Forms.CheckBox()
        Me.chkAntenna2 = New System.Windows.Forms.CheckBox()
        Me.chkAntenna1 = New System.Windows.Forms.CheckBox()
        Me.tcReaderSettings = New System.Windows.Forms.TabControl()
        Me.picRFIDIsConnecting = New System.Windows.Forms.PictureBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.lblConnectionMode = New System.Windows.Forms.Label()
        Me.cboReaderInterface = New System.Windows.Forms.ComboBox()
        Me.lblRFIDReaderName = New System.Windows.Forms.Label()
        Me.cboRFIDReaderTypes = New System.Windows.Forms.ComboBox()
        Me.lblRFIDTCPIPCOM = New System.Windows.Forms.Label()
        Me.txtRFIDReaderPort = New System.Windows.Forms.TextBox()
        Me.txtRFIDReaderIP = New System.Windows.Forms.TextBox()
        Me.lblTCPIPPortBaudRate = New System.Windows.Forms.Label()
        Me.txtRFIDName = New System.Windows.Forms.TextBox()
        Me.lblRFIDReaderType = New System.Windows.Forms.Label()
        Me.tabImpinj = New System.Windows.Forms.TabPage()
        Me.chkQueryMode = New System.Windows.Forms.CheckBox()
        Me.nudKeepAliveTimout = New System.Windows.Forms.NumericUpDown()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.nudLinkDownThreshold = New System.Windows.Forms.NumericUpDown()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.txtImpinjUsername = New System.Windows.Forms.TextBox()
        Me.txtImpinjPassword = New System.Windows.Forms.TextBox()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.nudRebootAfterErrors = New System.Windows.Forms.NumericUpDown()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.nudPower = New System.Windows.Forms.NumericUpDown()
        Me.lblPower = New System.Windows.Forms.Label()
        Me.nuSession = New System.Windows.Forms.NumericUpDown()
        Me.cboSearchMode = New System.Windows.Forms.ComboBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.cboReaderMode = New System.Windows.Forms.ComboBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.tabTagMaster = New System.Windows.Forms.TabPage()
        Me.txtSecondsBetweenPersonelUpdates = New System.Windows.Forms.TextBox()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.lblRFIDUserName = New System.Windows.Forms.Label()
        Me.txtTMUserName = New System.Windows.Forms.TextBox()
        Me.lblRFIDPassword = New System.Windows.Forms.Label()
        Me.txtTMPassword = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtMilliSecondsVendGate = New System.Windows.Forms.TextBox()
        Me.llConfigureSettings = New System.Windows.Forms.LinkLabel()
        Me.tabAlien = New System.Windows.Forms.TabPage()
        Me.nudPowerAlien = New System.Windows.Forms.NumericUpDown()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.lblAlienUserName = New System.Windows.Forms.Label()
        Me.txtAlienUserName = New System.Windows.Forms.TextBox()
        Me.lblAlienPassword = New System.Windows.Forms.Label()
        Me.txtAlienPassword = New System.Windows.Forms.TextBox()
        Me.tabFreedom = New System.Windows.Forms.TabPage()
        Me.chkBoardVersionNew = New System.Windows.Forms.CheckBox()
        Me.txtActivityAllocation = New System.Windows.Forms.TextBox()
        Me.nudRFIDFreedomBadgeAllocation = New System.Windows.Forms.NumericUpDown()
        Me.lblActivityAllocation = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.nudRFIDDaysBetweenPurge = New System.Windows.Forms.NumericUpDown()
        Me.btnTriggerAntenna2Relay = New System.Windows.Forms.Button()
        Me.btnTriggerAntenna1Relay = New System.Windows.Forms.Button()
        Me.btnFreedomResetActivityBuffer = New System.Windows.Forms.Button()
        Me.txtBadgesOnFreedomBoard = New System.Windows.Forms.TextBox()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.btnFreedomAccessKey = New System.Windows.Forms.Button()
        Me.tmrUpdateRFIDdisplay = New System.Windows.Forms.Timer(Me.components)
        Me.tcRFID.SuspendLayout()
        Me.tabRFIDSettings.SuspendLayout()
        Me.gbAntennaPorts.SuspendLayout()
        CType(Me.picRFIDIsConnecting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabImpinj.SuspendLayout()
        CType(Me.nudKeepAliveTimout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLinkDownThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRebootAfterErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuSession, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTagMaster.SuspendLayout()
        Me.tabAlien.SuspendLayout()
        CType(Me.nudPowerAlien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFreedom.SuspendLayout()
        CType(Me.nudRFIDFreedomBadgeAllocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRFIDDaysBetweenPurge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcRFID
        '
        Me.tcRFID.Controls.Add(Me.tabRFIDSettings)
        Me.tcRFID.Controls.Add(Me.tabImpinj)
        Me.tcRFID.Controls.Add(Me.tabTagMaster)
        Me.tcRFID.Controls.Add(Me.tabAlien)
        Me.tcRFID.Controls.Add(Me.tabFreedom)
        resources.ApplyResources(Me.tcRFID, "tcRFID")
        Me.tcRFID.Name = "tcRFID"
        Me.tcRFID.SelectedIndex = 0
        '
        'tabRFIDSettings
        '
        resources.ApplyResources(Me.tabRFIDSettings, "tabRFIDSettings")
        Me.tabRFIDSettings.Controls.Add(Me.lblRFIDStatus)
        Me.tabRFIDSettings.Controls.Add(Me.txtRFIDWaitToSendAlert)
        Me.tabRFIDSettings.Controls.Add(Me.lblWaitToSendAlert)
        Me.tabRFIDSettings.Controls.Add(Me.txtTagCollectionIntervalMS)
        Me.tabRFIDSettings.Controls.Add(Me.lblTagCollectionInterval)
        Me.tabRFIDSettings.Controls.Add(Me.chkSingleTagMode)
        Me.tabRFIDSettings.Controls.Add(Me.chkRFIDKnownBadges)
        Me.tabRFIDSettings.Controls.Add(Me.gbAntennaPorts)
        Me.tabRFIDSettings.Controls.Add(Me.tcReaderSettings)
        Me.tabRFIDSettings.Controls.Add(Me.picRFIDIsConnecting)
        Me.tabRFIDSettings.Controls.Add(Me.btnConnect)
        Me.tabRFIDSettings.Controls.Add(Me.lblConnectionMode)
        Me.tabRFIDSettings.Controls.Add(Me.cboReaderInterface)
        Me.tabRFIDSettings.Controls.Add(Me.lblRFIDReaderName)
        Me.tabRFIDSettings.Controls.Add(Me.cboRFIDReaderTypes)
        Me.tabRFIDSettings.Controls.Add(Me.lblRFIDTCPIPCOM)
        Me.tabRFIDSettings.Controls.Add(Me.txtRFIDReaderPort)
        Me.tabRFIDSettings.Controls.Add(Me.txtRFIDReaderIP)
        Me.tabRFIDSettings.Controls.Add(Me.lblTCPIPPortBaudRate)
        Me.tabRFIDSettings.Controls.Add(Me.txtRFIDName)
        Me.tabRFIDSettings.Controls.Add(Me.lblRFIDReaderType)
        Me.tabRFIDSettings.Name = "tabRFIDSettings"
        Me.tabRFIDSettings.UseVisualStyleBackColor = True
        '
        'lblRFIDStatus
        '
        Me.lblRFIDStatus.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.lblRFIDStatus, "lblRFIDStatus")
        Me.lblRFIDStatus.Name = "lblRFIDStatus"
        '
        'txtRFIDWaitToSendAlert
        '
        resources.ApplyResources(Me.txtRFIDWaitToSendAlert, "txtRFIDWaitToSendAlert")
        Me.txtRFIDWaitToSendAlert.Name = "txtRFIDWaitToSendAlert"
        '
        'lblWaitToSendAlert
        '
        resources.ApplyResources(Me.lblWaitToSendAlert, "lblWaitToSendAlert")
        Me.lblWaitToSendAlert.Name = "lblWaitToSendAlert"
        '
        'txtTagCollectionIntervalMS
        '
        resources.ApplyResources(Me.txtTagCollectionIntervalMS, "txtTagCollectionIntervalMS")
        Me.txtTagCollectionIntervalMS.Name = "txtTagCollectionIntervalMS"
        '
        'lblTagCollectionInterval
        '
        resources.ApplyResources(Me.lblTagCollectionInterval, "lblTagCollectionInterval")
        Me.lblTagCollectionInterval.Name = "lblTagCollectionInterval"
        '
        'chkSingleTagMode
        '
        resources.ApplyResources(Me.chkSingleTagMode, "chkSingleTagMode")
        Me.chkSingleTagMode.Name = "chkSingleTagMode"
        Me.chkSingleTagMode.UseVisualStyleBackColor = True
        '
        'chkRFIDKnownBadges
        '
        resources.ApplyResources(Me.chkRFIDKnownBadges, "chkRFIDKnownBadges")
        Me.chkRFIDKnownBadges.Name = "chkRFIDKnownBadges"
        Me.chkRFIDKnownBadges.UseVisualStyleBackColor = True
        '
        'gbAntennaPorts
        '
        Me.gbAntennaPorts.Controls.Add(Me.chkAntenna4)
        Me.gbAntennaPorts.Controls.Add(Me.chkAntenna3)
        Me.gbAntennaPorts.Controls.Add(Me.chkAntenna2)
        Me.gbAntennaPorts.Controls.Add(Me.chkAntenna1)
        resources.ApplyResources(Me.gbAntennaPorts, "gbAntennaPorts")
        Me.gbAntennaPorts.Name = "gbAntennaPorts"
        Me.gbAntennaPorts.TabStop = False
        '
        'chkAntenna4
        '
        resources.ApplyResources(Me.chkAntenna4, "chkAntenna4")
        Me.chkAntenna4.Name = "chkAntenna4"
        Me.chkAntenna4.UseVisualStyleBackColor = True
        '
        'chkAntenna3
        '
        resources.ApplyResources(Me.chkAntenna3, "chkAntenna3")
        Me.chkAntenna3.Name = "chkAntenna3"
        Me.chkAntenna3.UseVisualStyleBackColor = True
        '
        'chkAntenna2
        '
        resources.ApplyResources(Me.chkAntenna2, "chkAntenna2")
        Me.chkAntenna2.Name = "chkAntenna2"
        Me.chkAntenna2.UseVisualStyleBackColor = True
        '
        'chkAntenna1
        '
        resources.ApplyResources(Me.chkAntenna1, "chkAntenna1")
        Me.chkAntenna1.Name = "chkAntenna1"
        Me.chkAntenna1.UseVisualStyleBackColor = True
        '
        'tcReaderSettings
        '
        resources.ApplyResources(Me.tcReaderSettings, "tcReaderSettings")
        Me.tcReaderSettings.Name = "tcReaderSettings"
        Me.tcReaderSettings.SelectedIndex = 0
        '
        'picRFIDIsConnecting
        '
        resources.ApplyResources(Me.picRFIDIsConnecting, "picRFIDIsConnecting")
        Me.picRFIDIsConnecting.Name = "picRFIDIsConnecting"
        Me.picRFIDIsConnecting.TabStop = False
        '
        'btnConnect
        '
        resources.ApplyResources(Me.btnConnect, "btnConnect")
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Tag = "skip"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'lblConnectionMode
        '
        resources.ApplyResources(Me.lblConnectionMode, "lblConnectionMode")
        Me.lblConnectionMode.Name = "lblConnectionMode"
        '
        'cboReaderInterface
        '
        resources.ApplyResources(Me.cboReaderInterface, "cboReaderInterface")
        Me.cboReaderInterface.FormattingEnabled = True
        Me.cboReaderInterface.Name = "cboReaderInterface"
        '
        'lblRFIDReaderName
        '
        resources.ApplyResources(Me.lblRFIDReaderName, "lblRFIDReaderName")
        Me.lblRFIDReaderName.Name = "lblRFIDReaderName"
        '
        'cboRFIDReaderTypes
        '
        Me.cboRFIDReaderTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboRFIDReaderTypes, "cboRFIDReaderTypes")
        Me.cboRFIDReaderTypes.FormattingEnabled = True
        Me.cboRFIDReaderTypes.Name = "cboRFIDReaderTypes"
        '
        'lblRFIDTCPIPCOM
        '
        resources.ApplyResources(Me.lblRFIDTCPIPCOM, "lblRFIDTCPIPCOM")
        Me.lblRFIDTCPIPCOM.Name = "lblRFIDTCPIPCOM"
        '
        'txtRFIDReaderPort
        '
        resources.ApplyResources(Me.txtRFIDReaderPort, "txtRFIDReaderPort")
        Me.txtRFIDReaderPort.Name = "txtRFIDReaderPort"
        '
        'txtRFIDReaderIP
        '
        resources.ApplyResources(Me.txtRFIDReaderIP, "txtRFIDReaderIP")
        Me.txtRFIDReaderIP.Name = "txtRFIDReaderIP"
        '
        'lblTCPIPPortBaudRate
        '
        resources.ApplyResources(Me.lblTCPIPPortBaudRate, "lblTCPIPPortBaudRate")
        Me.lblTCPIPPortBaudRate.Name = "lblTCPIPPortBaudRate"
        '
        'txtRFIDName
        '
        resources.ApplyResources(Me.txtRFIDName, "txtRFIDName")
        Me.txtRFIDName.Name = "txtRFIDName"
        '
        'lblRFIDReaderType
        '
        resources.ApplyResources(Me.lblRFIDReaderType, "lblRFIDReaderType")
        Me.lblRFIDReaderType.Name = "lblRFIDReaderType"
        '
        'tabImpinj
        '
        resources.ApplyResources(Me.tabImpinj, "tabImpinj")
        Me.tabImpinj.Controls.Add(Me.chkQueryMode)
        Me.tabImpinj.Controls.Add(Me.nudKeepAliveTimout)
        Me.tabImpinj.Controls.Add(Me.Label163)
        Me.tabImpinj.Controls.Add(Me.nudLinkDownThreshold)
        Me.tabImpinj.Controls.Add(Me.Label164)
        Me.tabImpinj.Controls.Add(Me.txtImpinjUsername)
        Me.tabImpinj.Controls.Add(Me.txtImpinjPassword)
        Me.tabImpinj.Controls.Add(Me.Label162)
        Me.tabImpinj.Controls.Add(Me.Label161)
        Me.tabImpinj.Controls.Add(Me.nudRebootAfterErrors)
        Me.tabImpinj.Controls.Add(Me.Label160)
        Me.tabImpinj.Controls.Add(Me.nudPower)
        Me.tabImpinj.Controls.Add(Me.lblPower)
        Me.tabImpinj.Controls.Add(Me.nuSession)
        Me.tabImpinj.Controls.Add(Me.cboSearchMode)
        Me.tabImpinj.Controls.Add(Me.Label108)
        Me.tabImpinj.Controls.Add(Me.Label107)
        Me.tabImpinj.Controls.Add(Me.cboReaderMode)
        Me.tabImpinj.Controls.Add(Me.Label106)
        Me.tabImpinj.Name = "tabImpinj"
        Me.tabImpinj.UseVisualStyleBackColor = True
        '
        'chkQueryMode
        '
        resources.ApplyResources(Me.chkQueryMode, "chkQueryMode")
        Me.chkQueryMode.Name = "chkQueryMode"
        Me.chkQueryMode.UseVisualStyleBackColor = True
        '
        'nudKeepAliveTimout
        '
        Me.nudKeepAliveTimout.Increment = New Decimal(New Integer() {500, 0, 0, 0})
        resources.ApplyResources(Me.nudKeepAliveTimout, "nudKeepAliveTimout")
        Me.nudKeepAliveTimout.Maximum = New Decimal(New Integer() {120000, 0, 0, 0})
        Me.nudKeepAliveTimout.Name = "nudKeepAliveTimout"
        Me.nudKeepAliveTimout.Value = New Decimal(New Integer() {3000, 0, 0, 0})
        '
        'Label163
        '
        resources.ApplyResources(Me.Label163, "Label163")
        Me.Label163.Name = "Label163"
        '
        'nudLinkDownThreshold
        '
        resources.ApplyResources(Me.nudLinkDownThreshold, "nudLinkDownThreshold")
        Me.nudLinkDownThreshold.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudLinkDownThreshold.Name = "nudLinkDownThreshold"
        Me.nudLinkDownThreshold.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label164
        '
        resources.ApplyResources(Me.Label164, "Label164")
        Me.Label164.Name = "Label164"
        '
        'txtImpinjUsername
        '
        resources.ApplyResources(Me.txtImpinjUsername, "txtImpinjUsername")
        Me.txtImpinjUsername.Name = "txtImpinjUsername"
        '
        'txtImpinjPassword
        '
        resources.ApplyResources(Me.txtImpinjPassword, "txtImpinjPassword")
        Me.txtImpinjPassword.Name = "txtImpinjPassword"
        '
        'Label162
        '
        resources.ApplyResources(Me.Label162, "Label162")
        Me.Label162.Name = "Label162"
        '
        'Label161
        '
        resources.ApplyResources(Me.Label161, "Label161")
        Me.Label161.Name = "Label161"
        '
        'nudRebootAfterErrors
        '
        resources.ApplyResources(Me.nudRebootAfterErrors, "nudRebootAfterErrors")
        Me.nudRebootAfterErrors.Name = "nudRebootAfterErrors"
        '
        'Label160
        '
        resources.ApplyResources(Me.Label160, "Label160")
        Me.Label160.Name = "Label160"
        '
        'nudPower
        '
        resources.ApplyResources(Me.nudPower, "nudPower")
        Me.nudPower.Name = "nudPower"
        '
        'lblPower
        '
        resources.ApplyResources(Me.lblPower, "lblPower")
        Me.lblPower.Name = "lblPower"
        '
        'nuSession
        '
        resources.ApplyResources(Me.nuSession, "nuSession")
        Me.nuSession.Name = "nuSession"
        '
        'cboSearchMode
        '
        Me.cboSearchMode.FormattingEnabled = True
        resources.ApplyResources(Me.cboSearchMode, "cboSearchMode")
        Me.cboSearchMode.Name = "cboSearchMode"
        '
        'Label108
        '
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.Name = "Label108"
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.Name = "Label107"
        '
        'cboReaderMode
        '
        Me.cboReaderMode.FormattingEnabled = True
        resources.ApplyResources(Me.cboReaderMode, "cboReaderMode")
        Me.cboReaderMode.Name = "cboReaderMode"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        '
        'tabTagMaster
        '
        resources.ApplyResources(Me.tabTagMaster, "tabTagMaster")
        Me.tabTagMaster.Controls.Add(Me.txtSecondsBetweenPersonelUpdates)
        Me.tabTagMaster.Controls.Add(Me.Label136)
        Me.tabTagMaster.Controls.Add(Me.lblRFIDUserName)
        Me.tabTagMaster.Controls.Add(Me.txtTMUserName)
        Me.tabTagMaster.Controls.Add(Me.lblRFIDPassword)
        Me.tabTagMaster.Controls.Add(Me.txtTMPassword)
        Me.tabTagMaster.Controls.Add(Me.Label66)
        Me.tabTagMaster.Controls.Add(Me.txtMilliSecondsVendGate)
        Me.tabTagMaster.Controls.Add(Me.llConfigureSettings)
        Me.tabTagMaster.Name = "tabTagMaster"
        Me.tabTagMaster.UseVisualStyleBackColor = True
        '
        'txtSecondsBetweenPersonelUpdates
        '
        resources.ApplyResources(Me.txtSecondsBetweenPersonelUpdates, "txtSecondsBetweenPersonelUpdates")
        Me.txtSecondsBetweenPersonelUpdates.Name = "txtSecondsBetweenPersonelUpdates"
        '
        'Label136
        '
        resources.ApplyResources(Me.Label136, "Label136")
        Me.Label136.Name = "Label136"
        '
        'lblRFIDUserName
        '
        resources.ApplyResources(Me.lblRFIDUserName, "lblRFIDUserName")
        Me.lblRFIDUserName.Name = "lblRFIDUserName"
        '
        'txtTMUserName
        '
        resources.ApplyResources(Me.txtTMUserName, "txtTMUserName")
        Me.txtTMUserName.Name = "txtTMUserName"
        '
        'lblRFIDPassword
        '
        resources.ApplyResources(Me.lblRFIDPassword, "lblRFIDPassword")
        Me.lblRFIDPassword.Name = "lblRFIDPassword"
        '
        'txtTMPassword
        '
        resources.ApplyResources(Me.txtTMPassword, "txtTMPassword")
        Me.txtTMPassword.Name = "txtTMPassword"
        Me.txtTMPassword.UseSystemPasswordChar = True
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'txtMilliSecondsVendGate
        '
        resources.ApplyResources(Me.txtMilliSecondsVendGate, "txtMilliSecondsVendGate")
        Me.txtMilliSecondsVendGate.Name = "txtMilliSecondsVendGate"
        '
        'llConfigureSettings
        '
        resources.ApplyResources(Me.llConfigureSettings, "llConfigureSettings")
        Me.llConfigureSettings.Name = "llConfigureSettings"
        Me.llConfigureSettings.TabStop = True
        '
        'tabAlien
        '
        resources.ApplyResources(Me.tabAlien, "tabAlien")
        Me.tabAlien.Controls.Add(Me.nudPowerAlien)
        Me.tabAlien.Controls.Add(Me.Label94)
        Me.tabAlien.Controls.Add(Me.lblAlienUserName)
        Me.tabAlien.Controls.Add(Me.txtAlienUserName)
        Me.tabAlien.Controls.Add(Me.lblAlienPassword)
        Me.tabAlien.Controls.Add(Me.txtAlienPassword)
        Me.tabAlien.Name = "tabAlien"
        Me.tabAlien.UseVisualStyleBackColor = True
        '
        'nudPowerAlien
        '
        resources.ApplyResources(Me.nudPowerAlien, "nudPowerAlien")
        Me.nudPowerAlien.Name = "nudPowerAlien"
        '
        'Label94
        '
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.Name = "Label94"
        '
        'lblAlienUserName
        '
        resources.ApplyResources(Me.lblAlienUserName, "lblAlienUserName")
        Me.lblAlienUserName.Name = "lblAlienUserName"
        '
        'txtAlienUserName
        '
        resources.ApplyResources(Me.txtAlienUserName, "txtAlienUserName")
        Me.txtAlienUserName.Name = "txtAlienUserName"
        '
        'lblAlienPassword
        '
        resources.ApplyResources(Me.lblAlienPassword, "lblAlienPassword")
        Me.lblAlienPassword.Name = "lblAlienPassword"
        '
        'txtAlienPassword
        '
        resources.ApplyResources(Me.txtAlienPassword, "txtAlienPassword")
        Me.txtAlienPassword.Name = "txtAlienPassword"
        Me.txtAlienPassword.UseSystemPasswordChar = True
        '
        'tabFreedom
        '
        resources.ApplyResources(Me.tabFreedom, "tabFreedom")
        Me.tabFreedom.Controls.Add(Me.chkBoardVersionNew)
        Me.tabFreedom.Controls.Add(Me.txtActivityAllocation)
        Me.tabFreedom.Controls.Add(Me.nudRFIDFreedomBadgeAllocation)
        Me.tabFreedom.Controls.Add(Me.lblActivityAllocation)
        Me.tabFreedom.Controls.Add(Me.Label3)
        Me.tabFreedom.Controls.Add(Me.Label26)
        Me.tabFreedom.Controls.Add(Me.nudRFIDDaysBetweenPurge)
        Me.tabFreedom.Controls.Add(Me.btnTriggerAntenna2Relay)
        Me.tabFreedom.Controls.Add(Me.btnTriggerAntenna1Relay)
        Me.tabFreedom.Controls.Add(Me.btnFreedomResetActivityBuffer)
        Me.tabFreedom.Controls.Add(Me.txtBadgesOnFreedomBoard)
        Me.tabFreedom.Controls.Add(Me.Label132)
        Me.tabFreedom.Controls.Add(Me.Label111)
        Me.tabFreedom.Controls.Add(Me.btnFreedomAccessKey)
        Me.tabFreedom.Name = "tabFreedom"
        Me.tabFreedom.UseVisualStyleBackColor = True
        '
        'chkBoardVersionNew
        '
        resources.ApplyResources(Me.chkBoardVersionNew, "chkBoardVersionNew")
        Me.chkBoardVersionNew.Name = "chkBoardVersionNew"
        Me.chkBoardVersionNew.UseVisualStyleBackColor = True
        '
        'txtActivityAllocation
        '
        resources.ApplyResources(Me.txtActivityAllocation, "txtActivityAllocation")
        Me.txtActivityAllocation.Name = "txtActivityAllocation"
        Me.txtActivityAllocation.ReadOnly = True
        '
        'nudRFIDFreedomBadgeAllocation
        '
        resources.ApplyResources(Me.nudRFIDFreedomBadgeAllocation, "nudRFIDFreedomBadgeAllocation")
        Me.nudRFIDFreedomBadgeAllocation.Maximum = New Decimal(New Integer() {15000, 0, 0, 0})
        Me.nudRFIDFreedomBadgeAllocation.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRFIDFreedomBadgeAllocation.Name = "nudRFIDFreedomBadgeAllocation"
        Me.nudRFIDFreedomBadgeAllocation.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'lblActivityAllocation
        '
        resources.ApplyResources(Me.lblActivityAllocation, "lblActivityAllocation")
        Me.lblActivityAllocation.Name = "lblActivityAllocation"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'nudRFIDDaysBetweenPurge
        '
        resources.ApplyResources(Me.nudRFIDDaysBetweenPurge, "nudRFIDDaysBetweenPurge")
        Me.nudRFIDDaysBetweenPurge.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudRFIDDaysBetweenPurge.Name = "nudRFIDDaysBetweenPurge"
        Me.nudRFIDDaysBetweenPurge.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'btnTriggerAntenna2Relay
        '
        resources.ApplyResources(Me.btnTriggerAntenna2Relay, "btnTriggerAntenna2Relay")
        Me.btnTriggerAntenna2Relay.Name = "btnTriggerAntenna2Relay"
        Me.btnTriggerAntenna2Relay.UseVisualStyleBackColor = True
        '
        'btnTriggerAntenna1Relay
        '
        resources.ApplyResources(Me.btnTriggerAntenna1Relay, "btnTriggerAntenna1Relay")
        Me.btnTriggerAntenna1Relay.Name = "btnTriggerAntenna1Relay"
        Me.btnTriggerAntenna1Relay.UseVisualStyleBackColor = True
        '
        'btnFreedomResetActivityBuffer
        '
        Me.btnFreedomResetActivityBuffer.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnFreedomResetActivityBuffer, "btnFreedomResetActivityBuffer")
        Me.btnFreedomResetActivityBuffer.Name = "btnFreedomResetActivityBuffer"
        Me.btnFreedomResetActivityBuffer.UseVisualStyleBackColor = False
        '
        'txtBadgesOnFreedomBoard
        '
        resources.ApplyResources(Me.txtBadgesOnFreedomBoard, "txtBadgesOnFreedomBoard")
        Me.txtBadgesOnFreedomBoard.Name = "txtBadgesOnFreedomBoard"
        Me.txtBadgesOnFreedomBoard.ReadOnly = True
        '
        'Label132
        '
        resources.ApplyResources(Me.Label132, "Label132")
        Me.Label132.Name = "Label132"
        '
        'Label111
        '
        resources.ApplyResources(Me.Label111, "Label111")
        Me.Label111.Name = "Label111"
        '
        'btnFreedomAccessKey
        '
        Me.btnFreedomAccessKey.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnFreedomAccessKey, "btnFreedomAccessKey")
        Me.btnFreedomAccessKey.Name = "btnFreedomAccessKey"
        Me.btnFreedomAccessKey.UseVisualStyleBackColor = False
        '
        'tmrUpdateRFIDdisplay
        '
        Me.tmrUpdateRFIDdisplay.Interval = 1000
        '
        'frmRFIDReaders
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tcRFID)
        Me.Name = "frmRFIDReaders"
        Me.tcRFID.ResumeLayout(False)
        Me.tabRFIDSettings.ResumeLayout(False)
        Me.tabRFIDSettings.PerformLayout()
        Me.gbAntennaPorts.ResumeLayout(False)
        Me.gbAntennaPorts.PerformLayout()
        CType(Me.picRFIDIsConnecting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabImpinj.ResumeLayout(False)
        Me.tabImpinj.PerformLayout()
        CType(Me.nudKeepAliveTimout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLinkDownThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRebootAfterErrors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuSession, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTagMaster.ResumeLayout(False)
        Me.tabTagMaster.PerformLayout()
        Me.tabAlien.ResumeLayout(False)
        Me.tabAlien.PerformLayout()
        CType(Me.nudPowerAlien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFreedom.ResumeLayout(False)
        Me.tabFreedom.PerformLayout()
        CType(Me.nudRFIDFreedomBadgeAllocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRFIDDaysBetweenPurge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tcRFID As TabControl
    Friend WithEvents tabRFIDSettings As TabPage
    Friend WithEvents txtRFIDWaitToSendAlert As TextBox
    Friend WithEvents lblWaitToSendAlert As Label
    Friend WithEvents txtTagCollectionIntervalMS As TextBox
    Friend WithEvents lblTagCollectionInterval As Label
    Friend WithEvents chkSingleTagMode As CheckBox
    Friend WithEvents chkRFIDKnownBadges As CheckBox
    Friend WithEvents gbAntennaPorts As GroupBox
    Friend WithEvents chkAntenna4 As CheckBox
    Friend WithEvents chkAntenna3 As CheckBox
    Friend WithEvents chkAntenna2 As CheckBox
    Friend WithEvents chkAntenna1 As CheckBox
    Friend WithEvents tcReaderSettings As TabControl
    Friend WithEvents picRFIDIsConnecting As PictureBox
    Friend WithEvents btnConnect As Button
    Friend WithEvents lblConnectionMode As Label
    Friend WithEvents cboReaderInterface As ComboBox
    Friend WithEvents lblRFIDReaderName As Label
    Friend WithEvents cboRFIDReaderTypes As ComboBox
    Friend WithEvents lblRFIDTCPIPCOM As Label
    Friend WithEvents txtRFIDReaderPort As TextBox
    Friend WithEvents txtRFIDReaderIP As TextBox
    Friend WithEvents lblTCPIPPortBaudRate As Label
    Friend WithEvents txtRFIDName As TextBox
    Friend WithEvents lblRFIDReaderType As Label
    Friend WithEvents tabImpinj As TabPage
    Friend WithEvents chkQueryMode As CheckBox
    Friend WithEvents nudKeepAliveTimout As NumericUpDown
    Friend WithEvents Label163 As Label
    Friend WithEvents nudLinkDownThreshold As NumericUpDown
    Friend WithEvents Label164 As Label
    Friend WithEvents txtImpinjUsername As TextBox
    Friend WithEvents txtImpinjPassword As TextBox
    Friend WithEvents Label162 As Label
    Friend WithEvents Label161 As Label
    Friend WithEvents nudRebootAfterErrors As NumericUpDown
    Friend WithEvents Label160 As Label
    Friend WithEvents nudPower As NumericUpDown
    Friend WithEvents lblPower As Label
    Friend WithEvents nuSession As NumericUpDown
    Friend WithEvents cboSearchMode As ComboBox
    Friend WithEvents Label108 As Label
    Friend WithEvents Label107 As Label
    Friend WithEvents cboReaderMode As ComboBox
    Friend WithEvents Label106 As Label
    Friend WithEvents tabTagMaster As TabPage
    Friend WithEvents txtSecondsBetweenPersonelUpdates As TextBox
    Friend WithEvents Label136 As Label
    Friend WithEvents lblRFIDUserName As Label
    Friend WithEvents txtTMUserName As TextBox
    Friend WithEvents lblRFIDPassword As Label
    Friend WithEvents txtTMPassword As TextBox
    Friend WithEvents Label66 As Label
    Friend WithEvents txtMilliSecondsVendGate As TextBox
    Friend WithEvents llConfigureSettings As LinkLabel
    Friend WithEvents tabAlien As TabPage
    Friend WithEvents nudPowerAlien As NumericUpDown
    Friend WithEvents Label94 As Label
    Friend WithEvents lblAlienUserName As Label
    Friend WithEvents txtAlienUserName As TextBox
    Friend WithEvents lblAlienPassword As Label
    Friend WithEvents txtAlienPassword As TextBox
    Friend WithEvents tabFreedom As TabPage
    Friend WithEvents chkBoardVersionNew As CheckBox
    Friend WithEvents txtActivityAllocation As TextBox
    Friend WithEvents nudRFIDFreedomBadgeAllocation As NumericUpDown
    Friend WithEvents lblActivityAllocation As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents nudRFIDDaysBetweenPurge As NumericUpDown
    Friend WithEvents btnTriggerAntenna2Relay As Button
    Friend WithEvents btnTriggerAntenna1Relay As Button
    Friend WithEvents btnFreedomResetActivityBuffer As Button
    Friend WithEvents txtBadgesOnFreedomBoard As TextBox
    Friend WithEvents Label132 As Label
    Friend WithEvents Label111 As Label
    Friend WithEvents btnFreedomAccessKey As Button
    Friend WithEvents lblRFIDStatus As Label
    Friend WithEvents tmrUpdateRFIDdisplay As Timer
End Class
