Partial Class frmEducationEnroll
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEducationEnroll))
        Me.txtDataCopy = New System.Windows.Forms.TextBox()
        Me.btnPicChange = New System.Windows.Forms.Button()
        Me.btnPicCrop = New System.Windows.Forms.Button()
        Me.btnPicDelete = New System.Windows.Forms.Button()
        Me.picEmp = New System.Windows.Forms.PictureBox()
        Me.pnlImageCapture = New System.Windows.Forms.Panel()
        Me.picVideoPreview = New System.Windows.Forms.PictureBox()
        Me.btnCapture = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblInstruction = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlUserBadges = New System.Windows.Forms.Panel()
        Me.btnPrintBadge = New System.Windows.Forms.Button()
        Me.lblUserBadgeCount = New System.Windows.Forms.Label()
        Me.btnRemoveUserBadge = New System.Windows.Forms.Button()
        Me.btnViewEmpHistory = New System.Windows.Forms.Button()
        Me.btnAddUserBadge = New System.Windows.Forms.Button()
        Me.dgvBadges = New System.Windows.Forms.DataGridView()
        Me.colExternalID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRowId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBadges = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colActivatedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExpiredDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvalid = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colBattery = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFacilityCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBadgeType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cmsSetInvalid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetInvalidFieldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tcInvisible = New System.Windows.Forms.TabControl()
        Me.pnlUserInfo = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.flpCustomFields = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlFirstAndMiddle = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblErrFirstName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMI = New System.Windows.Forms.TextBox()
        Me.pnlLastName = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.lblErrLastName = New System.Windows.Forms.Label()
        Me.pnlClassroom = New System.Windows.Forms.Panel()
        Me.cboCompany = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlEmail = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.pnlMobileNumber = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.pnlCellPhone = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtPhoneCell = New System.Windows.Forms.TextBox()
        Me.pnlCloneTextBox = New System.Windows.Forms.Panel()
        Me.lblTextBoxClone = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.pnlCloneCheckBox = New System.Windows.Forms.Panel()
        Me.chkClone = New System.Windows.Forms.CheckBox()
        Me.pnlCloneDTP = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.cboRoles = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEmployeeNo = New System.Windows.Forms.TextBox()
        Me.pnlAddBadge = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.clbZones = New System.Windows.Forms.CheckedListBox()
        Me.nudFacilityCode = New System.Windows.Forms.NumericUpDown()
        Me.lblFC = New System.Windows.Forms.Label()
        Me.txtBadgeNumber = New System.Windows.Forms.TextBox()
        Me.cboBadgeType = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboAccessGroup = New System.Windows.Forms.ComboBox()
        Me.lblBadgeType = New System.Windows.Forms.Label()
        Me.cmdEmpImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CaptureNewImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetUpCameraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectExistingImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.monthCalUserUDF = New System.Windows.Forms.MonthCalendar()
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlImageCapture.SuspendLayout()
        CType(Me.picVideoPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlUserBadges.SuspendLayout()
        CType(Me.dgvBadges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSetInvalid.SuspendLayout()
        Me.pnlUserInfo.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.flpCustomFields.SuspendLayout()
        Me.pnlFirstAndMiddle.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlLastName.SuspendLayout()
        Me.pnlClassroom.SuspendLayout()
        Me.pnlEmail.SuspendLayout()
        Me.pnlMobileNumber.SuspendLayout()
        Me.pnlCellPhone.SuspendLayout()
        Me.pnlCloneTextBox.SuspendLayout()
        Me.pnlCloneCheckBox.SuspendLayout()
        Me.pnlCloneDTP.SuspendLayout()
        Me.pnlAddBadge.SuspendLayout()
        CType(Me.nudFacilityCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmdEmpImage.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDataCopy
        '
        Me.txtDataCopy.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtDataCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtDataCopy.Location = New System.Drawing.Point(0, 176)
        Me.txtDataCopy.Multiline = True
        Me.txtDataCopy.Name = "txtDataCopy"
        Me.txtDataCopy.ReadOnly = True
        Me.txtDataCopy.Size = New System.Drawing.Size(188, 39)
        Me.txtDataCopy.TabIndex = 339
        Me.txtDataCopy.Text = "COPIED TO CLIPBOARD"
        Me.txtDataCopy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataCopy.Visible = False
        Me.txtDataCopy.WordWrap = False
        '
        'btnPicChange
        '
        Me.btnPicChange.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPicChange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPicChange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPicChange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPicChange.Location = New System.Drawing.Point(2, 2)
        Me.btnPicChange.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPicChange.Name = "btnPicChange"
        Me.btnPicChange.Size = New System.Drawing.Size(58, 27)
        Me.btnPicChange.TabIndex = 0
        Me.btnPicChange.Text = "Change"
        Me.btnPicChange.UseVisualStyleBackColor = False
        '
        'btnPicCrop
        '
        Me.btnPicCrop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPicCrop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPicCrop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPicCrop.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPicCrop.Location = New System.Drawing.Point(64, 2)
        Me.btnPicCrop.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPicCrop.Name = "btnPicCrop"
        Me.btnPicCrop.Size = New System.Drawing.Size(58, 27)
        Me.btnPicCrop.TabIndex = 1
        Me.btnPicCrop.Text = "Crop"
        Me.btnPicCrop.UseVisualStyleBackColor = False
        '
        'btnPicDelete
        '
        Me.btnPicDelete.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPicDelete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPicDelete.Enabled = False
        Me.btnPicDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPicDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPicDelete.Location = New System.Drawing.Point(126, 2)
        Me.btnPicDelete.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPicDelete.Name = "btnPicDelete"
        Me.btnPicDelete.Size = New System.Drawing.Size(60, 27)
        Me.btnPicDelete.TabIndex = 2
        Me.btnPicDelete.Text = "Delete"
        Me.btnPicDelete.UseVisualStyleBackColor = False
        '
        'picEmp
        '
        Me.picEmp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picEmp.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.picEmp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picEmp.ErrorImage = Nothing
        Me.picEmp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picEmp.Location = New System.Drawing.Point(0, 0)
        Me.picEmp.Margin = New System.Windows.Forms.Padding(2)
        Me.picEmp.Name = "picEmp"
        Me.picEmp.Size = New System.Drawing.Size(188, 194)
        Me.picEmp.TabIndex = 32
        Me.picEmp.TabStop = False
        '
        'pnlImageCapture
        '
        Me.pnlImageCapture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlImageCapture.Controls.Add(Me.picVideoPreview)
        Me.pnlImageCapture.Controls.Add(Me.btnCapture)
        Me.pnlImageCapture.Location = New System.Drawing.Point(6, 3)
        Me.pnlImageCapture.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlImageCapture.Name = "pnlImageCapture"
        Me.pnlImageCapture.Size = New System.Drawing.Size(188, 246)
        Me.pnlImageCapture.TabIndex = 43
        Me.pnlImageCapture.Visible = False
        '
        'picVideoPreview
        '
        Me.picVideoPreview.Location = New System.Drawing.Point(0, 0)
        Me.picVideoPreview.Name = "picVideoPreview"
        Me.picVideoPreview.Size = New System.Drawing.Size(188, 215)
        Me.picVideoPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picVideoPreview.TabIndex = 1
        Me.picVideoPreview.TabStop = False
        '
        'btnCapture
        '
        Me.btnCapture.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCapture.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCapture.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCapture.Location = New System.Drawing.Point(0, 217)
        Me.btnCapture.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCapture.Name = "btnCapture"
        Me.btnCapture.Size = New System.Drawing.Size(188, 29)
        Me.btnCapture.TabIndex = 0
        Me.btnCapture.Text = "Capture Image"
        Me.btnCapture.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.txtDataCopy)
        Me.Panel1.Controls.Add(Me.picEmp)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Location = New System.Drawing.Point(6, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(188, 246)
        Me.Panel1.TabIndex = 340
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnPicChange, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPicDelete, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPicCrop, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 215)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(188, 31)
        Me.TableLayoutPanel1.TabIndex = 37
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(1073, 121)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 18)
        Me.Label5.TabIndex = 351
        Me.Label5.Text = "MI"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblInstruction)
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(951, 43)
        Me.Panel2.TabIndex = 352
        '
        'lblInstruction
        '
        Me.lblInstruction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInstruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstruction.Location = New System.Drawing.Point(193, 0)
        Me.lblInstruction.Name = "lblInstruction"
        Me.lblInstruction.Size = New System.Drawing.Size(758, 43)
        Me.lblInstruction.TabIndex = 7
        Me.lblInstruction.Text = "Enrolling User"
        Me.lblInstruction.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAdd)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnDelete)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSave)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCancel)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(193, 43)
        Me.FlowLayoutPanel1.TabIndex = 7
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.Location = New System.Drawing.Point(2, 2)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(74, 38)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "&New"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(80, 2)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(89, 38)
        Me.btnDelete.TabIndex = 1
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDelete.UseVisualStyleBackColor = False
        Me.btnDelete.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(2, 44)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 38)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(86, 44)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(94, 38)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'pnlUserBadges
        '
        Me.pnlUserBadges.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUserBadges.Controls.Add(Me.btnPrintBadge)
        Me.pnlUserBadges.Controls.Add(Me.lblUserBadgeCount)
        Me.pnlUserBadges.Controls.Add(Me.btnRemoveUserBadge)
        Me.pnlUserBadges.Controls.Add(Me.btnViewEmpHistory)
        Me.pnlUserBadges.Controls.Add(Me.btnAddUserBadge)
        Me.pnlUserBadges.Controls.Add(Me.dgvBadges)
        Me.pnlUserBadges.Controls.Add(Me.tcInvisible)
        Me.pnlUserBadges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUserBadges.Location = New System.Drawing.Point(0, 0)
        Me.pnlUserBadges.Name = "pnlUserBadges"
        Me.pnlUserBadges.Size = New System.Drawing.Size(951, 179)
        Me.pnlUserBadges.TabIndex = 364
        '
        'btnPrintBadge
        '
        Me.btnPrintBadge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnPrintBadge.Image = My.Resources.Resources.Print
        Me.btnPrintBadge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintBadge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPrintBadge.Location = New System.Drawing.Point(267, 2)
        Me.btnPrintBadge.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPrintBadge.Name = "btnPrintBadge"
        Me.btnPrintBadge.Size = New System.Drawing.Size(105, 27)
        Me.btnPrintBadge.TabIndex = 76
        Me.btnPrintBadge.Text = "Print Badge    "
        Me.btnPrintBadge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrintBadge.UseVisualStyleBackColor = True
        '
        'lblUserBadgeCount
        '
        Me.lblUserBadgeCount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUserBadgeCount.Location = New System.Drawing.Point(0, 0)
        Me.lblUserBadgeCount.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblUserBadgeCount.Name = "lblUserBadgeCount"
        Me.lblUserBadgeCount.Size = New System.Drawing.Size(46, 29)
        Me.lblUserBadgeCount.TabIndex = 31
        Me.lblUserBadgeCount.Text = "Badges:"
        '
        'btnRemoveUserBadge
        '
        Me.btnRemoveUserBadge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnRemoveUserBadge.Image = CType(resources.GetObject("btnRemoveUserBadge.Image"), System.Drawing.Image)
        Me.btnRemoveUserBadge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemoveUserBadge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemoveUserBadge.Location = New System.Drawing.Point(159, 2)
        Me.btnRemoveUserBadge.Name = "btnRemoveUserBadge"
        Me.btnRemoveUserBadge.Size = New System.Drawing.Size(105, 27)
        Me.btnRemoveUserBadge.TabIndex = 75
        Me.btnRemoveUserBadge.Text = "Delete Badge "
        Me.btnRemoveUserBadge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemoveUserBadge.UseVisualStyleBackColor = True
        '
        'btnViewEmpHistory
        '
        Me.btnViewEmpHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnViewEmpHistory.Image = CType(resources.GetObject("btnViewEmpHistory.Image"), System.Drawing.Image)
        Me.btnViewEmpHistory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnViewEmpHistory.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnViewEmpHistory.Location = New System.Drawing.Point(376, 2)
        Me.btnViewEmpHistory.Margin = New System.Windows.Forms.Padding(2)
        Me.btnViewEmpHistory.Name = "btnViewEmpHistory"
        Me.btnViewEmpHistory.Size = New System.Drawing.Size(105, 27)
        Me.btnViewEmpHistory.TabIndex = 0
        Me.btnViewEmpHistory.Text = "View History   "
        Me.btnViewEmpHistory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnViewEmpHistory.UseVisualStyleBackColor = True
        Me.btnViewEmpHistory.Visible = False
        '
        'btnAddUserBadge
        '
        Me.btnAddUserBadge.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.btnAddUserBadge.Image = CType(resources.GetObject("btnAddUserBadge.Image"), System.Drawing.Image)
        Me.btnAddUserBadge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddUserBadge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAddUserBadge.Location = New System.Drawing.Point(51, 2)
        Me.btnAddUserBadge.Name = "btnAddUserBadge"
        Me.btnAddUserBadge.Size = New System.Drawing.Size(105, 27)
        Me.btnAddUserBadge.TabIndex = 74
        Me.btnAddUserBadge.Text = "Add Badge    "
        Me.btnAddUserBadge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddUserBadge.UseVisualStyleBackColor = True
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
        Me.dgvBadges.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colExternalID, Me.colRowId, Me.colBadges, Me.colActivatedDate, Me.colExpiredDate, Me.colInvalid, Me.colBattery, Me.colFacilityCode, Me.colBadgeType})
        Me.dgvBadges.ContextMenuStrip = Me.cmsSetInvalid
        Me.dgvBadges.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvBadges.Location = New System.Drawing.Point(3, 35)
        Me.dgvBadges.MultiSelect = False
        Me.dgvBadges.Name = "dgvBadges"
        Me.dgvBadges.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvBadges.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBadges.ShowCellErrors = False
        Me.dgvBadges.ShowRowErrors = False
        Me.dgvBadges.Size = New System.Drawing.Size(942, 138)
        Me.dgvBadges.TabIndex = 73
        '
        'colExternalID
        '
        Me.colExternalID.HeaderText = "External ID"
        Me.colExternalID.Name = "colExternalID"
        Me.colExternalID.ReadOnly = True
        Me.colExternalID.Visible = False
        '
        'colRowId
        '
        Me.colRowId.HeaderText = "ID"
        Me.colRowId.Name = "colRowId"
        Me.colRowId.ReadOnly = True
        Me.colRowId.Visible = False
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
        Me.colActivatedDate.HeaderText = "Activated Date"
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
        Me.colInvalid.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.colInvalid.FillWeight = 80.0!
        Me.colInvalid.HeaderText = "Invalid"
        Me.colInvalid.Items.AddRange(New Object() {"Lost", "Stolen", "Terminated", "Expired"})
        Me.colInvalid.Name = "colInvalid"
        Me.colInvalid.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colInvalid.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colBattery
        '
        Me.colBattery.HeaderText = "Battery"
        Me.colBattery.Name = "colBattery"
        Me.colBattery.ReadOnly = True
        Me.colBattery.Visible = False
        '
        'colFacilityCode
        '
        Me.colFacilityCode.FillWeight = 80.0!
        Me.colFacilityCode.HeaderText = "FC"
        Me.colFacilityCode.Name = "colFacilityCode"
        Me.colFacilityCode.ReadOnly = True
        '
        'colBadgeType
        '
        Me.colBadgeType.FillWeight = 80.0!
        Me.colBadgeType.HeaderText = "Badge Type"
        Me.colBadgeType.Name = "colBadgeType"
        Me.colBadgeType.ReadOnly = True
        Me.colBadgeType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colBadgeType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'cmsSetInvalid
        '
        Me.cmsSetInvalid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetInvalidFieldToolStripMenuItem})
        Me.cmsSetInvalid.Name = "cmsSetInvalid"
        Me.cmsSetInvalid.Size = New System.Drawing.Size(157, 26)
        '
        'SetInvalidFieldToolStripMenuItem
        '
        Me.SetInvalidFieldToolStripMenuItem.Name = "SetInvalidFieldToolStripMenuItem"
        Me.SetInvalidFieldToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SetInvalidFieldToolStripMenuItem.Text = "Set Invalid Field"
        '
        'tcInvisible
        '
        Me.tcInvisible.Location = New System.Drawing.Point(484, 3)
        Me.tcInvisible.Name = "tcInvisible"
        Me.tcInvisible.SelectedIndex = 0
        Me.tcInvisible.Size = New System.Drawing.Size(200, 100)
        Me.tcInvisible.TabIndex = 353
        Me.tcInvisible.Visible = False
        '
        'pnlUserInfo
        '
        Me.pnlUserInfo.AutoScroll = True
        Me.pnlUserInfo.Controls.Add(Me.TableLayoutPanel3)
        Me.pnlUserInfo.Controls.Add(Me.Label5)
        Me.pnlUserInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUserInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlUserInfo.Name = "pnlUserInfo"
        Me.pnlUserInfo.Size = New System.Drawing.Size(951, 513)
        Me.pnlUserInfo.TabIndex = 77
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 205.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel5, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.flpCustomFields, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cboRoles, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtEmployeeNo, 1, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 6)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(943, 504)
        Me.TableLayoutPanel3.TabIndex = 374
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Panel1)
        Me.Panel5.Controls.Add(Me.pnlImageCapture)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(741, 3)
        Me.Panel5.Name = "Panel5"
        Me.TableLayoutPanel3.SetRowSpan(Me.Panel5, 4)
        Me.Panel5.Size = New System.Drawing.Size(199, 498)
        Me.Panel5.TabIndex = 340
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(2, 0)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 18)
        Me.Label10.TabIndex = 362
        Me.Label10.Text = "Role"
        '
        'flpCustomFields
        '
        Me.flpCustomFields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpCustomFields.AutoScroll = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.flpCustomFields, 2)
        Me.flpCustomFields.Controls.Add(Me.pnlFirstAndMiddle)
        Me.flpCustomFields.Controls.Add(Me.pnlLastName)
        Me.flpCustomFields.Controls.Add(Me.pnlClassroom)
        Me.flpCustomFields.Controls.Add(Me.pnlEmail)
        Me.flpCustomFields.Controls.Add(Me.pnlMobileNumber)
        Me.flpCustomFields.Controls.Add(Me.pnlCellPhone)
        Me.flpCustomFields.Controls.Add(Me.pnlCloneTextBox)
        Me.flpCustomFields.Controls.Add(Me.pnlCloneCheckBox)
        Me.flpCustomFields.Controls.Add(Me.pnlCloneDTP)
        Me.flpCustomFields.Location = New System.Drawing.Point(3, 55)
        Me.flpCustomFields.Name = "flpCustomFields"
        Me.TableLayoutPanel3.SetRowSpan(Me.flpCustomFields, 2)
        Me.flpCustomFields.Size = New System.Drawing.Size(732, 446)
        Me.flpCustomFields.TabIndex = 373
        '
        'pnlFirstAndMiddle
        '
        Me.pnlFirstAndMiddle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFirstAndMiddle.Controls.Add(Me.TableLayoutPanel2)
        Me.pnlFirstAndMiddle.Location = New System.Drawing.Point(3, 3)
        Me.pnlFirstAndMiddle.Name = "pnlFirstAndMiddle"
        Me.pnlFirstAndMiddle.Size = New System.Drawing.Size(701, 50)
        Me.pnlFirstAndMiddle.TabIndex = 3
        Me.pnlFirstAndMiddle.Tag = "skip"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel4, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(701, 50)
        Me.TableLayoutPanel2.TabIndex = 367
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblErrFirstName)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.txtFirstName)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(350, 50)
        Me.Panel3.TabIndex = 0
        Me.Panel3.Tag = "skip"
        '
        'lblErrFirstName
        '
        Me.lblErrFirstName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblErrFirstName.AutoSize = True
        Me.lblErrFirstName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblErrFirstName.ForeColor = System.Drawing.Color.Red
        Me.lblErrFirstName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblErrFirstName.Location = New System.Drawing.Point(329, 2)
        Me.lblErrFirstName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblErrFirstName.Name = "lblErrFirstName"
        Me.lblErrFirstName.Size = New System.Drawing.Size(19, 18)
        Me.lblErrFirstName.TabIndex = 364
        Me.lblErrFirstName.Text = "*"
        Me.lblErrFirstName.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 18)
        Me.Label2.TabIndex = 343
        Me.Label2.Text = "First Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtFirstName.Location = New System.Drawing.Point(2, 21)
        Me.txtFirstName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(346, 27)
        Me.txtFirstName.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.txtMI)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(350, 0)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(351, 50)
        Me.Panel4.TabIndex = 1
        Me.Panel4.Tag = "skip"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(2, 2)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 18)
        Me.Label11.TabIndex = 366
        Me.Label11.Text = "Middle"
        '
        'txtMI
        '
        Me.txtMI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMI.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtMI.Location = New System.Drawing.Point(2, 21)
        Me.txtMI.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMI.Name = "txtMI"
        Me.txtMI.Size = New System.Drawing.Size(347, 27)
        Me.txtMI.TabIndex = 0
        '
        'pnlLastName
        '
        Me.pnlLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLastName.Controls.Add(Me.Label15)
        Me.pnlLastName.Controls.Add(Me.txtLastName)
        Me.pnlLastName.Controls.Add(Me.lblErrLastName)
        Me.pnlLastName.Location = New System.Drawing.Point(3, 59)
        Me.pnlLastName.Name = "pnlLastName"
        Me.pnlLastName.Size = New System.Drawing.Size(701, 50)
        Me.pnlLastName.TabIndex = 3
        Me.pnlLastName.Tag = "skip"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(2, 2)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 18)
        Me.Label15.TabIndex = 372
        Me.Label15.Text = "Last Name"
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtLastName.Location = New System.Drawing.Point(2, 21)
        Me.txtLastName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(697, 27)
        Me.txtLastName.TabIndex = 0
        '
        'lblErrLastName
        '
        Me.lblErrLastName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblErrLastName.AutoSize = True
        Me.lblErrLastName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblErrLastName.ForeColor = System.Drawing.Color.Red
        Me.lblErrLastName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblErrLastName.Location = New System.Drawing.Point(679, 3)
        Me.lblErrLastName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblErrLastName.Name = "lblErrLastName"
        Me.lblErrLastName.Size = New System.Drawing.Size(19, 18)
        Me.lblErrLastName.TabIndex = 1
        Me.lblErrLastName.Text = "*"
        Me.lblErrLastName.Visible = False
        '
        'pnlClassroom
        '
        Me.pnlClassroom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlClassroom.Controls.Add(Me.cboCompany)
        Me.pnlClassroom.Controls.Add(Me.Label3)
        Me.pnlClassroom.Location = New System.Drawing.Point(3, 115)
        Me.pnlClassroom.Name = "pnlClassroom"
        Me.pnlClassroom.Size = New System.Drawing.Size(701, 50)
        Me.pnlClassroom.TabIndex = 3
        Me.pnlClassroom.Tag = "skip"
        '
        'cboCompany
        '
        Me.cboCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompany.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cboCompany.FormattingEnabled = True
        Me.cboCompany.Location = New System.Drawing.Point(2, 21)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Size = New System.Drawing.Size(697, 26)
        Me.cboCompany.TabIndex = 373
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(2, 2)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 18)
        Me.Label3.TabIndex = 372
        Me.Label3.Text = "Classroom"
        '
        'pnlEmail
        '
        Me.pnlEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlEmail.Controls.Add(Me.Label27)
        Me.pnlEmail.Controls.Add(Me.txtEmail)
        Me.pnlEmail.Location = New System.Drawing.Point(3, 171)
        Me.pnlEmail.Name = "pnlEmail"
        Me.pnlEmail.Size = New System.Drawing.Size(701, 50)
        Me.pnlEmail.TabIndex = 3
        Me.pnlEmail.Tag = "skip"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(2, 2)
        Me.Label27.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(54, 18)
        Me.Label27.TabIndex = 372
        Me.Label27.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtEmail.Location = New System.Drawing.Point(2, 21)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(697, 27)
        Me.txtEmail.TabIndex = 0
        '
        'pnlMobileNumber
        '
        Me.pnlMobileNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMobileNumber.Controls.Add(Me.Label13)
        Me.pnlMobileNumber.Controls.Add(Me.txtPhone)
        Me.pnlMobileNumber.Location = New System.Drawing.Point(3, 227)
        Me.pnlMobileNumber.Name = "pnlMobileNumber"
        Me.pnlMobileNumber.Size = New System.Drawing.Size(701, 50)
        Me.pnlMobileNumber.TabIndex = 3
        Me.pnlMobileNumber.Tag = "skip"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(2, 2)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(139, 18)
        Me.Label13.TabIndex = 370
        Me.Label13.Text = "Mobile Number"
        '
        'txtPhone
        '
        Me.txtPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtPhone.Location = New System.Drawing.Point(2, 20)
        Me.txtPhone.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(697, 27)
        Me.txtPhone.TabIndex = 0
        '
        'pnlCellPhone
        '
        Me.pnlCellPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCellPhone.Controls.Add(Me.Label25)
        Me.pnlCellPhone.Controls.Add(Me.txtPhoneCell)
        Me.pnlCellPhone.Location = New System.Drawing.Point(3, 283)
        Me.pnlCellPhone.Name = "pnlCellPhone"
        Me.pnlCellPhone.Size = New System.Drawing.Size(701, 50)
        Me.pnlCellPhone.TabIndex = 3
        Me.pnlCellPhone.Tag = "skip"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(2, 2)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(255, 18)
        Me.Label25.TabIndex = 370
        Me.Label25.Text = "Mobile Number (Secondary)"
        '
        'txtPhoneCell
        '
        Me.txtPhoneCell.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhoneCell.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtPhoneCell.Location = New System.Drawing.Point(2, 20)
        Me.txtPhoneCell.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPhoneCell.Name = "txtPhoneCell"
        Me.txtPhoneCell.Size = New System.Drawing.Size(697, 27)
        Me.txtPhoneCell.TabIndex = 0
        '
        'pnlCloneTextBox
        '
        Me.pnlCloneTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCloneTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCloneTextBox.Controls.Add(Me.lblTextBoxClone)
        Me.pnlCloneTextBox.Controls.Add(Me.TextBox14)
        Me.pnlCloneTextBox.Location = New System.Drawing.Point(3, 337)
        Me.pnlCloneTextBox.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlCloneTextBox.Name = "pnlCloneTextBox"
        Me.pnlCloneTextBox.Size = New System.Drawing.Size(701, 50)
        Me.pnlCloneTextBox.TabIndex = 4
        Me.pnlCloneTextBox.Tag = "clone"
        Me.pnlCloneTextBox.Visible = False
        '
        'lblTextBoxClone
        '
        Me.lblTextBoxClone.AutoSize = True
        Me.lblTextBoxClone.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextBoxClone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTextBoxClone.Location = New System.Drawing.Point(2, 2)
        Me.lblTextBoxClone.Name = "lblTextBoxClone"
        Me.lblTextBoxClone.Size = New System.Drawing.Size(55, 18)
        Me.lblTextBoxClone.TabIndex = 1
        Me.lblTextBoxClone.Text = "UDF1"
        '
        'TextBox14
        '
        Me.TextBox14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox14.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(2, 20)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(696, 27)
        Me.TextBox14.TabIndex = 0
        '
        'pnlCloneCheckBox
        '
        Me.pnlCloneCheckBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCloneCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCloneCheckBox.Controls.Add(Me.chkClone)
        Me.pnlCloneCheckBox.Location = New System.Drawing.Point(3, 389)
        Me.pnlCloneCheckBox.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlCloneCheckBox.Name = "pnlCloneCheckBox"
        Me.pnlCloneCheckBox.Size = New System.Drawing.Size(701, 50)
        Me.pnlCloneCheckBox.TabIndex = 5
        Me.pnlCloneCheckBox.Tag = "clone"
        Me.pnlCloneCheckBox.Visible = False
        '
        'chkClone
        '
        Me.chkClone.AutoSize = True
        Me.chkClone.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkClone.Location = New System.Drawing.Point(5, 3)
        Me.chkClone.Name = "chkClone"
        Me.chkClone.Size = New System.Drawing.Size(74, 22)
        Me.chkClone.TabIndex = 0
        Me.chkClone.Text = "UDF2"
        Me.chkClone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkClone.UseVisualStyleBackColor = True
        '
        'pnlCloneDTP
        '
        Me.pnlCloneDTP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCloneDTP.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCloneDTP.Controls.Add(Me.Label9)
        Me.pnlCloneDTP.Controls.Add(Me.TextBox1)
        Me.pnlCloneDTP.Location = New System.Drawing.Point(3, 441)
        Me.pnlCloneDTP.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlCloneDTP.Name = "pnlCloneDTP"
        Me.pnlCloneDTP.Size = New System.Drawing.Size(701, 50)
        Me.pnlCloneDTP.TabIndex = 6
        Me.pnlCloneDTP.Tag = "clone"
        Me.pnlCloneDTP.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(2, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 18)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "UDF3"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(2, 20)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(696, 27)
        Me.TextBox1.TabIndex = 0
        '
        'cboRoles
        '
        Me.cboRoles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoles.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cboRoles.FormattingEnabled = True
        Me.cboRoles.Location = New System.Drawing.Point(3, 23)
        Me.cboRoles.Name = "cboRoles"
        Me.cboRoles.Size = New System.Drawing.Size(363, 26)
        Me.cboRoles.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(371, 0)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(168, 18)
        Me.Label7.TabIndex = 356
        Me.Label7.Text = "Employee Number"
        Me.Label7.Visible = False
        '
        'txtEmployeeNo
        '
        Me.txtEmployeeNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmployeeNo.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtEmployeeNo.Location = New System.Drawing.Point(371, 22)
        Me.txtEmployeeNo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEmployeeNo.Name = "txtEmployeeNo"
        Me.txtEmployeeNo.Size = New System.Drawing.Size(365, 27)
        Me.txtEmployeeNo.TabIndex = 355
        Me.txtEmployeeNo.Visible = False
        '
        'pnlAddBadge
        '
        Me.pnlAddBadge.Controls.Add(Me.Label16)
        Me.pnlAddBadge.Controls.Add(Me.Label8)
        Me.pnlAddBadge.Controls.Add(Me.clbZones)
        Me.pnlAddBadge.Controls.Add(Me.nudFacilityCode)
        Me.pnlAddBadge.Controls.Add(Me.lblFC)
        Me.pnlAddBadge.Controls.Add(Me.txtBadgeNumber)
        Me.pnlAddBadge.Controls.Add(Me.cboBadgeType)
        Me.pnlAddBadge.Controls.Add(Me.Label17)
        Me.pnlAddBadge.Controls.Add(Me.cboAccessGroup)
        Me.pnlAddBadge.Controls.Add(Me.lblBadgeType)
        Me.pnlAddBadge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAddBadge.Location = New System.Drawing.Point(0, 0)
        Me.pnlAddBadge.Name = "pnlAddBadge"
        Me.pnlAddBadge.Size = New System.Drawing.Size(951, 179)
        Me.pnlAddBadge.TabIndex = 374
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(3, 65)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(139, 18)
        Me.Label16.TabIndex = 346
        Me.Label16.Text = "Badge Number"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(731, 11)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(125, 18)
        Me.Label8.TabIndex = 370
        Me.Label8.Text = "Access Zones"
        '
        'clbZones
        '
        Me.clbZones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbZones.CheckOnClick = True
        Me.clbZones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clbZones.FormattingEnabled = True
        Me.clbZones.IntegralHeight = False
        Me.clbZones.Location = New System.Drawing.Point(734, 32)
        Me.clbZones.Name = "clbZones"
        Me.clbZones.Size = New System.Drawing.Size(209, 85)
        Me.clbZones.TabIndex = 0
        '
        'nudFacilityCode
        '
        Me.nudFacilityCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudFacilityCode.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.nudFacilityCode.Location = New System.Drawing.Point(854, 143)
        Me.nudFacilityCode.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudFacilityCode.Name = "nudFacilityCode"
        Me.nudFacilityCode.Size = New System.Drawing.Size(95, 27)
        Me.nudFacilityCode.TabIndex = 360
        '
        'lblFC
        '
        Me.lblFC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFC.AutoSize = True
        Me.lblFC.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblFC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFC.Location = New System.Drawing.Point(916, 123)
        Me.lblFC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFC.Name = "lblFC"
        Me.lblFC.Size = New System.Drawing.Size(30, 18)
        Me.lblFC.TabIndex = 359
        Me.lblFC.Text = "FC"
        '
        'txtBadgeNumber
        '
        Me.txtBadgeNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBadgeNumber.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtBadgeNumber.Location = New System.Drawing.Point(3, 87)
        Me.txtBadgeNumber.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBadgeNumber.Name = "txtBadgeNumber"
        Me.txtBadgeNumber.Size = New System.Drawing.Size(728, 27)
        Me.txtBadgeNumber.TabIndex = 365
        '
        'cboBadgeType
        '
        Me.cboBadgeType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBadgeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBadgeType.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cboBadgeType.FormattingEnabled = True
        Me.cboBadgeType.Location = New System.Drawing.Point(4, 144)
        Me.cboBadgeType.Name = "cboBadgeType"
        Me.cboBadgeType.Size = New System.Drawing.Size(843, 26)
        Me.cboBadgeType.TabIndex = 358
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(4, 8)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(126, 18)
        Me.Label17.TabIndex = 348
        Me.Label17.Text = "Access Group"
        '
        'cboAccessGroup
        '
        Me.cboAccessGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAccessGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccessGroup.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cboAccessGroup.FormattingEnabled = True
        Me.cboAccessGroup.Location = New System.Drawing.Point(3, 29)
        Me.cboAccessGroup.Name = "cboAccessGroup"
        Me.cboAccessGroup.Size = New System.Drawing.Size(728, 26)
        Me.cboAccessGroup.TabIndex = 345
        '
        'lblBadgeType
        '
        Me.lblBadgeType.AutoSize = True
        Me.lblBadgeType.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblBadgeType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBadgeType.Location = New System.Drawing.Point(5, 123)
        Me.lblBadgeType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblBadgeType.Name = "lblBadgeType"
        Me.lblBadgeType.Size = New System.Drawing.Size(113, 18)
        Me.lblBadgeType.TabIndex = 357
        Me.lblBadgeType.Text = "Badge Type"
        '
        'cmdEmpImage
        '
        Me.cmdEmpImage.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmdEmpImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CaptureNewImageToolStripMenuItem, Me.SetUpCameraToolStripMenuItem, Me.SelectExistingImageToolStripMenuItem})
        Me.cmdEmpImage.Name = "ContextMenuStripEmpImage"
        Me.cmdEmpImage.Size = New System.Drawing.Size(186, 70)
        '
        'CaptureNewImageToolStripMenuItem
        '
        Me.CaptureNewImageToolStripMenuItem.Name = "CaptureNewImageToolStripMenuItem"
        Me.CaptureNewImageToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CaptureNewImageToolStripMenuItem.Text = "Capture New Image"
        '
        'SetUpCameraToolStripMenuItem
        '
        Me.SetUpCameraToolStripMenuItem.Name = "SetUpCameraToolStripMenuItem"
        Me.SetUpCameraToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SetUpCameraToolStripMenuItem.Text = "Set Up Camera"
        '
        'SelectExistingImageToolStripMenuItem
        '
        Me.SelectExistingImageToolStripMenuItem.Name = "SelectExistingImageToolStripMenuItem"
        Me.SelectExistingImageToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SelectExistingImageToolStripMenuItem.Text = "Select Existing Image"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "External ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Badge"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Activated Date"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 150
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Expired Date"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 149
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.FillWeight = 80.0!
        Me.DataGridViewComboBoxColumn1.HeaderText = "Invalid"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewComboBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Battery"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "FC"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 150
        '
        'DataGridViewComboBoxColumn2
        '
        Me.DataGridViewComboBoxColumn2.FillWeight = 80.0!
        Me.DataGridViewComboBoxColumn2.HeaderText = "Badge Type"
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.ReadOnly = True
        Me.DataGridViewComboBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewComboBoxColumn2.Width = 150
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 43)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.monthCalUserUDF)
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlUserInfo)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlUserBadges)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlAddBadge)
        Me.SplitContainer1.Size = New System.Drawing.Size(951, 696)
        Me.SplitContainer1.SplitterDistance = 513
        Me.SplitContainer1.TabIndex = 371
        '
        'monthCalUserUDF
        '
        Me.monthCalUserUDF.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.monthCalUserUDF.Location = New System.Drawing.Point(0, 76)
        Me.monthCalUserUDF.MaxSelectionCount = 1
        Me.monthCalUserUDF.Name = "monthCalUserUDF"
        Me.monthCalUserUDF.TabIndex = 231
        Me.monthCalUserUDF.Tag = "clone"
        Me.monthCalUserUDF.Visible = False
        '
        'frmEducationEnroll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(951, 739)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEducationEnroll"
        Me.Text = "Enroll"
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlImageCapture.ResumeLayout(False)
        CType(Me.picVideoPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlUserBadges.ResumeLayout(False)
        CType(Me.dgvBadges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSetInvalid.ResumeLayout(False)
        Me.pnlUserInfo.ResumeLayout(False)
        Me.pnlUserInfo.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.flpCustomFields.ResumeLayout(False)
        Me.pnlFirstAndMiddle.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnlLastName.ResumeLayout(False)
        Me.pnlLastName.PerformLayout()
        Me.pnlClassroom.ResumeLayout(False)
        Me.pnlClassroom.PerformLayout()
        Me.pnlEmail.ResumeLayout(False)
        Me.pnlEmail.PerformLayout()
        Me.pnlMobileNumber.ResumeLayout(False)
        Me.pnlMobileNumber.PerformLayout()
        Me.pnlCellPhone.ResumeLayout(False)
        Me.pnlCellPhone.PerformLayout()
        Me.pnlCloneTextBox.ResumeLayout(False)
        Me.pnlCloneTextBox.PerformLayout()
        Me.pnlCloneCheckBox.ResumeLayout(False)
        Me.pnlCloneCheckBox.PerformLayout()
        Me.pnlCloneDTP.ResumeLayout(False)
        Me.pnlCloneDTP.PerformLayout()
        Me.pnlAddBadge.ResumeLayout(False)
        Me.pnlAddBadge.PerformLayout()
        CType(Me.nudFacilityCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmdEmpImage.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
