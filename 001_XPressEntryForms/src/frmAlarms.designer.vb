<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlarms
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlarms))
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.dgvAlarms = New System.Windows.Forms.DataGridView()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTimestamp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSource = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAcknowledged = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bnRecords = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.lblNoResults = New System.Windows.Forms.Label()
        Me.pnlLogTop = New System.Windows.Forms.Panel()
        Me.btnAcknowledgeAll = New System.Windows.Forms.Button()
        Me.chkLogStartDate = New System.Windows.Forms.CheckBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnSearchClr = New System.Windows.Forms.Button()
        Me.btnSearchGo = New System.Windows.Forms.Button()
        Me.dtpAlarmDateEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.chkLogEndDate = New System.Windows.Forms.CheckBox()
        Me.dtpAlarmDateStart = New System.Windows.Forms.DateTimePicker()
        Me.rtbAlarmData = New System.Windows.Forms.RichTextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label87 = New System.Windows.Forms.Label()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.dgvAlarms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bnRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bnRecords.SuspendLayout()
        Me.pnlLogTop.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.SplitContainer2.Panel1.Controls.Add(Me.dgvAlarms)
        Me.SplitContainer2.Panel1.Controls.Add(Me.bnRecords)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblNoResults)
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlLogTop)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.rtbAlarmData)
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label87)
        Me.SplitContainer2.Size = New System.Drawing.Size(1029, 654)
        Me.SplitContainer2.SplitterDistance = 409
        Me.SplitContainer2.TabIndex = 54
        '
        'dgvAlarms
        '
        Me.dgvAlarms.AllowUserToAddRows = False
        Me.dgvAlarms.AllowUserToDeleteRows = False
        Me.dgvAlarms.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAlarms.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colTimestamp, Me.colType, Me.colSource, Me.colAcknowledged, Me.colDescription})
        Me.dgvAlarms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAlarms.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvAlarms.Location = New System.Drawing.Point(0, 64)
        Me.dgvAlarms.Name = "dgvAlarms"
        Me.dgvAlarms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dgvAlarms.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvAlarms.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAlarms.Size = New System.Drawing.Size(1029, 318)
        Me.dgvAlarms.TabIndex = 51
        '
        'colID
        '
        Me.colID.DataPropertyName = "id"
        Me.colID.HeaderText = "id"
        Me.colID.Name = "colID"
        Me.colID.Visible = False
        Me.colID.Width = 40
        '
        'colTimestamp
        '
        Me.colTimestamp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTimestamp.DataPropertyName = "Timestamp"
        Me.colTimestamp.HeaderText = "Timestamp"
        Me.colTimestamp.Name = "colTimestamp"
        Me.colTimestamp.Width = 83
        '
        'colType
        '
        Me.colType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colType.DataPropertyName = "AlarmType"
        Me.colType.HeaderText = "Type"
        Me.colType.Name = "colType"
        Me.colType.Width = 56
        '
        'colSource
        '
        Me.colSource.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colSource.DataPropertyName = "source"
        Me.colSource.HeaderText = "Source"
        Me.colSource.Name = "colSource"
        Me.colSource.Width = 66
        '
        'colAcknowledged
        '
        Me.colAcknowledged.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colAcknowledged.DataPropertyName = "acknowledged"
        Me.colAcknowledged.HeaderText = "Acknowledged"
        Me.colAcknowledged.Name = "colAcknowledged"
        Me.colAcknowledged.Width = 103
        '
        'colDescription
        '
        Me.colDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDescription.DataPropertyName = "description"
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.Name = "colDescription"
        '
        'bnRecords
        '
        Me.bnRecords.AddNewItem = Nothing
        Me.bnRecords.CountItem = Me.BindingNavigatorCountItem
        Me.bnRecords.DeleteItem = Nothing
        Me.bnRecords.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bnRecords.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.bnRecords.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem})
        Me.bnRecords.Location = New System.Drawing.Point(0, 382)
        Me.bnRecords.MoveFirstItem = Nothing
        Me.bnRecords.MoveLastItem = Nothing
        Me.bnRecords.MoveNextItem = Nothing
        Me.bnRecords.MovePreviousItem = Nothing
        Me.bnRecords.Name = "bnRecords"
        Me.bnRecords.PositionItem = Me.BindingNavigatorPositionItem
        Me.bnRecords.Size = New System.Drawing.Size(1029, 27)
        Me.bnRecords.TabIndex = 278
        Me.bnRecords.Text = "BindingNavigator1"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(35, 24)
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total number of items"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(24, 24)
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(24, 24)
        Me.BindingNavigatorMovePreviousItem.Text = "Move previous"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 27)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 23)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Current position"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(24, 24)
        Me.BindingNavigatorMoveNextItem.Text = "Move next"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(24, 24)
        Me.BindingNavigatorMoveLastItem.Text = "Move last"
        '
        'lblNoResults
        '
        Me.lblNoResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNoResults.BackColor = System.Drawing.Color.White
        Me.lblNoResults.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNoResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold)
        Me.lblNoResults.ForeColor = System.Drawing.Color.Red
        Me.lblNoResults.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNoResults.Location = New System.Drawing.Point(1, 196)
        Me.lblNoResults.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNoResults.Name = "lblNoResults"
        Me.lblNoResults.Size = New System.Drawing.Size(1024, 23)
        Me.lblNoResults.TabIndex = 55
        Me.lblNoResults.Text = "No Results"
        Me.lblNoResults.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNoResults.Visible = False
        '
        'pnlLogTop
        '
        Me.pnlLogTop.Controls.Add(Me.btnAcknowledgeAll)
        Me.pnlLogTop.Controls.Add(Me.chkLogStartDate)
        Me.pnlLogTop.Controls.Add(Me.txtSearch)
        Me.pnlLogTop.Controls.Add(Me.btnSearchClr)
        Me.pnlLogTop.Controls.Add(Me.btnSearchGo)
        Me.pnlLogTop.Controls.Add(Me.dtpAlarmDateEnd)
        Me.pnlLogTop.Controls.Add(Me.Label86)
        Me.pnlLogTop.Controls.Add(Me.chkLogEndDate)
        Me.pnlLogTop.Controls.Add(Me.dtpAlarmDateStart)
        Me.pnlLogTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLogTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogTop.Name = "pnlLogTop"
        Me.pnlLogTop.Size = New System.Drawing.Size(1029, 64)
        Me.pnlLogTop.TabIndex = 284
        '
        'btnAcknowledgeAll
        '
        Me.btnAcknowledgeAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAcknowledgeAll.Location = New System.Drawing.Point(930, 0)
        Me.btnAcknowledgeAll.Name = "btnAcknowledgeAll"
        Me.btnAcknowledgeAll.Size = New System.Drawing.Size(99, 64)
        Me.btnAcknowledgeAll.TabIndex = 280
        Me.btnAcknowledgeAll.Text = "Acknowledge All"
        Me.btnAcknowledgeAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAcknowledgeAll.UseVisualStyleBackColor = True
        '
        'chkLogStartDate
        '
        Me.chkLogStartDate.AutoSize = True
        Me.chkLogStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkLogStartDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkLogStartDate.Location = New System.Drawing.Point(7, 5)
        Me.chkLogStartDate.Name = "chkLogStartDate"
        Me.chkLogStartDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLogStartDate.Size = New System.Drawing.Size(91, 21)
        Me.chkLogStartDate.TabIndex = 276
        Me.chkLogStartDate.Text = "Start Date"
        Me.chkLogStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLogStartDate.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtSearch.ForeColor = System.Drawing.Color.DimGray
        Me.txtSearch.Location = New System.Drawing.Point(344, 3)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(499, 23)
        Me.txtSearch.TabIndex = 48
        Me.txtSearch.Tag = "SKIP HIGHLIGHTING"
        '
        'btnSearchClr
        '
        Me.btnSearchClr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchClr.BackColor = System.Drawing.Color.Transparent
        Me.btnSearchClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnSearchClr.Image = CType(resources.GetObject("btnSearchClr.Image"), System.Drawing.Image)
        Me.btnSearchClr.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearchClr.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSearchClr.Location = New System.Drawing.Point(847, 30)
        Me.btnSearchClr.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSearchClr.Name = "btnSearchClr"
        Me.btnSearchClr.Size = New System.Drawing.Size(78, 24)
        Me.btnSearchClr.TabIndex = 50
        Me.btnSearchClr.Text = "Clear"
        Me.btnSearchClr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearchClr.UseVisualStyleBackColor = False
        '
        'btnSearchGo
        '
        Me.btnSearchGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchGo.BackColor = System.Drawing.Color.Transparent
        Me.btnSearchGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnSearchGo.Image = CType(resources.GetObject("btnSearchGo.Image"), System.Drawing.Image)
        Me.btnSearchGo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearchGo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSearchGo.Location = New System.Drawing.Point(847, 3)
        Me.btnSearchGo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSearchGo.Name = "btnSearchGo"
        Me.btnSearchGo.Size = New System.Drawing.Size(78, 24)
        Me.btnSearchGo.TabIndex = 49
        Me.btnSearchGo.Text = "Search"
        Me.btnSearchGo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearchGo.UseVisualStyleBackColor = False
        '
        'dtpAlarmDateEnd
        '
        Me.dtpAlarmDateEnd.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpAlarmDateEnd.CustomFormat = "MM/dd/yyyy HH:mm tt"
        Me.dtpAlarmDateEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtpAlarmDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAlarmDateEnd.Location = New System.Drawing.Point(111, 31)
        Me.dtpAlarmDateEnd.MinDate = New Date(2010, 1, 1, 0, 0, 0, 0)
        Me.dtpAlarmDateEnd.Name = "dtpAlarmDateEnd"
        Me.dtpAlarmDateEnd.Size = New System.Drawing.Size(173, 23)
        Me.dtpAlarmDateEnd.TabIndex = 279
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label86.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label86.Location = New System.Drawing.Point(290, 7)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(39, 17)
        Me.Label86.TabIndex = 52
        Me.Label86.Text = "Filter"
        '
        'chkLogEndDate
        '
        Me.chkLogEndDate.AutoSize = True
        Me.chkLogEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkLogEndDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkLogEndDate.Location = New System.Drawing.Point(7, 32)
        Me.chkLogEndDate.Name = "chkLogEndDate"
        Me.chkLogEndDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLogEndDate.Size = New System.Drawing.Size(86, 21)
        Me.chkLogEndDate.TabIndex = 276
        Me.chkLogEndDate.Text = "End Date"
        Me.chkLogEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLogEndDate.UseVisualStyleBackColor = True
        '
        'dtpAlarmDateStart
        '
        Me.dtpAlarmDateStart.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpAlarmDateStart.CustomFormat = "MM/dd/yyyy HH:mm tt"
        Me.dtpAlarmDateStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtpAlarmDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAlarmDateStart.Location = New System.Drawing.Point(111, 4)
        Me.dtpAlarmDateStart.MinDate = New Date(2010, 1, 1, 0, 0, 0, 0)
        Me.dtpAlarmDateStart.Name = "dtpAlarmDateStart"
        Me.dtpAlarmDateStart.Size = New System.Drawing.Size(173, 23)
        Me.dtpAlarmDateStart.TabIndex = 274
        '
        'rtbAlarmData
        '
        Me.rtbAlarmData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbAlarmData.Font = New System.Drawing.Font("Consolas", 9.75!)
        Me.rtbAlarmData.Location = New System.Drawing.Point(0, 23)
        Me.rtbAlarmData.Name = "rtbAlarmData"
        Me.rtbAlarmData.Size = New System.Drawing.Size(1029, 218)
        Me.rtbAlarmData.TabIndex = 41
        Me.rtbAlarmData.Text = ""
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 23)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(1029, 218)
        Me.SplitContainer1.SplitterDistance = 343
        Me.SplitContainer1.TabIndex = 42
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label87.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label87.Location = New System.Drawing.Point(0, 0)
        Me.Label87.Name = "Label87"
        Me.Label87.Padding = New System.Windows.Forms.Padding(5)
        Me.Label87.Size = New System.Drawing.Size(91, 23)
        Me.Label87.TabIndex = 40
        Me.Label87.Text = "Alarm Details"
        '
        'frmAlarms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1029, 654)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAlarms"
        Me.Text = "Alarms"
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.dgvAlarms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bnRecords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bnRecords.ResumeLayout(False)
        Me.bnRecords.PerformLayout()
        Me.pnlLogTop.ResumeLayout(False)
        Me.pnlLogTop.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents dgvAlarms As DataGridView
    Friend WithEvents bnRecords As BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As ToolStripButton
    Friend WithEvents lblNoResults As Label
    Friend WithEvents pnlLogTop As Panel
    Friend WithEvents chkLogStartDate As CheckBox
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents btnSearchClr As Button
    Friend WithEvents btnSearchGo As Button
    Friend WithEvents dtpAlarmDateEnd As DateTimePicker
    Friend WithEvents Label86 As Label
    Friend WithEvents chkLogEndDate As CheckBox
    Friend WithEvents dtpAlarmDateStart As DateTimePicker
    Friend WithEvents rtbAlarmData As RichTextBox
    Friend WithEvents Label87 As Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents btnAcknowledgeAll As Button
    Friend WithEvents colID As DataGridViewTextBoxColumn
    Friend WithEvents colTimestamp As DataGridViewTextBoxColumn
    Friend WithEvents colType As DataGridViewTextBoxColumn
    Friend WithEvents colSource As DataGridViewTextBoxColumn
    Friend WithEvents colAcknowledged As DataGridViewTextBoxColumn
    Friend WithEvents colDescription As DataGridViewTextBoxColumn
End Class
