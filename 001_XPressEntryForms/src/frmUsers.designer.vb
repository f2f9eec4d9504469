Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUsers
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsers))
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.spltUsersInfo = New System.Windows.Forms.SplitContainer()
        Me.lblUserLastFormFieldResponse = New System.Windows.Forms.Label()
        Me.lblUserLastSeenReader = New System.Windows.Forms.Label()
        Me.dtpUserEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpUserStartDate = New System.Windows.Forms.DateTimePicker()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.pnlUserLogin = New System.Windows.Forms.Panel()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.cboUserClientSettings = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLogin = New System.Windows.Forms.TextBox()
        Me.btnChangePassword = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtPassword2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MonthCalendarSelector = New System.Windows.Forms.MonthCalendar()
        Me.chkUserIsHost = New System.Windows.Forms.CheckBox()
        Me.grbUserWatchList = New System.Windows.Forms.GroupBox()
        Me.cboUserWatchList = New System.Windows.Forms.ComboBox()
        Me.chkUserIsVisitor = New System.Windows.Forms.CheckBox()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.tabUserImageAndFP = New System.Windows.Forms.TabControl()
        Me.tabUserFace = New System.Windows.Forms.TabPage()
        Me.txtDataCopy = New System.Windows.Forms.TextBox()
        Me.btnPicChange = New System.Windows.Forms.Button()
        Me.btnPicCrop = New System.Windows.Forms.Button()
        Me.btnPicDelete = New System.Windows.Forms.Button()
        Me.picEmp = New System.Windows.Forms.PictureBox()
        Me.pnlImageCapture = New System.Windows.Forms.Panel()
        Me.picVideoPreview = New System.Windows.Forms.PictureBox()
        Me.btnCapture = New System.Windows.Forms.Button()
        Me.tabUserFinger = New System.Windows.Forms.TabPage()
        Me.txtFp1ID = New System.Windows.Forms.TextBox()
        Me.btnDeleteFp = New System.Windows.Forms.Button()
        Me.btnNextFP = New System.Windows.Forms.Button()
        Me.btnPrevFP = New System.Windows.Forms.Button()
        Me.btnVerify = New System.Windows.Forms.Button()
        Me.btnEnroll = New System.Windows.Forms.Button()
        Me.picFP1 = New System.Windows.Forms.PictureBox()
        Me.lblUserCurrentZoneTimestamp = New System.Windows.Forms.Label()
        Me.lblUserCurrentZoneLabel = New System.Windows.Forms.Label()
        Me.cboCurrentZone = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.txtMI = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEmployeeID = New System.Windows.Forms.TextBox()
        Me.cboRoles = New System.Windows.Forms.ComboBox()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.cboCompanies = New System.Windows.Forms.ComboBox()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblUserRole = New System.Windows.Forms.Label()
        Me.pnlUserBadges = New System.Windows.Forms.Panel()
        Me.dgvBadges = New System.Windows.Forms.DataGridView()
        Me.colExternalID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRowId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBadges = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBDF1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBDF2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBDF3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colActivatedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExpiredDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPinExempt = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colPIN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvalid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBattery = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFacilityCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBadgeType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.pnlBadges = New System.Windows.Forms.Panel()
        Me.lblUserBadgeCount = New System.Windows.Forms.Label()
        Me.btnPrintBadge = New System.Windows.Forms.Button()
        Me.btnAddUserBadge = New System.Windows.Forms.Button()
        Me.btnViewEmpHistory = New System.Windows.Forms.Button()
        Me.btnRemoveUserBadge = New System.Windows.Forms.Button()
        Me.pnlNewUserBadge = New System.Windows.Forms.Panel()
        Me.nudNewBadgeFacilityCode = New System.Windows.Forms.NumericUpDown()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.cboBadgeTypes = New System.Windows.Forms.ComboBox()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.chkEnableExpirationDate = New System.Windows.Forms.CheckBox()
        Me.dtpExpDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpActDate = New System.Windows.Forms.DateTimePicker()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.txtNewUserBadgeNo = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlUsers = New System.Windows.Forms.Panel()
        Me.tabUserData = New System.Windows.Forms.TabControl()
        Me.tabUserEdit = New System.Windows.Forms.TabPage()
        Me.tabUserPermissions = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.dgvUsersTimezones = New System.Windows.Forms.DataGridView()
        Me.TimezoneName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Start = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EndTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Tue = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Wed = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Th = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Fri = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Sat = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Sun = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TimezoneUserID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimezoneID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.btnRemoveUserFromTimezone = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.dgvUsersZones = New System.Windows.Forms.DataGridView()
        Me.dgvColZoneName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZoneID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.btnRemoveUserFromZone = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lstUserGroups = New System.Windows.Forms.ListBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.btnRemoveUserFromGroup = New System.Windows.Forms.Button()
        Me.tblUserPermissionButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAllowUsertoTimezone = New System.Windows.Forms.Button()
        Me.cboUserTimezone = New System.Windows.Forms.ComboBox()
        Me.btnAddUserGroup = New System.Windows.Forms.Button()
        Me.cboUserGroup = New System.Windows.Forms.ComboBox()
        Me.btnAddUserToZone = New System.Windows.Forms.Button()
        Me.cboUserZone = New System.Windows.Forms.ComboBox()
        Me.btnShowAllUserZones = New System.Windows.Forms.Button()
        Me.tabUserContactInfo = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkUserAlertsOnMuster = New System.Windows.Forms.CheckBox()
        Me.chkUserAlertsOnPanic = New System.Windows.Forms.CheckBox()
        Me.chkUserAlertsOnDataManager = New System.Windows.Forms.CheckBox()
        Me.chkUserAlertsOnRFID = New System.Windows.Forms.CheckBox()
        Me.lblEmpHostName = New System.Windows.Forms.Label()
        Me.txtEmpHostName = New System.Windows.Forms.TextBox()
        Me.txtEmpState = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtEmpAddress2 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.txtEmpCellPhone = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.txtEmpZipcode = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtEmpCity = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtEmpAddress1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEmpPhone = New System.Windows.Forms.TextBox()
        Me.txtEmpEmail = New System.Windows.Forms.TextBox()
        Me.tabUserDefinedFields = New System.Windows.Forms.TabPage()
        Me.monthCalUserUDF = New System.Windows.Forms.MonthCalendar()
        Me.flpUDF = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.btnImportExcelUsers = New System.Windows.Forms.Button()
        Me.tabNTIDs = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvUserNTIDs = New System.Windows.Forms.DataGridView()
        Me.colNTID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colApplicationID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNTIDid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnUserNTIDAddCurrent = New System.Windows.Forms.Button()
        Me.btnUserNTIDDelete = New System.Windows.Forms.Button()
        Me.btnUserNTIDLookupUser = New System.Windows.Forms.Button()
        Me.cmdEmpImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CaptureNewImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectExistingImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsClearPrintSettings = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearPrintSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetPrinterSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.spltUsersInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spltUsersInfo.Panel1.SuspendLayout()
        Me.spltUsersInfo.Panel2.SuspendLayout()
        Me.spltUsersInfo.SuspendLayout()
        Me.pnlUserLogin.SuspendLayout()
        Me.grbUserWatchList.SuspendLayout()
        Me.tabUserImageAndFP.SuspendLayout()
        Me.tabUserFace.SuspendLayout()
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlImageCapture.SuspendLayout()
        CType(Me.picVideoPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUserFinger.SuspendLayout()
        CType(Me.picFP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUserBadges.SuspendLayout()
        CType(Me.dgvBadges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBadges.SuspendLayout()
        Me.pnlNewUserBadge.SuspendLayout()
        CType(Me.nudNewBadgeFacilityCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUsers.SuspendLayout()
        Me.tabUserData.SuspendLayout()
        Me.tabUserEdit.SuspendLayout()
        Me.tabUserPermissions.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.dgvUsersTimezones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.dgvUsersZones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel11.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.tblUserPermissionButtons.SuspendLayout()
        Me.tabUserContactInfo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabUserDefinedFields.SuspendLayout()
        Me.tabNTIDs.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvUserNTIDs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.cmdEmpImage.SuspendLayout()
        Me.cmsClearPrintSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'spltUsersInfo
        '
        resources.ApplyResources(Me.spltUsersInfo, "spltUsersInfo")
        Me.spltUsersInfo.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.spltUsersInfo.Name = "spltUsersInfo"
        '
        'spltUsersInfo.Panel1
        '
        resources.ApplyResources(Me.spltUsersInfo.Panel1, "spltUsersInfo.Panel1")
        Me.spltUsersInfo.Panel1.Controls.Add(Me.lblUserLastFormFieldResponse)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.lblUserLastSeenReader)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.dtpUserEndDate)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.dtpUserStartDate)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.Label151)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.Label152)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.pnlUserLogin)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.MonthCalendarSelector)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.chkUserIsHost)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.grbUserWatchList)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.chkUserIsVisitor)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.lblFirstName)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.tabUserImageAndFP)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.lblUserCurrentZoneTimestamp)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.lblUserCurrentZoneLabel)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.cboCurrentZone)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.Label35)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.txtFirstName)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.txtMI)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.Label5)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.txtEmployeeID)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.cboRoles)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.txtLastName)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.cboCompanies)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.lblLastName)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.Label4)
        Me.spltUsersInfo.Panel1.Controls.Add(Me.lblUserRole)
        Me.spltUsersInfo.Panel1.Tag = "DONTDISABLE"
        '
        'spltUsersInfo.Panel2
        '
        Me.spltUsersInfo.Panel2.Controls.Add(Me.pnlUserBadges)
        Me.spltUsersInfo.Panel2.Controls.Add(Me.pnlNewUserBadge)
        Me.spltUsersInfo.Tag = "DONTDISABLE"
        '
        'lblUserLastFormFieldResponse
        '
        resources.ApplyResources(Me.lblUserLastFormFieldResponse, "lblUserLastFormFieldResponse")
        Me.lblUserLastFormFieldResponse.Name = "lblUserLastFormFieldResponse"
        '
        'lblUserLastSeenReader
        '
        resources.ApplyResources(Me.lblUserLastSeenReader, "lblUserLastSeenReader")
        Me.lblUserLastSeenReader.Name = "lblUserLastSeenReader"
        '
        'dtpUserEndDate
        '
        resources.ApplyResources(Me.dtpUserEndDate, "dtpUserEndDate")
        Me.dtpUserEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUserEndDate.Name = "dtpUserEndDate"
        Me.dtpUserEndDate.ShowCheckBox = True
        '
        'dtpUserStartDate
        '
        resources.ApplyResources(Me.dtpUserStartDate, "dtpUserStartDate")
        Me.dtpUserStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUserStartDate.Name = "dtpUserStartDate"
        Me.dtpUserStartDate.ShowCheckBox = True
        '
        'Label151
        '
        resources.ApplyResources(Me.Label151, "Label151")
        Me.Label151.Name = "Label151"
        '
        'Label152
        '
        resources.ApplyResources(Me.Label152, "Label152")
        Me.Label152.Name = "Label152"
        '
        'pnlUserLogin
        '
        Me.pnlUserLogin.Controls.Add(Me.Label96)
        Me.pnlUserLogin.Controls.Add(Me.cboUserClientSettings)
        Me.pnlUserLogin.Controls.Add(Me.Label3)
        Me.pnlUserLogin.Controls.Add(Me.txtLogin)
        Me.pnlUserLogin.Controls.Add(Me.btnChangePassword)
        Me.pnlUserLogin.Controls.Add(Me.txtPassword)
        Me.pnlUserLogin.Controls.Add(Me.txtPassword2)
        Me.pnlUserLogin.Controls.Add(Me.Label6)
        Me.pnlUserLogin.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.pnlUserLogin, "pnlUserLogin")
        Me.pnlUserLogin.Name = "pnlUserLogin"
        '
        'Label96
        '
        resources.ApplyResources(Me.Label96, "Label96")
        Me.Label96.Name = "Label96"
        '
        'cboUserClientSettings
        '
        Me.cboUserClientSettings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserClientSettings.FormattingEnabled = True
        resources.ApplyResources(Me.cboUserClientSettings, "cboUserClientSettings")
        Me.cboUserClientSettings.Name = "cboUserClientSettings"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtLogin
        '
        resources.ApplyResources(Me.txtLogin, "txtLogin")
        Me.txtLogin.Name = "txtLogin"
        '
        'btnChangePassword
        '
        Me.btnChangePassword.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnChangePassword, "btnChangePassword")
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.UseVisualStyleBackColor = False
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        '
        'txtPassword2
        '
        resources.ApplyResources(Me.txtPassword2, "txtPassword2")
        Me.txtPassword2.Name = "txtPassword2"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'MonthCalendarSelector
        '
        resources.ApplyResources(Me.MonthCalendarSelector, "MonthCalendarSelector")
        Me.MonthCalendarSelector.Name = "MonthCalendarSelector"
        '
        'chkUserIsHost
        '
        resources.ApplyResources(Me.chkUserIsHost, "chkUserIsHost")
        Me.chkUserIsHost.Name = "chkUserIsHost"
        Me.chkUserIsHost.UseVisualStyleBackColor = True
        '
        'grbUserWatchList
        '
        Me.grbUserWatchList.Controls.Add(Me.cboUserWatchList)
        resources.ApplyResources(Me.grbUserWatchList, "grbUserWatchList")
        Me.grbUserWatchList.Name = "grbUserWatchList"
        Me.grbUserWatchList.TabStop = False
        '
        'cboUserWatchList
        '
        Me.cboUserWatchList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserWatchList.FormattingEnabled = True
        resources.ApplyResources(Me.cboUserWatchList, "cboUserWatchList")
        Me.cboUserWatchList.Name = "cboUserWatchList"
        Me.cboUserWatchList.Sorted = True
        '
        'chkUserIsVisitor
        '
        resources.ApplyResources(Me.chkUserIsVisitor, "chkUserIsVisitor")
        Me.chkUserIsVisitor.Name = "chkUserIsVisitor"
        Me.chkUserIsVisitor.UseVisualStyleBackColor = True
        '
        'lblFirstName
        '
        resources.ApplyResources(Me.lblFirstName, "lblFirstName")
        Me.lblFirstName.Name = "lblFirstName"
        '
        'tabUserImageAndFP
        '
        Me.tabUserImageAndFP.Controls.Add(Me.tabUserFace)
        Me.tabUserImageAndFP.Controls.Add(Me.tabUserFinger)
        resources.ApplyResources(Me.tabUserImageAndFP, "tabUserImageAndFP")
        Me.tabUserImageAndFP.Name = "tabUserImageAndFP"
        Me.tabUserImageAndFP.SelectedIndex = 0
        Me.tabUserImageAndFP.Tag = "DONTDISABLE"
        '
        'tabUserFace
        '
        Me.tabUserFace.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tabUserFace.Controls.Add(Me.txtDataCopy)
        Me.tabUserFace.Controls.Add(Me.btnPicChange)
        Me.tabUserFace.Controls.Add(Me.btnPicCrop)
        Me.tabUserFace.Controls.Add(Me.btnPicDelete)
        Me.tabUserFace.Controls.Add(Me.picEmp)
        Me.tabUserFace.Controls.Add(Me.pnlImageCapture)
        resources.ApplyResources(Me.tabUserFace, "tabUserFace")
        Me.tabUserFace.Name = "tabUserFace"
        '
        'txtDataCopy
        '
        resources.ApplyResources(Me.txtDataCopy, "txtDataCopy")
        Me.txtDataCopy.Name = "txtDataCopy"
        Me.txtDataCopy.ReadOnly = True
        '
        'btnPicChange
        '
        resources.ApplyResources(Me.btnPicChange, "btnPicChange")
        Me.btnPicChange.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPicChange.Name = "btnPicChange"
        Me.btnPicChange.UseVisualStyleBackColor = False
        '
        'btnPicCrop
        '
        resources.ApplyResources(Me.btnPicCrop, "btnPicCrop")
        Me.btnPicCrop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPicCrop.Name = "btnPicCrop"
        Me.btnPicCrop.UseVisualStyleBackColor = False
        '
        'btnPicDelete
        '
        resources.ApplyResources(Me.btnPicDelete, "btnPicDelete")
        Me.btnPicDelete.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPicDelete.Name = "btnPicDelete"
        Me.btnPicDelete.UseVisualStyleBackColor = False
        '
        'picEmp
        '
        resources.ApplyResources(Me.picEmp, "picEmp")
        Me.picEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picEmp.Name = "picEmp"
        Me.picEmp.TabStop = False
        '
        'pnlImageCapture
        '
        resources.ApplyResources(Me.pnlImageCapture, "pnlImageCapture")
        Me.pnlImageCapture.Controls.Add(Me.picVideoPreview)
        Me.pnlImageCapture.Controls.Add(Me.btnCapture)
        Me.pnlImageCapture.Name = "pnlImageCapture"
        '
        'picVideoPreview
        '
        resources.ApplyResources(Me.picVideoPreview, "picVideoPreview")
        Me.picVideoPreview.Name = "picVideoPreview"
        Me.picVideoPreview.TabStop = False
        '
        'btnCapture
        '
        Me.btnCapture.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnCapture, "btnCapture")
        Me.btnCapture.Name = "btnCapture"
        Me.btnCapture.UseVisualStyleBackColor = False
        '
        'tabUserFinger
        '
        Me.tabUserFinger.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tabUserFinger.Controls.Add(Me.txtFp1ID)
        Me.tabUserFinger.Controls.Add(Me.btnDeleteFp)
        Me.tabUserFinger.Controls.Add(Me.btnNextFP)
        Me.tabUserFinger.Controls.Add(Me.btnPrevFP)
        Me.tabUserFinger.Controls.Add(Me.btnVerify)
        Me.tabUserFinger.Controls.Add(Me.btnEnroll)
        Me.tabUserFinger.Controls.Add(Me.picFP1)
        resources.ApplyResources(Me.tabUserFinger, "tabUserFinger")
        Me.tabUserFinger.Name = "tabUserFinger"
        '
        'txtFp1ID
        '
        resources.ApplyResources(Me.txtFp1ID, "txtFp1ID")
        Me.txtFp1ID.Name = "txtFp1ID"
        '
        'btnDeleteFp
        '
        Me.btnDeleteFp.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnDeleteFp, "btnDeleteFp")
        Me.btnDeleteFp.Name = "btnDeleteFp"
        Me.btnDeleteFp.UseVisualStyleBackColor = False
        '
        'btnNextFP
        '
        Me.btnNextFP.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnNextFP, "btnNextFP")
        Me.btnNextFP.Name = "btnNextFP"
        Me.btnNextFP.Tag = "DONTDISABLE"
        Me.btnNextFP.UseVisualStyleBackColor = False
        '
        'btnPrevFP
        '
        Me.btnPrevFP.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnPrevFP, "btnPrevFP")
        Me.btnPrevFP.Name = "btnPrevFP"
        Me.btnPrevFP.Tag = "DONTDISABLE"
        Me.btnPrevFP.UseVisualStyleBackColor = False
        '
        'btnVerify
        '
        Me.btnVerify.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnVerify, "btnVerify")
        Me.btnVerify.Name = "btnVerify"
        Me.btnVerify.UseVisualStyleBackColor = False
        '
        'btnEnroll
        '
        Me.btnEnroll.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnEnroll, "btnEnroll")
        Me.btnEnroll.Name = "btnEnroll"
        Me.btnEnroll.UseVisualStyleBackColor = False
        '
        'picFP1
        '
        resources.ApplyResources(Me.picFP1, "picFP1")
        Me.picFP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picFP1.Name = "picFP1"
        Me.picFP1.TabStop = False
        '
        'lblUserCurrentZoneTimestamp
        '
        resources.ApplyResources(Me.lblUserCurrentZoneTimestamp, "lblUserCurrentZoneTimestamp")
        Me.lblUserCurrentZoneTimestamp.Name = "lblUserCurrentZoneTimestamp"
        '
        'lblUserCurrentZoneLabel
        '
        resources.ApplyResources(Me.lblUserCurrentZoneLabel, "lblUserCurrentZoneLabel")
        Me.lblUserCurrentZoneLabel.Name = "lblUserCurrentZoneLabel"
        '
        'cboCurrentZone
        '
        Me.cboCurrentZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrentZone.FormattingEnabled = True
        resources.ApplyResources(Me.cboCurrentZone, "cboCurrentZone")
        Me.cboCurrentZone.Name = "cboCurrentZone"
        Me.cboCurrentZone.Sorted = True
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'txtFirstName
        '
        resources.ApplyResources(Me.txtFirstName, "txtFirstName")
        Me.txtFirstName.Name = "txtFirstName"
        '
        'txtMI
        '
        resources.ApplyResources(Me.txtMI, "txtMI")
        Me.txtMI.Name = "txtMI"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtEmployeeID
        '
        resources.ApplyResources(Me.txtEmployeeID, "txtEmployeeID")
        Me.txtEmployeeID.Name = "txtEmployeeID"
        '
        'cboRoles
        '
        Me.cboRoles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoles.FormattingEnabled = True
        resources.ApplyResources(Me.cboRoles, "cboRoles")
        Me.cboRoles.Name = "cboRoles"
        Me.cboRoles.Sorted = True
        '
        'txtLastName
        '
        resources.ApplyResources(Me.txtLastName, "txtLastName")
        Me.txtLastName.Name = "txtLastName"
        '
        'cboCompanies
        '
        Me.cboCompanies.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompanies.FormattingEnabled = True
        resources.ApplyResources(Me.cboCompanies, "cboCompanies")
        Me.cboCompanies.Name = "cboCompanies"
        Me.cboCompanies.Sorted = True
        '
        'lblLastName
        '
        resources.ApplyResources(Me.lblLastName, "lblLastName")
        Me.lblLastName.Name = "lblLastName"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblUserRole
        '
        resources.ApplyResources(Me.lblUserRole, "lblUserRole")
        Me.lblUserRole.Name = "lblUserRole"
        '
        'pnlUserBadges
        '
        resources.ApplyResources(Me.pnlUserBadges, "pnlUserBadges")
        Me.pnlUserBadges.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUserBadges.Controls.Add(Me.dgvBadges)
        Me.pnlUserBadges.Controls.Add(Me.pnlBadges)
        Me.pnlUserBadges.Name = "pnlUserBadges"
        '
        'dgvBadges
        '
        Me.dgvBadges.AllowUserToAddRows = False
        Me.dgvBadges.AllowUserToDeleteRows = False
        Me.dgvBadges.AllowUserToOrderColumns = True
        Me.dgvBadges.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBadges.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvBadges.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBadges.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colExternalID, Me.colRowId, Me.colBadges, Me.colBDF1, Me.colBDF2, Me.colBDF3, Me.colActivatedDate, Me.colExpiredDate, Me.colPinExempt, Me.colPIN, Me.colInvalid, Me.colBattery, Me.colFacilityCode, Me.colBadgeType})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvBadges.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.dgvBadges, "dgvBadges")
        Me.dgvBadges.Name = "dgvBadges"
        Me.dgvBadges.ShowCellErrors = False
        Me.dgvBadges.ShowRowErrors = False
        '
        'colExternalID
        '
        resources.ApplyResources(Me.colExternalID, "colExternalID")
        Me.colExternalID.Name = "colExternalID"
        Me.colExternalID.ReadOnly = True
        '
        'colRowId
        '
        resources.ApplyResources(Me.colRowId, "colRowId")
        Me.colRowId.Name = "colRowId"
        '
        'colBadges
        '
        Me.colBadges.FillWeight = 80.0!
        resources.ApplyResources(Me.colBadges, "colBadges")
        Me.colBadges.Name = "colBadges"
        '
        'colBDF1
        '
        resources.ApplyResources(Me.colBDF1, "colBDF1")
        Me.colBDF1.Name = "colBDF1"
        '
        'colBDF2
        '
        resources.ApplyResources(Me.colBDF2, "colBDF2")
        Me.colBDF2.Name = "colBDF2"
        '
        'colBDF3
        '
        resources.ApplyResources(Me.colBDF3, "colBDF3")
        Me.colBDF3.Name = "colBDF3"
        '
        'colActivatedDate
        '
        Me.colActivatedDate.FillWeight = 80.0!
        resources.ApplyResources(Me.colActivatedDate, "colActivatedDate")
        Me.colActivatedDate.Name = "colActivatedDate"
        '
        'colExpiredDate
        '
        Me.colExpiredDate.FillWeight = 80.0!
        resources.ApplyResources(Me.colExpiredDate, "colExpiredDate")
        Me.colExpiredDate.Name = "colExpiredDate"
        '
        'colPinExempt
        '
        resources.ApplyResources(Me.colPinExempt, "colPinExempt")
        Me.colPinExempt.Name = "colPinExempt"
        '
        'colPIN
        '
        resources.ApplyResources(Me.colPIN, "colPIN")
        Me.colPIN.Name = "colPIN"
        '
        'colInvalid
        '
        Me.colInvalid.FillWeight = 80.0!
        resources.ApplyResources(Me.colInvalid, "colInvalid")
        Me.colInvalid.Name = "colInvalid"
        '
        'colBattery
        '
        resources.ApplyResources(Me.colBattery, "colBattery")
        Me.colBattery.Name = "colBattery"
        Me.colBattery.ReadOnly = True
        '
        'colFacilityCode
        '
        Me.colFacilityCode.FillWeight = 80.0!
        resources.ApplyResources(Me.colFacilityCode, "colFacilityCode")
        Me.colFacilityCode.Name = "colFacilityCode"
        '
        'colBadgeType
        '
        Me.colBadgeType.FillWeight = 80.0!
        resources.ApplyResources(Me.colBadgeType, "colBadgeType")
        Me.colBadgeType.Name = "colBadgeType"
        Me.colBadgeType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colBadgeType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'pnlBadges
        '
        Me.pnlBadges.Controls.Add(Me.lblUserBadgeCount)
        Me.pnlBadges.Controls.Add(Me.btnPrintBadge)
        Me.pnlBadges.Controls.Add(Me.btnAddUserBadge)
        Me.pnlBadges.Controls.Add(Me.btnViewEmpHistory)
        Me.pnlBadges.Controls.Add(Me.btnRemoveUserBadge)
        resources.ApplyResources(Me.pnlBadges, "pnlBadges")
        Me.pnlBadges.Name = "pnlBadges"
        '
        'lblUserBadgeCount
        '
        resources.ApplyResources(Me.lblUserBadgeCount, "lblUserBadgeCount")
        Me.lblUserBadgeCount.Name = "lblUserBadgeCount"
        '
        'btnPrintBadge
        '
        resources.ApplyResources(Me.btnPrintBadge, "btnPrintBadge")
        Me.btnPrintBadge.Name = "btnPrintBadge"
        Me.btnPrintBadge.Tag = "DONTDISABLE"
        Me.btnPrintBadge.UseVisualStyleBackColor = True
        '
        'btnAddUserBadge
        '
        resources.ApplyResources(Me.btnAddUserBadge, "btnAddUserBadge")
        Me.btnAddUserBadge.Name = "btnAddUserBadge"
        Me.btnAddUserBadge.UseVisualStyleBackColor = True
        '
        'btnViewEmpHistory
        '
        resources.ApplyResources(Me.btnViewEmpHistory, "btnViewEmpHistory")
        Me.btnViewEmpHistory.Name = "btnViewEmpHistory"
        Me.btnViewEmpHistory.Tag = "DONTDISABLE"
        Me.btnViewEmpHistory.UseVisualStyleBackColor = True
        '
        'btnRemoveUserBadge
        '
        resources.ApplyResources(Me.btnRemoveUserBadge, "btnRemoveUserBadge")
        Me.btnRemoveUserBadge.Name = "btnRemoveUserBadge"
        Me.btnRemoveUserBadge.UseVisualStyleBackColor = True
        '
        'pnlNewUserBadge
        '
        Me.pnlNewUserBadge.Controls.Add(Me.nudNewBadgeFacilityCode)
        Me.pnlNewUserBadge.Controls.Add(Me.Label130)
        Me.pnlNewUserBadge.Controls.Add(Me.cboBadgeTypes)
        Me.pnlNewUserBadge.Controls.Add(Me.Label148)
        Me.pnlNewUserBadge.Controls.Add(Me.chkEnableExpirationDate)
        Me.pnlNewUserBadge.Controls.Add(Me.dtpExpDate)
        Me.pnlNewUserBadge.Controls.Add(Me.dtpActDate)
        Me.pnlNewUserBadge.Controls.Add(Me.Label149)
        Me.pnlNewUserBadge.Controls.Add(Me.Label150)
        Me.pnlNewUserBadge.Controls.Add(Me.txtNewUserBadgeNo)
        Me.pnlNewUserBadge.Controls.Add(Me.Label16)
        resources.ApplyResources(Me.pnlNewUserBadge, "pnlNewUserBadge")
        Me.pnlNewUserBadge.Name = "pnlNewUserBadge"
        '
        'nudNewBadgeFacilityCode
        '
        resources.ApplyResources(Me.nudNewBadgeFacilityCode, "nudNewBadgeFacilityCode")
        Me.nudNewBadgeFacilityCode.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudNewBadgeFacilityCode.Name = "nudNewBadgeFacilityCode"
        Me.nudNewBadgeFacilityCode.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label130
        '
        resources.ApplyResources(Me.Label130, "Label130")
        Me.Label130.Name = "Label130"
        '
        'cboBadgeTypes
        '
        Me.cboBadgeTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboBadgeTypes, "cboBadgeTypes")
        Me.cboBadgeTypes.FormattingEnabled = True
        Me.cboBadgeTypes.Name = "cboBadgeTypes"
        '
        'Label148
        '
        resources.ApplyResources(Me.Label148, "Label148")
        Me.Label148.Name = "Label148"
        '
        'chkEnableExpirationDate
        '
        resources.ApplyResources(Me.chkEnableExpirationDate, "chkEnableExpirationDate")
        Me.chkEnableExpirationDate.Name = "chkEnableExpirationDate"
        Me.chkEnableExpirationDate.UseVisualStyleBackColor = True
        '
        'dtpExpDate
        '
        resources.ApplyResources(Me.dtpExpDate, "dtpExpDate")
        Me.dtpExpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpDate.Name = "dtpExpDate"
        '
        'dtpActDate
        '
        resources.ApplyResources(Me.dtpActDate, "dtpActDate")
        Me.dtpActDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpActDate.Name = "dtpActDate"
        '
        'Label149
        '
        resources.ApplyResources(Me.Label149, "Label149")
        Me.Label149.Name = "Label149"
        '
        'Label150
        '
        resources.ApplyResources(Me.Label150, "Label150")
        Me.Label150.Name = "Label150"
        '
        'txtNewUserBadgeNo
        '
        resources.ApplyResources(Me.txtNewUserBadgeNo, "txtNewUserBadgeNo")
        Me.txtNewUserBadgeNo.Name = "txtNewUserBadgeNo"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'pnlUsers
        '
        Me.pnlUsers.Controls.Add(Me.tabUserData)
        resources.ApplyResources(Me.pnlUsers, "pnlUsers")
        Me.pnlUsers.Name = "pnlUsers"
        '
        'tabUserData
        '
        Me.tabUserData.Controls.Add(Me.tabUserEdit)
        Me.tabUserData.Controls.Add(Me.tabUserPermissions)
        Me.tabUserData.Controls.Add(Me.tabUserContactInfo)
        Me.tabUserData.Controls.Add(Me.tabUserDefinedFields)
        Me.tabUserData.Controls.Add(Me.tabNTIDs)
        resources.ApplyResources(Me.tabUserData, "tabUserData")
        Me.tabUserData.Name = "tabUserData"
        Me.tabUserData.SelectedIndex = 0
        Me.tabUserData.Tag = "DONTDISABLE"
        '
        'tabUserEdit
        '
        resources.ApplyResources(Me.tabUserEdit, "tabUserEdit")
        Me.tabUserEdit.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tabUserEdit.Controls.Add(Me.spltUsersInfo)
        Me.tabUserEdit.Name = "tabUserEdit"
        Me.tabUserEdit.Tag = "DONTDISABLE"
        '
        'tabUserPermissions
        '
        resources.ApplyResources(Me.tabUserPermissions, "tabUserPermissions")
        Me.tabUserPermissions.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tabUserPermissions.Controls.Add(Me.SplitContainer3)
        Me.tabUserPermissions.Name = "tabUserPermissions"
        '
        'SplitContainer3
        '
        resources.ApplyResources(Me.SplitContainer3, "SplitContainer3")
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.tblUserPermissionButtons)
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel7, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.dgvUsersTimezones)
        Me.Panel8.Controls.Add(Me.Panel12)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'dgvUsersTimezones
        '
        Me.dgvUsersTimezones.AllowUserToAddRows = False
        Me.dgvUsersTimezones.AllowUserToDeleteRows = False
        Me.dgvUsersTimezones.AllowUserToResizeRows = False
        Me.dgvUsersTimezones.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvUsersTimezones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUsersTimezones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TimezoneName, Me.Start, Me.EndTime, Me.Mon, Me.Tue, Me.Wed, Me.Th, Me.Fri, Me.Sat, Me.Sun, Me.TimezoneUserID, Me.TimezoneID})
        resources.ApplyResources(Me.dgvUsersTimezones, "dgvUsersTimezones")
        Me.dgvUsersTimezones.MultiSelect = False
        Me.dgvUsersTimezones.Name = "dgvUsersTimezones"
        Me.dgvUsersTimezones.ReadOnly = True
        Me.dgvUsersTimezones.RowHeadersVisible = False
        Me.dgvUsersTimezones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TimezoneName
        '
        resources.ApplyResources(Me.TimezoneName, "TimezoneName")
        Me.TimezoneName.Name = "TimezoneName"
        Me.TimezoneName.ReadOnly = True
        '
        'Start
        '
        resources.ApplyResources(Me.Start, "Start")
        Me.Start.Name = "Start"
        Me.Start.ReadOnly = True
        '
        'EndTime
        '
        resources.ApplyResources(Me.EndTime, "EndTime")
        Me.EndTime.Name = "EndTime"
        Me.EndTime.ReadOnly = True
        '
        'Mon
        '
        resources.ApplyResources(Me.Mon, "Mon")
        Me.Mon.Name = "Mon"
        Me.Mon.ReadOnly = True
        Me.Mon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Mon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Tue
        '
        resources.ApplyResources(Me.Tue, "Tue")
        Me.Tue.Name = "Tue"
        Me.Tue.ReadOnly = True
        Me.Tue.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Tue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Wed
        '
        resources.ApplyResources(Me.Wed, "Wed")
        Me.Wed.Name = "Wed"
        Me.Wed.ReadOnly = True
        Me.Wed.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Wed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Th
        '
        resources.ApplyResources(Me.Th, "Th")
        Me.Th.Name = "Th"
        Me.Th.ReadOnly = True
        Me.Th.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Th.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Fri
        '
        resources.ApplyResources(Me.Fri, "Fri")
        Me.Fri.Name = "Fri"
        Me.Fri.ReadOnly = True
        Me.Fri.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Fri.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Sat
        '
        resources.ApplyResources(Me.Sat, "Sat")
        Me.Sat.Name = "Sat"
        Me.Sat.ReadOnly = True
        Me.Sat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Sat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Sun
        '
        resources.ApplyResources(Me.Sun, "Sun")
        Me.Sun.Name = "Sun"
        Me.Sun.ReadOnly = True
        Me.Sun.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Sun.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'TimezoneUserID
        '
        resources.ApplyResources(Me.TimezoneUserID, "TimezoneUserID")
        Me.TimezoneUserID.Name = "TimezoneUserID"
        Me.TimezoneUserID.ReadOnly = True
        '
        'TimezoneID
        '
        resources.ApplyResources(Me.TimezoneID, "TimezoneID")
        Me.TimezoneID.Name = "TimezoneID"
        Me.TimezoneID.ReadOnly = True
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Label102)
        Me.Panel12.Controls.Add(Me.btnRemoveUserFromTimezone)
        resources.ApplyResources(Me.Panel12, "Panel12")
        Me.Panel12.Name = "Panel12"
        '
        'Label102
        '
        resources.ApplyResources(Me.Label102, "Label102")
        Me.Label102.Name = "Label102"
        '
        'btnRemoveUserFromTimezone
        '
        resources.ApplyResources(Me.btnRemoveUserFromTimezone, "btnRemoveUserFromTimezone")
        Me.btnRemoveUserFromTimezone.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRemoveUserFromTimezone.Name = "btnRemoveUserFromTimezone"
        Me.btnRemoveUserFromTimezone.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.dgvUsersZones)
        Me.Panel7.Controls.Add(Me.Panel11)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'dgvUsersZones
        '
        Me.dgvUsersZones.AllowUserToAddRows = False
        Me.dgvUsersZones.AllowUserToDeleteRows = False
        Me.dgvUsersZones.AllowUserToResizeRows = False
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvUsersZones.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvUsersZones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUsersZones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvColZoneName, Me.ZoneID, Me.DataGridViewTextBoxColumn8})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvUsersZones.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.dgvUsersZones, "dgvUsersZones")
        Me.dgvUsersZones.MultiSelect = False
        Me.dgvUsersZones.Name = "dgvUsersZones"
        Me.dgvUsersZones.ReadOnly = True
        Me.dgvUsersZones.RowHeadersVisible = False
        Me.dgvUsersZones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'dgvColZoneName
        '
        Me.dgvColZoneName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvColZoneName.FillWeight = 25.0!
        resources.ApplyResources(Me.dgvColZoneName, "dgvColZoneName")
        Me.dgvColZoneName.Name = "dgvColZoneName"
        Me.dgvColZoneName.ReadOnly = True
        '
        'ZoneID
        '
        Me.ZoneID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.ZoneID, "ZoneID")
        Me.ZoneID.Name = "ZoneID"
        Me.ZoneID.ReadOnly = True
        Me.ZoneID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Label85)
        Me.Panel11.Controls.Add(Me.btnRemoveUserFromZone)
        resources.ApplyResources(Me.Panel11, "Panel11")
        Me.Panel11.Name = "Panel11"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.Name = "Label85"
        '
        'btnRemoveUserFromZone
        '
        resources.ApplyResources(Me.btnRemoveUserFromZone, "btnRemoveUserFromZone")
        Me.btnRemoveUserFromZone.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRemoveUserFromZone.Name = "btnRemoveUserFromZone"
        Me.btnRemoveUserFromZone.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lstUserGroups)
        Me.Panel6.Controls.Add(Me.Panel10)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'lstUserGroups
        '
        resources.ApplyResources(Me.lstUserGroups, "lstUserGroups")
        Me.lstUserGroups.FormattingEnabled = True
        Me.lstUserGroups.Name = "lstUserGroups"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label67)
        Me.Panel10.Controls.Add(Me.btnRemoveUserFromGroup)
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.Name = "Panel10"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        '
        'btnRemoveUserFromGroup
        '
        resources.ApplyResources(Me.btnRemoveUserFromGroup, "btnRemoveUserFromGroup")
        Me.btnRemoveUserFromGroup.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRemoveUserFromGroup.Name = "btnRemoveUserFromGroup"
        Me.btnRemoveUserFromGroup.UseVisualStyleBackColor = False
        '
        'tblUserPermissionButtons
        '
        resources.ApplyResources(Me.tblUserPermissionButtons, "tblUserPermissionButtons")
        Me.tblUserPermissionButtons.Controls.Add(Me.btnAllowUsertoTimezone, 0, 5)
        Me.tblUserPermissionButtons.Controls.Add(Me.cboUserTimezone, 0, 6)
        Me.tblUserPermissionButtons.Controls.Add(Me.btnAddUserGroup, 0, 0)
        Me.tblUserPermissionButtons.Controls.Add(Me.cboUserGroup, 0, 1)
        Me.tblUserPermissionButtons.Controls.Add(Me.btnAddUserToZone, 0, 2)
        Me.tblUserPermissionButtons.Controls.Add(Me.cboUserZone, 0, 3)
        Me.tblUserPermissionButtons.Controls.Add(Me.btnShowAllUserZones, 0, 7)
        Me.tblUserPermissionButtons.Name = "tblUserPermissionButtons"
        '
        'btnAllowUsertoTimezone
        '
        resources.ApplyResources(Me.btnAllowUsertoTimezone, "btnAllowUsertoTimezone")
        Me.btnAllowUsertoTimezone.Name = "btnAllowUsertoTimezone"
        Me.btnAllowUsertoTimezone.UseVisualStyleBackColor = True
        '
        'cboUserTimezone
        '
        resources.ApplyResources(Me.cboUserTimezone, "cboUserTimezone")
        Me.cboUserTimezone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserTimezone.DropDownWidth = 250
        Me.cboUserTimezone.FormattingEnabled = True
        Me.cboUserTimezone.Name = "cboUserTimezone"
        Me.cboUserTimezone.Tag = "skip"
        '
        'btnAddUserGroup
        '
        resources.ApplyResources(Me.btnAddUserGroup, "btnAddUserGroup")
        Me.btnAddUserGroup.Name = "btnAddUserGroup"
        Me.btnAddUserGroup.UseVisualStyleBackColor = True
        '
        'cboUserGroup
        '
        resources.ApplyResources(Me.cboUserGroup, "cboUserGroup")
        Me.cboUserGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserGroup.DropDownWidth = 250
        Me.cboUserGroup.FormattingEnabled = True
        Me.cboUserGroup.Name = "cboUserGroup"
        Me.cboUserGroup.Tag = "skip"
        '
        'btnAddUserToZone
        '
        resources.ApplyResources(Me.btnAddUserToZone, "btnAddUserToZone")
        Me.btnAddUserToZone.Name = "btnAddUserToZone"
        Me.btnAddUserToZone.UseVisualStyleBackColor = True
        '
        'cboUserZone
        '
        resources.ApplyResources(Me.cboUserZone, "cboUserZone")
        Me.cboUserZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserZone.DropDownWidth = 250
        Me.cboUserZone.FormattingEnabled = True
        Me.cboUserZone.Name = "cboUserZone"
        Me.cboUserZone.Tag = "skip"
        '
        'btnShowAllUserZones
        '
        resources.ApplyResources(Me.btnShowAllUserZones, "btnShowAllUserZones")
        Me.btnShowAllUserZones.Name = "btnShowAllUserZones"
        Me.btnShowAllUserZones.Tag = "DONTDISABLE"
        Me.btnShowAllUserZones.UseVisualStyleBackColor = True
        '
        'tabUserContactInfo
        '
        resources.ApplyResources(Me.tabUserContactInfo, "tabUserContactInfo")
        Me.tabUserContactInfo.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tabUserContactInfo.Controls.Add(Me.GroupBox1)
        Me.tabUserContactInfo.Controls.Add(Me.lblEmpHostName)
        Me.tabUserContactInfo.Controls.Add(Me.txtEmpHostName)
        Me.tabUserContactInfo.Controls.Add(Me.txtEmpState)
        Me.tabUserContactInfo.Controls.Add(Me.Label93)
        Me.tabUserContactInfo.Controls.Add(Me.txtEmpAddress2)
        Me.tabUserContactInfo.Controls.Add(Me.Label92)
        Me.tabUserContactInfo.Controls.Add(Me.txtEmpCellPhone)
        Me.tabUserContactInfo.Controls.Add(Me.Label88)
        Me.tabUserContactInfo.Controls.Add(Me.txtEmpZipcode)
        Me.tabUserContactInfo.Controls.Add(Me.Label89)
        Me.tabUserContactInfo.Controls.Add(Me.Label90)
        Me.tabUserContactInfo.Controls.Add(Me.txtEmpCity)
        Me.tabUserContactInfo.Controls.Add(Me.Label91)
        Me.tabUserContactInfo.Controls.Add(Me.txtEmpAddress1)
        Me.tabUserContactInfo.Controls.Add(Me.Label14)
        Me.tabUserContactInfo.Controls.Add(Me.Label15)
        Me.tabUserContactInfo.Controls.Add(Me.txtEmpPhone)
        Me.tabUserContactInfo.Controls.Add(Me.txtEmpEmail)
        Me.tabUserContactInfo.Name = "tabUserContactInfo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkUserAlertsOnMuster)
        Me.GroupBox1.Controls.Add(Me.chkUserAlertsOnPanic)
        Me.GroupBox1.Controls.Add(Me.chkUserAlertsOnDataManager)
        Me.GroupBox1.Controls.Add(Me.chkUserAlertsOnRFID)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'chkUserAlertsOnMuster
        '
        resources.ApplyResources(Me.chkUserAlertsOnMuster, "chkUserAlertsOnMuster")
        Me.chkUserAlertsOnMuster.Name = "chkUserAlertsOnMuster"
        Me.chkUserAlertsOnMuster.UseVisualStyleBackColor = True
        '
        'chkUserAlertsOnPanic
        '
        resources.ApplyResources(Me.chkUserAlertsOnPanic, "chkUserAlertsOnPanic")
        Me.chkUserAlertsOnPanic.Name = "chkUserAlertsOnPanic"
        Me.chkUserAlertsOnPanic.UseVisualStyleBackColor = True
        '
        'chkUserAlertsOnDataManager
        '
        resources.ApplyResources(Me.chkUserAlertsOnDataManager, "chkUserAlertsOnDataManager")
        Me.chkUserAlertsOnDataManager.Name = "chkUserAlertsOnDataManager"
        Me.chkUserAlertsOnDataManager.UseVisualStyleBackColor = True
        '
        'chkUserAlertsOnRFID
        '
        resources.ApplyResources(Me.chkUserAlertsOnRFID, "chkUserAlertsOnRFID")
        Me.chkUserAlertsOnRFID.Name = "chkUserAlertsOnRFID"
        Me.chkUserAlertsOnRFID.UseVisualStyleBackColor = True
        '
        'lblEmpHostName
        '
        resources.ApplyResources(Me.lblEmpHostName, "lblEmpHostName")
        Me.lblEmpHostName.Name = "lblEmpHostName"
        '
        'txtEmpHostName
        '
        resources.ApplyResources(Me.txtEmpHostName, "txtEmpHostName")
        Me.txtEmpHostName.Name = "txtEmpHostName"
        Me.txtEmpHostName.ReadOnly = True
        '
        'txtEmpState
        '
        resources.ApplyResources(Me.txtEmpState, "txtEmpState")
        Me.txtEmpState.Name = "txtEmpState"
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.Name = "Label93"
        '
        'txtEmpAddress2
        '
        resources.ApplyResources(Me.txtEmpAddress2, "txtEmpAddress2")
        Me.txtEmpAddress2.Name = "txtEmpAddress2"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        '
        'txtEmpCellPhone
        '
        resources.ApplyResources(Me.txtEmpCellPhone, "txtEmpCellPhone")
        Me.txtEmpCellPhone.Name = "txtEmpCellPhone"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.Name = "Label88"
        '
        'txtEmpZipcode
        '
        resources.ApplyResources(Me.txtEmpZipcode, "txtEmpZipcode")
        Me.txtEmpZipcode.Name = "txtEmpZipcode"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.Name = "Label89"
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.Name = "Label90"
        '
        'txtEmpCity
        '
        resources.ApplyResources(Me.txtEmpCity, "txtEmpCity")
        Me.txtEmpCity.Name = "txtEmpCity"
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        '
        'txtEmpAddress1
        '
        resources.ApplyResources(Me.txtEmpAddress1, "txtEmpAddress1")
        Me.txtEmpAddress1.Name = "txtEmpAddress1"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtEmpPhone
        '
        resources.ApplyResources(Me.txtEmpPhone, "txtEmpPhone")
        Me.txtEmpPhone.Name = "txtEmpPhone"
        '
        'txtEmpEmail
        '
        resources.ApplyResources(Me.txtEmpEmail, "txtEmpEmail")
        Me.txtEmpEmail.Name = "txtEmpEmail"
        '
        'tabUserDefinedFields
        '
        Me.tabUserDefinedFields.Controls.Add(Me.monthCalUserUDF)
        Me.tabUserDefinedFields.Controls.Add(Me.flpUDF)
        Me.tabUserDefinedFields.Controls.Add(Me.Panel23)
        Me.tabUserDefinedFields.Controls.Add(Me.btnImportExcelUsers)
        resources.ApplyResources(Me.tabUserDefinedFields, "tabUserDefinedFields")
        Me.tabUserDefinedFields.Name = "tabUserDefinedFields"
        Me.tabUserDefinedFields.UseVisualStyleBackColor = True
        '
        'monthCalUserUDF
        '
        resources.ApplyResources(Me.monthCalUserUDF, "monthCalUserUDF")
        Me.monthCalUserUDF.MaxSelectionCount = 1
        Me.monthCalUserUDF.Name = "monthCalUserUDF"
        Me.monthCalUserUDF.Tag = "clone"
        '
        'flpUDF
        '
        resources.ApplyResources(Me.flpUDF, "flpUDF")
        Me.flpUDF.BackColor = System.Drawing.SystemColors.Window
        Me.flpUDF.Name = "flpUDF"
        '
        'Panel23
        '
        resources.ApplyResources(Me.Panel23, "Panel23")
        Me.Panel23.Name = "Panel23"
        '
        'btnImportExcelUsers
        '
        Me.btnImportExcelUsers.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.btnImportExcelUsers, "btnImportExcelUsers")
        Me.btnImportExcelUsers.Name = "btnImportExcelUsers"
        Me.btnImportExcelUsers.UseVisualStyleBackColor = False
        '
        'tabNTIDs
        '
        Me.tabNTIDs.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.tabNTIDs, "tabNTIDs")
        Me.tabNTIDs.Name = "tabNTIDs"
        Me.tabNTIDs.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.dgvUserNTIDs)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'dgvUserNTIDs
        '
        Me.dgvUserNTIDs.AllowUserToAddRows = False
        Me.dgvUserNTIDs.AllowUserToDeleteRows = False
        Me.dgvUserNTIDs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvUserNTIDs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNTID, Me.SID, Me.colApplicationID, Me.colNTIDid})
        resources.ApplyResources(Me.dgvUserNTIDs, "dgvUserNTIDs")
        Me.dgvUserNTIDs.Name = "dgvUserNTIDs"
        Me.dgvUserNTIDs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUserNTIDs.ShowCellErrors = False
        Me.dgvUserNTIDs.ShowRowErrors = False
        '
        'colNTID
        '
        resources.ApplyResources(Me.colNTID, "colNTID")
        Me.colNTID.Name = "colNTID"
        '
        'SID
        '
        resources.ApplyResources(Me.SID, "SID")
        Me.SID.Name = "SID"
        '
        'colApplicationID
        '
        resources.ApplyResources(Me.colApplicationID, "colApplicationID")
        Me.colApplicationID.Name = "colApplicationID"
        '
        'colNTIDid
        '
        resources.ApplyResources(Me.colNTIDid, "colNTIDid")
        Me.colNTIDid.Name = "colNTIDid"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.btnUserNTIDAddCurrent)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnUserNTIDDelete)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnUserNTIDLookupUser)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'btnUserNTIDAddCurrent
        '
        resources.ApplyResources(Me.btnUserNTIDAddCurrent, "btnUserNTIDAddCurrent")
        Me.btnUserNTIDAddCurrent.Name = "btnUserNTIDAddCurrent"
        Me.btnUserNTIDAddCurrent.UseVisualStyleBackColor = True
        '
        'btnUserNTIDDelete
        '
        resources.ApplyResources(Me.btnUserNTIDDelete, "btnUserNTIDDelete")
        Me.btnUserNTIDDelete.Name = "btnUserNTIDDelete"
        Me.btnUserNTIDDelete.UseVisualStyleBackColor = True
        '
        'btnUserNTIDLookupUser
        '
        resources.ApplyResources(Me.btnUserNTIDLookupUser, "btnUserNTIDLookupUser")
        Me.btnUserNTIDLookupUser.Name = "btnUserNTIDLookupUser"
        Me.btnUserNTIDLookupUser.UseVisualStyleBackColor = True
        '
        'cmdEmpImage
        '
        Me.cmdEmpImage.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmdEmpImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CaptureNewImageToolStripMenuItem, Me.SelectExistingImageToolStripMenuItem})
        Me.cmdEmpImage.Name = "ContextMenuStripEmpImage"
        resources.ApplyResources(Me.cmdEmpImage, "cmdEmpImage")
        '
        'CaptureNewImageToolStripMenuItem
        '
        Me.CaptureNewImageToolStripMenuItem.Name = "CaptureNewImageToolStripMenuItem"
        resources.ApplyResources(Me.CaptureNewImageToolStripMenuItem, "CaptureNewImageToolStripMenuItem")
        '
        'SelectExistingImageToolStripMenuItem
        '
        Me.SelectExistingImageToolStripMenuItem.Name = "SelectExistingImageToolStripMenuItem"
        resources.ApplyResources(Me.SelectExistingImageToolStripMenuItem, "SelectExistingImageToolStripMenuItem")
        '
        'cmsClearPrintSettings
        '
        Me.cmsClearPrintSettings.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsClearPrintSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearPrintSettingsToolStripMenuItem, Me.SetPrinterSettingsToolStripMenuItem})
        Me.cmsClearPrintSettings.Name = "cmsClearPrintSettings"
        resources.ApplyResources(Me.cmsClearPrintSettings, "cmsClearPrintSettings")
        '
        'ClearPrintSettingsToolStripMenuItem
        '
        Me.ClearPrintSettingsToolStripMenuItem.Name = "ClearPrintSettingsToolStripMenuItem"
        resources.ApplyResources(Me.ClearPrintSettingsToolStripMenuItem, "ClearPrintSettingsToolStripMenuItem")
        '
        'SetPrinterSettingsToolStripMenuItem
        '
        Me.SetPrinterSettingsToolStripMenuItem.Name = "SetPrinterSettingsToolStripMenuItem"
        resources.ApplyResources(Me.SetPrinterSettingsToolStripMenuItem, "SetPrinterSettingsToolStripMenuItem")
        '
        'frmUsers
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlUsers)
        Me.Name = "frmUsers"
        Me.spltUsersInfo.Panel1.ResumeLayout(False)
        Me.spltUsersInfo.Panel1.PerformLayout()
        Me.spltUsersInfo.Panel2.ResumeLayout(False)
        CType(Me.spltUsersInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spltUsersInfo.ResumeLayout(False)
        Me.pnlUserLogin.ResumeLayout(False)
        Me.pnlUserLogin.PerformLayout()
        Me.grbUserWatchList.ResumeLayout(False)
        Me.tabUserImageAndFP.ResumeLayout(False)
        Me.tabUserFace.ResumeLayout(False)
        Me.tabUserFace.PerformLayout()
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlImageCapture.ResumeLayout(False)
        CType(Me.picVideoPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUserFinger.ResumeLayout(False)
        Me.tabUserFinger.PerformLayout()
        CType(Me.picFP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUserBadges.ResumeLayout(False)
        CType(Me.dgvBadges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBadges.ResumeLayout(False)
        Me.pnlNewUserBadge.ResumeLayout(False)
        Me.pnlNewUserBadge.PerformLayout()
        CType(Me.nudNewBadgeFacilityCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUsers.ResumeLayout(False)
        Me.tabUserData.ResumeLayout(False)
        Me.tabUserEdit.ResumeLayout(False)
        Me.tabUserPermissions.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        CType(Me.dgvUsersTimezones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        CType(Me.dgvUsersZones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.tblUserPermissionButtons.ResumeLayout(False)
        Me.tabUserContactInfo.ResumeLayout(False)
        Me.tabUserContactInfo.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabUserDefinedFields.ResumeLayout(False)
        Me.tabNTIDs.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvUserNTIDs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.cmdEmpImage.ResumeLayout(False)
        Me.cmsClearPrintSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
