<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOccupancy
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOccupancy))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplConMain = New System.Windows.Forms.SplitContainer()
        Me.pnlZonesDoors = New System.Windows.Forms.Panel()
        Me.pnlTreeView = New Ralvaria.Controls.CustomPanel()
        Me.btnRefreshTreeView = New Ralvaria.Controls.AutoScaleButton()
        Me.trvZonesDoors = New System.Windows.Forms.TreeView()
        Me.ilsTreeViewIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.btnFilterOn = New Ralvaria.Controls.AutoScaleButton()
        Me.btnFilterClear = New Ralvaria.Controls.AutoScaleButton()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtFilterText = New System.Windows.Forms.TextBox()
        Me.cpDoors = New Ralvaria.Controls.CustomPanel()
        Me.lblMainHeader = New System.Windows.Forms.Label()
        Me.pnlFilteredActivity = New System.Windows.Forms.Panel()
        Me.grbFilteredSettings = New System.Windows.Forms.GroupBox()
        Me.btnFilteredSettingsCancel = New System.Windows.Forms.Button()
        Me.btnFilteredSettingsSave = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.cboFilteredTimeFilter = New System.Windows.Forms.ComboBox()
        Me.txtFilteredMaxRecords = New System.Windows.Forms.TextBox()
        Me.lsvFilteredAct = New Ralvaria.Controls.ListViewX.ListViewFF()
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblFilterOn = New System.Windows.Forms.Label()
        Me.dgvFilteredAct = New System.Windows.Forms.DataGridView()
        Me.FilteredDGVColName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColTimeInZone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColBadgeNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColCompany = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColTimeStamp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColStartZone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColEndZone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColDoor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColReader = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColEntryGranted = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilteredDGVColID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cpOccupancy = New Ralvaria.Controls.CustomPanel()
        Me.btnShowImagesFiltered = New Ralvaria.Controls.AutoScaleButton()
        Me.btnPrintCurrentOccupancy = New Ralvaria.Controls.AutoScaleButton()
        Me.btnRefreshEntryExit = New Ralvaria.Controls.AutoScaleButton()
        Me.btnFilteredSettings = New Ralvaria.Controls.AutoScaleButton()
        Me.lblFilteredAct = New System.Windows.Forms.Label()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ttToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrRefreshTimestamps = New System.Windows.Forms.Timer(Me.components)
        Me.tmrProcessQueue = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SplConMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplConMain.Panel1.SuspendLayout()
        Me.SplConMain.Panel2.SuspendLayout()
        Me.SplConMain.SuspendLayout()
        Me.pnlZonesDoors.SuspendLayout()
        Me.pnlTreeView.SuspendLayout()
        Me.cpDoors.SuspendLayout()
        Me.pnlFilteredActivity.SuspendLayout()
        Me.grbFilteredSettings.SuspendLayout()
        CType(Me.dgvFilteredAct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cpOccupancy.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplConMain
        '
        resources.ApplyResources(Me.SplConMain, "SplConMain")
        Me.SplConMain.Name = "SplConMain"
        '
        'SplConMain.Panel1
        '
        resources.ApplyResources(Me.SplConMain.Panel1, "SplConMain.Panel1")
        Me.SplConMain.Panel1.Controls.Add(Me.pnlZonesDoors)
        '
        'SplConMain.Panel2
        '
        Me.SplConMain.Panel2.Controls.Add(Me.pnlFilteredActivity)
        '
        'pnlZonesDoors
        '
        Me.pnlZonesDoors.Controls.Add(Me.pnlTreeView)
        Me.pnlZonesDoors.Controls.Add(Me.cpDoors)
        resources.ApplyResources(Me.pnlZonesDoors, "pnlZonesDoors")
        Me.pnlZonesDoors.Name = "pnlZonesDoors"
        '
        'pnlTreeView
        '
        resources.ApplyResources(Me.pnlTreeView, "pnlTreeView")
        Me.pnlTreeView.BackColor = System.Drawing.Color.LightGray
        Me.pnlTreeView.BackColor2 = System.Drawing.Color.LightGray
        Me.pnlTreeView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTreeView.BorderWidth = 3
        Me.pnlTreeView.Controls.Add(Me.btnRefreshTreeView)
        Me.pnlTreeView.Controls.Add(Me.trvZonesDoors)
        Me.pnlTreeView.Controls.Add(Me.btnFilterOn)
        Me.pnlTreeView.Controls.Add(Me.btnFilterClear)
        Me.pnlTreeView.Controls.Add(Me.Label29)
        Me.pnlTreeView.Controls.Add(Me.txtFilterText)
        Me.pnlTreeView.Curvature = 1
        Me.pnlTreeView.CurveMode = Ralvaria.Controls.CornerCurveMode.AllCorners
        Me.pnlTreeView.GradientMode = Ralvaria.Controls.LinearGradientMode.Vertical
        Me.pnlTreeView.Name = "pnlTreeView"
        '
        'btnRefreshTreeView
        '
        resources.ApplyResources(Me.btnRefreshTreeView, "btnRefreshTreeView")
        Me.btnRefreshTreeView.AutoScaleBorder = 4
        Me.btnRefreshTreeView.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.btnRefreshTreeView.Name = "btnRefreshTreeView"
        Me.btnRefreshTreeView.UseVisualStyleBackColor = True
        '
        'trvZonesDoors
        '
        resources.ApplyResources(Me.trvZonesDoors, "trvZonesDoors")
        Me.trvZonesDoors.BackColor = System.Drawing.SystemColors.Window
        Me.trvZonesDoors.HideSelection = False
        Me.trvZonesDoors.ImageList = Me.ilsTreeViewIcons
        Me.trvZonesDoors.Name = "trvZonesDoors"
        Me.trvZonesDoors.PathSeparator = " : "
        Me.trvZonesDoors.ShowNodeToolTips = True
        Me.trvZonesDoors.ShowRootLines = False
        '
        'ilsTreeViewIcons
        '
        Me.ilsTreeViewIcons.ImageStream = CType(resources.GetObject("ilsTreeViewIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilsTreeViewIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilsTreeViewIcons.Images.SetKeyName(0, "map.ico")
        Me.ilsTreeViewIcons.Images.SetKeyName(1, "door.png")
        Me.ilsTreeViewIcons.Images.SetKeyName(2, "tag_blu.ico")
        Me.ilsTreeViewIcons.Images.SetKeyName(3, "user.ico")
        Me.ilsTreeViewIcons.Images.SetKeyName(4, "group.png")
        '
        'btnFilterOn
        '
        resources.ApplyResources(Me.btnFilterOn, "btnFilterOn")
        Me.btnFilterOn.AutoScaleBorder = 4
        Me.btnFilterOn.BackColor = System.Drawing.Color.Transparent
        Me.btnFilterOn.Name = "btnFilterOn"
        Me.btnFilterOn.UseVisualStyleBackColor = False
        '
        'btnFilterClear
        '
        resources.ApplyResources(Me.btnFilterClear, "btnFilterClear")
        Me.btnFilterClear.AutoScaleBorder = 4
        Me.btnFilterClear.BackColor = System.Drawing.Color.Transparent
        Me.btnFilterClear.Name = "btnFilterClear"
        Me.btnFilterClear.UseVisualStyleBackColor = False
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'txtFilterText
        '
        Me.txtFilterText.AcceptsReturn = True
        resources.ApplyResources(Me.txtFilterText, "txtFilterText")
        Me.txtFilterText.Name = "txtFilterText"
        '
        'cpDoors
        '
        resources.ApplyResources(Me.cpDoors, "cpDoors")
        Me.cpDoors.BackColor = System.Drawing.Color.Cyan
        Me.cpDoors.BackColor2 = System.Drawing.Color.White
        Me.cpDoors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpDoors.BorderWidth = 3
        Me.cpDoors.Controls.Add(Me.lblMainHeader)
        Me.cpDoors.Curvature = 5
        Me.cpDoors.CurveMode = Ralvaria.Controls.CornerCurveMode.AllCorners
        Me.cpDoors.GradientMode = Ralvaria.Controls.LinearGradientMode.Vertical
        Me.cpDoors.Name = "cpDoors"
        '
        'lblMainHeader
        '
        resources.ApplyResources(Me.lblMainHeader, "lblMainHeader")
        Me.lblMainHeader.Name = "lblMainHeader"
        '
        'pnlFilteredActivity
        '
        Me.pnlFilteredActivity.Controls.Add(Me.grbFilteredSettings)
        Me.pnlFilteredActivity.Controls.Add(Me.lsvFilteredAct)
        Me.pnlFilteredActivity.Controls.Add(Me.lblFilterOn)
        Me.pnlFilteredActivity.Controls.Add(Me.dgvFilteredAct)
        Me.pnlFilteredActivity.Controls.Add(Me.cpOccupancy)
        resources.ApplyResources(Me.pnlFilteredActivity, "pnlFilteredActivity")
        Me.pnlFilteredActivity.Name = "pnlFilteredActivity"
        '
        'grbFilteredSettings
        '
        Me.grbFilteredSettings.Controls.Add(Me.btnFilteredSettingsCancel)
        Me.grbFilteredSettings.Controls.Add(Me.btnFilteredSettingsSave)
        Me.grbFilteredSettings.Controls.Add(Me.Label37)
        Me.grbFilteredSettings.Controls.Add(Me.Label44)
        Me.grbFilteredSettings.Controls.Add(Me.cboFilteredTimeFilter)
        Me.grbFilteredSettings.Controls.Add(Me.txtFilteredMaxRecords)
        resources.ApplyResources(Me.grbFilteredSettings, "grbFilteredSettings")
        Me.grbFilteredSettings.Name = "grbFilteredSettings"
        Me.grbFilteredSettings.TabStop = False
        '
        'btnFilteredSettingsCancel
        '
        resources.ApplyResources(Me.btnFilteredSettingsCancel, "btnFilteredSettingsCancel")
        Me.btnFilteredSettingsCancel.Name = "btnFilteredSettingsCancel"
        Me.btnFilteredSettingsCancel.UseVisualStyleBackColor = True
        '
        'btnFilteredSettingsSave
        '
        resources.ApplyResources(Me.btnFilteredSettingsSave, "btnFilteredSettingsSave")
        Me.btnFilteredSettingsSave.Name = "btnFilteredSettingsSave"
        Me.btnFilteredSettingsSave.UseVisualStyleBackColor = True
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'cboFilteredTimeFilter
        '
        Me.cboFilteredTimeFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilteredTimeFilter.FormattingEnabled = True
        Me.cboFilteredTimeFilter.Items.AddRange(New Object() {resources.GetString("cboFilteredTimeFilter.Items"), resources.GetString("cboFilteredTimeFilter.Items1"), resources.GetString("cboFilteredTimeFilter.Items2"), resources.GetString("cboFilteredTimeFilter.Items3"), resources.GetString("cboFilteredTimeFilter.Items4"), resources.GetString("cboFilteredTimeFilter.Items5"), resources.GetString("cboFilteredTimeFilter.Items6")})
        resources.ApplyResources(Me.cboFilteredTimeFilter, "cboFilteredTimeFilter")
        Me.cboFilteredTimeFilter.Name = "cboFilteredTimeFilter"
        '
        'txtFilteredMaxRecords
        '
        resources.ApplyResources(Me.txtFilteredMaxRecords, "txtFilteredMaxRecords")
        Me.txtFilteredMaxRecords.Name = "txtFilteredMaxRecords"
        '
        'lsvFilteredAct
        '
        Me.lsvFilteredAct.AllowColumnReorder = True
        Me.lsvFilteredAct.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30})
        resources.ApplyResources(Me.lsvFilteredAct, "lsvFilteredAct")
        Me.lsvFilteredAct.HideSelection = False
        Me.lsvFilteredAct.MultiSelect = False
        Me.lsvFilteredAct.Name = "lsvFilteredAct"
        Me.lsvFilteredAct.TileSize = New System.Drawing.Size(250, 102)
        Me.lsvFilteredAct.UseCompatibleStateImageBehavior = False
        Me.lsvFilteredAct.View = System.Windows.Forms.View.Tile
        '
        'ColumnHeader25
        '
        resources.ApplyResources(Me.ColumnHeader25, "ColumnHeader25")
        '
        'ColumnHeader26
        '
        resources.ApplyResources(Me.ColumnHeader26, "ColumnHeader26")
        '
        'ColumnHeader27
        '
        resources.ApplyResources(Me.ColumnHeader27, "ColumnHeader27")
        '
        'ColumnHeader28
        '
        resources.ApplyResources(Me.ColumnHeader28, "ColumnHeader28")
        '
        'ColumnHeader29
        '
        resources.ApplyResources(Me.ColumnHeader29, "ColumnHeader29")
        '
        'ColumnHeader30
        '
        resources.ApplyResources(Me.ColumnHeader30, "ColumnHeader30")
        '
        'lblFilterOn
        '
        Me.lblFilterOn.BackColor = System.Drawing.Color.Tomato
        resources.ApplyResources(Me.lblFilterOn, "lblFilterOn")
        Me.lblFilterOn.ForeColor = System.Drawing.Color.Black
        Me.lblFilterOn.Name = "lblFilterOn"
        '
        'dgvFilteredAct
        '
        Me.dgvFilteredAct.AllowUserToAddRows = False
        Me.dgvFilteredAct.AllowUserToDeleteRows = False
        Me.dgvFilteredAct.AllowUserToResizeRows = False
        Me.dgvFilteredAct.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFilteredAct.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFilteredAct.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFilteredAct.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FilteredDGVColName, Me.FilteredDGVColTimeInZone, Me.FilteredDGVColBadgeNo, Me.FilteredDGVColCompany, Me.FilteredDGVColTimeStamp, Me.FilteredDGVColStartZone, Me.FilteredDGVColEndZone, Me.FilteredDGVColDoor, Me.FilteredDGVColReader, Me.FilteredDGVColEntryGranted, Me.FilteredDGVColID})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFilteredAct.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvFilteredAct, "dgvFilteredAct")
        Me.dgvFilteredAct.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvFilteredAct.MultiSelect = False
        Me.dgvFilteredAct.Name = "dgvFilteredAct"
        Me.dgvFilteredAct.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 4.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFilteredAct.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvFilteredAct.RowTemplate.Height = 24
        Me.dgvFilteredAct.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'FilteredDGVColName
        '
        Me.FilteredDGVColName.DataPropertyName = "name"
        resources.ApplyResources(Me.FilteredDGVColName, "FilteredDGVColName")
        Me.FilteredDGVColName.Name = "FilteredDGVColName"
        Me.FilteredDGVColName.ReadOnly = True
        '
        'FilteredDGVColTimeInZone
        '
        Me.FilteredDGVColTimeInZone.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.FilteredDGVColTimeInZone, "FilteredDGVColTimeInZone")
        Me.FilteredDGVColTimeInZone.Name = "FilteredDGVColTimeInZone"
        Me.FilteredDGVColTimeInZone.ReadOnly = True
        '
        'FilteredDGVColBadgeNo
        '
        Me.FilteredDGVColBadgeNo.DataPropertyName = "badge_no"
        resources.ApplyResources(Me.FilteredDGVColBadgeNo, "FilteredDGVColBadgeNo")
        Me.FilteredDGVColBadgeNo.Name = "FilteredDGVColBadgeNo"
        Me.FilteredDGVColBadgeNo.ReadOnly = True
        '
        'FilteredDGVColCompany
        '
        resources.ApplyResources(Me.FilteredDGVColCompany, "FilteredDGVColCompany")
        Me.FilteredDGVColCompany.Name = "FilteredDGVColCompany"
        Me.FilteredDGVColCompany.ReadOnly = True
        '
        'FilteredDGVColTimeStamp
        '
        Me.FilteredDGVColTimeStamp.DataPropertyName = "timestamp"
        resources.ApplyResources(Me.FilteredDGVColTimeStamp, "FilteredDGVColTimeStamp")
        Me.FilteredDGVColTimeStamp.Name = "FilteredDGVColTimeStamp"
        Me.FilteredDGVColTimeStamp.ReadOnly = True
        '
        'FilteredDGVColStartZone
        '
        Me.FilteredDGVColStartZone.DataPropertyName = "start_zone"
        resources.ApplyResources(Me.FilteredDGVColStartZone, "FilteredDGVColStartZone")
        Me.FilteredDGVColStartZone.Name = "FilteredDGVColStartZone"
        Me.FilteredDGVColStartZone.ReadOnly = True
        '
        'FilteredDGVColEndZone
        '
        Me.FilteredDGVColEndZone.DataPropertyName = "end_zone"
        resources.ApplyResources(Me.FilteredDGVColEndZone, "FilteredDGVColEndZone")
        Me.FilteredDGVColEndZone.Name = "FilteredDGVColEndZone"
        Me.FilteredDGVColEndZone.ReadOnly = True
        '
        'FilteredDGVColDoor
        '
        Me.FilteredDGVColDoor.DataPropertyName = "door"
        resources.ApplyResources(Me.FilteredDGVColDoor, "FilteredDGVColDoor")
        Me.FilteredDGVColDoor.Name = "FilteredDGVColDoor"
        Me.FilteredDGVColDoor.ReadOnly = True
        '
        'FilteredDGVColReader
        '
        Me.FilteredDGVColReader.DataPropertyName = "reader"
        resources.ApplyResources(Me.FilteredDGVColReader, "FilteredDGVColReader")
        Me.FilteredDGVColReader.Name = "FilteredDGVColReader"
        Me.FilteredDGVColReader.ReadOnly = True
        '
        'FilteredDGVColEntryGranted
        '
        Me.FilteredDGVColEntryGranted.DataPropertyName = "entry_granted"
        resources.ApplyResources(Me.FilteredDGVColEntryGranted, "FilteredDGVColEntryGranted")
        Me.FilteredDGVColEntryGranted.Name = "FilteredDGVColEntryGranted"
        Me.FilteredDGVColEntryGranted.ReadOnly = True
        '
        'FilteredDGVColID
        '
        Me.FilteredDGVColID.DataPropertyName = "id"
        resources.ApplyResources(Me.FilteredDGVColID, "FilteredDGVColID")
        Me.FilteredDGVColID.Name = "FilteredDGVColID"
        Me.FilteredDGVColID.ReadOnly = True
        '
        'cpOccupancy
        '
        Me.cpOccupancy.BackColor = System.Drawing.Color.Cyan
        Me.cpOccupancy.BackColor2 = System.Drawing.Color.White
        Me.cpOccupancy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpOccupancy.BorderWidth = 3
        Me.cpOccupancy.Controls.Add(Me.btnShowImagesFiltered)
        Me.cpOccupancy.Controls.Add(Me.btnPrintCurrentOccupancy)
        Me.cpOccupancy.Controls.Add(Me.btnRefreshEntryExit)
        Me.cpOccupancy.Controls.Add(Me.btnFilteredSettings)
        Me.cpOccupancy.Controls.Add(Me.lblFilteredAct)
        Me.cpOccupancy.Curvature = 5
        Me.cpOccupancy.CurveMode = Ralvaria.Controls.CornerCurveMode.AllCorners
        resources.ApplyResources(Me.cpOccupancy, "cpOccupancy")
        Me.cpOccupancy.GradientMode = Ralvaria.Controls.LinearGradientMode.Vertical
        Me.cpOccupancy.Name = "cpOccupancy"
        '
        'btnShowImagesFiltered
        '
        Me.btnShowImagesFiltered.AutoScaleBorder = 4
        Me.btnShowImagesFiltered.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnShowImagesFiltered, "btnShowImagesFiltered")
        Me.btnShowImagesFiltered.Name = "btnShowImagesFiltered"
        Me.btnShowImagesFiltered.UseVisualStyleBackColor = False
        '
        'btnPrintCurrentOccupancy
        '
        Me.btnPrintCurrentOccupancy.AutoScaleBorder = 4
        Me.btnPrintCurrentOccupancy.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnPrintCurrentOccupancy, "btnPrintCurrentOccupancy")
        Me.btnPrintCurrentOccupancy.Name = "btnPrintCurrentOccupancy"
        Me.btnPrintCurrentOccupancy.UseVisualStyleBackColor = False
        '
        'btnRefreshEntryExit
        '
        Me.btnRefreshEntryExit.AutoScaleBorder = 4
        Me.btnRefreshEntryExit.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnRefreshEntryExit, "btnRefreshEntryExit")
        Me.btnRefreshEntryExit.Name = "btnRefreshEntryExit"
        Me.btnRefreshEntryExit.UseVisualStyleBackColor = False
        '
        'btnFilteredSettings
        '
        Me.btnFilteredSettings.AutoScaleBorder = 4
        Me.btnFilteredSettings.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnFilteredSettings, "btnFilteredSettings")
        Me.btnFilteredSettings.Name = "btnFilteredSettings"
        Me.btnFilteredSettings.UseVisualStyleBackColor = False
        '
        'lblFilteredAct
        '
        resources.ApplyResources(Me.lblFilteredAct, "lblFilteredAct")
        Me.lblFilteredAct.Name = "lblFilteredAct"
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'ColumnHeader5
        '
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        '
        'ColumnHeader6
        '
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        '
        'ColumnHeader7
        '
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        '
        'ColumnHeader8
        '
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        '
        'ColumnHeader9
        '
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        '
        'ColumnHeader10
        '
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        '
        'ColumnHeader11
        '
        resources.ApplyResources(Me.ColumnHeader11, "ColumnHeader11")
        '
        'ColumnHeader12
        '
        resources.ApplyResources(Me.ColumnHeader12, "ColumnHeader12")
        '
        'ColumnHeader13
        '
        resources.ApplyResources(Me.ColumnHeader13, "ColumnHeader13")
        '
        'ColumnHeader14
        '
        resources.ApplyResources(Me.ColumnHeader14, "ColumnHeader14")
        '
        'ColumnHeader15
        '
        resources.ApplyResources(Me.ColumnHeader15, "ColumnHeader15")
        '
        'ColumnHeader16
        '
        resources.ApplyResources(Me.ColumnHeader16, "ColumnHeader16")
        '
        'ColumnHeader17
        '
        resources.ApplyResources(Me.ColumnHeader17, "ColumnHeader17")
        '
        'ColumnHeader18
        '
        resources.ApplyResources(Me.ColumnHeader18, "ColumnHeader18")
        '
        'ColumnHeader19
        '
        resources.ApplyResources(Me.ColumnHeader19, "ColumnHeader19")
        '
        'ColumnHeader20
        '
        resources.ApplyResources(Me.ColumnHeader20, "ColumnHeader20")
        '
        'ColumnHeader21
        '
        resources.ApplyResources(Me.ColumnHeader21, "ColumnHeader21")
        '
        'ColumnHeader22
        '
        resources.ApplyResources(Me.ColumnHeader22, "ColumnHeader22")
        '
        'ColumnHeader23
        '
        resources.ApplyResources(Me.ColumnHeader23, "ColumnHeader23")
        '
        'ColumnHeader24
        '
        resources.ApplyResources(Me.ColumnHeader24, "ColumnHeader24")
        '
        'tmrRefreshTimestamps
        '
        Me.tmrRefreshTimestamps.Interval = 1000
        '
        'tmrProcessQueue
        '
        '
        'frmOccupancy
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplConMain)
        Me.Name = "frmOccupancy"
        Me.SplConMain.Panel1.ResumeLayout(False)
        Me.SplConMain.Panel2.ResumeLayout(False)
        CType(Me.SplConMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplConMain.ResumeLayout(False)
        Me.pnlZonesDoors.ResumeLayout(False)
        Me.pnlTreeView.ResumeLayout(False)
        Me.pnlTreeView.PerformLayout()
        Me.cpDoors.ResumeLayout(False)
        Me.pnlFilteredActivity.ResumeLayout(False)
        Me.grbFilteredSettings.ResumeLayout(False)
        Me.grbFilteredSettings.PerformLayout()
        CType(Me.dgvFilteredAct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cpOccupancy.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplConMain As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlZonesDoors As System.Windows.Forms.Panel
    Friend WithEvents pnlTreeView As Ralvaria.Controls.CustomPanel
    Friend WithEvents btnRefreshTreeView As Ralvaria.Controls.AutoScaleButton
    Public WithEvents trvZonesDoors As System.Windows.Forms.TreeView
    Friend WithEvents btnFilterOn As Ralvaria.Controls.AutoScaleButton
    Friend WithEvents btnFilterClear As Ralvaria.Controls.AutoScaleButton
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtFilterText As System.Windows.Forms.TextBox
    Friend WithEvents cpDoors As Ralvaria.Controls.CustomPanel
    Friend WithEvents lblMainHeader As System.Windows.Forms.Label
    Friend WithEvents pnlFilteredActivity As System.Windows.Forms.Panel
    Friend WithEvents grbFilteredSettings As System.Windows.Forms.GroupBox
    Friend WithEvents btnFilteredSettingsCancel As System.Windows.Forms.Button
    Friend WithEvents btnFilteredSettingsSave As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents cboFilteredTimeFilter As System.Windows.Forms.ComboBox
    Friend WithEvents txtFilteredMaxRecords As System.Windows.Forms.TextBox
    Friend WithEvents lblFilterOn As System.Windows.Forms.Label
    Friend WithEvents dgvFilteredAct As System.Windows.Forms.DataGridView
    Friend WithEvents cpOccupancy As Ralvaria.Controls.CustomPanel
    Friend WithEvents btnPrintCurrentOccupancy As Ralvaria.Controls.AutoScaleButton
    Friend WithEvents btnRefreshEntryExit As Ralvaria.Controls.AutoScaleButton
    Friend WithEvents btnFilteredSettings As Ralvaria.Controls.AutoScaleButton
    Friend WithEvents lblFilteredAct As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ilsTreeViewIcons As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ttToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lsvFilteredAct As Ralvaria.Controls.ListViewX.ListViewFF
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents FilteredDGVColName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColTimeInZone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColBadgeNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColCompany As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColTimeStamp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColStartZone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColEndZone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColDoor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColReader As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColEntryGranted As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilteredDGVColID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tmrRefreshTimestamps As System.Windows.Forms.Timer
    Friend WithEvents btnShowImagesFiltered As Ralvaria.Controls.AutoScaleButton
    Friend WithEvents tmrProcessQueue As System.Windows.Forms.Timer

End Class
