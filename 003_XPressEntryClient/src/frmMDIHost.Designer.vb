<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDIHost
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMDIHost))
        Me.tsLoggedInUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectionSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SwitchViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tbtnShowSettings = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsLblServiceStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsbtnShowError = New System.Windows.Forms.ToolStripDropDownButton()
        Me.DockPanel1 = New WeifenLuo.WinFormsUI.Docking.DockPanel()
        Me.pnlErrorMessage = New Ralvaria.Controls.CustomPanel()
        Me.rtbErrorMessage = New System.Windows.Forms.RichTextBox()
        Me.CustomPanel1 = New Ralvaria.Controls.CustomPanel()
        Me.btnAcknowledge = New System.Windows.Forms.Button()
        Me.lblErrorHeader = New System.Windows.Forms.Label()
        Me.tmrErrorOpenning = New System.Windows.Forms.Timer(Me.components)
        Me.tmrErrorClosing = New System.Windows.Forms.Timer(Me.components)
        Me.IdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeStampDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AcknowledgedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AlertSourceDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AlertTypeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_acknowledged = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.alert_timestamp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_source = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlErrorMessage.SuspendLayout()
        Me.CustomPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsLoggedInUser
        '
        Me.tsLoggedInUser.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsLoggedInUser.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsLoggedInUser.Font = New System.Drawing.Font("Verdana", 11.25!)
        Me.tsLoggedInUser.Name = "tsLoggedInUser"
        Me.tsLoggedInUser.Size = New System.Drawing.Size(100, 28)
        Me.tsLoggedInUser.Text = "Welcome: "
        '
        'ConnectionSettingsToolStripMenuItem
        '
        Me.ConnectionSettingsToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ConnectionSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenSettingsToolStripMenuItem, Me.LogOutToolStripMenuItem})
        Me.ConnectionSettingsToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 11.25!)
        Me.ConnectionSettingsToolStripMenuItem.Image = CType(resources.GetObject("ConnectionSettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConnectionSettingsToolStripMenuItem.Name = "ConnectionSettingsToolStripMenuItem"
        Me.ConnectionSettingsToolStripMenuItem.Size = New System.Drawing.Size(104, 28)
        Me.ConnectionSettingsToolStripMenuItem.Text = "Settings"
        '
        'OpenSettingsToolStripMenuItem
        '
        Me.OpenSettingsToolStripMenuItem.Name = "OpenSettingsToolStripMenuItem"
        Me.OpenSettingsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.OpenSettingsToolStripMenuItem.Text = "Open Settings"
        '
        'LogOutToolStripMenuItem
        '
        Me.LogOutToolStripMenuItem.Name = "LogOutToolStripMenuItem"
        Me.LogOutToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.LogOutToolStripMenuItem.Text = "Log Out"
        '
        'SwitchViewToolStripMenuItem
        '
        Me.SwitchViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.ReportsToolStripMenuItem})
        Me.SwitchViewToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 11.25!)
        Me.SwitchViewToolStripMenuItem.Name = "SwitchViewToolStripMenuItem"
        Me.SwitchViewToolStripMenuItem.Size = New System.Drawing.Size(55, 28)
        Me.SwitchViewToolStripMenuItem.Text = "View"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(131, 6)
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SwitchViewToolStripMenuItem, Me.ConnectionSettingsToolStripMenuItem, Me.tsLoggedInUser})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(693, 32)
        Me.MenuStrip1.TabIndex = 388
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnShowSettings, Me.tsLblServiceStatus, Me.tsbtnShowError})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 568)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(693, 22)
        Me.StatusStrip1.TabIndex = 389
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tbtnShowSettings
        '
        Me.tbtnShowSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnShowSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnShowSettings.Name = "tbtnShowSettings"
        Me.tbtnShowSettings.ShowDropDownArrow = False
        Me.tbtnShowSettings.Size = New System.Drawing.Size(4, 20)
        Me.tbtnShowSettings.Text = "ToolStripDropDownButton1"
        '
        'tsLblServiceStatus
        '
        Me.tsLblServiceStatus.Name = "tsLblServiceStatus"
        Me.tsLblServiceStatus.Size = New System.Drawing.Size(654, 17)
        Me.tsLblServiceStatus.Spring = True
        Me.tsLblServiceStatus.Text = "Service Status"
        '
        'tsbtnShowError
        '
        Me.tsbtnShowError.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnShowError.Image = CType(resources.GetObject("tsbtnShowError.Image"), System.Drawing.Image)
        Me.tsbtnShowError.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnShowError.Name = "tsbtnShowError"
        Me.tsbtnShowError.ShowDropDownArrow = False
        Me.tsbtnShowError.Size = New System.Drawing.Size(20, 20)
        Me.tsbtnShowError.Text = "ToolStripDropDownButton1"
        '
        'DockPanel1
        '
        Me.DockPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockPanel1.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingWindow
        Me.DockPanel1.Location = New System.Drawing.Point(0, 32)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.ShowDocumentIcon = True
        Me.DockPanel1.Size = New System.Drawing.Size(693, 536)
        Me.DockPanel1.TabIndex = 391
        '
        'pnlErrorMessage
        '
        Me.pnlErrorMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlErrorMessage.BackColor = System.Drawing.Color.Red
        Me.pnlErrorMessage.BackColor2 = System.Drawing.Color.Red
        Me.pnlErrorMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErrorMessage.BorderWidth = 2
        Me.pnlErrorMessage.Controls.Add(Me.rtbErrorMessage)
        Me.pnlErrorMessage.Controls.Add(Me.CustomPanel1)
        Me.pnlErrorMessage.Curvature = 5
        Me.pnlErrorMessage.CurveMode = Ralvaria.Controls.CornerCurveMode.Round
        Me.pnlErrorMessage.Location = New System.Drawing.Point(440, 368)
        Me.pnlErrorMessage.Name = "pnlErrorMessage"
        Me.pnlErrorMessage.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.pnlErrorMessage.Size = New System.Drawing.Size(253, 200)
        Me.pnlErrorMessage.TabIndex = 393
        '
        'rtbErrorMessage
        '
        Me.rtbErrorMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbErrorMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbErrorMessage.ForeColor = System.Drawing.Color.Red
        Me.rtbErrorMessage.Location = New System.Drawing.Point(5, 31)
        Me.rtbErrorMessage.Name = "rtbErrorMessage"
        Me.rtbErrorMessage.ReadOnly = True
        Me.rtbErrorMessage.Size = New System.Drawing.Size(243, 164)
        Me.rtbErrorMessage.TabIndex = 1
        Me.rtbErrorMessage.Text = ""
        '
        'CustomPanel1
        '
        Me.CustomPanel1.BackColor = System.Drawing.Color.Red
        Me.CustomPanel1.BackColor2 = System.Drawing.Color.Red
        Me.CustomPanel1.Controls.Add(Me.btnAcknowledge)
        Me.CustomPanel1.Controls.Add(Me.lblErrorHeader)
        Me.CustomPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomPanel1.Location = New System.Drawing.Point(5, 0)
        Me.CustomPanel1.Name = "CustomPanel1"
        Me.CustomPanel1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.CustomPanel1.Size = New System.Drawing.Size(243, 31)
        Me.CustomPanel1.TabIndex = 395
        '
        'btnAcknowledge
        '
        Me.btnAcknowledge.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAcknowledge.Image = My.Resources.Resources.accept
        Me.btnAcknowledge.Location = New System.Drawing.Point(211, 3)
        Me.btnAcknowledge.Name = "btnAcknowledge"
        Me.btnAcknowledge.Size = New System.Drawing.Size(32, 25)
        Me.btnAcknowledge.TabIndex = 3
        Me.btnAcknowledge.UseVisualStyleBackColor = True
        '
        'lblErrorHeader
        '
        Me.lblErrorHeader.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblErrorHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblErrorHeader.ForeColor = System.Drawing.Color.White
        Me.lblErrorHeader.Location = New System.Drawing.Point(0, 3)
        Me.lblErrorHeader.Name = "lblErrorHeader"
        Me.lblErrorHeader.Size = New System.Drawing.Size(58, 25)
        Me.lblErrorHeader.TabIndex = 2
        Me.lblErrorHeader.Text = "ERROR"
        Me.lblErrorHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrErrorOpenning
        '
        Me.tmrErrorOpenning.Interval = 4
        '
        'tmrErrorClosing
        '
        Me.tmrErrorClosing.Interval = 4
        '
        'IdDataGridViewTextBoxColumn
        '
        Me.IdDataGridViewTextBoxColumn.DataPropertyName = "id"
        Me.IdDataGridViewTextBoxColumn.HeaderText = "id"
        Me.IdDataGridViewTextBoxColumn.Name = "IdDataGridViewTextBoxColumn"
        Me.IdDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdDataGridViewTextBoxColumn.Width = 40
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "name"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Alert"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn2.Width = 53
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "alert_source"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Alert Source"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 90
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "alert_type"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Alert Type"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 80
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "timestamp"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Time Stamp"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 88
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Acknowledged"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        Me.DataGridViewCheckBoxColumn1.Width = 84
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Name"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 60
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "Alert Type"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Alert Type"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 80
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "Alert Source"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Alert Source"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 90
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "Acknowledged"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Acknowledged"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 103
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "Time Stamp"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Time Stamp"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 88
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "id"
        Me.DataGridViewTextBoxColumn11.HeaderText = "id"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Width = 40
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "id"
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'TimeStampDataGridViewTextBoxColumn
        '
        Me.TimeStampDataGridViewTextBoxColumn.DataPropertyName = "Time Stamp"
        Me.TimeStampDataGridViewTextBoxColumn.HeaderText = "Time Stamp"
        Me.TimeStampDataGridViewTextBoxColumn.Name = "TimeStampDataGridViewTextBoxColumn"
        Me.TimeStampDataGridViewTextBoxColumn.ReadOnly = True
        Me.TimeStampDataGridViewTextBoxColumn.Width = 88
        '
        'AcknowledgedDataGridViewTextBoxColumn
        '
        Me.AcknowledgedDataGridViewTextBoxColumn.DataPropertyName = "Acknowledged"
        Me.AcknowledgedDataGridViewTextBoxColumn.HeaderText = "Acknowledged"
        Me.AcknowledgedDataGridViewTextBoxColumn.Name = "AcknowledgedDataGridViewTextBoxColumn"
        Me.AcknowledgedDataGridViewTextBoxColumn.ReadOnly = True
        Me.AcknowledgedDataGridViewTextBoxColumn.Width = 103
        '
        'AlertSourceDataGridViewTextBoxColumn
        '
        Me.AlertSourceDataGridViewTextBoxColumn.DataPropertyName = "Alert Source"
        Me.AlertSourceDataGridViewTextBoxColumn.HeaderText = "Alert Source"
        Me.AlertSourceDataGridViewTextBoxColumn.Name = "AlertSourceDataGridViewTextBoxColumn"
        Me.AlertSourceDataGridViewTextBoxColumn.ReadOnly = True
        Me.AlertSourceDataGridViewTextBoxColumn.Width = 90
        '
        'AlertTypeDataGridViewTextBoxColumn
        '
        Me.AlertTypeDataGridViewTextBoxColumn.DataPropertyName = "Alert Type"
        Me.AlertTypeDataGridViewTextBoxColumn.HeaderText = "Alert Type"
        Me.AlertTypeDataGridViewTextBoxColumn.Name = "AlertTypeDataGridViewTextBoxColumn"
        Me.AlertTypeDataGridViewTextBoxColumn.ReadOnly = True
        Me.AlertTypeDataGridViewTextBoxColumn.Width = 80
        '
        'NameDataGridViewTextBoxColumn
        '
        Me.NameDataGridViewTextBoxColumn.DataPropertyName = "Name"
        Me.NameDataGridViewTextBoxColumn.HeaderText = "Name"
        Me.NameDataGridViewTextBoxColumn.Name = "NameDataGridViewTextBoxColumn"
        Me.NameDataGridViewTextBoxColumn.ReadOnly = True
        Me.NameDataGridViewTextBoxColumn.Width = 60
        '
        'alert_acknowledged
        '
        Me.alert_acknowledged.HeaderText = "Acknowledged"
        Me.alert_acknowledged.Name = "alert_acknowledged"
        Me.alert_acknowledged.ReadOnly = True
        Me.alert_acknowledged.Width = 84
        '
        'alert_timestamp
        '
        Me.alert_timestamp.DataPropertyName = "timestamp"
        Me.alert_timestamp.HeaderText = "Time Stamp"
        Me.alert_timestamp.Name = "alert_timestamp"
        Me.alert_timestamp.ReadOnly = True
        Me.alert_timestamp.Width = 88
        '
        'alert_type
        '
        Me.alert_type.DataPropertyName = "alert_type"
        Me.alert_type.HeaderText = "Alert Type"
        Me.alert_type.Name = "alert_type"
        Me.alert_type.ReadOnly = True
        Me.alert_type.Width = 80
        '
        'alert_source
        '
        Me.alert_source.DataPropertyName = "alert_source"
        Me.alert_source.HeaderText = "Alert Source"
        Me.alert_source.Name = "alert_source"
        Me.alert_source.ReadOnly = True
        Me.alert_source.Width = 90
        '
        'alert_id
        '
        Me.alert_id.DataPropertyName = "id"
        Me.alert_id.HeaderText = "ID"
        Me.alert_id.Name = "alert_id"
        Me.alert_id.ReadOnly = True
        Me.alert_id.Visible = False
        '
        'alert_name
        '
        Me.alert_name.DataPropertyName = "name"
        Me.alert_name.HeaderText = "Alert"
        Me.alert_name.Name = "alert_name"
        Me.alert_name.ReadOnly = True
        Me.alert_name.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.alert_name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.alert_name.Width = 53
        '
        'frmMDIHost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(693, 590)
        Me.Controls.Add(Me.pnlErrorMessage)
        Me.Controls.Add(Me.DockPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "frmMDIHost"
        Me.Text = "XPressEntry Client"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlErrorMessage.ResumeLayout(False)
        Me.CustomPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IdDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tsLoggedInUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectionSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SwitchViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tbtnShowSettings As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsLblServiceStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeStampDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AcknowledgedDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AlertSourceDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AlertTypeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_acknowledged As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents alert_timestamp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_source As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DockPanel1 As WeifenLuo.WinFormsUI.Docking.DockPanel
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlErrorMessage As Ralvaria.Controls.CustomPanel
    Friend WithEvents rtbErrorMessage As RichTextBox
    Friend WithEvents tsbtnShowError As ToolStripDropDownButton
    Friend WithEvents tmrErrorOpenning As Timer
    Friend WithEvents tmrErrorClosing As Timer
    Friend WithEvents lblErrorHeader As Label
    Friend WithEvents btnAcknowledge As Button
    Friend WithEvents CustomPanel1 As Ralvaria.Controls.CustomPanel
End Class
