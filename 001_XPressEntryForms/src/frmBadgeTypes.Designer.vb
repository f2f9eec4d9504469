<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBadgeTypes
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBadgeTypes))
        Me.chkUsesDefaultFacilityCode = New System.Windows.Forms.CheckBox()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.nudBadgeTypeFacilityCode = New System.Windows.Forms.NumericUpDown()
        Me.chkBadgeTypeBadgeContainsBattery = New System.Windows.Forms.CheckBox()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.chkBadgeTypeAutoCheckInOnInterval = New System.Windows.Forms.CheckBox()
        Me.btnUpdateWiegandFormat = New System.Windows.Forms.Button()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.cboWiegandFormat = New System.Windows.Forms.ComboBox()
        Me.chkBadgeTypeTemporary = New System.Windows.Forms.CheckBox()
        Me.lblBadgeTypeName = New System.Windows.Forms.Label()
        Me.chkBadgeTypeGuest = New System.Windows.Forms.CheckBox()
        Me.txtBadgeTypeName = New System.Windows.Forms.TextBox()
        Me.chkBadgeTypeVisitor = New System.Windows.Forms.CheckBox()
        Me.chkBadgeTypeIsUHF = New System.Windows.Forms.CheckBox()
        Me.nudBadgeTypeAutoExituserInterval = New System.Windows.Forms.NumericUpDown()
        CType(Me.nudBadgeTypeFacilityCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBadgeTypeAutoExituserInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkUsesDefaultFacilityCode
        '
        Me.chkUsesDefaultFacilityCode.AutoSize = True
        Me.chkUsesDefaultFacilityCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkUsesDefaultFacilityCode.Location = New System.Drawing.Point(18, 215)
        Me.chkUsesDefaultFacilityCode.Name = "chkUsesDefaultFacilityCode"
        Me.chkUsesDefaultFacilityCode.Size = New System.Drawing.Size(150, 17)
        Me.chkUsesDefaultFacilityCode.TabIndex = 89
        Me.chkUsesDefaultFacilityCode.Text = "Uses Default Facility Code"
        Me.chkUsesDefaultFacilityCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkUsesDefaultFacilityCode.UseVisualStyleBackColor = True
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label129.Location = New System.Drawing.Point(18, 240)
        Me.Label129.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(104, 13)
        Me.Label129.TabIndex = 88
        Me.Label129.Text = "Default Facility Code"
        Me.Label129.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'nudBadgeTypeFacilityCode
        '
        Me.nudBadgeTypeFacilityCode.Enabled = False
        Me.nudBadgeTypeFacilityCode.Location = New System.Drawing.Point(129, 238)
        Me.nudBadgeTypeFacilityCode.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudBadgeTypeFacilityCode.Name = "nudBadgeTypeFacilityCode"
        Me.nudBadgeTypeFacilityCode.Size = New System.Drawing.Size(69, 20)
        Me.nudBadgeTypeFacilityCode.TabIndex = 87
        Me.nudBadgeTypeFacilityCode.Tag = "DONTENABLE"
        Me.nudBadgeTypeFacilityCode.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkBadgeTypeBadgeContainsBattery
        '
        Me.chkBadgeTypeBadgeContainsBattery.AutoSize = True
        Me.chkBadgeTypeBadgeContainsBattery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBadgeTypeBadgeContainsBattery.Location = New System.Drawing.Point(18, 168)
        Me.chkBadgeTypeBadgeContainsBattery.Name = "chkBadgeTypeBadgeContainsBattery"
        Me.chkBadgeTypeBadgeContainsBattery.Size = New System.Drawing.Size(137, 17)
        Me.chkBadgeTypeBadgeContainsBattery.TabIndex = 86
        Me.chkBadgeTypeBadgeContainsBattery.Text = "Badges Contain Battery"
        Me.chkBadgeTypeBadgeContainsBattery.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBadgeTypeBadgeContainsBattery.UseVisualStyleBackColor = True
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label137.Location = New System.Drawing.Point(18, 193)
        Me.Label137.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(124, 13)
        Me.Label137.TabIndex = 85
        Me.Label137.Text = "Auto Exit User # Minutes"
        Me.Label137.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkBadgeTypeAutoCheckInOnInterval
        '
        Me.chkBadgeTypeAutoCheckInOnInterval.AutoSize = True
        Me.chkBadgeTypeAutoCheckInOnInterval.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBadgeTypeAutoCheckInOnInterval.Location = New System.Drawing.Point(18, 145)
        Me.chkBadgeTypeAutoCheckInOnInterval.Name = "chkBadgeTypeAutoCheckInOnInterval"
        Me.chkBadgeTypeAutoCheckInOnInterval.Size = New System.Drawing.Size(218, 17)
        Me.chkBadgeTypeAutoCheckInOnInterval.TabIndex = 83
        Me.chkBadgeTypeAutoCheckInOnInterval.Text = "Auto Check In After Number Of Seconds"
        Me.chkBadgeTypeAutoCheckInOnInterval.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBadgeTypeAutoCheckInOnInterval.UseVisualStyleBackColor = True
        '
        'btnUpdateWiegandFormat
        '
        Me.btnUpdateWiegandFormat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnUpdateWiegandFormat.Location = New System.Drawing.Point(17, 302)
        Me.btnUpdateWiegandFormat.Name = "btnUpdateWiegandFormat"
        Me.btnUpdateWiegandFormat.Size = New System.Drawing.Size(267, 35)
        Me.btnUpdateWiegandFormat.TabIndex = 82
        Me.btnUpdateWiegandFormat.Text = "Update Wiegand Format For All Badges With This Badge Type"
        Me.btnUpdateWiegandFormat.UseVisualStyleBackColor = True
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label134.Location = New System.Drawing.Point(15, 259)
        Me.Label134.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(85, 13)
        Me.Label134.TabIndex = 81
        Me.Label134.Text = "Wiegand Format"
        '
        'cboWiegandFormat
        '
        Me.cboWiegandFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWiegandFormat.FormattingEnabled = True
        Me.cboWiegandFormat.Location = New System.Drawing.Point(18, 275)
        Me.cboWiegandFormat.Name = "cboWiegandFormat"
        Me.cboWiegandFormat.Size = New System.Drawing.Size(266, 21)
        Me.cboWiegandFormat.TabIndex = 80
        '
        'chkBadgeTypeTemporary
        '
        Me.chkBadgeTypeTemporary.AutoSize = True
        Me.chkBadgeTypeTemporary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBadgeTypeTemporary.Location = New System.Drawing.Point(18, 122)
        Me.chkBadgeTypeTemporary.Name = "chkBadgeTypeTemporary"
        Me.chkBadgeTypeTemporary.Size = New System.Drawing.Size(76, 17)
        Me.chkBadgeTypeTemporary.TabIndex = 78
        Me.chkBadgeTypeTemporary.Text = "Temporary"
        Me.chkBadgeTypeTemporary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBadgeTypeTemporary.UseVisualStyleBackColor = True
        '
        'lblBadgeTypeName
        '
        Me.lblBadgeTypeName.AutoSize = True
        Me.lblBadgeTypeName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBadgeTypeName.Location = New System.Drawing.Point(15, 10)
        Me.lblBadgeTypeName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblBadgeTypeName.Name = "lblBadgeTypeName"
        Me.lblBadgeTypeName.Size = New System.Drawing.Size(35, 13)
        Me.lblBadgeTypeName.TabIndex = 79
        Me.lblBadgeTypeName.Text = "Name"
        '
        'chkBadgeTypeGuest
        '
        Me.chkBadgeTypeGuest.AutoSize = True
        Me.chkBadgeTypeGuest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBadgeTypeGuest.Location = New System.Drawing.Point(18, 99)
        Me.chkBadgeTypeGuest.Name = "chkBadgeTypeGuest"
        Me.chkBadgeTypeGuest.Size = New System.Drawing.Size(54, 17)
        Me.chkBadgeTypeGuest.TabIndex = 77
        Me.chkBadgeTypeGuest.Text = "Guest"
        Me.chkBadgeTypeGuest.UseVisualStyleBackColor = True
        '
        'txtBadgeTypeName
        '
        Me.txtBadgeTypeName.Location = New System.Drawing.Point(18, 27)
        Me.txtBadgeTypeName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBadgeTypeName.Name = "txtBadgeTypeName"
        Me.txtBadgeTypeName.Size = New System.Drawing.Size(266, 20)
        Me.txtBadgeTypeName.TabIndex = 74
        '
        'chkBadgeTypeVisitor
        '
        Me.chkBadgeTypeVisitor.AutoSize = True
        Me.chkBadgeTypeVisitor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBadgeTypeVisitor.Location = New System.Drawing.Point(18, 76)
        Me.chkBadgeTypeVisitor.Name = "chkBadgeTypeVisitor"
        Me.chkBadgeTypeVisitor.Size = New System.Drawing.Size(54, 17)
        Me.chkBadgeTypeVisitor.TabIndex = 76
        Me.chkBadgeTypeVisitor.Text = "Visitor"
        Me.chkBadgeTypeVisitor.UseVisualStyleBackColor = True
        '
        'chkBadgeTypeIsUHF
        '
        Me.chkBadgeTypeIsUHF.AutoSize = True
        Me.chkBadgeTypeIsUHF.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBadgeTypeIsUHF.Location = New System.Drawing.Point(18, 53)
        Me.chkBadgeTypeIsUHF.Name = "chkBadgeTypeIsUHF"
        Me.chkBadgeTypeIsUHF.Size = New System.Drawing.Size(59, 17)
        Me.chkBadgeTypeIsUHF.TabIndex = 75
        Me.chkBadgeTypeIsUHF.Text = "Is UHF"
        Me.chkBadgeTypeIsUHF.UseVisualStyleBackColor = True
        '
        'nudBadgeTypeAutoExituserInterval
        '
        Me.nudBadgeTypeAutoExituserInterval.Enabled = False
        Me.nudBadgeTypeAutoExituserInterval.Location = New System.Drawing.Point(147, 191)
        Me.nudBadgeTypeAutoExituserInterval.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudBadgeTypeAutoExituserInterval.Name = "nudBadgeTypeAutoExituserInterval"
        Me.nudBadgeTypeAutoExituserInterval.Size = New System.Drawing.Size(51, 20)
        Me.nudBadgeTypeAutoExituserInterval.TabIndex = 90
        Me.nudBadgeTypeAutoExituserInterval.Tag = "DONTENABLE"
        Me.nudBadgeTypeAutoExituserInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmBadgeTypes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 354)
        Me.Controls.Add(Me.nudBadgeTypeAutoExituserInterval)
        Me.Controls.Add(Me.chkUsesDefaultFacilityCode)
        Me.Controls.Add(Me.Label129)
        Me.Controls.Add(Me.nudBadgeTypeFacilityCode)
        Me.Controls.Add(Me.chkBadgeTypeBadgeContainsBattery)
        Me.Controls.Add(Me.Label137)
        Me.Controls.Add(Me.chkBadgeTypeAutoCheckInOnInterval)
        Me.Controls.Add(Me.btnUpdateWiegandFormat)
        Me.Controls.Add(Me.Label134)
        Me.Controls.Add(Me.cboWiegandFormat)
        Me.Controls.Add(Me.chkBadgeTypeTemporary)
        Me.Controls.Add(Me.lblBadgeTypeName)
        Me.Controls.Add(Me.chkBadgeTypeGuest)
        Me.Controls.Add(Me.txtBadgeTypeName)
        Me.Controls.Add(Me.chkBadgeTypeVisitor)
        Me.Controls.Add(Me.chkBadgeTypeIsUHF)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBadgeTypes"
        Me.Text = "Badge Types"
        CType(Me.nudBadgeTypeFacilityCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBadgeTypeAutoExituserInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkUsesDefaultFacilityCode As CheckBox
    Friend WithEvents Label129 As Label
    Friend WithEvents nudBadgeTypeFacilityCode As NumericUpDown
    Friend WithEvents chkBadgeTypeBadgeContainsBattery As CheckBox
    Friend WithEvents Label137 As Label
    Friend WithEvents chkBadgeTypeAutoCheckInOnInterval As CheckBox
    Friend WithEvents btnUpdateWiegandFormat As Button
    Friend WithEvents Label134 As Label
    Friend WithEvents cboWiegandFormat As ComboBox
    Friend WithEvents chkBadgeTypeTemporary As CheckBox
    Friend WithEvents lblBadgeTypeName As Label
    Friend WithEvents chkBadgeTypeGuest As CheckBox
    Friend WithEvents txtBadgeTypeName As TextBox
    Friend WithEvents chkBadgeTypeVisitor As CheckBox
    Friend WithEvents chkBadgeTypeIsUHF As CheckBox
    Friend WithEvents nudBadgeTypeAutoExituserInterval As NumericUpDown
End Class
