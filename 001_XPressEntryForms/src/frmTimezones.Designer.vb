<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimezones
    Inherits XPressEntryForms.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimezones))
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlTimezones = New System.Windows.Forms.Panel()
        Me.grbTimezones = New System.Windows.Forms.GroupBox()
        Me.tcTimezones = New System.Windows.Forms.TabControl()
        Me.tabTzGeneral = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.grbAddInterval = New System.Windows.Forms.GroupBox()
        Me.txtTZIntervalID = New System.Windows.Forms.TextBox()
        Me.btnSaveInterval = New System.Windows.Forms.Button()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.dtpIntervalEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpIntervalStart = New System.Windows.Forms.DateTimePicker()
        Me.chklbIntervalDay = New System.Windows.Forms.CheckedListBox()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.btnAddInterval = New System.Windows.Forms.Button()
        Me.btnDeleteInterval = New System.Windows.Forms.Button()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.lblTimezoneName = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.txtTZWarningMessage = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtTZName = New System.Windows.Forms.TextBox()
        Me.txtTZDescription = New System.Windows.Forms.TextBox()
        Me.chkTZIssuesWarning = New System.Windows.Forms.CheckBox()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.dgvTZInfo = New System.Windows.Forms.DataGridView()
        Me.colTzID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colTue = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colWed = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colTh = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colFri = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colSat = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colSun = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.tabTzAdvanced = New System.Windows.Forms.TabPage()
        Me.lblTzDateWarningEmpty = New System.Windows.Forms.Label()
        Me.lblTzDateWarning = New System.Windows.Forms.Label()
        Me.txtTzDateId = New System.Windows.Forms.TextBox()
        Me.dtpTzEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpTzStartDate = New System.Windows.Forms.DateTimePicker()
        Me.chkTzEnableDates = New System.Windows.Forms.CheckBox()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.btnTzAddDate = New System.Windows.Forms.Button()
        Me.btnTzDeleteDate = New System.Windows.Forms.Button()
        Me.dgvTzDateList = New System.Windows.Forms.DataGridView()
        Me.colTzDateID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStartDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEndDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.pnlTimezones.SuspendLayout()
        Me.grbTimezones.SuspendLayout()
        Me.tcTimezones.SuspendLayout()
        Me.tabTzGeneral.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.grbAddInterval.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel19.SuspendLayout()
        CType(Me.dgvTZInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTzAdvanced.SuspendLayout()
        CType(Me.dgvTzDateList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTimezones
        '
        Me.pnlTimezones.Controls.Add(Me.grbTimezones)
        resources.ApplyResources(Me.pnlTimezones, "pnlTimezones")
        Me.pnlTimezones.Name = "pnlTimezones"
        '
        'grbTimezones
        '
        Me.grbTimezones.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.grbTimezones.Controls.Add(Me.tcTimezones)
        resources.ApplyResources(Me.grbTimezones, "grbTimezones")
        Me.grbTimezones.Name = "grbTimezones"
        Me.grbTimezones.TabStop = False
        '
        'tcTimezones
        '
        Me.tcTimezones.Controls.Add(Me.tabTzGeneral)
        Me.tcTimezones.Controls.Add(Me.tabTzAdvanced)
        resources.ApplyResources(Me.tcTimezones, "tcTimezones")
        Me.tcTimezones.Name = "tcTimezones"
        Me.tcTimezones.SelectedIndex = 0
        '
        'tabTzGeneral
        '
        resources.ApplyResources(Me.tabTzGeneral, "tabTzGeneral")
        Me.tabTzGeneral.Controls.Add(Me.TableLayoutPanel5)
        Me.tabTzGeneral.Name = "tabTzGeneral"
        Me.tabTzGeneral.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.grbAddInterval, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Panel20, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Panel18, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Panel19, 0, 1)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'grbAddInterval
        '
        Me.grbAddInterval.Controls.Add(Me.txtTZIntervalID)
        Me.grbAddInterval.Controls.Add(Me.btnSaveInterval)
        Me.grbAddInterval.Controls.Add(Me.Label126)
        Me.grbAddInterval.Controls.Add(Me.Label124)
        Me.grbAddInterval.Controls.Add(Me.dtpIntervalEnd)
        Me.grbAddInterval.Controls.Add(Me.dtpIntervalStart)
        Me.grbAddInterval.Controls.Add(Me.chklbIntervalDay)
        resources.ApplyResources(Me.grbAddInterval, "grbAddInterval")
        Me.grbAddInterval.Name = "grbAddInterval"
        Me.grbAddInterval.TabStop = False
        '
        'txtTZIntervalID
        '
        resources.ApplyResources(Me.txtTZIntervalID, "txtTZIntervalID")
        Me.txtTZIntervalID.Name = "txtTZIntervalID"
        '
        'btnSaveInterval
        '
        resources.ApplyResources(Me.btnSaveInterval, "btnSaveInterval")
        Me.btnSaveInterval.Name = "btnSaveInterval"
        Me.btnSaveInterval.UseVisualStyleBackColor = True
        '
        'Label126
        '
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.Name = "Label126"
        '
        'Label124
        '
        resources.ApplyResources(Me.Label124, "Label124")
        Me.Label124.Name = "Label124"
        '
        'dtpIntervalEnd
        '
        Me.dtpIntervalEnd.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.dtpIntervalEnd, "dtpIntervalEnd")
        Me.dtpIntervalEnd.Name = "dtpIntervalEnd"
        Me.dtpIntervalEnd.ShowUpDown = True
        '
        'dtpIntervalStart
        '
        Me.dtpIntervalStart.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.dtpIntervalStart, "dtpIntervalStart")
        Me.dtpIntervalStart.Name = "dtpIntervalStart"
        Me.dtpIntervalStart.ShowUpDown = True
        Me.dtpIntervalStart.Tag = ""
        '
        'chklbIntervalDay
        '
        Me.chklbIntervalDay.CheckOnClick = True
        resources.ApplyResources(Me.chklbIntervalDay, "chklbIntervalDay")
        Me.chklbIntervalDay.FormattingEnabled = True
        Me.chklbIntervalDay.Items.AddRange(New Object() {resources.GetString("chklbIntervalDay.Items"), resources.GetString("chklbIntervalDay.Items1"), resources.GetString("chklbIntervalDay.Items2"), resources.GetString("chklbIntervalDay.Items3"), resources.GetString("chklbIntervalDay.Items4"), resources.GetString("chklbIntervalDay.Items5"), resources.GetString("chklbIntervalDay.Items6")})
        Me.chklbIntervalDay.MultiColumn = True
        Me.chklbIntervalDay.Name = "chklbIntervalDay"
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.btnAddInterval)
        Me.Panel20.Controls.Add(Me.btnDeleteInterval)
        resources.ApplyResources(Me.Panel20, "Panel20")
        Me.Panel20.Name = "Panel20"
        '
        'btnAddInterval
        '
        resources.ApplyResources(Me.btnAddInterval, "btnAddInterval")
        Me.btnAddInterval.Name = "btnAddInterval"
        Me.btnAddInterval.UseVisualStyleBackColor = True
        '
        'btnDeleteInterval
        '
        resources.ApplyResources(Me.btnDeleteInterval, "btnDeleteInterval")
        Me.btnDeleteInterval.Name = "btnDeleteInterval"
        Me.btnDeleteInterval.UseVisualStyleBackColor = True
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.lblTimezoneName)
        Me.Panel18.Controls.Add(Me.Label101)
        Me.Panel18.Controls.Add(Me.txtTZWarningMessage)
        Me.Panel18.Controls.Add(Me.Label100)
        Me.Panel18.Controls.Add(Me.txtTZName)
        Me.Panel18.Controls.Add(Me.txtTZDescription)
        Me.Panel18.Controls.Add(Me.chkTZIssuesWarning)
        Me.Panel18.Controls.Add(Me.Label159)
        resources.ApplyResources(Me.Panel18, "Panel18")
        Me.Panel18.Name = "Panel18"
        '
        'lblTimezoneName
        '
        resources.ApplyResources(Me.lblTimezoneName, "lblTimezoneName")
        Me.lblTimezoneName.Name = "lblTimezoneName"
        '
        'Label101
        '
        resources.ApplyResources(Me.Label101, "Label101")
        Me.Label101.Name = "Label101"
        '
        'txtTZWarningMessage
        '
        resources.ApplyResources(Me.txtTZWarningMessage, "txtTZWarningMessage")
        Me.txtTZWarningMessage.Name = "txtTZWarningMessage"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.Name = "Label100"
        '
        'txtTZName
        '
        resources.ApplyResources(Me.txtTZName, "txtTZName")
        Me.txtTZName.Name = "txtTZName"
        '
        'txtTZDescription
        '
        resources.ApplyResources(Me.txtTZDescription, "txtTZDescription")
        Me.txtTZDescription.Name = "txtTZDescription"
        '
        'chkTZIssuesWarning
        '
        resources.ApplyResources(Me.chkTZIssuesWarning, "chkTZIssuesWarning")
        Me.chkTZIssuesWarning.Name = "chkTZIssuesWarning"
        Me.chkTZIssuesWarning.UseVisualStyleBackColor = True
        '
        'Label159
        '
        resources.ApplyResources(Me.Label159, "Label159")
        Me.Label159.Name = "Label159"
        '
        'Panel19
        '
        resources.ApplyResources(Me.Panel19, "Panel19")
        Me.Panel19.Controls.Add(Me.dgvTZInfo)
        Me.Panel19.Name = "Panel19"
        '
        'dgvTZInfo
        '
        Me.dgvTZInfo.AllowUserToAddRows = False
        Me.dgvTZInfo.AllowUserToDeleteRows = False
        Me.dgvTZInfo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTZInfo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvTZInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTZInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTzID, Me.colStart, Me.colEnd, Me.colMon, Me.colTue, Me.colWed, Me.colTh, Me.colFri, Me.colSat, Me.colSun})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTZInfo.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.dgvTZInfo, "dgvTZInfo")
        Me.dgvTZInfo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvTZInfo.MultiSelect = False
        Me.dgvTZInfo.Name = "dgvTZInfo"
        Me.dgvTZInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colTzID
        '
        resources.ApplyResources(Me.colTzID, "colTzID")
        Me.colTzID.Name = "colTzID"
        '
        'colStart
        '
        resources.ApplyResources(Me.colStart, "colStart")
        Me.colStart.Name = "colStart"
        '
        'colEnd
        '
        resources.ApplyResources(Me.colEnd, "colEnd")
        Me.colEnd.Name = "colEnd"
        '
        'colMon
        '
        resources.ApplyResources(Me.colMon, "colMon")
        Me.colMon.Name = "colMon"
        Me.colMon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colMon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colTue
        '
        resources.ApplyResources(Me.colTue, "colTue")
        Me.colTue.Name = "colTue"
        Me.colTue.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colTue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colWed
        '
        resources.ApplyResources(Me.colWed, "colWed")
        Me.colWed.Name = "colWed"
        Me.colWed.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colWed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colTh
        '
        resources.ApplyResources(Me.colTh, "colTh")
        Me.colTh.Name = "colTh"
        Me.colTh.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colFri
        '
        resources.ApplyResources(Me.colFri, "colFri")
        Me.colFri.Name = "colFri"
        Me.colFri.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colFri.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colSat
        '
        resources.ApplyResources(Me.colSat, "colSat")
        Me.colSat.Name = "colSat"
        Me.colSat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colSun
        '
        resources.ApplyResources(Me.colSun, "colSun")
        Me.colSun.Name = "colSun"
        Me.colSun.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSun.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'tabTzAdvanced
        '
        resources.ApplyResources(Me.tabTzAdvanced, "tabTzAdvanced")
        Me.tabTzAdvanced.Controls.Add(Me.lblTzDateWarningEmpty)
        Me.tabTzAdvanced.Controls.Add(Me.lblTzDateWarning)
        Me.tabTzAdvanced.Controls.Add(Me.txtTzDateId)
        Me.tabTzAdvanced.Controls.Add(Me.dtpTzEndDate)
        Me.tabTzAdvanced.Controls.Add(Me.dtpTzStartDate)
        Me.tabTzAdvanced.Controls.Add(Me.chkTzEnableDates)
        Me.tabTzAdvanced.Controls.Add(Me.Label170)
        Me.tabTzAdvanced.Controls.Add(Me.Label171)
        Me.tabTzAdvanced.Controls.Add(Me.btnTzAddDate)
        Me.tabTzAdvanced.Controls.Add(Me.btnTzDeleteDate)
        Me.tabTzAdvanced.Controls.Add(Me.dgvTzDateList)
        Me.tabTzAdvanced.Controls.Add(Me.Label169)
        Me.tabTzAdvanced.Name = "tabTzAdvanced"
        Me.tabTzAdvanced.UseVisualStyleBackColor = True
        '
        'lblTzDateWarningEmpty
        '
        resources.ApplyResources(Me.lblTzDateWarningEmpty, "lblTzDateWarningEmpty")
        Me.lblTzDateWarningEmpty.ForeColor = System.Drawing.Color.Red
        Me.lblTzDateWarningEmpty.Name = "lblTzDateWarningEmpty"
        '
        'lblTzDateWarning
        '
        resources.ApplyResources(Me.lblTzDateWarning, "lblTzDateWarning")
        Me.lblTzDateWarning.ForeColor = System.Drawing.Color.Red
        Me.lblTzDateWarning.Name = "lblTzDateWarning"
        '
        'txtTzDateId
        '
        resources.ApplyResources(Me.txtTzDateId, "txtTzDateId")
        Me.txtTzDateId.Name = "txtTzDateId"
        '
        'dtpTzEndDate
        '
        resources.ApplyResources(Me.dtpTzEndDate, "dtpTzEndDate")
        Me.dtpTzEndDate.Name = "dtpTzEndDate"
        '
        'dtpTzStartDate
        '
        resources.ApplyResources(Me.dtpTzStartDate, "dtpTzStartDate")
        Me.dtpTzStartDate.Name = "dtpTzStartDate"
        '
        'chkTzEnableDates
        '
        resources.ApplyResources(Me.chkTzEnableDates, "chkTzEnableDates")
        Me.chkTzEnableDates.Name = "chkTzEnableDates"
        Me.chkTzEnableDates.UseVisualStyleBackColor = True
        '
        'Label170
        '
        resources.ApplyResources(Me.Label170, "Label170")
        Me.Label170.Name = "Label170"
        '
        'Label171
        '
        resources.ApplyResources(Me.Label171, "Label171")
        Me.Label171.Name = "Label171"
        '
        'btnTzAddDate
        '
        resources.ApplyResources(Me.btnTzAddDate, "btnTzAddDate")
        Me.btnTzAddDate.Name = "btnTzAddDate"
        Me.btnTzAddDate.UseVisualStyleBackColor = True
        '
        'btnTzDeleteDate
        '
        resources.ApplyResources(Me.btnTzDeleteDate, "btnTzDeleteDate")
        Me.btnTzDeleteDate.Name = "btnTzDeleteDate"
        Me.btnTzDeleteDate.UseVisualStyleBackColor = True
        '
        'dgvTzDateList
        '
        Me.dgvTzDateList.AllowUserToAddRows = False
        Me.dgvTzDateList.AllowUserToDeleteRows = False
        Me.dgvTzDateList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTzDateList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvTzDateList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTzDateList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTzDateID, Me.colStartDate, Me.colEndDate})
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTzDateList.DefaultCellStyle = DataGridViewCellStyle18
        Me.dgvTzDateList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.dgvTzDateList, "dgvTzDateList")
        Me.dgvTzDateList.Name = "dgvTzDateList"
        Me.dgvTzDateList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colTzDateID
        '
        resources.ApplyResources(Me.colTzDateID, "colTzDateID")
        Me.colTzDateID.Name = "colTzDateID"
        '
        'colStartDate
        '
        resources.ApplyResources(Me.colStartDate, "colStartDate")
        Me.colStartDate.Name = "colStartDate"
        '
        'colEndDate
        '
        resources.ApplyResources(Me.colEndDate, "colEndDate")
        Me.colEndDate.Name = "colEndDate"
        '
        'Label169
        '
        resources.ApplyResources(Me.Label169, "Label169")
        Me.Label169.Name = "Label169"
        '
        'frmTimezones
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlTimezones)
        Me.Name = "frmTimezones"
        Me.pnlTimezones.ResumeLayout(False)
        Me.grbTimezones.ResumeLayout(False)
        Me.tcTimezones.ResumeLayout(False)
        Me.tabTzGeneral.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.grbAddInterval.ResumeLayout(False)
        Me.grbAddInterval.PerformLayout()
        Me.Panel20.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        CType(Me.dgvTZInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTzAdvanced.ResumeLayout(False)
        Me.tabTzAdvanced.PerformLayout()
        CType(Me.dgvTzDateList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlTimezones As Panel
    Friend WithEvents grbTimezones As GroupBox
    Friend WithEvents tcTimezones As TabControl
    Friend WithEvents tabTzGeneral As TabPage
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents grbAddInterval As GroupBox
    Friend WithEvents txtTZIntervalID As TextBox
    Friend WithEvents btnSaveInterval As Button
    Friend WithEvents Label126 As Label
    Friend WithEvents Label124 As Label
    Friend WithEvents dtpIntervalEnd As DateTimePicker
    Friend WithEvents dtpIntervalStart As DateTimePicker
    Friend WithEvents chklbIntervalDay As CheckedListBox
    Friend WithEvents Panel20 As Panel
    Friend WithEvents btnAddInterval As Button
    Friend WithEvents btnDeleteInterval As Button
    Friend WithEvents Panel18 As Panel
    Friend WithEvents lblTimezoneName As Label
    Friend WithEvents Label101 As Label
    Friend WithEvents txtTZWarningMessage As TextBox
    Friend WithEvents Label100 As Label
    Friend WithEvents txtTZName As TextBox
    Friend WithEvents txtTZDescription As TextBox
    Friend WithEvents chkTZIssuesWarning As CheckBox
    Friend WithEvents Label159 As Label
    Friend WithEvents Panel19 As Panel
    Friend WithEvents dgvTZInfo As DataGridView
    Friend WithEvents tabTzAdvanced As TabPage
    Friend WithEvents lblTzDateWarningEmpty As Label
    Friend WithEvents lblTzDateWarning As Label
    Friend WithEvents txtTzDateId As TextBox
    Friend WithEvents dtpTzEndDate As DateTimePicker
    Friend WithEvents dtpTzStartDate As DateTimePicker
    Friend WithEvents chkTzEnableDates As CheckBox
    Friend WithEvents Label170 As Label
    Friend WithEvents Label171 As Label
    Friend WithEvents btnTzAddDate As Button
    Friend WithEvents btnTzDeleteDate As Button
    Friend WithEvents dgvTzDateList As DataGridView
    Friend WithEvents Label169 As Label
    Friend WithEvents colTzID As DataGridViewTextBoxColumn
    Friend WithEvents colStart As DataGridViewTextBoxColumn
    Friend WithEvents colEnd As DataGridViewTextBoxColumn
    Friend WithEvents colMon As DataGridViewCheckBoxColumn
    Friend WithEvents colTue As DataGridViewCheckBoxColumn
    Friend WithEvents colWed As DataGridViewCheckBoxColumn
    Friend WithEvents colTh As DataGridViewCheckBoxColumn
    Friend WithEvents colFri As DataGridViewCheckBoxColumn
    Friend WithEvents colSat As DataGridViewCheckBoxColumn
    Friend WithEvents colSun As DataGridViewCheckBoxColumn
    Friend WithEvents colTzDateID As DataGridViewTextBoxColumn
    Friend WithEvents colStartDate As DataGridViewTextBoxColumn
    Friend WithEvents colEndDate As DataGridViewTextBoxColumn
End Class
