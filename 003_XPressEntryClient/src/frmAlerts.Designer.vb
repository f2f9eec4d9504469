<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlerts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlerts))
        Me.cpSearch = New Ralvaria.Controls.CustomPanel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.cpFilter = New Ralvaria.Controls.CustomPanel()
        Me.txtInputMessage = New System.Windows.Forms.TextBox()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.rbOff = New System.Windows.Forms.RadioButton()
        Me.rbOn = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.cpAlertsTitle = New Ralvaria.Controls.CustomPanel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.cbShowAcknowledged = New System.Windows.Forms.CheckBox()
        Me.btnAcknowledgeAll = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cpDescription = New Ralvaria.Controls.CustomPanel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.alert_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_source = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_timestamp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alert_acknowledged = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AlertTypeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AlertSourceDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AcknowledgedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeStampDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.dgvAlerts = New System.Windows.Forms.DataGridView()
        Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlertType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlertSource = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTimeStamp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAcknowledged = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cpSearch.SuspendLayout()
        Me.cpFilter.SuspendLayout()
        Me.cpAlertsTitle.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.cpDescription.SuspendLayout()
        CType(Me.dgvAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cpSearch
        '
        Me.cpSearch.BackColor = System.Drawing.Color.White
        Me.cpSearch.BackColor2 = System.Drawing.Color.Cyan
        Me.cpSearch.BorderWidth = 2
        Me.cpSearch.Controls.Add(Me.btnRefresh)
        Me.cpSearch.Controls.Add(Me.cpFilter)
        Me.cpSearch.Controls.Add(Me.rbOff)
        Me.cpSearch.Controls.Add(Me.rbOn)
        Me.cpSearch.Controls.Add(Me.Label5)
        Me.cpSearch.Controls.Add(Me.lblStartDate)
        Me.cpSearch.Controls.Add(Me.lblEndDate)
        Me.cpSearch.Controls.Add(Me.btnClear)
        Me.cpSearch.Controls.Add(Me.dtpEnd)
        Me.cpSearch.Controls.Add(Me.dtpStart)
        resources.ApplyResources(Me.cpSearch, "cpSearch")
        Me.cpSearch.GradientMode = Ralvaria.Controls.LinearGradientMode.ForwardDiagonal
        Me.cpSearch.Name = "cpSearch"
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Image = My.Resources.Resources.refresh
        Me.btnRefresh.Name = "btnRefresh"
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
        Me.txtInputMessage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInputMessage.ForeColor = System.Drawing.Color.DimGray
        Me.txtInputMessage.Name = "txtInputMessage"
        Me.txtInputMessage.ReadOnly = True
        '
        'txtInput
        '
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.Name = "txtInput"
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
        'cpAlertsTitle
        '
        Me.cpAlertsTitle.BackColor = System.Drawing.Color.Cyan
        Me.cpAlertsTitle.BackColor2 = System.Drawing.Color.White
        Me.cpAlertsTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpAlertsTitle.BorderWidth = 3
        Me.cpAlertsTitle.Controls.Add(Me.lblTitle)
        Me.cpAlertsTitle.CurveMode = Ralvaria.Controls.CornerCurveMode.CurveTopLeftAndBottomRight
        resources.ApplyResources(Me.cpAlertsTitle, "cpAlertsTitle")
        Me.cpAlertsTitle.GradientMode = Ralvaria.Controls.LinearGradientMode.ForwardDiagonal
        Me.cpAlertsTitle.Name = "cpAlertsTitle"
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Name = "lblTitle"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.cbShowAcknowledged)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnAcknowledgeAll)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        '
        'cbShowAcknowledged
        '
        resources.ApplyResources(Me.cbShowAcknowledged, "cbShowAcknowledged")
        Me.cbShowAcknowledged.Name = "cbShowAcknowledged"
        Me.cbShowAcknowledged.UseVisualStyleBackColor = True
        '
        'btnAcknowledgeAll
        '
        resources.ApplyResources(Me.btnAcknowledgeAll, "btnAcknowledgeAll")
        Me.btnAcknowledgeAll.Name = "btnAcknowledgeAll"
        Me.btnAcknowledgeAll.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cpDescription)
        Me.Panel1.Controls.Add(Me.txtDescription)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'cpDescription
        '
        Me.cpDescription.BackColor = System.Drawing.Color.Cyan
        Me.cpDescription.BackColor2 = System.Drawing.Color.White
        Me.cpDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpDescription.BorderWidth = 3
        Me.cpDescription.Controls.Add(Me.lblDescription)
        Me.cpDescription.CurveMode = Ralvaria.Controls.CornerCurveMode.CurveTopLeftAndBottomRight
        resources.ApplyResources(Me.cpDescription, "cpDescription")
        Me.cpDescription.GradientMode = Ralvaria.Controls.LinearGradientMode.ForwardDiagonal
        Me.cpDescription.Name = "cpDescription"
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'txtDescription
        '
        resources.ApplyResources(Me.txtDescription, "txtDescription")
        Me.txtDescription.Name = "txtDescription"
        '
        'alert_id
        '
        Me.alert_id.DataPropertyName = "id"
        resources.ApplyResources(Me.alert_id, "alert_id")
        Me.alert_id.Name = "alert_id"
        Me.alert_id.ReadOnly = True
        '
        'alert_name
        '
        Me.alert_name.DataPropertyName = "name"
        resources.ApplyResources(Me.alert_name, "alert_name")
        Me.alert_name.Name = "alert_name"
        Me.alert_name.ReadOnly = True
        Me.alert_name.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.alert_name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'alert_source
        '
        Me.alert_source.DataPropertyName = "alert_source"
        resources.ApplyResources(Me.alert_source, "alert_source")
        Me.alert_source.Name = "alert_source"
        Me.alert_source.ReadOnly = True
        '
        'alert_type
        '
        Me.alert_type.DataPropertyName = "alert_type"
        resources.ApplyResources(Me.alert_type, "alert_type")
        Me.alert_type.Name = "alert_type"
        Me.alert_type.ReadOnly = True
        '
        'alert_timestamp
        '
        Me.alert_timestamp.DataPropertyName = "timestamp"
        resources.ApplyResources(Me.alert_timestamp, "alert_timestamp")
        Me.alert_timestamp.Name = "alert_timestamp"
        Me.alert_timestamp.ReadOnly = True
        '
        'alert_acknowledged
        '
        resources.ApplyResources(Me.alert_acknowledged, "alert_acknowledged")
        Me.alert_acknowledged.Name = "alert_acknowledged"
        Me.alert_acknowledged.ReadOnly = True
        '
        'NameDataGridViewTextBoxColumn
        '
        Me.NameDataGridViewTextBoxColumn.DataPropertyName = "Name"
        resources.ApplyResources(Me.NameDataGridViewTextBoxColumn, "NameDataGridViewTextBoxColumn")
        Me.NameDataGridViewTextBoxColumn.Name = "NameDataGridViewTextBoxColumn"
        Me.NameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'AlertTypeDataGridViewTextBoxColumn
        '
        Me.AlertTypeDataGridViewTextBoxColumn.DataPropertyName = "Alert Type"
        resources.ApplyResources(Me.AlertTypeDataGridViewTextBoxColumn, "AlertTypeDataGridViewTextBoxColumn")
        Me.AlertTypeDataGridViewTextBoxColumn.Name = "AlertTypeDataGridViewTextBoxColumn"
        Me.AlertTypeDataGridViewTextBoxColumn.ReadOnly = True
        '
        'AlertSourceDataGridViewTextBoxColumn
        '
        Me.AlertSourceDataGridViewTextBoxColumn.DataPropertyName = "Alert Source"
        resources.ApplyResources(Me.AlertSourceDataGridViewTextBoxColumn, "AlertSourceDataGridViewTextBoxColumn")
        Me.AlertSourceDataGridViewTextBoxColumn.Name = "AlertSourceDataGridViewTextBoxColumn"
        Me.AlertSourceDataGridViewTextBoxColumn.ReadOnly = True
        '
        'AcknowledgedDataGridViewTextBoxColumn
        '
        Me.AcknowledgedDataGridViewTextBoxColumn.DataPropertyName = "Acknowledged"
        resources.ApplyResources(Me.AcknowledgedDataGridViewTextBoxColumn, "AcknowledgedDataGridViewTextBoxColumn")
        Me.AcknowledgedDataGridViewTextBoxColumn.Name = "AcknowledgedDataGridViewTextBoxColumn"
        Me.AcknowledgedDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TimeStampDataGridViewTextBoxColumn
        '
        Me.TimeStampDataGridViewTextBoxColumn.DataPropertyName = "Time Stamp"
        resources.ApplyResources(Me.TimeStampDataGridViewTextBoxColumn, "TimeStampDataGridViewTextBoxColumn")
        Me.TimeStampDataGridViewTextBoxColumn.Name = "TimeStampDataGridViewTextBoxColumn"
        Me.TimeStampDataGridViewTextBoxColumn.ReadOnly = True
        '
        'IdDataGridViewTextBoxColumn
        '
        Me.IdDataGridViewTextBoxColumn.DataPropertyName = "id"
        resources.ApplyResources(Me.IdDataGridViewTextBoxColumn, "IdDataGridViewTextBoxColumn")
        Me.IdDataGridViewTextBoxColumn.Name = "IdDataGridViewTextBoxColumn"
        Me.IdDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "id"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "name"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "alert_source"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "alert_type"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "timestamp"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn1, "DataGridViewCheckBoxColumn1")
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Name"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "Alert Type"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "Alert Source"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "Acknowledged"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "Time Stamp"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn10, "DataGridViewTextBoxColumn10")
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "id"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn11, "DataGridViewTextBoxColumn11")
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'dgvAlerts
        '
        Me.dgvAlerts.AllowUserToAddRows = False
        Me.dgvAlerts.AllowUserToDeleteRows = False
        Me.dgvAlerts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvAlerts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAlerts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId, Me.colName, Me.colAlertType, Me.colDescription, Me.colAlertSource, Me.colTimeStamp, Me.colAcknowledged})
        resources.ApplyResources(Me.dgvAlerts, "dgvAlerts")
        Me.dgvAlerts.Name = "dgvAlerts"
        Me.dgvAlerts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colId
        '
        Me.colId.DataPropertyName = "id"
        resources.ApplyResources(Me.colId, "colId")
        Me.colId.Name = "colId"
        Me.colId.ReadOnly = True
        '
        'colName
        '
        Me.colName.DataPropertyName = "name"
        resources.ApplyResources(Me.colName, "colName")
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        '
        'colAlertType
        '
        Me.colAlertType.DataPropertyName = "alert_type"
        resources.ApplyResources(Me.colAlertType, "colAlertType")
        Me.colAlertType.Name = "colAlertType"
        Me.colAlertType.ReadOnly = True
        '
        'colDescription
        '
        Me.colDescription.DataPropertyName = "description"
        resources.ApplyResources(Me.colDescription, "colDescription")
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        '
        'colAlertSource
        '
        Me.colAlertSource.DataPropertyName = "alert_source"
        resources.ApplyResources(Me.colAlertSource, "colAlertSource")
        Me.colAlertSource.Name = "colAlertSource"
        Me.colAlertSource.ReadOnly = True
        '
        'colTimeStamp
        '
        Me.colTimeStamp.DataPropertyName = "timestamp_local"
        resources.ApplyResources(Me.colTimeStamp, "colTimeStamp")
        Me.colTimeStamp.Name = "colTimeStamp"
        Me.colTimeStamp.ReadOnly = True
        '
        'colAcknowledged
        '
        Me.colAcknowledged.DataPropertyName = "acknowledged_flags"
        resources.ApplyResources(Me.colAcknowledged, "colAcknowledged")
        Me.colAcknowledged.Name = "colAcknowledged"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgvAlerts)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'frmAlerts
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.cpSearch)
        Me.Controls.Add(Me.cpAlertsTitle)
        Me.Name = "frmAlerts"
        Me.cpSearch.ResumeLayout(False)
        Me.cpFilter.ResumeLayout(False)
        Me.cpFilter.PerformLayout()
        Me.cpAlertsTitle.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.cpDescription.ResumeLayout(False)
        CType(Me.dgvAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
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
    Friend WithEvents cpAlertsTitle As Ralvaria.Controls.CustomPanel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnAcknowledgeAll As System.Windows.Forms.Button
    Friend WithEvents cbShowAcknowledged As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cpDescription As Ralvaria.Controls.CustomPanel
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents alert_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_source As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_timestamp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alert_acknowledged As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AlertTypeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AlertSourceDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AcknowledgedDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeStampDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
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
    Public WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgvAlerts As System.Windows.Forms.DataGridView
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAlertType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAlertSource As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTimeStamp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAcknowledged As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
