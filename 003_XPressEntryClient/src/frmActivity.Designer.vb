<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmActivity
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActivity))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvActHistory = New System.Windows.Forms.DataGridView()
        Me.cpSearch = New Ralvaria.Controls.CustomPanel()
        Me.nudActivityLimit = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.rbOff = New System.Windows.Forms.RadioButton()
        Me.rbOn = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.cpFilter = New Ralvaria.Controls.CustomPanel()
        Me.txtInputMessage = New System.Windows.Forms.TextBox()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.tlpDetails = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpClientDetails = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picUser = New System.Windows.Forms.PictureBox()
        Me.chkShowMostRecent = New System.Windows.Forms.CheckBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvActHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cpSearch.SuspendLayout()
        CType(Me.nudActivityLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cpFilter.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tlpDetails.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvActHistory
        '
        Me.dgvActHistory.AllowUserToAddRows = False
        Me.dgvActHistory.AllowUserToDeleteRows = False
        Me.dgvActHistory.AllowUserToResizeRows = False
        Me.dgvActHistory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvActHistory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvActHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvActHistory.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvActHistory, "dgvActHistory")
        Me.dgvActHistory.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvActHistory.MultiSelect = False
        Me.dgvActHistory.Name = "dgvActHistory"
        Me.dgvActHistory.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 4.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvActHistory.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvActHistory.RowTemplate.Height = 24
        Me.dgvActHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvActHistory.ShowEditingIcon = False
        '
        'cpSearch
        '
        Me.cpSearch.BackColor = System.Drawing.Color.White
        Me.cpSearch.BackColor2 = System.Drawing.Color.Cyan
        Me.cpSearch.BorderWidth = 2
        Me.cpSearch.Controls.Add(Me.nudActivityLimit)
        Me.cpSearch.Controls.Add(Me.Label1)
        Me.cpSearch.Controls.Add(Me.btnRefresh)
        Me.cpSearch.Controls.Add(Me.rbOff)
        Me.cpSearch.Controls.Add(Me.rbOn)
        Me.cpSearch.Controls.Add(Me.Label5)
        Me.cpSearch.Controls.Add(Me.lblStartDate)
        Me.cpSearch.Controls.Add(Me.lblEndDate)
        Me.cpSearch.Controls.Add(Me.cpFilter)
        Me.cpSearch.Controls.Add(Me.btnClear)
        Me.cpSearch.Controls.Add(Me.dtpEnd)
        Me.cpSearch.Controls.Add(Me.dtpStart)
        resources.ApplyResources(Me.cpSearch, "cpSearch")
        Me.cpSearch.GradientMode = Ralvaria.Controls.LinearGradientMode.Vertical
        Me.cpSearch.Name = "cpSearch"
        '
        'nudActivityLimit
        '
        resources.ApplyResources(Me.nudActivityLimit, "nudActivityLimit")
        Me.nudActivityLimit.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudActivityLimit.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudActivityLimit.Name = "nudActivityLimit"
        Me.nudActivityLimit.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = My.Resources.Resources.refresh
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Name = "btnRefresh"
        '
        'rbOff
        '
        resources.ApplyResources(Me.rbOff, "rbOff")
        Me.rbOff.Checked = True
        Me.rbOff.Name = "rbOff"
        Me.rbOff.TabStop = True
        Me.rbOff.UseVisualStyleBackColor = True
        '
        'rbOn
        '
        resources.ApplyResources(Me.rbOn, "rbOn")
        Me.rbOn.Name = "rbOn"
        Me.rbOn.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'lblStartDate
        '
        resources.ApplyResources(Me.lblStartDate, "lblStartDate")
        Me.lblStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblStartDate.Name = "lblStartDate"
        '
        'lblEndDate
        '
        resources.ApplyResources(Me.lblEndDate, "lblEndDate")
        Me.lblEndDate.BackColor = System.Drawing.Color.Transparent
        Me.lblEndDate.Name = "lblEndDate"
        '
        'cpFilter
        '
        resources.ApplyResources(Me.cpFilter, "cpFilter")
        Me.cpFilter.BackColor = System.Drawing.Color.White
        Me.cpFilter.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.cpFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpFilter.BorderWidth = 2
        Me.cpFilter.Controls.Add(Me.txtInputMessage)
        Me.cpFilter.Controls.Add(Me.txtInput)
        Me.cpFilter.Curvature = 1
        Me.cpFilter.Name = "cpFilter"
        Me.cpFilter.Tag = "ChangeColorDark"
        '
        'txtInputMessage
        '
        Me.txtInputMessage.AcceptsReturn = True
        resources.ApplyResources(Me.txtInputMessage, "txtInputMessage")
        Me.txtInputMessage.BackColor = System.Drawing.Color.White
        Me.txtInputMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInputMessage.ForeColor = System.Drawing.Color.DimGray
        Me.txtInputMessage.Name = "txtInputMessage"
        Me.txtInputMessage.ReadOnly = True
        '
        'txtInput
        '
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.Name = "txtInput"
        '
        'btnClear
        '
        resources.ApplyResources(Me.btnClear, "btnClear")
        Me.btnClear.Name = "btnClear"
        '
        'dtpEnd
        '
        resources.ApplyResources(Me.dtpEnd, "dtpEnd")
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.MinDate = New Date(2010, 1, 1, 0, 0, 0, 0)
        Me.dtpEnd.Name = "dtpEnd"
        '
        'dtpStart
        '
        resources.ApplyResources(Me.dtpStart, "dtpStart")
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.MinDate = New Date(2010, 1, 1, 0, 0, 0, 0)
        Me.dtpStart.Name = "dtpStart"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tlpDetails)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvActHistory)
        '
        'tlpDetails
        '
        resources.ApplyResources(Me.tlpDetails, "tlpDetails")
        Me.tlpDetails.Controls.Add(Me.tlpClientDetails, 0, 0)
        Me.tlpDetails.Controls.Add(Me.Panel1, 0, 0)
        Me.tlpDetails.Controls.Add(Me.chkShowMostRecent, 0, 2)
        Me.tlpDetails.Name = "tlpDetails"
        '
        'tlpClientDetails
        '
        resources.ApplyResources(Me.tlpClientDetails, "tlpClientDetails")
        Me.tlpClientDetails.Name = "tlpClientDetails"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.picUser)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'picUser
        '
        resources.ApplyResources(Me.picUser, "picUser")
        Me.picUser.Name = "picUser"
        Me.picUser.TabStop = False
        '
        'chkShowMostRecent
        '
        resources.ApplyResources(Me.chkShowMostRecent, "chkShowMostRecent")
        Me.chkShowMostRecent.Name = "chkShowMostRecent"
        Me.chkShowMostRecent.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "name"
        Me.DataGridViewTextBoxColumn1.FillWeight = 150.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "badge_no"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "timestamp"
        Me.DataGridViewTextBoxColumn3.FillWeight = 150.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "zone_name"
        Me.DataGridViewTextBoxColumn4.FillWeight = 120.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "door_name"
        Me.DataGridViewTextBoxColumn5.FillWeight = 120.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "access_granted"
        Me.DataGridViewTextBoxColumn6.FillWeight = 80.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "reader_id"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "reader_name"
        Me.DataGridViewTextBoxColumn8.FillWeight = 120.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "company_name"
        Me.DataGridViewTextBoxColumn9.FillWeight = 120.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        '
        'frmActivity
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.cpSearch)
        Me.Name = "frmActivity"
        CType(Me.dgvActHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cpSearch.ResumeLayout(False)
        Me.cpSearch.PerformLayout()
        CType(Me.nudActivityLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cpFilter.ResumeLayout(False)
        Me.cpFilter.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.tlpDetails.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.picUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvActHistory As System.Windows.Forms.DataGridView
    Friend WithEvents cpSearch As Ralvaria.Controls.CustomPanel
    Friend WithEvents rbOff As System.Windows.Forms.RadioButton
    Friend WithEvents rbOn As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents cpFilter As Ralvaria.Controls.CustomPanel
    Public WithEvents txtInputMessage As System.Windows.Forms.TextBox
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Public WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents StartingZoneDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EndingZoneDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeStampDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GrantedDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Public WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents nudActivityLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picUser As System.Windows.Forms.PictureBox
    Friend WithEvents tlpDetails As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkShowMostRecent As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tlpClientDetails As System.Windows.Forms.TableLayoutPanel
End Class
