<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMuster
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
    Private components As System.ComponentModel.IContainer

    ' Layout: the page header (site name, filter box, settings button) and a row of muster buttons on
    ' top; below them the missing (left) and scanned (right) people, each as a tile list view and a
    ' grid that FillFilteredMuster shows in turn; at the bottom the recent muster activity grid. The
    ' two settings group boxes and the two flash panels start hidden and lie over the lists when shown.
    ' The drag cursor gcurDragDrop is made per drag (MakeGraphicalCursor) and stays Nothing here.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnl = New Panel()
        Me.cpMustersHeader = New Ralvaria.Controls.CustomPanel()
        Me.lblMusterHeader = New Label()
        Me.lblFilterMusterHeader = New Label()
        Me.txtFilterMusterUsers = New TextBox()
        Me.btnFilterMusterProcess = New Button()
        Me.btnFilterMusterClear = New Button()
        Me.btnMusterFilteredSettings = New Button()
        Me.FlowLayoutPanel1 = New FlowLayoutPanel()
        Me.btnStartMuster = New Button()
        Me.btnFinalizeMuster = New Button()
        Me.btnResetMusterEvent = New Button()
        Me.btnCancelMusterEvent = New Button()
        Me.btnPrintLastMusterReport = New Button()
        Me.btnSendMassNotification = New Button()
        Me.btnCancelMassNotification = New Button()
        Me.btnImportUsers = New Button()
        Me.Button1 = New Button()
        Me.SplConMusterFilterAndActivity = New SplitContainer()
        Me.pnlMusterActivity = New Panel()
        Me.splConMusterLists = New SplitContainer()
        Me.CustomPanel5 = New Ralvaria.Controls.CustomPanel()
        Me.lblMusterHeaderUsersMissing = New Label()
        Me.btnRefreshMusterActivity = New Button()
        Me.lsvMusterMissing = New ListView()
        Me.dgvMusterMissing = New DataGridView()
        Me.clmMissingStatus = New DataGridViewTextBoxColumn()
        Me.clmMissingUser = New DataGridViewTextBoxColumn()
        Me.clmMissingZone = New DataGridViewTextBoxColumn()
        Me.clmMissingTimestamp = New DataGridViewTextBoxColumn()
        Me.clmMissingLastReader = New DataGridViewTextBoxColumn()
        Me.clmMissingLastScannedTime = New DataGridViewTextBoxColumn()
        Me.cpUserDetailsMissing = New Ralvaria.Controls.CustomPanel()
        Me.Label55 = New Label()
        Me.btnCloseDetailsMissing = New Button()
        Me.picMissingDetails = New PictureBox()
        Me.lblMissingDetailsEmergencyUser = New Label()
        Me.lblMissingDetailsUser = New Label()
        Me.lblMissingDetailsCompany = New Label()
        Me.lblMissingDetailsLastSeenZone = New Label()
        Me.lblMissingDetailsCurrentTimestamp = New Label()
        Me.lblMissingLastSeenReader = New Label()
        Me.lblMissingDetailsLastSeenTime = New Label()
        Me.lblMissingDetailsCounter = New Label()
        Me.txtEditMissingUserID = New TextBox()
        Me.btnEditDetailsMissing = New Button()
        Me.cpnlMusterActivityHeader = New Ralvaria.Controls.CustomPanel()
        Me.lblMusterHeaderUsersScanned = New Label()
        Me.lsvMusterScanned = New ListView()
        Me.dgvMusterScanned = New DataGridView()
        Me.clmnStatus = New DataGridViewTextBoxColumn()
        Me.clmnUser = New DataGridViewTextBoxColumn()
        Me.clmnReader = New DataGridViewTextBoxColumn()
        Me.clmnArea = New DataGridViewTextBoxColumn()
        Me.clmnTimestamp = New DataGridViewTextBoxColumn()
        Me.grbMusterFilteredSettings = New GroupBox()
        Me.Label76 = New Label()
        Me.cboMusteringGroups = New ComboBox()
        Me.Label84 = New Label()
        Me.cboManualMusterPoint = New ComboBox()
        Me.Label50 = New Label()
        Me.txtMusterFilteredMaxRecords = New TextBox()
        Me.chkMusterShowImagesFilteredAct = New CheckBox()
        Me.btnMusterFilteredSettingsClose = New Button()
        Me.cpUserDetailsScanned = New Ralvaria.Controls.CustomPanel()
        Me.Label57 = New Label()
        Me.btnCloseDetailsScanned = New Button()
        Me.picScannedDetails = New PictureBox()
        Me.lblScannedDetailsEmergencyUser = New Label()
        Me.lblScannedDetailsUser = New Label()
        Me.lblScannedDetailsBadgeNo = New Label()
        Me.lblScannedDetailsReader = New Label()
        Me.lblScannedDetailsTime = New Label()
        Me.lblScannedDetailsZone = New Label()
        Me.lblScannedDetailsFromZone = New Label()
        Me.lblScannedDetailsCounter = New Label()
        Me.txtEditScannedUserID = New TextBox()
        Me.btnEditDetailsScanned = New Button()
        Me.CustomPanel3 = New Ralvaria.Controls.CustomPanel()
        Me.lblRecentMusterAct = New Label()
        Me.chkShowImagesMusterRecentAct = New CheckBox()
        Me.btnRecentMusterSettings = New Button()
        Me.btnMusterActivityRefresh = New Button()
        Me.dgvRecentMusterAct = New DataGridView()
        Me.DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        Me.columnMusterBadgeNo = New DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn()
        Me.grbRecentMusterSettings = New GroupBox()
        Me.Label47 = New Label()
        Me.cboRecentMusterFilterTime = New ComboBox()
        Me.Label52 = New Label()
        Me.txtRecentMusterMaxRecords = New TextBox()
        Me.btnRecentMusterSettingsSave = New Button()
        Me.btnRecentMusterSettingsCancel = New Button()
        Me.cmsMusterRecord = New ContextMenuStrip(Me.components)
        Me.EditUserToolStripMenuItem = New ToolStripMenuItem()
        Me.MusterUserToolStripMenuItem = New ToolStripMenuItem()
        Me.cmsMusterHeader = New ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New ToolStripMenuItem()
        Me.ttToolTip = New ToolTip(Me.components)
        Me.tmrDetailsCountDownMissing = New Windows.Forms.Timer(Me.components)
        Me.tmrDetailsCountDownScanned = New Windows.Forms.Timer(Me.components)
        Me.tmrProcessQueue = New Windows.Forms.Timer(Me.components)
        ' Tile columns: a tile shows one sub-item per column after the first.
        Me.ColumnHeader25 = New ColumnHeader() : Me.ColumnHeader26 = New ColumnHeader() : Me.ColumnHeader27 = New ColumnHeader()
        Me.ColumnHeader28 = New ColumnHeader() : Me.ColumnHeader29 = New ColumnHeader() : Me.ColumnHeader30 = New ColumnHeader()
        Me.ColumnHeader31 = New ColumnHeader() : Me.ColumnHeader32 = New ColumnHeader() : Me.ColumnHeader33 = New ColumnHeader()
        Me.ColumnHeader34 = New ColumnHeader() : Me.ColumnHeader35 = New ColumnHeader() : Me.ColumnHeader36 = New ColumnHeader()
        Me.ColumnHeader37 = New ColumnHeader() : Me.ColumnHeader38 = New ColumnHeader() : Me.ColumnHeader39 = New ColumnHeader()
        Me.ColumnHeader40 = New ColumnHeader() : Me.ColumnHeader41 = New ColumnHeader() : Me.ColumnHeader42 = New ColumnHeader()
        Me.ColumnHeader43 = New ColumnHeader() : Me.ColumnHeader44 = New ColumnHeader() : Me.ColumnHeader45 = New ColumnHeader()
        Me.ColumnHeader46 = New ColumnHeader()
        ' Declared but placed nowhere (as in frmOccupancy's designer): headers 1-24, text columns 3-5 and 7-16.
        Me.ColumnHeader1 = New ColumnHeader() : Me.ColumnHeader2 = New ColumnHeader() : Me.ColumnHeader3 = New ColumnHeader()
        Me.ColumnHeader4 = New ColumnHeader() : Me.ColumnHeader5 = New ColumnHeader() : Me.ColumnHeader6 = New ColumnHeader()
        Me.ColumnHeader7 = New ColumnHeader() : Me.ColumnHeader8 = New ColumnHeader() : Me.ColumnHeader9 = New ColumnHeader()
        Me.ColumnHeader10 = New ColumnHeader() : Me.ColumnHeader11 = New ColumnHeader() : Me.ColumnHeader12 = New ColumnHeader()
        Me.ColumnHeader13 = New ColumnHeader() : Me.ColumnHeader14 = New ColumnHeader() : Me.ColumnHeader15 = New ColumnHeader()
        Me.ColumnHeader16 = New ColumnHeader() : Me.ColumnHeader17 = New ColumnHeader() : Me.ColumnHeader18 = New ColumnHeader()
        Me.ColumnHeader19 = New ColumnHeader() : Me.ColumnHeader20 = New ColumnHeader() : Me.ColumnHeader21 = New ColumnHeader()
        Me.ColumnHeader22 = New ColumnHeader() : Me.ColumnHeader23 = New ColumnHeader() : Me.ColumnHeader24 = New ColumnHeader()
        Me.DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn() : Me.DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn() : Me.DataGridViewTextBoxColumn7 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New DataGridViewTextBoxColumn() : Me.DataGridViewTextBoxColumn9 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New DataGridViewTextBoxColumn() : Me.DataGridViewTextBoxColumn11 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New DataGridViewTextBoxColumn() : Me.DataGridViewTextBoxColumn13 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New DataGridViewTextBoxColumn() : Me.DataGridViewTextBoxColumn15 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New DataGridViewTextBoxColumn()
        CType(Me.dgvMusterMissing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMusterScanned, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRecentMusterAct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl.SuspendLayout()
        Me.cpMustersHeader.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SplConMusterFilterAndActivity.Panel1.SuspendLayout()
        Me.SplConMusterFilterAndActivity.Panel2.SuspendLayout()
        Me.SplConMusterFilterAndActivity.SuspendLayout()
        Me.pnlMusterActivity.SuspendLayout()
        Me.splConMusterLists.Panel1.SuspendLayout()
        Me.splConMusterLists.Panel2.SuspendLayout()
        Me.splConMusterLists.SuspendLayout()
        Me.CustomPanel5.SuspendLayout()
        Me.cpUserDetailsMissing.SuspendLayout()
        Me.cpnlMusterActivityHeader.SuspendLayout()
        Me.grbMusterFilteredSettings.SuspendLayout()
        Me.cpUserDetailsScanned.SuspendLayout()
        Me.CustomPanel3.SuspendLayout()
        Me.grbRecentMusterSettings.SuspendLayout()
        Me.cmsMusterRecord.SuspendLayout()
        Me.cmsMusterHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl: everything; a docked control added later is laid out first.
        '
        Me.pnl.Controls.Add(Me.SplConMusterFilterAndActivity)
        Me.pnl.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnl.Controls.Add(Me.cpMustersHeader)
        Me.pnl.Dock = DockStyle.Fill
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New Size(1000, 700)
        '
        'cpMustersHeader: site name (double-click switches the site) and the filter box
        '
        Me.cpMustersHeader.BackColor = Color.LightGray
        Me.cpMustersHeader.BackColor2 = Color.LightGray
        Me.cpMustersHeader.BorderStyle = BorderStyle.FixedSingle
        Me.cpMustersHeader.Controls.Add(Me.lblMusterHeader)
        Me.cpMustersHeader.Controls.Add(Me.lblFilterMusterHeader)
        Me.cpMustersHeader.Controls.Add(Me.txtFilterMusterUsers)
        Me.cpMustersHeader.Controls.Add(Me.btnFilterMusterProcess)
        Me.cpMustersHeader.Controls.Add(Me.btnFilterMusterClear)
        Me.cpMustersHeader.Controls.Add(Me.btnMusterFilteredSettings)
        Me.cpMustersHeader.Dock = DockStyle.Top
        Me.cpMustersHeader.Name = "cpMustersHeader"
        Me.cpMustersHeader.Size = New Size(1000, 40)
        Me.lblMusterHeader.AutoSize = True
        Me.lblMusterHeader.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)
        Me.lblMusterHeader.Location = New Point(6, 10)
        Me.lblMusterHeader.Name = "lblMusterHeader"
        Me.lblMusterHeader.Text = "Mustering Site: Muster Users"
        Me.lblFilterMusterHeader.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.lblFilterMusterHeader.AutoSize = True
        Me.lblFilterMusterHeader.Location = New Point(556, 12)
        Me.lblFilterMusterHeader.Name = "lblFilterMusterHeader"
        Me.lblFilterMusterHeader.Text = "Filter:"
        Me.txtFilterMusterUsers.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.txtFilterMusterUsers.Location = New Point(594, 9)
        Me.txtFilterMusterUsers.Name = "txtFilterMusterUsers"
        Me.txtFilterMusterUsers.Size = New Size(180, 20)
        Me.btnFilterMusterProcess.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.btnFilterMusterProcess.Location = New Point(780, 6)
        Me.btnFilterMusterProcess.Name = "btnFilterMusterProcess"
        Me.btnFilterMusterProcess.Size = New Size(60, 25)
        Me.btnFilterMusterProcess.Text = "Filter"
        Me.btnFilterMusterClear.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.btnFilterMusterClear.Location = New Point(844, 6)
        Me.btnFilterMusterClear.Name = "btnFilterMusterClear"
        Me.btnFilterMusterClear.Size = New Size(60, 25)
        Me.btnFilterMusterClear.Text = "Clear"
        Me.btnMusterFilteredSettings.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.btnMusterFilteredSettings.Location = New Point(910, 6)
        Me.btnMusterFilteredSettings.Name = "btnMusterFilteredSettings"
        Me.btnMusterFilteredSettings.Size = New Size(80, 25)
        Me.btnMusterFilteredSettings.Text = "Settings"
        '
        'FlowLayoutPanel1: the muster buttons
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.btnStartMuster)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnFinalizeMuster)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnResetMusterEvent)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCancelMusterEvent)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPrintLastMusterReport)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSendMassNotification)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCancelMassNotification)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnImportUsers)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button1)
        Me.FlowLayoutPanel1.Dock = DockStyle.Top
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New Size(1000, 33)
        Me.btnStartMuster.AutoSize = True
        Me.btnStartMuster.Name = "btnStartMuster"
        Me.btnStartMuster.Size = New Size(110, 27)
        Me.btnStartMuster.Text = "Start Muster"
        Me.btnFinalizeMuster.AutoSize = True
        Me.btnFinalizeMuster.Name = "btnFinalizeMuster"
        Me.btnFinalizeMuster.Size = New Size(110, 27)
        Me.btnFinalizeMuster.Text = "Finalize Muster"
        Me.btnResetMusterEvent.AutoSize = True
        Me.btnResetMusterEvent.Name = "btnResetMusterEvent"
        Me.btnResetMusterEvent.Size = New Size(110, 27)
        Me.btnResetMusterEvent.Text = "Reset Muster"
        Me.btnCancelMusterEvent.AutoSize = True
        Me.btnCancelMusterEvent.Name = "btnCancelMusterEvent"
        Me.btnCancelMusterEvent.Size = New Size(110, 27)
        Me.btnCancelMusterEvent.Text = "Cancel Muster"
        Me.btnPrintLastMusterReport.AutoSize = True
        Me.btnPrintLastMusterReport.Name = "btnPrintLastMusterReport"
        Me.btnPrintLastMusterReport.Size = New Size(110, 27)
        Me.btnPrintLastMusterReport.Text = "Print Last Muster Report"
        Me.btnSendMassNotification.AutoSize = True
        Me.btnSendMassNotification.Name = "btnSendMassNotification"
        Me.btnSendMassNotification.Size = New Size(110, 27)
        Me.btnSendMassNotification.Text = "Send Mass Notification"
        Me.btnCancelMassNotification.AutoSize = True
        Me.btnCancelMassNotification.Name = "btnCancelMassNotification"
        Me.btnCancelMassNotification.Size = New Size(110, 27)
        Me.btnCancelMassNotification.Text = "Cancel Mass Notification"
        Me.btnImportUsers.AutoSize = True
        Me.btnImportUsers.Name = "btnImportUsers"
        Me.btnImportUsers.Size = New Size(110, 27)
        Me.btnImportUsers.Text = "Import Users"
        Me.Button1.AutoSize = True
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New Size(110, 27)
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'SplConMusterFilterAndActivity: the muster lists above, the recent muster activity below
        '
        Me.SplConMusterFilterAndActivity.Dock = DockStyle.Fill
        Me.SplConMusterFilterAndActivity.Location = New Point(0, 73)
        Me.SplConMusterFilterAndActivity.Name = "SplConMusterFilterAndActivity"
        Me.SplConMusterFilterAndActivity.Orientation = Orientation.Horizontal
        Me.SplConMusterFilterAndActivity.Panel1.Controls.Add(Me.pnlMusterActivity)
        Me.SplConMusterFilterAndActivity.Panel2.Controls.Add(Me.grbRecentMusterSettings)
        Me.SplConMusterFilterAndActivity.Panel2.Controls.Add(Me.dgvRecentMusterAct)
        Me.SplConMusterFilterAndActivity.Panel2.Controls.Add(Me.CustomPanel3)
        Me.SplConMusterFilterAndActivity.Size = New Size(1000, 627)
        Me.SplConMusterFilterAndActivity.SplitterDistance = 430
        Me.pnlMusterActivity.Controls.Add(Me.splConMusterLists)
        Me.pnlMusterActivity.Dock = DockStyle.Fill
        Me.pnlMusterActivity.Name = "pnlMusterActivity"
        Me.pnlMusterActivity.Size = New Size(1000, 430)
        '
        'splConMusterLists: missing people (left) and scanned people (right)
        '
        Me.splConMusterLists.Dock = DockStyle.Fill
        Me.splConMusterLists.Name = "splConMusterLists"
        Me.splConMusterLists.Panel1.Controls.Add(Me.cpUserDetailsMissing)
        Me.splConMusterLists.Panel1.Controls.Add(Me.lsvMusterMissing)
        Me.splConMusterLists.Panel1.Controls.Add(Me.dgvMusterMissing)
        Me.splConMusterLists.Panel1.Controls.Add(Me.CustomPanel5)
        Me.splConMusterLists.Panel2.Controls.Add(Me.cpUserDetailsScanned)
        Me.splConMusterLists.Panel2.Controls.Add(Me.grbMusterFilteredSettings)
        Me.splConMusterLists.Panel2.Controls.Add(Me.lsvMusterScanned)
        Me.splConMusterLists.Panel2.Controls.Add(Me.dgvMusterScanned)
        Me.splConMusterLists.Panel2.Controls.Add(Me.cpnlMusterActivityHeader)
        Me.splConMusterLists.Size = New Size(1000, 430)
        Me.splConMusterLists.SplitterDistance = 500
        '
        'CustomPanel5: missing count and refresh
        '
        Me.CustomPanel5.BackColor = Color.MistyRose
        Me.CustomPanel5.BackColor2 = Color.MistyRose
        Me.CustomPanel5.BorderStyle = BorderStyle.FixedSingle
        Me.CustomPanel5.Controls.Add(Me.lblMusterHeaderUsersMissing)
        Me.CustomPanel5.Controls.Add(Me.btnRefreshMusterActivity)
        Me.CustomPanel5.Dock = DockStyle.Top
        Me.CustomPanel5.Name = "CustomPanel5"
        Me.CustomPanel5.Size = New Size(500, 30)
        Me.lblMusterHeaderUsersMissing.Dock = DockStyle.Fill
        Me.lblMusterHeaderUsersMissing.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)
        Me.lblMusterHeaderUsersMissing.Name = "lblMusterHeaderUsersMissing"
        Me.lblMusterHeaderUsersMissing.Text = "Missing: (0)"
        Me.lblMusterHeaderUsersMissing.TextAlign = ContentAlignment.MiddleLeft
        Me.btnRefreshMusterActivity.Dock = DockStyle.Right
        Me.btnRefreshMusterActivity.Name = "btnRefreshMusterActivity"
        Me.btnRefreshMusterActivity.Size = New Size(75, 28)
        Me.btnRefreshMusterActivity.Text = "Refresh"
        '
        'lsvMusterMissing / dgvMusterMissing (FillFilteredMuster shows one of the two)
        '
        Me.lsvMusterMissing.ContextMenuStrip = Me.cmsMusterRecord
        Me.lsvMusterMissing.Dock = DockStyle.Fill
        Me.lsvMusterMissing.HideSelection = False
        Me.lsvMusterMissing.MultiSelect = False
        Me.lsvMusterMissing.Name = "lsvMusterMissing"
        Me.lsvMusterMissing.UseCompatibleStateImageBehavior = False
        Me.lsvMusterMissing.View = View.Tile
        Me.lsvMusterMissing.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader35, Me.ColumnHeader36, Me.ColumnHeader42, Me.ColumnHeader43, Me.ColumnHeader44, Me.ColumnHeader45, Me.ColumnHeader46})
        Me.dgvMusterMissing.AllowUserToAddRows = False
        Me.dgvMusterMissing.AllowUserToDeleteRows = False
        Me.dgvMusterMissing.AllowUserToResizeRows = False
        Me.dgvMusterMissing.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMusterMissing.BackgroundColor = SystemColors.Window
        Me.dgvMusterMissing.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMusterMissing.ContextMenuStrip = Me.cmsMusterRecord
        Me.dgvMusterMissing.Dock = DockStyle.Fill
        Me.dgvMusterMissing.MultiSelect = False
        Me.dgvMusterMissing.Name = "dgvMusterMissing"
        Me.dgvMusterMissing.ReadOnly = True
        Me.dgvMusterMissing.RowHeadersVisible = False
        Me.dgvMusterMissing.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgvMusterMissing.Columns.AddRange(New DataGridViewColumn() {Me.clmMissingStatus, Me.clmMissingUser, Me.clmMissingZone, Me.clmMissingTimestamp, Me.clmMissingLastReader, Me.clmMissingLastScannedTime})
        Me.clmMissingStatus.HeaderText = "Status"
        Me.clmMissingStatus.Name = "clmMissingStatus"
        Me.clmMissingStatus.ReadOnly = True
        Me.clmMissingUser.HeaderText = "User"
        Me.clmMissingUser.Name = "clmMissingUser"
        Me.clmMissingUser.ReadOnly = True
        Me.clmMissingZone.HeaderText = "Zone"
        Me.clmMissingZone.Name = "clmMissingZone"
        Me.clmMissingZone.ReadOnly = True
        Me.clmMissingTimestamp.HeaderText = "Time"
        Me.clmMissingTimestamp.Name = "clmMissingTimestamp"
        Me.clmMissingTimestamp.ReadOnly = True
        Me.clmMissingLastReader.HeaderText = "Last Reader"
        Me.clmMissingLastReader.Name = "clmMissingLastReader"
        Me.clmMissingLastReader.ReadOnly = True
        Me.clmMissingLastScannedTime.HeaderText = "Last Scanned Time"
        Me.clmMissingLastScannedTime.Name = "clmMissingLastScannedTime"
        Me.clmMissingLastScannedTime.ReadOnly = True
        '
        'cpUserDetailsMissing: the flash panel of a missing person (FlashUserDetails)
        '
        Me.cpUserDetailsMissing.BackColor = Color.MistyRose
        Me.cpUserDetailsMissing.BackColor2 = Color.MistyRose
        Me.cpUserDetailsMissing.BorderStyle = BorderStyle.FixedSingle
        Me.cpUserDetailsMissing.Controls.Add(Me.Label55)
        Me.cpUserDetailsMissing.Controls.Add(Me.btnCloseDetailsMissing)
        Me.cpUserDetailsMissing.Controls.Add(Me.picMissingDetails)
        Me.cpUserDetailsMissing.Controls.Add(Me.lblMissingDetailsEmergencyUser)
        Me.cpUserDetailsMissing.Controls.Add(Me.lblMissingDetailsUser)
        Me.cpUserDetailsMissing.Controls.Add(Me.lblMissingDetailsCompany)
        Me.cpUserDetailsMissing.Controls.Add(Me.lblMissingDetailsLastSeenZone)
        Me.cpUserDetailsMissing.Controls.Add(Me.lblMissingDetailsCurrentTimestamp)
        Me.cpUserDetailsMissing.Controls.Add(Me.lblMissingLastSeenReader)
        Me.cpUserDetailsMissing.Controls.Add(Me.lblMissingDetailsLastSeenTime)
        Me.cpUserDetailsMissing.Controls.Add(Me.lblMissingDetailsCounter)
        Me.cpUserDetailsMissing.Controls.Add(Me.txtEditMissingUserID)
        Me.cpUserDetailsMissing.Controls.Add(Me.btnEditDetailsMissing)
        Me.cpUserDetailsMissing.Location = New Point(3, 33)
        Me.cpUserDetailsMissing.Name = "cpUserDetailsMissing"
        Me.cpUserDetailsMissing.Size = New Size(340, 262)
        Me.cpUserDetailsMissing.Visible = False
        Me.Label55.AutoSize = True
        Me.Label55.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold)
        Me.Label55.Location = New Point(6, 5)
        Me.Label55.Name = "Label55"
        Me.Label55.Text = "Missing"
        Me.btnCloseDetailsMissing.Location = New Point(308, 2)
        Me.btnCloseDetailsMissing.Name = "btnCloseDetailsMissing"
        Me.btnCloseDetailsMissing.Size = New Size(26, 23)
        Me.btnCloseDetailsMissing.Text = "X"
        Me.picMissingDetails.BorderStyle = BorderStyle.FixedSingle
        Me.picMissingDetails.Location = New Point(6, 28)
        Me.picMissingDetails.Name = "picMissingDetails"
        Me.picMissingDetails.Size = New Size(110, 130)
        Me.picMissingDetails.SizeMode = PictureBoxSizeMode.Zoom
        Me.lblMissingDetailsEmergencyUser.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.lblMissingDetailsEmergencyUser.ForeColor = Color.Red
        Me.lblMissingDetailsEmergencyUser.Location = New Point(6, 162)
        Me.lblMissingDetailsEmergencyUser.Name = "lblMissingDetailsEmergencyUser"
        Me.lblMissingDetailsEmergencyUser.Size = New Size(110, 30)
        Me.lblMissingDetailsCounter.AutoSize = True
        Me.lblMissingDetailsCounter.Cursor = Cursors.Hand
        Me.lblMissingDetailsCounter.ForeColor = Color.Coral
        Me.lblMissingDetailsCounter.Location = New Point(6, 234)
        Me.lblMissingDetailsCounter.Name = "lblMissingDetailsCounter"
        Me.txtEditMissingUserID.Location = New Point(160, 230)
        Me.txtEditMissingUserID.Name = "txtEditMissingUserID"
        Me.txtEditMissingUserID.Size = New Size(60, 20)
        Me.txtEditMissingUserID.Visible = False
        Me.btnEditDetailsMissing.Location = New Point(258, 228)
        Me.btnEditDetailsMissing.Name = "btnEditDetailsMissing"
        Me.btnEditDetailsMissing.Size = New Size(75, 27)
        Me.btnEditDetailsMissing.Text = "Edit"
        Me.lblMissingDetailsUser.Location = New Point(122, 28)
        Me.lblMissingDetailsUser.Name = "lblMissingDetailsUser"
        Me.lblMissingDetailsUser.Size = New Size(210, 30)
        Me.lblMissingDetailsCompany.Location = New Point(122, 61)
        Me.lblMissingDetailsCompany.Name = "lblMissingDetailsCompany"
        Me.lblMissingDetailsCompany.Size = New Size(210, 30)
        Me.lblMissingDetailsLastSeenZone.Location = New Point(122, 94)
        Me.lblMissingDetailsLastSeenZone.Name = "lblMissingDetailsLastSeenZone"
        Me.lblMissingDetailsLastSeenZone.Size = New Size(210, 30)
        Me.lblMissingDetailsCurrentTimestamp.Location = New Point(122, 127)
        Me.lblMissingDetailsCurrentTimestamp.Name = "lblMissingDetailsCurrentTimestamp"
        Me.lblMissingDetailsCurrentTimestamp.Size = New Size(210, 30)
        Me.lblMissingLastSeenReader.Location = New Point(122, 160)
        Me.lblMissingLastSeenReader.Name = "lblMissingLastSeenReader"
        Me.lblMissingLastSeenReader.Size = New Size(210, 30)
        Me.lblMissingDetailsLastSeenTime.Location = New Point(122, 193)
        Me.lblMissingDetailsLastSeenTime.Name = "lblMissingDetailsLastSeenTime"
        Me.lblMissingDetailsLastSeenTime.Size = New Size(210, 30)
        '
        'cpnlMusterActivityHeader: scanned count (grbMusterFilteredSettings takes its place while open)
        '
        Me.cpnlMusterActivityHeader.BackColor = Color.Honeydew
        Me.cpnlMusterActivityHeader.BackColor2 = Color.Honeydew
        Me.cpnlMusterActivityHeader.BorderStyle = BorderStyle.FixedSingle
        Me.cpnlMusterActivityHeader.Controls.Add(Me.lblMusterHeaderUsersScanned)
        Me.cpnlMusterActivityHeader.Dock = DockStyle.Top
        Me.cpnlMusterActivityHeader.Name = "cpnlMusterActivityHeader"
        Me.cpnlMusterActivityHeader.Size = New Size(496, 30)
        Me.lblMusterHeaderUsersScanned.Dock = DockStyle.Fill
        Me.lblMusterHeaderUsersScanned.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)
        Me.lblMusterHeaderUsersScanned.Name = "lblMusterHeaderUsersScanned"
        Me.lblMusterHeaderUsersScanned.Text = "Scanned: (0)"
        Me.lblMusterHeaderUsersScanned.TextAlign = ContentAlignment.MiddleLeft
        '
        'lsvMusterScanned / dgvMusterScanned
        '
        Me.lsvMusterScanned.ContextMenuStrip = Me.cmsMusterRecord
        Me.lsvMusterScanned.Dock = DockStyle.Fill
        Me.lsvMusterScanned.HideSelection = False
        Me.lsvMusterScanned.MultiSelect = False
        Me.lsvMusterScanned.Name = "lsvMusterScanned"
        Me.lsvMusterScanned.UseCompatibleStateImageBehavior = False
        Me.lsvMusterScanned.View = View.Tile
        Me.lsvMusterScanned.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30, Me.ColumnHeader37, Me.ColumnHeader38, Me.ColumnHeader39, Me.ColumnHeader40, Me.ColumnHeader41})
        Me.dgvMusterScanned.AllowUserToAddRows = False
        Me.dgvMusterScanned.AllowUserToDeleteRows = False
        Me.dgvMusterScanned.AllowUserToResizeRows = False
        Me.dgvMusterScanned.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMusterScanned.BackgroundColor = SystemColors.Window
        Me.dgvMusterScanned.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMusterScanned.ContextMenuStrip = Me.cmsMusterRecord
        Me.dgvMusterScanned.Dock = DockStyle.Fill
        Me.dgvMusterScanned.MultiSelect = False
        Me.dgvMusterScanned.Name = "dgvMusterScanned"
        Me.dgvMusterScanned.ReadOnly = True
        Me.dgvMusterScanned.RowHeadersVisible = False
        Me.dgvMusterScanned.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgvMusterScanned.Columns.AddRange(New DataGridViewColumn() {Me.clmnStatus, Me.clmnUser, Me.clmnReader, Me.clmnArea, Me.clmnTimestamp})
        Me.clmnStatus.HeaderText = "Status"
        Me.clmnStatus.Name = "clmnStatus"
        Me.clmnStatus.ReadOnly = True
        Me.clmnUser.HeaderText = "User"
        Me.clmnUser.Name = "clmnUser"
        Me.clmnUser.ReadOnly = True
        Me.clmnReader.HeaderText = "Reader"
        Me.clmnReader.Name = "clmnReader"
        Me.clmnReader.ReadOnly = True
        Me.clmnArea.HeaderText = "Area"
        Me.clmnArea.Name = "clmnArea"
        Me.clmnArea.ReadOnly = True
        Me.clmnTimestamp.HeaderText = "Time"
        Me.clmnTimestamp.Name = "clmnTimestamp"
        Me.clmnTimestamp.ReadOnly = True
        '
        'grbMusterFilteredSettings: muster site, manual muster point, max records, images
        '
        Me.grbMusterFilteredSettings.BackColor = SystemColors.Control
        Me.grbMusterFilteredSettings.Controls.Add(Me.Label76)
        Me.grbMusterFilteredSettings.Controls.Add(Me.cboMusteringGroups)
        Me.grbMusterFilteredSettings.Controls.Add(Me.Label84)
        Me.grbMusterFilteredSettings.Controls.Add(Me.cboManualMusterPoint)
        Me.grbMusterFilteredSettings.Controls.Add(Me.Label50)
        Me.grbMusterFilteredSettings.Controls.Add(Me.txtMusterFilteredMaxRecords)
        Me.grbMusterFilteredSettings.Controls.Add(Me.chkMusterShowImagesFilteredAct)
        Me.grbMusterFilteredSettings.Controls.Add(Me.btnMusterFilteredSettingsClose)
        Me.grbMusterFilteredSettings.Location = New Point(3, 3)
        Me.grbMusterFilteredSettings.Name = "grbMusterFilteredSettings"
        Me.grbMusterFilteredSettings.Size = New Size(340, 150)
        Me.grbMusterFilteredSettings.Text = "Muster Settings"
        Me.grbMusterFilteredSettings.Visible = False
        Me.Label76.AutoSize = True
        Me.Label76.Location = New Point(8, 24)
        Me.Label76.Name = "Label76"
        Me.Label76.Text = "Muster Site:"
        Me.cboMusteringGroups.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboMusteringGroups.Location = New Point(140, 20)
        Me.cboMusteringGroups.Name = "cboMusteringGroups"
        Me.cboMusteringGroups.Size = New Size(170, 21)
        Me.Label84.AutoSize = True
        Me.Label84.Location = New Point(8, 51)
        Me.Label84.Name = "Label84"
        Me.Label84.Text = "Manual Muster Point:"
        Me.cboManualMusterPoint.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboManualMusterPoint.Location = New Point(140, 47)
        Me.cboManualMusterPoint.Name = "cboManualMusterPoint"
        Me.cboManualMusterPoint.Size = New Size(170, 21)
        Me.Label50.AutoSize = True
        Me.Label50.Location = New Point(8, 78)
        Me.Label50.Name = "Label50"
        Me.Label50.Text = "Max Records:"
        Me.txtMusterFilteredMaxRecords.Location = New Point(140, 74)
        Me.txtMusterFilteredMaxRecords.Name = "txtMusterFilteredMaxRecords"
        Me.txtMusterFilteredMaxRecords.Size = New Size(70, 20)
        Me.chkMusterShowImagesFilteredAct.AutoSize = True
        Me.chkMusterShowImagesFilteredAct.Location = New Point(8, 104)
        Me.chkMusterShowImagesFilteredAct.Name = "chkMusterShowImagesFilteredAct"
        Me.chkMusterShowImagesFilteredAct.Text = "Display Images"
        Me.btnMusterFilteredSettingsClose.Location = New Point(230, 112)
        Me.btnMusterFilteredSettingsClose.Name = "btnMusterFilteredSettingsClose"
        Me.btnMusterFilteredSettingsClose.Size = New Size(100, 27)
        Me.btnMusterFilteredSettingsClose.Text = "Save && Close"
        '
        'cpUserDetailsScanned: the flash panel of a scanned person
        '
        Me.cpUserDetailsScanned.BackColor = Color.Honeydew
        Me.cpUserDetailsScanned.BackColor2 = Color.Honeydew
        Me.cpUserDetailsScanned.BorderStyle = BorderStyle.FixedSingle
        Me.cpUserDetailsScanned.Controls.Add(Me.Label57)
        Me.cpUserDetailsScanned.Controls.Add(Me.btnCloseDetailsScanned)
        Me.cpUserDetailsScanned.Controls.Add(Me.picScannedDetails)
        Me.cpUserDetailsScanned.Controls.Add(Me.lblScannedDetailsEmergencyUser)
        Me.cpUserDetailsScanned.Controls.Add(Me.lblScannedDetailsUser)
        Me.cpUserDetailsScanned.Controls.Add(Me.lblScannedDetailsBadgeNo)
        Me.cpUserDetailsScanned.Controls.Add(Me.lblScannedDetailsReader)
        Me.cpUserDetailsScanned.Controls.Add(Me.lblScannedDetailsTime)
        Me.cpUserDetailsScanned.Controls.Add(Me.lblScannedDetailsZone)
        Me.cpUserDetailsScanned.Controls.Add(Me.lblScannedDetailsFromZone)
        Me.cpUserDetailsScanned.Controls.Add(Me.lblScannedDetailsCounter)
        Me.cpUserDetailsScanned.Controls.Add(Me.txtEditScannedUserID)
        Me.cpUserDetailsScanned.Controls.Add(Me.btnEditDetailsScanned)
        Me.cpUserDetailsScanned.Location = New Point(3, 33)
        Me.cpUserDetailsScanned.Name = "cpUserDetailsScanned"
        Me.cpUserDetailsScanned.Size = New Size(340, 262)
        Me.cpUserDetailsScanned.Visible = False
        Me.Label57.AutoSize = True
        Me.Label57.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold)
        Me.Label57.Location = New Point(6, 5)
        Me.Label57.Name = "Label57"
        Me.Label57.Text = "Scanned"
        Me.btnCloseDetailsScanned.Location = New Point(308, 2)
        Me.btnCloseDetailsScanned.Name = "btnCloseDetailsScanned"
        Me.btnCloseDetailsScanned.Size = New Size(26, 23)
        Me.btnCloseDetailsScanned.Text = "X"
        Me.picScannedDetails.BorderStyle = BorderStyle.FixedSingle
        Me.picScannedDetails.Location = New Point(6, 28)
        Me.picScannedDetails.Name = "picScannedDetails"
        Me.picScannedDetails.Size = New Size(110, 130)
        Me.picScannedDetails.SizeMode = PictureBoxSizeMode.Zoom
        Me.lblScannedDetailsEmergencyUser.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.lblScannedDetailsEmergencyUser.ForeColor = Color.Red
        Me.lblScannedDetailsEmergencyUser.Location = New Point(6, 162)
        Me.lblScannedDetailsEmergencyUser.Name = "lblScannedDetailsEmergencyUser"
        Me.lblScannedDetailsEmergencyUser.Size = New Size(110, 30)
        Me.lblScannedDetailsCounter.AutoSize = True
        Me.lblScannedDetailsCounter.Cursor = Cursors.Hand
        Me.lblScannedDetailsCounter.ForeColor = Color.Coral
        Me.lblScannedDetailsCounter.Location = New Point(6, 234)
        Me.lblScannedDetailsCounter.Name = "lblScannedDetailsCounter"
        Me.txtEditScannedUserID.Location = New Point(160, 230)
        Me.txtEditScannedUserID.Name = "txtEditScannedUserID"
        Me.txtEditScannedUserID.Size = New Size(60, 20)
        Me.txtEditScannedUserID.Visible = False
        Me.btnEditDetailsScanned.Location = New Point(258, 228)
        Me.btnEditDetailsScanned.Name = "btnEditDetailsScanned"
        Me.btnEditDetailsScanned.Size = New Size(75, 27)
        Me.btnEditDetailsScanned.Text = "Edit"
        Me.lblScannedDetailsUser.Location = New Point(122, 28)
        Me.lblScannedDetailsUser.Name = "lblScannedDetailsUser"
        Me.lblScannedDetailsUser.Size = New Size(210, 30)
        Me.lblScannedDetailsBadgeNo.Location = New Point(122, 61)
        Me.lblScannedDetailsBadgeNo.Name = "lblScannedDetailsBadgeNo"
        Me.lblScannedDetailsBadgeNo.Size = New Size(210, 30)
        Me.lblScannedDetailsReader.Location = New Point(122, 94)
        Me.lblScannedDetailsReader.Name = "lblScannedDetailsReader"
        Me.lblScannedDetailsReader.Size = New Size(210, 30)
        Me.lblScannedDetailsTime.Location = New Point(122, 127)
        Me.lblScannedDetailsTime.Name = "lblScannedDetailsTime"
        Me.lblScannedDetailsTime.Size = New Size(210, 30)
        Me.lblScannedDetailsZone.Location = New Point(122, 160)
        Me.lblScannedDetailsZone.Name = "lblScannedDetailsZone"
        Me.lblScannedDetailsZone.Size = New Size(210, 30)
        Me.lblScannedDetailsFromZone.Location = New Point(122, 193)
        Me.lblScannedDetailsFromZone.Name = "lblScannedDetailsFromZone"
        Me.lblScannedDetailsFromZone.Size = New Size(210, 30)
        '
        'CustomPanel3: recent muster activity header
        '
        Me.CustomPanel3.BackColor = Color.LightGray
        Me.CustomPanel3.BackColor2 = Color.LightGray
        Me.CustomPanel3.BorderStyle = BorderStyle.FixedSingle
        Me.CustomPanel3.Controls.Add(Me.lblRecentMusterAct)
        Me.CustomPanel3.Controls.Add(Me.chkShowImagesMusterRecentAct)
        Me.CustomPanel3.Controls.Add(Me.btnRecentMusterSettings)
        Me.CustomPanel3.Controls.Add(Me.btnMusterActivityRefresh)
        Me.CustomPanel3.Dock = DockStyle.Top
        Me.CustomPanel3.Name = "CustomPanel3"
        Me.CustomPanel3.Size = New Size(1000, 30)
        Me.lblRecentMusterAct.Dock = DockStyle.Fill
        Me.lblRecentMusterAct.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)
        Me.lblRecentMusterAct.Name = "lblRecentMusterAct"
        Me.lblRecentMusterAct.Text = "Muster Activity in Last 1 Day"
        Me.lblRecentMusterAct.TextAlign = ContentAlignment.MiddleLeft
        Me.chkShowImagesMusterRecentAct.Dock = DockStyle.Right
        Me.chkShowImagesMusterRecentAct.Name = "chkShowImagesMusterRecentAct"
        Me.chkShowImagesMusterRecentAct.Size = New Size(100, 28)
        Me.chkShowImagesMusterRecentAct.Text = "Show Images"
        Me.btnRecentMusterSettings.Dock = DockStyle.Right
        Me.btnRecentMusterSettings.Name = "btnRecentMusterSettings"
        Me.btnRecentMusterSettings.Size = New Size(75, 28)
        Me.btnRecentMusterSettings.Text = "Settings"
        Me.btnMusterActivityRefresh.Dock = DockStyle.Right
        Me.btnMusterActivityRefresh.Name = "btnMusterActivityRefresh"
        Me.btnMusterActivityRefresh.Size = New Size(75, 28)
        Me.btnMusterActivityRefresh.Text = "Refresh"
        '
        'dgvRecentMusterAct: columns in MUSTER_ACTIVITY_DGV_COLS order (name, badge, image, time, reader)
        '
        Me.dgvRecentMusterAct.AllowUserToAddRows = False
        Me.dgvRecentMusterAct.AllowUserToDeleteRows = False
        Me.dgvRecentMusterAct.AllowUserToResizeRows = False
        Me.dgvRecentMusterAct.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvRecentMusterAct.BackgroundColor = SystemColors.Window
        Me.dgvRecentMusterAct.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRecentMusterAct.Dock = DockStyle.Fill
        Me.dgvRecentMusterAct.MultiSelect = False
        Me.dgvRecentMusterAct.Name = "dgvRecentMusterAct"
        Me.dgvRecentMusterAct.ReadOnly = True
        Me.dgvRecentMusterAct.RowHeadersVisible = False
        Me.dgvRecentMusterAct.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgvRecentMusterAct.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.columnMusterBadgeNo, Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn6})
        Me.DataGridViewTextBoxColumn1.HeaderText = "User"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.columnMusterBadgeNo.HeaderText = "Badge"
        Me.columnMusterBadgeNo.Name = "columnMusterBadgeNo"
        Me.columnMusterBadgeNo.ReadOnly = True
        Me.DataGridViewImageColumn1.HeaderText = "Image"
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Time Stamp"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.HeaderText = "Reader"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'grbRecentMusterSettings: time period and max records of the recent activity
        '
        Me.grbRecentMusterSettings.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.grbRecentMusterSettings.BackColor = SystemColors.Control
        Me.grbRecentMusterSettings.Controls.Add(Me.Label47)
        Me.grbRecentMusterSettings.Controls.Add(Me.cboRecentMusterFilterTime)
        Me.grbRecentMusterSettings.Controls.Add(Me.Label52)
        Me.grbRecentMusterSettings.Controls.Add(Me.txtRecentMusterMaxRecords)
        Me.grbRecentMusterSettings.Controls.Add(Me.btnRecentMusterSettingsSave)
        Me.grbRecentMusterSettings.Controls.Add(Me.btnRecentMusterSettingsCancel)
        Me.grbRecentMusterSettings.Location = New Point(672, 32)
        Me.grbRecentMusterSettings.Name = "grbRecentMusterSettings"
        Me.grbRecentMusterSettings.Size = New Size(320, 110)
        Me.grbRecentMusterSettings.Text = "Muster Activity Settings"
        Me.grbRecentMusterSettings.Visible = False
        Me.Label47.AutoSize = True
        Me.Label47.Location = New Point(8, 24)
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "Time Period:"
        Me.cboRecentMusterFilterTime.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboRecentMusterFilterTime.Location = New Point(140, 20)
        Me.cboRecentMusterFilterTime.Name = "cboRecentMusterFilterTime"
        Me.cboRecentMusterFilterTime.Size = New Size(170, 21)
        ' Index order of RECENT_FILTER_TIME (modFormsGlobalCalls).
        Me.cboRecentMusterFilterTime.Items.AddRange(New Object() {"5 Minutes", "15 Minutes", "1 Hour", "4 Hours", "12 Hours", "1 Day", "7 Days"})
        Me.Label52.AutoSize = True
        Me.Label52.Location = New Point(8, 51)
        Me.Label52.Name = "Label52"
        Me.Label52.Text = "Max Records:"
        Me.txtRecentMusterMaxRecords.Location = New Point(140, 47)
        Me.txtRecentMusterMaxRecords.Name = "txtRecentMusterMaxRecords"
        Me.txtRecentMusterMaxRecords.Size = New Size(70, 20)
        Me.btnRecentMusterSettingsSave.Location = New Point(154, 76)
        Me.btnRecentMusterSettingsSave.Name = "btnRecentMusterSettingsSave"
        Me.btnRecentMusterSettingsSave.Size = New Size(75, 25)
        Me.btnRecentMusterSettingsSave.Text = "Save"
        Me.btnRecentMusterSettingsCancel.Location = New Point(235, 76)
        Me.btnRecentMusterSettingsCancel.Name = "btnRecentMusterSettingsCancel"
        Me.btnRecentMusterSettingsCancel.Size = New Size(75, 25)
        Me.btnRecentMusterSettingsCancel.Text = "Cancel"
        '
        'cmsMusterRecord: right-click menu of the four muster lists; cmsMusterHeader is refilled with the sites on opening
        '
        Me.cmsMusterRecord.Items.AddRange(New ToolStripItem() {Me.EditUserToolStripMenuItem, Me.MusterUserToolStripMenuItem})
        Me.cmsMusterRecord.Name = "cmsMusterRecord"
        Me.EditUserToolStripMenuItem.Name = "EditUserToolStripMenuItem"
        Me.EditUserToolStripMenuItem.Text = "Edit User"
        Me.MusterUserToolStripMenuItem.Name = "MusterUserToolStripMenuItem"
        Me.MusterUserToolStripMenuItem.Text = "Muster User"
        Me.cmsMusterHeader.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem3})
        Me.cmsMusterHeader.Name = "cmsMusterHeader"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'Timers: the flash panels count down in seconds; tmrProcessQueue keeps the Timer default of 100 ms
        '
        Me.tmrDetailsCountDownMissing.Interval = 1000
        Me.tmrDetailsCountDownScanned.Interval = 1000
        '
        'frmMuster
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(1000, 700)
        Me.Controls.Add(Me.pnl)
        Me.Name = "frmMuster"
        Me.Text = "Muster"
        CType(Me.dgvMusterMissing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMusterScanned, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRecentMusterAct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsMusterHeader.ResumeLayout(False)
        Me.cmsMusterRecord.ResumeLayout(False)
        Me.grbRecentMusterSettings.ResumeLayout(False)
        Me.grbRecentMusterSettings.PerformLayout()
        Me.CustomPanel3.ResumeLayout(False)
        Me.cpUserDetailsScanned.ResumeLayout(False)
        Me.cpUserDetailsScanned.PerformLayout()
        Me.grbMusterFilteredSettings.ResumeLayout(False)
        Me.grbMusterFilteredSettings.PerformLayout()
        Me.cpnlMusterActivityHeader.ResumeLayout(False)
        Me.cpUserDetailsMissing.ResumeLayout(False)
        Me.cpUserDetailsMissing.PerformLayout()
        Me.CustomPanel5.ResumeLayout(False)
        Me.splConMusterLists.Panel1.ResumeLayout(False)
        Me.splConMusterLists.Panel2.ResumeLayout(False)
        Me.splConMusterLists.ResumeLayout(False)
        Me.pnlMusterActivity.ResumeLayout(False)
        Me.SplConMusterFilterAndActivity.Panel1.ResumeLayout(False)
        Me.SplConMusterFilterAndActivity.Panel2.ResumeLayout(False)
        Me.SplConMusterFilterAndActivity.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.cpMustersHeader.ResumeLayout(False)
        Me.cpMustersHeader.PerformLayout()
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents ColumnHeader7 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As Windows.Forms.ColumnHeader
    Friend WithEvents SplConMusterFilterAndActivity As Windows.Forms.SplitContainer
    Friend WithEvents pnlMusterActivity As Windows.Forms.Panel
    Friend WithEvents splConMusterLists As Windows.Forms.SplitContainer
    Friend WithEvents grbMusterFilteredSettings As Windows.Forms.GroupBox
    Friend WithEvents chkMusterShowImagesFilteredAct As Windows.Forms.CheckBox
    Friend WithEvents cboMusteringGroups As Windows.Forms.ComboBox
    Friend WithEvents Label76 As Windows.Forms.Label
    Friend WithEvents Label84 As Windows.Forms.Label
    Friend WithEvents cboManualMusterPoint As Windows.Forms.ComboBox
    Friend WithEvents btnMusterFilteredSettingsClose As Windows.Forms.Button
    Friend WithEvents Label50 As Windows.Forms.Label
    Friend WithEvents txtMusterFilteredMaxRecords As Windows.Forms.TextBox
    Friend WithEvents cpUserDetailsScanned As Ralvaria.Controls.CustomPanel
    Friend WithEvents lblScannedDetailsFromZone As Windows.Forms.Label
    Friend WithEvents txtEditScannedUserID As Windows.Forms.TextBox
    Friend WithEvents btnEditDetailsScanned As Windows.Forms.Button
    Friend WithEvents lblScannedDetailsEmergencyUser As Windows.Forms.Label
    Friend WithEvents lblScannedDetailsTime As Windows.Forms.Label
    Friend WithEvents lblScannedDetailsReader As Windows.Forms.Label
    Friend WithEvents lblScannedDetailsZone As Windows.Forms.Label
    Friend WithEvents lblScannedDetailsBadgeNo As Windows.Forms.Label
    Friend WithEvents lblScannedDetailsUser As Windows.Forms.Label
    Private WithEvents picScannedDetails As Windows.Forms.PictureBox
    Friend WithEvents btnCloseDetailsScanned As Windows.Forms.Button
    Friend WithEvents lblScannedDetailsCounter As Windows.Forms.Label
    Friend WithEvents Label57 As Windows.Forms.Label
    Friend WithEvents dgvMusterScanned As Windows.Forms.DataGridView
    Friend WithEvents cpnlMusterActivityHeader As Ralvaria.Controls.CustomPanel
    Friend WithEvents lblMusterHeaderUsersScanned As Windows.Forms.Label
    Friend WithEvents cpUserDetailsMissing As Ralvaria.Controls.CustomPanel
    Friend WithEvents txtEditMissingUserID As Windows.Forms.TextBox
    Friend WithEvents btnEditDetailsMissing As Windows.Forms.Button
    Friend WithEvents lblMissingDetailsEmergencyUser As Windows.Forms.Label
    Friend WithEvents lblMissingDetailsCurrentTimestamp As Windows.Forms.Label
    Friend WithEvents lblMissingDetailsLastSeenZone As Windows.Forms.Label
    Friend WithEvents lblMissingDetailsCompany As Windows.Forms.Label
    Friend WithEvents lblMissingDetailsUser As Windows.Forms.Label
    Private WithEvents picMissingDetails As Windows.Forms.PictureBox
    Friend WithEvents btnCloseDetailsMissing As Windows.Forms.Button
    Friend WithEvents lblMissingDetailsCounter As Windows.Forms.Label
    Friend WithEvents Label55 As Windows.Forms.Label
    Friend WithEvents dgvMusterMissing As Windows.Forms.DataGridView
    Friend WithEvents CustomPanel5 As Ralvaria.Controls.CustomPanel
    Friend WithEvents btnRefreshMusterActivity As Windows.Forms.Button
    Friend WithEvents lblMusterHeaderUsersMissing As Windows.Forms.Label
End Class
