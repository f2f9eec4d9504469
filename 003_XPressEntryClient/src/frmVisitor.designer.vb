<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVisitor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVisitor))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.splUserInfo = New System.Windows.Forms.SplitContainer()
        Me.btnDeleteBadge = New System.Windows.Forms.Button()
        Me.btnAddBadge = New System.Windows.Forms.Button()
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
        Me.btnRemoveTempBadge = New System.Windows.Forms.Button()
        Me.btnCheckOutVisitor = New System.Windows.Forms.Button()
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
        CType(Me.splUserInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splUserInfo.Panel1.SuspendLayout()
        Me.splUserInfo.Panel2.SuspendLayout()
        Me.splUserInfo.SuspendLayout()
        CType(Me.dgvBadges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splUserInfo
        '
        Me.splUserInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splUserInfo.Location = New System.Drawing.Point(0, 0)
        Me.splUserInfo.Name = "splUserInfo"
        Me.splUserInfo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splUserInfo.Panel1
        '
        Me.splUserInfo.Panel1.Controls.Add(Me.btnDeleteBadge)
        Me.splUserInfo.Panel1.Controls.Add(Me.btnAddBadge)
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
        Me.splUserInfo.Panel2.Controls.Add(Me.btnRemoveTempBadge)
        Me.splUserInfo.Panel2.Controls.Add(Me.btnCheckOutVisitor)
        Me.splUserInfo.Panel2.Controls.Add(Me.Label6)
        Me.splUserInfo.Panel2.Controls.Add(Me.btnCheckInVisitor)
        Me.splUserInfo.Panel2.Controls.Add(Me.dgvBadges)
        Me.splUserInfo.Panel2.Controls.Add(Me.btnAssignTempBadge)
        Me.splUserInfo.Size = New System.Drawing.Size(556, 534)
        Me.splUserInfo.SplitterDistance = 322
        Me.splUserInfo.TabIndex = 279
        '
        'btnDeleteBadge
        '
        Me.btnDeleteBadge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteBadge.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.btnDeleteBadge.Image = CType(resources.GetObject("btnDeleteBadge.Image"), System.Drawing.Image)
        Me.btnDeleteBadge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteBadge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDeleteBadge.Location = New System.Drawing.Point(274, 148)
        Me.btnDeleteBadge.Name = "btnDeleteBadge"
        Me.btnDeleteBadge.Size = New System.Drawing.Size(136, 27)
        Me.btnDeleteBadge.TabIndex = 276
        Me.btnDeleteBadge.Text = "  Delete Badge"
        Me.btnDeleteBadge.UseVisualStyleBackColor = True
        Me.btnDeleteBadge.Visible = False
        '
        'btnAddBadge
        '
        Me.btnAddBadge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddBadge.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.btnAddBadge.Image = CType(resources.GetObject("btnAddBadge.Image"), System.Drawing.Image)
        Me.btnAddBadge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddBadge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAddBadge.Location = New System.Drawing.Point(146, 148)
        Me.btnAddBadge.Name = "btnAddBadge"
        Me.btnAddBadge.Size = New System.Drawing.Size(122, 27)
        Me.btnAddBadge.TabIndex = 275
        Me.btnAddBadge.Text = "  Add Badge"
        Me.btnAddBadge.UseVisualStyleBackColor = True
        Me.btnAddBadge.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(5, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 18)
        Me.Label2.TabIndex = 258
        Me.Label2.Text = "First Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(5, 177)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 18)
        Me.Label4.TabIndex = 261
        Me.Label4.Text = "Check Out Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(4, 120)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 18)
        Me.Label1.TabIndex = 260
        Me.Label1.Text = "Check In Date"
        '
        'txtFirstName
        '
        Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtFirstName.Location = New System.Drawing.Point(5, 28)
        Me.txtFirstName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.ReadOnly = True
        Me.txtFirstName.Size = New System.Drawing.Size(540, 27)
        Me.txtFirstName.TabIndex = 256
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(4, 63)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 18)
        Me.Label3.TabIndex = 259
        Me.Label3.Text = "Last Name"
        '
        'txtOtherInfo
        '
        Me.txtOtherInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOtherInfo.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtOtherInfo.Location = New System.Drawing.Point(4, 257)
        Me.txtOtherInfo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtOtherInfo.Multiline = True
        Me.txtOtherInfo.Name = "txtOtherInfo"
        Me.txtOtherInfo.ReadOnly = True
        Me.txtOtherInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOtherInfo.Size = New System.Drawing.Size(541, 61)
        Me.txtOtherInfo.TabIndex = 273
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtLastName.Location = New System.Drawing.Point(4, 85)
        Me.txtLastName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.ReadOnly = True
        Me.txtLastName.Size = New System.Drawing.Size(541, 27)
        Me.txtLastName.TabIndex = 257
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(5, 235)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(169, 18)
        Me.Label5.TabIndex = 274
        Me.Label5.Text = "Other Information"
        '
        'dtpCheckInTime
        '
        Me.dtpCheckInTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpCheckInTime.CustomFormat = "' '"
        Me.dtpCheckInTime.Enabled = False
        Me.dtpCheckInTime.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.dtpCheckInTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCheckInTime.Location = New System.Drawing.Point(4, 142)
        Me.dtpCheckInTime.Name = "dtpCheckInTime"
        Me.dtpCheckInTime.Size = New System.Drawing.Size(545, 27)
        Me.dtpCheckInTime.TabIndex = 271
        '
        'dtpCheckOutTime
        '
        Me.dtpCheckOutTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpCheckOutTime.CustomFormat = "' '"
        Me.dtpCheckOutTime.Enabled = False
        Me.dtpCheckOutTime.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.dtpCheckOutTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCheckOutTime.Location = New System.Drawing.Point(4, 200)
        Me.dtpCheckOutTime.Name = "dtpCheckOutTime"
        Me.dtpCheckOutTime.Size = New System.Drawing.Size(545, 27)
        Me.dtpCheckOutTime.TabIndex = 272
        '
        'btnRemoveTempBadge
        '
        Me.btnRemoveTempBadge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveTempBadge.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.btnRemoveTempBadge.Image = CType(resources.GetObject("btnRemoveTempBadge.Image"), System.Drawing.Image)
        Me.btnRemoveTempBadge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemoveTempBadge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemoveTempBadge.Location = New System.Drawing.Point(369, 36)
        Me.btnRemoveTempBadge.Name = "btnRemoveTempBadge"
        Me.btnRemoveTempBadge.Size = New System.Drawing.Size(180, 27)
        Me.btnRemoveTempBadge.TabIndex = 278
        Me.btnRemoveTempBadge.Text = "  Remove Temp Badge"
        Me.btnRemoveTempBadge.UseVisualStyleBackColor = True
        '
        'btnCheckOutVisitor
        '
        Me.btnCheckOutVisitor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheckOutVisitor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCheckOutVisitor.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.btnCheckOutVisitor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckOutVisitor.ImageKey = "exit_door_image.png"
        Me.btnCheckOutVisitor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCheckOutVisitor.Location = New System.Drawing.Point(200, 36)
        Me.btnCheckOutVisitor.Name = "btnCheckOutVisitor"
        Me.btnCheckOutVisitor.Size = New System.Drawing.Size(163, 27)
        Me.btnCheckOutVisitor.TabIndex = 277
        Me.btnCheckOutVisitor.Text = "Check Out Visitor"
        Me.btnCheckOutVisitor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCheckOutVisitor.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(5, 8)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 18)
        Me.Label6.TabIndex = 267
        Me.Label6.Text = "Badges"
        '
        'btnCheckInVisitor
        '
        Me.btnCheckInVisitor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheckInVisitor.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.btnCheckInVisitor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckInVisitor.ImageIndex = 1
        Me.btnCheckInVisitor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCheckInVisitor.Location = New System.Drawing.Point(200, 4)
        Me.btnCheckInVisitor.Name = "btnCheckInVisitor"
        Me.btnCheckInVisitor.Size = New System.Drawing.Size(163, 27)
        Me.btnCheckInVisitor.TabIndex = 276
        Me.btnCheckInVisitor.Text = " Check In Visitor"
        Me.btnCheckInVisitor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCheckInVisitor.UseVisualStyleBackColor = True
        '
        'dgvBadges
        '
        Me.dgvBadges.AllowUserToAddRows = False
        Me.dgvBadges.AllowUserToDeleteRows = False
        Me.dgvBadges.AllowUserToOrderColumns = True
        Me.dgvBadges.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvBadges.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvBadges.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBadges.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvBadges.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colBadgeId, Me.colBadges, Me.colActivatedDate, Me.colExpiredDate, Me.colInvalid, Me.colBadgeType})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvBadges.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvBadges.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvBadges.Location = New System.Drawing.Point(8, 67)
        Me.dgvBadges.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvBadges.Name = "dgvBadges"
        Me.dgvBadges.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBadges.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvBadges.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvBadges.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBadges.ShowCellErrors = False
        Me.dgvBadges.ShowRowErrors = False
        Me.dgvBadges.Size = New System.Drawing.Size(541, 139)
        Me.dgvBadges.TabIndex = 270
        '
        'colBadgeId
        '
        Me.colBadgeId.HeaderText = "ID"
        Me.colBadgeId.Name = "colBadgeId"
        Me.colBadgeId.ReadOnly = True
        Me.colBadgeId.Visible = False
        '
        'colBadges
        '
        Me.colBadges.FillWeight = 80.0!
        Me.colBadges.HeaderText = "Badge"
        Me.colBadges.Name = "colBadges"
        Me.colBadges.ReadOnly = True
        '
        'colActivatedDate
        '
        Me.colActivatedDate.FillWeight = 80.0!
        Me.colActivatedDate.HeaderText = "Activiated Date"
        Me.colActivatedDate.Name = "colActivatedDate"
        Me.colActivatedDate.ReadOnly = True
        '
        'colExpiredDate
        '
        Me.colExpiredDate.FillWeight = 80.0!
        Me.colExpiredDate.HeaderText = "Expired Date"
        Me.colExpiredDate.Name = "colExpiredDate"
        Me.colExpiredDate.ReadOnly = True
        '
        'colInvalid
        '
        Me.colInvalid.FillWeight = 80.0!
        Me.colInvalid.HeaderText = "Invalid"
        Me.colInvalid.Name = "colInvalid"
        Me.colInvalid.ReadOnly = True
        '
        'colBadgeType
        '
        Me.colBadgeType.HeaderText = "Type"
        Me.colBadgeType.Name = "colBadgeType"
        Me.colBadgeType.ReadOnly = True
        '
        'btnAssignTempBadge
        '
        Me.btnAssignTempBadge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAssignTempBadge.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.btnAssignTempBadge.Image = CType(resources.GetObject("btnAssignTempBadge.Image"), System.Drawing.Image)
        Me.btnAssignTempBadge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAssignTempBadge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAssignTempBadge.Location = New System.Drawing.Point(369, 4)
        Me.btnAssignTempBadge.Name = "btnAssignTempBadge"
        Me.btnAssignTempBadge.Size = New System.Drawing.Size(180, 27)
        Me.btnAssignTempBadge.TabIndex = 275
        Me.btnAssignTempBadge.Text = "  Assign Temp Badge"
        Me.btnAssignTempBadge.UseVisualStyleBackColor = True
        '
        'frmVisitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 534)
        Me.Controls.Add(Me.splUserInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVisitor"
        Me.Text = "frmVisitor"
        Me.splUserInfo.Panel1.ResumeLayout(False)
        Me.splUserInfo.Panel1.PerformLayout()
        Me.splUserInfo.Panel2.ResumeLayout(False)
        Me.splUserInfo.Panel2.PerformLayout()
        CType(Me.splUserInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splUserInfo.ResumeLayout(False)
        CType(Me.dgvBadges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splUserInfo As SplitContainer
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtFirstName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtOtherInfo As TextBox
    Friend WithEvents txtLastName As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents dtpCheckInTime As DateTimePicker
    Friend WithEvents dtpCheckOutTime As DateTimePicker
    Friend WithEvents btnRemoveTempBadge As Button
    Friend WithEvents btnCheckOutVisitor As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents btnCheckInVisitor As Button
    Friend WithEvents dgvBadges As DataGridView
    Friend WithEvents colBadgeId As DataGridViewTextBoxColumn
    Friend WithEvents colBadges As DataGridViewTextBoxColumn
    Friend WithEvents colActivatedDate As DataGridViewTextBoxColumn
    Friend WithEvents colExpiredDate As DataGridViewTextBoxColumn
    Friend WithEvents colInvalid As DataGridViewTextBoxColumn
    Friend WithEvents colBadgeType As DataGridViewTextBoxColumn
    Friend WithEvents btnAssignTempBadge As Button
    Friend WithEvents btnDeleteBadge As Button
    Friend WithEvents btnAddBadge As Button
End Class
