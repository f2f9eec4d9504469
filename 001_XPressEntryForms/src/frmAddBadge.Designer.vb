<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddBadge
    Inherits Ralvaria.Forms.frmRTLBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddBadge))
        Me.dtpExpDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpActDate = New System.Windows.Forms.DateTimePicker()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.lblBadge = New System.Windows.Forms.Label()
        Me.txtBadge = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtInvalid = New System.Windows.Forms.TextBox()
        Me.lblInvalid = New System.Windows.Forms.Label()
        Me.chkEnableExpirationDate = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboBadgeTypes = New System.Windows.Forms.ComboBox()
        Me.lblErrorBadge = New System.Windows.Forms.Label()
        Me.lblErrorActivation = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudFacilityCode = New System.Windows.Forms.NumericUpDown()
        Me.lblErrorBadgeNo = New System.Windows.Forms.Label()
        Me.txtPin = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkPinExempt = New System.Windows.Forms.CheckBox()
        CType(Me.nudFacilityCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtpExpDate
        '
        resources.ApplyResources(Me.dtpExpDate, "dtpExpDate")
        Me.dtpExpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Custom]
        Me.dtpExpDate.Name = "dtpExpDate"
        Me.dtpExpDate.Value = New Date(2014, 8, 18, 0, 0, 0, 0)
        '
        'dtpActDate
        '
        resources.ApplyResources(Me.dtpActDate, "dtpActDate")
        Me.dtpActDate.Format = System.Windows.Forms.DateTimePickerFormat.[Custom]
        Me.dtpActDate.Name = "dtpActDate"
        Me.dtpActDate.Value = New Date(2014, 8, 5, 0, 0, 0, 0)
        '
        'Label128
        '
        resources.ApplyResources(Me.Label128, "Label128")
        Me.Label128.Name = "Label128"
        '
        'Label126
        '
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.Name = "Label126"
        '
        'lblBadge
        '
        resources.ApplyResources(Me.lblBadge, "lblBadge")
        Me.lblBadge.Name = "lblBadge"
        '
        'txtBadge
        '
        resources.ApplyResources(Me.txtBadge, "txtBadge")
        Me.txtBadge.Name = "txtBadge"
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Name = "lblTitle"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtInvalid
        '
        resources.ApplyResources(Me.txtInvalid, "txtInvalid")
        Me.txtInvalid.Name = "txtInvalid"
        '
        'lblInvalid
        '
        resources.ApplyResources(Me.lblInvalid, "lblInvalid")
        Me.lblInvalid.Name = "lblInvalid"
        '
        'chkEnableExpirationDate
        '
        resources.ApplyResources(Me.chkEnableExpirationDate, "chkEnableExpirationDate")
        Me.chkEnableExpirationDate.Name = "chkEnableExpirationDate"
        Me.chkEnableExpirationDate.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cboBadgeTypes
        '
        resources.ApplyResources(Me.cboBadgeTypes, "cboBadgeTypes")
        Me.cboBadgeTypes.FormattingEnabled = True
        Me.cboBadgeTypes.Name = "cboBadgeTypes"
        '
        'lblErrorBadge
        '
        resources.ApplyResources(Me.lblErrorBadge, "lblErrorBadge")
        Me.lblErrorBadge.ForeColor = System.Drawing.Color.Red
        Me.lblErrorBadge.Name = "lblErrorBadge"
        '
        'lblErrorActivation
        '
        resources.ApplyResources(Me.lblErrorActivation, "lblErrorActivation")
        Me.lblErrorActivation.ForeColor = System.Drawing.Color.Red
        Me.lblErrorActivation.Name = "lblErrorActivation"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'nudFacilityCode
        '
        resources.ApplyResources(Me.nudFacilityCode, "nudFacilityCode")
        Me.nudFacilityCode.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudFacilityCode.Name = "nudFacilityCode"
        Me.nudFacilityCode.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblErrorBadgeNo
        '
        resources.ApplyResources(Me.lblErrorBadgeNo, "lblErrorBadgeNo")
        Me.lblErrorBadgeNo.ForeColor = System.Drawing.Color.Red
        Me.lblErrorBadgeNo.Name = "lblErrorBadgeNo"
        '
        'txtPin
        '
        resources.ApplyResources(Me.txtPin, "txtPin")
        Me.txtPin.Name = "txtPin"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'chkPinExempt
        '
        resources.ApplyResources(Me.chkPinExempt, "chkPinExempt")
        Me.chkPinExempt.Name = "chkPinExempt"
        Me.chkPinExempt.UseVisualStyleBackColor = True
        '
        'frmAddBadge
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkPinExempt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPin)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblErrorBadgeNo)
        Me.Controls.Add(Me.nudFacilityCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblErrorActivation)
        Me.Controls.Add(Me.lblErrorBadge)
        Me.Controls.Add(Me.cboBadgeTypes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkEnableExpirationDate)
        Me.Controls.Add(Me.txtInvalid)
        Me.Controls.Add(Me.lblInvalid)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtBadge)
        Me.Controls.Add(Me.lblBadge)
        Me.Controls.Add(Me.dtpExpDate)
        Me.Controls.Add(Me.dtpActDate)
        Me.Controls.Add(Me.Label128)
        Me.Controls.Add(Me.Label126)
        Me.Name = "frmAddBadge"
        CType(Me.nudFacilityCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpExpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpActDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents lblBadge As System.Windows.Forms.Label
    Friend WithEvents txtBadge As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtInvalid As System.Windows.Forms.TextBox
    Friend WithEvents lblInvalid As System.Windows.Forms.Label
    Friend WithEvents chkEnableExpirationDate As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboBadgeTypes As System.Windows.Forms.ComboBox
    Friend WithEvents lblErrorBadge As System.Windows.Forms.Label
    Friend WithEvents lblErrorActivation As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudFacilityCode As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblErrorBadgeNo As System.Windows.Forms.Label
    Friend WithEvents txtPin As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents chkPinExempt As CheckBox
End Class
