<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHealthCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHealthCheck))
        Me.pnlQuestionnaire = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlFilterDate = New System.Windows.Forms.Panel()
        Me.chkDate = New System.Windows.Forms.CheckBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.pnlFilterUser = New System.Windows.Forms.Panel()
        Me.chkUser = New System.Windows.Forms.CheckBox()
        Me.cboUser = New System.Windows.Forms.ComboBox()
        Me.pnlFilterCompany = New System.Windows.Forms.Panel()
        Me.chkCompany = New System.Windows.Forms.CheckBox()
        Me.cboCompany = New System.Windows.Forms.ComboBox()
        Me.pnlFilterReader = New System.Windows.Forms.Panel()
        Me.chkReader = New System.Windows.Forms.CheckBox()
        Me.cboReader = New System.Windows.Forms.ComboBox()
        Me.pnlFilterAccessGranted = New System.Windows.Forms.Panel()
        Me.chkAccessGrantedOnly = New System.Windows.Forms.CheckBox()
        Me.chkShowDeleted = New System.Windows.Forms.CheckBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.dgvQuestionnaireHistory = New System.Windows.Forms.DataGridView()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnCSV = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.pnlQuestionnaire.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlFilterDate.SuspendLayout()
        Me.pnlFilterUser.SuspendLayout()
        Me.pnlFilterCompany.SuspendLayout()
        Me.pnlFilterReader.SuspendLayout()
        Me.pnlFilterAccessGranted.SuspendLayout()
        CType(Me.dgvQuestionnaireHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlQuestionnaire
        '
        Me.pnlQuestionnaire.Controls.Add(Me.SplitContainer1)
        Me.pnlQuestionnaire.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlQuestionnaire.Location = New System.Drawing.Point(0, 0)
        Me.pnlQuestionnaire.Name = "pnlQuestionnaire"
        Me.pnlQuestionnaire.Size = New System.Drawing.Size(861, 475)
        Me.pnlQuestionnaire.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnSearch)
        Me.SplitContainer1.Panel1MinSize = 161
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvQuestionnaireHistory)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTop)
        Me.SplitContainer1.Panel2MinSize = 50
        Me.SplitContainer1.Size = New System.Drawing.Size(861, 475)
        Me.SplitContainer1.SplitterDistance = 247
        Me.SplitContainer1.TabIndex = 0
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoScroll = True
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlFilterDate)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlFilterUser)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlFilterCompany)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlFilterReader)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlFilterAccessGranted)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(247, 433)
        Me.FlowLayoutPanel2.TabIndex = 42
        Me.FlowLayoutPanel2.WrapContents = False
        '
        'pnlFilterDate
        '
        Me.pnlFilterDate.Controls.Add(Me.chkDate)
        Me.pnlFilterDate.Controls.Add(Me.dtpTo)
        Me.pnlFilterDate.Controls.Add(Me.dtpFrom)
        Me.pnlFilterDate.Controls.Add(Me.Label45)
        Me.pnlFilterDate.Controls.Add(Me.Label46)
        Me.pnlFilterDate.Location = New System.Drawing.Point(0, 0)
        Me.pnlFilterDate.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFilterDate.Name = "pnlFilterDate"
        Me.pnlFilterDate.Size = New System.Drawing.Size(247, 119)
        Me.pnlFilterDate.TabIndex = 29
        '
        'chkDate
        '
        Me.chkDate.AutoSize = True
        Me.chkDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDate.Location = New System.Drawing.Point(4, 2)
        Me.chkDate.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.Size = New System.Drawing.Size(57, 21)
        Me.chkDate.TabIndex = 0
        Me.chkDate.Text = "Date"
        Me.chkDate.UseVisualStyleBackColor = True
        '
        'dtpTo
        '
        Me.dtpTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpTo.Enabled = False
        Me.dtpTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(2, 88)
        Me.dtpTo.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(243, 23)
        Me.dtpTo.TabIndex = 8
        '
        'dtpFrom
        '
        Me.dtpFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFrom.Enabled = False
        Me.dtpFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(2, 44)
        Me.dtpFrom.Margin = New System.Windows.Forms.Padding(2)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(243, 23)
        Me.dtpFrom.TabIndex = 9
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(2, 25)
        Me.Label45.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(44, 17)
        Me.Label45.TabIndex = 10
        Me.Label45.Text = "From:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(2, 69)
        Me.Label46.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(29, 17)
        Me.Label46.TabIndex = 11
        Me.Label46.Text = "To:"
        '
        'pnlFilterUser
        '
        Me.pnlFilterUser.Controls.Add(Me.chkUser)
        Me.pnlFilterUser.Controls.Add(Me.cboUser)
        Me.pnlFilterUser.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilterUser.Location = New System.Drawing.Point(0, 119)
        Me.pnlFilterUser.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFilterUser.Name = "pnlFilterUser"
        Me.pnlFilterUser.Size = New System.Drawing.Size(247, 56)
        Me.pnlFilterUser.TabIndex = 34
        '
        'chkUser
        '
        Me.chkUser.AutoSize = True
        Me.chkUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkUser.Location = New System.Drawing.Point(4, 2)
        Me.chkUser.Margin = New System.Windows.Forms.Padding(2)
        Me.chkUser.Name = "chkUser"
        Me.chkUser.Size = New System.Drawing.Size(57, 21)
        Me.chkUser.TabIndex = 1
        Me.chkUser.Text = "User"
        Me.chkUser.UseVisualStyleBackColor = True
        '
        'cboUser
        '
        Me.cboUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUser.Enabled = False
        Me.cboUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.cboUser.FormattingEnabled = True
        Me.cboUser.Location = New System.Drawing.Point(2, 27)
        Me.cboUser.Margin = New System.Windows.Forms.Padding(2)
        Me.cboUser.Name = "cboUser"
        Me.cboUser.Size = New System.Drawing.Size(243, 24)
        Me.cboUser.Sorted = True
        Me.cboUser.TabIndex = 7
        '
        'pnlFilterCompany
        '
        Me.pnlFilterCompany.Controls.Add(Me.chkCompany)
        Me.pnlFilterCompany.Controls.Add(Me.cboCompany)
        Me.pnlFilterCompany.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilterCompany.Location = New System.Drawing.Point(0, 175)
        Me.pnlFilterCompany.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFilterCompany.Name = "pnlFilterCompany"
        Me.pnlFilterCompany.Size = New System.Drawing.Size(247, 56)
        Me.pnlFilterCompany.TabIndex = 30
        '
        'chkCompany
        '
        Me.chkCompany.AutoSize = True
        Me.chkCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkCompany.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCompany.Location = New System.Drawing.Point(4, 2)
        Me.chkCompany.Margin = New System.Windows.Forms.Padding(2)
        Me.chkCompany.Name = "chkCompany"
        Me.chkCompany.Size = New System.Drawing.Size(86, 21)
        Me.chkCompany.TabIndex = 1
        Me.chkCompany.Text = "Company"
        Me.chkCompany.UseVisualStyleBackColor = True
        '
        'cboCompany
        '
        Me.cboCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompany.Enabled = False
        Me.cboCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.cboCompany.FormattingEnabled = True
        Me.cboCompany.Location = New System.Drawing.Point(2, 27)
        Me.cboCompany.Margin = New System.Windows.Forms.Padding(2)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Size = New System.Drawing.Size(243, 24)
        Me.cboCompany.Sorted = True
        Me.cboCompany.TabIndex = 7
        '
        'pnlFilterReader
        '
        Me.pnlFilterReader.Controls.Add(Me.chkReader)
        Me.pnlFilterReader.Controls.Add(Me.cboReader)
        Me.pnlFilterReader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilterReader.Location = New System.Drawing.Point(0, 231)
        Me.pnlFilterReader.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFilterReader.Name = "pnlFilterReader"
        Me.pnlFilterReader.Size = New System.Drawing.Size(247, 56)
        Me.pnlFilterReader.TabIndex = 32
        '
        'chkReader
        '
        Me.chkReader.AutoSize = True
        Me.chkReader.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkReader.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkReader.Location = New System.Drawing.Point(4, 2)
        Me.chkReader.Margin = New System.Windows.Forms.Padding(2)
        Me.chkReader.Name = "chkReader"
        Me.chkReader.Size = New System.Drawing.Size(74, 21)
        Me.chkReader.TabIndex = 3
        Me.chkReader.Text = "Reader"
        Me.chkReader.UseVisualStyleBackColor = True
        '
        'cboReader
        '
        Me.cboReader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboReader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReader.Enabled = False
        Me.cboReader.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.cboReader.FormattingEnabled = True
        Me.cboReader.Location = New System.Drawing.Point(2, 27)
        Me.cboReader.Margin = New System.Windows.Forms.Padding(2)
        Me.cboReader.Name = "cboReader"
        Me.cboReader.Size = New System.Drawing.Size(243, 24)
        Me.cboReader.Sorted = True
        Me.cboReader.TabIndex = 6
        '
        'pnlFilterAccessGranted
        '
        Me.pnlFilterAccessGranted.Controls.Add(Me.chkAccessGrantedOnly)
        Me.pnlFilterAccessGranted.Controls.Add(Me.chkShowDeleted)
        Me.pnlFilterAccessGranted.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilterAccessGranted.Location = New System.Drawing.Point(0, 287)
        Me.pnlFilterAccessGranted.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFilterAccessGranted.Name = "pnlFilterAccessGranted"
        Me.pnlFilterAccessGranted.Size = New System.Drawing.Size(247, 55)
        Me.pnlFilterAccessGranted.TabIndex = 33
        '
        'chkAccessGrantedOnly
        '
        Me.chkAccessGrantedOnly.AutoSize = True
        Me.chkAccessGrantedOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkAccessGrantedOnly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAccessGrantedOnly.Location = New System.Drawing.Point(4, 2)
        Me.chkAccessGrantedOnly.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAccessGrantedOnly.Name = "chkAccessGrantedOnly"
        Me.chkAccessGrantedOnly.Size = New System.Drawing.Size(161, 21)
        Me.chkAccessGrantedOnly.TabIndex = 28
        Me.chkAccessGrantedOnly.Text = "Access Granted Only"
        Me.chkAccessGrantedOnly.UseVisualStyleBackColor = True
        '
        'chkShowDeleted
        '
        Me.chkShowDeleted.AutoSize = True
        Me.chkShowDeleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkShowDeleted.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkShowDeleted.Location = New System.Drawing.Point(4, 27)
        Me.chkShowDeleted.Margin = New System.Windows.Forms.Padding(2)
        Me.chkShowDeleted.Name = "chkShowDeleted"
        Me.chkShowDeleted.Size = New System.Drawing.Size(171, 21)
        Me.chkShowDeleted.TabIndex = 35
        Me.chkShowDeleted.Text = "Show Deleted Records"
        Me.chkShowDeleted.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnSearch.Location = New System.Drawing.Point(0, 433)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(247, 42)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'dgvQuestionnaireHistory
        '
        Me.dgvQuestionnaireHistory.AllowUserToAddRows = False
        Me.dgvQuestionnaireHistory.AllowUserToDeleteRows = False
        Me.dgvQuestionnaireHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvQuestionnaireHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvQuestionnaireHistory.Location = New System.Drawing.Point(0, 42)
        Me.dgvQuestionnaireHistory.Name = "dgvQuestionnaireHistory"
        Me.dgvQuestionnaireHistory.ReadOnly = True
        Me.dgvQuestionnaireHistory.Size = New System.Drawing.Size(610, 433)
        Me.dgvQuestionnaireHistory.TabIndex = 0
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnRefresh)
        Me.pnlTop.Controls.Add(Me.btnCSV)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlTop.Size = New System.Drawing.Size(610, 42)
        Me.pnlTop.TabIndex = 3
        '
        'btnRefresh
        '
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefresh.Location = New System.Drawing.Point(490, 5)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(115, 32)
        Me.btnRefresh.TabIndex = 1
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnCSV
        '
        Me.btnCSV.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCSV.Location = New System.Drawing.Point(5, 5)
        Me.btnCSV.Name = "btnCSV"
        Me.btnCSV.Size = New System.Drawing.Size(75, 32)
        Me.btnCSV.TabIndex = 2
        Me.btnCSV.Text = "Export CSV"
        Me.btnCSV.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        '
        'frmHealthCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(861, 475)
        Me.Controls.Add(Me.pnlQuestionnaire)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHealthCheck"
        Me.Text = "Questionnaire"
        Me.pnlQuestionnaire.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.pnlFilterDate.ResumeLayout(False)
        Me.pnlFilterDate.PerformLayout()
        Me.pnlFilterUser.ResumeLayout(False)
        Me.pnlFilterUser.PerformLayout()
        Me.pnlFilterCompany.ResumeLayout(False)
        Me.pnlFilterCompany.PerformLayout()
        Me.pnlFilterReader.ResumeLayout(False)
        Me.pnlFilterReader.PerformLayout()
        Me.pnlFilterAccessGranted.ResumeLayout(False)
        Me.pnlFilterAccessGranted.PerformLayout()
        CType(Me.dgvQuestionnaireHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlQuestionnaire As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgvQuestionnaireHistory As System.Windows.Forms.DataGridView
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnCSV As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkAccessGrantedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents pnlFilterDate As System.Windows.Forms.Panel
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents pnlFilterCompany As System.Windows.Forms.Panel
    Friend WithEvents chkCompany As System.Windows.Forms.CheckBox
    Friend WithEvents cboCompany As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFilterReader As System.Windows.Forms.Panel
    Friend WithEvents chkReader As System.Windows.Forms.CheckBox
    Friend WithEvents cboReader As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlFilterAccessGranted As System.Windows.Forms.Panel
    Friend WithEvents pnlFilterUser As System.Windows.Forms.Panel
    Friend WithEvents chkUser As System.Windows.Forms.CheckBox
    Friend WithEvents cboUser As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowDeleted As System.Windows.Forms.CheckBox
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
End Class
