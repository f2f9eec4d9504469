<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGuard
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGuard))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lstRecords = New System.Windows.Forms.ListBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudUserLimit = New System.Windows.Forms.NumericUpDown()
        Me.tsPageNav = New System.Windows.Forms.ToolStrip()
        Me.ToolStripNavFirst = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripNavBack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripTextBoxCurrentRecord = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripNavLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripNavNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripNavLast = New System.Windows.Forms.ToolStripButton()
        Me.chkShowUsersWOBadge = New System.Windows.Forms.CheckBox()
        Me.splUserInfo = New System.Windows.Forms.SplitContainer()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtOtherInfo = New System.Windows.Forms.TextBox()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpCheckInTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpCheckOutTime = New System.Windows.Forms.DateTimePicker()
        Me.btnDeleteBadge = New System.Windows.Forms.Button()
        Me.btnRemoveTempBadge = New System.Windows.Forms.Button()
        Me.btnAddBadge = New System.Windows.Forms.Button()
        Me.btnCheckOutVisitor = New System.Windows.Forms.Button()
        Me.ilsButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnCheckInVisitor = New System.Windows.Forms.Button()
        Me.dgvBadges = New System.Windows.Forms.DataGridView()
        Me.colBadgeId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBadges = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colActivatedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExpiredDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvalid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBadgeType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAssignTempBadge = New System.Windows.Forms.Button()
        Me.CustomPanel4 = New Ralvaria.Controls.CustomPanel()
        Me.txtInputMessage = New System.Windows.Forms.TextBox()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.cpSearch = New Ralvaria.Controls.CustomPanel()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.nudUserLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsPageNav.SuspendLayout()
        CType(Me.splUserInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splUserInfo.Panel1.SuspendLayout()
        Me.splUserInfo.Panel2.SuspendLayout()
        Me.splUserInfo.SuspendLayout()
        CType(Me.dgvBadges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CustomPanel4.SuspendLayout()
        Me.cpSearch.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRecords)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.tsPageNav)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkShowUsersWOBadge)
        resources.ApplyResources(Me.SplitContainer1.Panel1, "SplitContainer1.Panel1")
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.splUserInfo)
        '
        'lstRecords
        '
        resources.ApplyResources(Me.lstRecords, "lstRecords")
        Me.lstRecords.FormattingEnabled = True
        Me.lstRecords.Name = "lstRecords"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.nudUserLimit)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'nudUserLimit
        '
        resources.ApplyResources(Me.nudUserLimit, "nudUserLimit")
        Me.nudUserLimit.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudUserLimit.Name = "nudUserLimit"
        '
        'tsPageNav
        '
        resources.ApplyResources(Me.tsPageNav, "tsPageNav")
        Me.tsPageNav.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsPageNav.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripNavFirst, Me.ToolStripNavBack, Me.ToolStripTextBoxCurrentRecord, Me.ToolStripNavLabel, Me.ToolStripNavNext, Me.ToolStripNavLast})
        Me.tsPageNav.Name = "tsPageNav"
        '
        'ToolStripNavFirst
        '
        Me.ToolStripNavFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripNavFirst, "ToolStripNavFirst")
        Me.ToolStripNavFirst.Name = "ToolStripNavFirst"
        '
        'ToolStripNavBack
        '
        Me.ToolStripNavBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripNavBack, "ToolStripNavBack")
        Me.ToolStripNavBack.Name = "ToolStripNavBack"
        '
        'ToolStripTextBoxCurrentRecord
        '
        resources.ApplyResources(Me.ToolStripTextBoxCurrentRecord, "ToolStripTextBoxCurrentRecord")
        Me.ToolStripTextBoxCurrentRecord.Name = "ToolStripTextBoxCurrentRecord"
        '
        'ToolStripNavLabel
        '
        Me.ToolStripNavLabel.Name = "ToolStripNavLabel"
        resources.ApplyResources(Me.ToolStripNavLabel, "ToolStripNavLabel")
        '
        'ToolStripNavNext
        '
        Me.ToolStripNavNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripNavNext, "ToolStripNavNext")
        Me.ToolStripNavNext.Name = "ToolStripNavNext"
        '
        'ToolStripNavLast
        '
        Me.ToolStripNavLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripNavLast, "ToolStripNavLast")
        Me.ToolStripNavLast.Name = "ToolStripNavLast"
        '
        'chkShowUsersWOBadge
        '
        resources.ApplyResources(Me.chkShowUsersWOBadge, "chkShowUsersWOBadge")
        Me.chkShowUsersWOBadge.Name = "chkShowUsersWOBadge"
        Me.chkShowUsersWOBadge.UseVisualStyleBackColor = True
        '
        'splUserInfo
        '
        resources.ApplyResources(Me.splUserInfo, "splUserInfo")
        Me.splUserInfo.Name = "splUserInfo"
        '
        'splUserInfo.Panel1
        '
        Me.splUserInfo.Panel1.Controls.Add(Me.Label2)
        Me.splUserInfo.Panel1.Controls.Add(Me.Label4)
        Me.splUserInfo.Panel1.Controls.Add(Me.Label1)
        Me.splUserInfo.Panel1.Controls.Add(Me.txtFirstName)
        Me.splUserInfo.Panel1.Controls.Add(Me.Label3)
        Me.splUserInfo.Panel1.Controls.Add(Me.txtOtherInfo)
        Me.splUserInfo.Panel1.Controls.Add(Me.txtLastName)
        Me.splUserInfo.Panel1.Controls.Add(Me.Label5)
        Me.splUserInfo.Panel1.Controls.Add(Me.dtpCheckInTime)
        Me.splUserInfo.Panel1.Controls.Add(Me.dtpCheckOutTime)
        '
        'splUserInfo.Panel2
        '
        Me.splUserInfo.Panel2.Controls.Add(Me.btnDeleteBadge)
        Me.splUserInfo.Panel2.Controls.Add(Me.btnRemoveTempBadge)
        Me.splUserInfo.Panel2.Controls.Add(Me.btnAddBadge)
        Me.splUserInfo.Panel2.Controls.Add(Me.btnCheckOutVisitor)
        Me.splUserInfo.Panel2.Controls.Add(Me.Label6)
        Me.splUserInfo.Panel2.Controls.Add(Me.btnCheckInVisitor)
        Me.splUserInfo.Panel2.Controls.Add(Me.dgvBadges)
        Me.splUserInfo.Panel2.Controls.Add(Me.btnAssignTempBadge)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtFirstName
        '
        resources.ApplyResources(Me.txtFirstName, "txtFirstName")
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtOtherInfo
        '
        resources.ApplyResources(Me.txtOtherInfo, "txtOtherInfo")
        Me.txtOtherInfo.Name = "txtOtherInfo"
        Me.txtOtherInfo.ReadOnly = True
        '
        'txtLastName
        '
        resources.ApplyResources(Me.txtLastName, "txtLastName")
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.ReadOnly = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'dtpCheckInTime
        '
        resources.ApplyResources(Me.dtpCheckInTime, "dtpCheckInTime")
        Me.dtpCheckInTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCheckInTime.Name = "dtpCheckInTime"
        '
        'dtpCheckOutTime
        '
        resources.ApplyResources(Me.dtpCheckOutTime, "dtpCheckOutTime")
        Me.dtpCheckOutTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCheckOutTime.Name = "dtpCheckOutTime"
        '
        'btnDeleteBadge
        '
        resources.ApplyResources(Me.btnDeleteBadge, "btnDeleteBadge")
        Me.btnDeleteBadge.Name = "btnDeleteBadge"
        Me.btnDeleteBadge.UseVisualStyleBackColor = True
        '
        'btnRemoveTempBadge
        '
        resources.ApplyResources(Me.btnRemoveTempBadge, "btnRemoveTempBadge")
        Me.btnRemoveTempBadge.Name = "btnRemoveTempBadge"
        Me.btnRemoveTempBadge.UseVisualStyleBackColor = True
        '
        'btnAddBadge
        '
        resources.ApplyResources(Me.btnAddBadge, "btnAddBadge")
        Me.btnAddBadge.Name = "btnAddBadge"
        Me.btnAddBadge.UseVisualStyleBackColor = True
        '
        'btnCheckOutVisitor
        '
        resources.ApplyResources(Me.btnCheckOutVisitor, "btnCheckOutVisitor")
        Me.btnCheckOutVisitor.ImageList = Me.ilsButtons
        Me.btnCheckOutVisitor.Name = "btnCheckOutVisitor"
        Me.btnCheckOutVisitor.UseVisualStyleBackColor = True
        '
        'ilsButtons
        '
        Me.ilsButtons.ImageStream = CType(resources.GetObject("ilsButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilsButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilsButtons.Images.SetKeyName(0, "exit_door_image.png")
        Me.ilsButtons.Images.SetKeyName(1, "user.bmp")
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'btnCheckInVisitor
        '
        resources.ApplyResources(Me.btnCheckInVisitor, "btnCheckInVisitor")
        Me.btnCheckInVisitor.ImageList = Me.ilsButtons
        Me.btnCheckInVisitor.Name = "btnCheckInVisitor"
        Me.btnCheckInVisitor.UseVisualStyleBackColor = True
        '
        'dgvBadges
        '
        Me.dgvBadges.AllowUserToAddRows = False
        Me.dgvBadges.AllowUserToDeleteRows = False
        Me.dgvBadges.AllowUserToOrderColumns = True
        resources.ApplyResources(Me.dgvBadges, "dgvBadges")
        Me.dgvBadges.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvBadges.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBadges.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvBadges.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colBadgeId, Me.colBadges, Me.colActivatedDate, Me.colExpiredDate, Me.colInvalid, Me.colBadgeType})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvBadges.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvBadges.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvBadges.Name = "dgvBadges"
        Me.dgvBadges.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBadges.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvBadges.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBadges.ShowCellErrors = False
        Me.dgvBadges.ShowRowErrors = False
        '
        'colBadgeId
        '
        resources.ApplyResources(Me.colBadgeId, "colBadgeId")
        Me.colBadgeId.Name = "colBadgeId"
        Me.colBadgeId.ReadOnly = True
        '
        'colBadges
        '
        Me.colBadges.FillWeight = 80.0!
        resources.ApplyResources(Me.colBadges, "colBadges")
        Me.colBadges.Name = "colBadges"
        Me.colBadges.ReadOnly = True
        '
        'colActivatedDate
        '
        Me.colActivatedDate.FillWeight = 80.0!
        resources.ApplyResources(Me.colActivatedDate, "colActivatedDate")
        Me.colActivatedDate.Name = "colActivatedDate"
        Me.colActivatedDate.ReadOnly = True
        '
        'colExpiredDate
        '
        Me.colExpiredDate.FillWeight = 80.0!
        resources.ApplyResources(Me.colExpiredDate, "colExpiredDate")
        Me.colExpiredDate.Name = "colExpiredDate"
        Me.colExpiredDate.ReadOnly = True
        '
        'colInvalid
        '
        Me.colInvalid.FillWeight = 80.0!
        resources.ApplyResources(Me.colInvalid, "colInvalid")
        Me.colInvalid.Name = "colInvalid"
        Me.colInvalid.ReadOnly = True
        '
        'colBadgeType
        '
        resources.ApplyResources(Me.colBadgeType, "colBadgeType")
        Me.colBadgeType.Name = "colBadgeType"
        Me.colBadgeType.ReadOnly = True
        '
        'btnAssignTempBadge
        '
        resources.ApplyResources(Me.btnAssignTempBadge, "btnAssignTempBadge")
        Me.btnAssignTempBadge.Name = "btnAssignTempBadge"
        Me.btnAssignTempBadge.UseVisualStyleBackColor = True
        '
        'CustomPanel4
        '
        resources.ApplyResources(Me.CustomPanel4, "CustomPanel4")
        Me.CustomPanel4.BackColor = System.Drawing.Color.White
        Me.CustomPanel4.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.CustomPanel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomPanel4.BorderWidth = 2
        Me.CustomPanel4.Controls.Add(Me.txtInputMessage)
        Me.CustomPanel4.Controls.Add(Me.txtInput)
        Me.CustomPanel4.Curvature = 1
        Me.CustomPanel4.Name = "CustomPanel4"
        Me.CustomPanel4.Tag = "ChangeColorDark"
        '
        'txtInputMessage
        '
        Me.txtInputMessage.AcceptsReturn = True
        resources.ApplyResources(Me.txtInputMessage, "txtInputMessage")
        Me.txtInputMessage.BackColor = System.Drawing.Color.White
        Me.txtInputMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInputMessage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInputMessage.ForeColor = System.Drawing.Color.DimGray
        Me.txtInputMessage.Name = "txtInputMessage"
        Me.txtInputMessage.ReadOnly = True
        '
        'txtInput
        '
        Me.txtInput.AcceptsReturn = True
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.BackColor = System.Drawing.Color.White
        Me.txtInput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInput.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Tag = "SKIP HIGHLIGHTING"
        '
        'cpSearch
        '
        Me.cpSearch.BackColor = System.Drawing.Color.White
        Me.cpSearch.BackColor2 = System.Drawing.Color.Cyan
        Me.cpSearch.BorderWidth = 2
        Me.cpSearch.Controls.Add(Me.btnClear)
        Me.cpSearch.Controls.Add(Me.CustomPanel4)
        Me.cpSearch.Controls.Add(Me.SplitContainer1)
        Me.cpSearch.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.cpSearch, "cpSearch")
        Me.cpSearch.GradientMode = Ralvaria.Controls.LinearGradientMode.ForwardDiagonal
        Me.cpSearch.Name = "cpSearch"
        '
        'btnClear
        '
        resources.ApplyResources(Me.btnClear, "btnClear")
        Me.btnClear.Name = "btnClear"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnRefresh)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Image = My.Resources.Resources.refresh
        Me.btnRefresh.Name = "btnRefresh"
        '
        'frmGuard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cpSearch)
        Me.DoubleBuffered = True
        Me.Name = "frmGuard"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.nudUserLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsPageNav.ResumeLayout(False)
        Me.tsPageNav.PerformLayout()
        Me.splUserInfo.Panel1.ResumeLayout(False)
        Me.splUserInfo.Panel1.PerformLayout()
        Me.splUserInfo.Panel2.ResumeLayout(False)
        Me.splUserInfo.Panel2.PerformLayout()
        CType(Me.splUserInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splUserInfo.ResumeLayout(False)
        CType(Me.dgvBadges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CustomPanel4.ResumeLayout(False)
        Me.CustomPanel4.PerformLayout()
        Me.cpSearch.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CustomPanel4 As Ralvaria.Controls.CustomPanel
    Public WithEvents txtInputMessage As TextBox
    Public WithEvents txtInput As TextBox
    Friend WithEvents cpSearch As Ralvaria.Controls.CustomPanel
    Friend WithEvents lstRecords As ListBox
    Public WithEvents btnClear As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnAddBadge As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtFirstName As TextBox
    Friend WithEvents txtLastName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Label6 As Label
    Friend WithEvents btnDeleteBadge As Button
    Friend WithEvents dgvBadges As DataGridView
    Friend WithEvents chkShowUsersWOBadge As CheckBox
    Friend WithEvents dtpCheckOutTime As DateTimePicker
    Friend WithEvents dtpCheckInTime As DateTimePicker
    Public WithEvents btnRefresh As Button
    Friend WithEvents txtOtherInfo As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents tsPageNav As ToolStrip
    Friend WithEvents ToolStripNavFirst As ToolStripButton
    Friend WithEvents ToolStripNavBack As ToolStripButton
    Friend WithEvents ToolStripTextBoxCurrentRecord As ToolStripTextBox
    Friend WithEvents ToolStripNavLabel As ToolStripLabel
    Friend WithEvents ToolStripNavNext As ToolStripButton
    Friend WithEvents ToolStripNavLast As ToolStripButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents nudUserLimit As NumericUpDown
    Friend WithEvents btnAssignTempBadge As Button
    Friend WithEvents btnCheckInVisitor As Button
    Friend WithEvents btnCheckOutVisitor As Button
    Friend WithEvents ilsButtons As ImageList
    Friend WithEvents splUserInfo As SplitContainer
    Friend WithEvents btnRemoveTempBadge As Button
    Friend WithEvents colBadgeId As DataGridViewTextBoxColumn
    Friend WithEvents colBadges As DataGridViewTextBoxColumn
    Friend WithEvents colActivatedDate As DataGridViewTextBoxColumn
    Friend WithEvents colExpiredDate As DataGridViewTextBoxColumn
    Friend WithEvents colInvalid As DataGridViewTextBoxColumn
    Friend WithEvents colBadgeType As DataGridViewTextBoxColumn
End Class
