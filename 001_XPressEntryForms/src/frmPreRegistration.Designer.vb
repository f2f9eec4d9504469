<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreRegistration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreRegistration))
        Me.cboPreSponsor = New System.Windows.Forms.ComboBox()
        Me.nudPreDays = New System.Windows.Forms.NumericUpDown()
        Me.dtpPreArrivalDate = New System.Windows.Forms.DateTimePicker()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.txtPreEmail = New System.Windows.Forms.TextBox()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.picPreRegistration = New System.Windows.Forms.PictureBox()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.txtPreFirst = New System.Windows.Forms.TextBox()
        Me.txtPreLast = New System.Windows.Forms.TextBox()
        Me.lblLastName = New System.Windows.Forms.Label()
        CType(Me.nudPreDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPreRegistration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboPreSponsor
        '
        Me.cboPreSponsor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPreSponsor.FormattingEnabled = True
        resources.ApplyResources(Me.cboPreSponsor, "cboPreSponsor")
        Me.cboPreSponsor.Name = "cboPreSponsor"
        '
        'nudPreDays
        '
        resources.ApplyResources(Me.nudPreDays, "nudPreDays")
        Me.nudPreDays.Name = "nudPreDays"
        '
        'dtpPreArrivalDate
        '
        resources.ApplyResources(Me.dtpPreArrivalDate, "dtpPreArrivalDate")
        Me.dtpPreArrivalDate.Name = "dtpPreArrivalDate"
        '
        'Label128
        '
        resources.ApplyResources(Me.Label128, "Label128")
        Me.Label128.Name = "Label128"
        '
        'txtPreEmail
        '
        resources.ApplyResources(Me.txtPreEmail, "txtPreEmail")
        Me.txtPreEmail.Name = "txtPreEmail"
        '
        'Label121
        '
        resources.ApplyResources(Me.Label121, "Label121")
        Me.Label121.Name = "Label121"
        '
        'Label113
        '
        resources.ApplyResources(Me.Label113, "Label113")
        Me.Label113.Name = "Label113"
        '
        'Label112
        '
        resources.ApplyResources(Me.Label112, "Label112")
        Me.Label112.Name = "Label112"
        '
        'picPreRegistration
        '
        resources.ApplyResources(Me.picPreRegistration, "picPreRegistration")
        Me.picPreRegistration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPreRegistration.Name = "picPreRegistration"
        Me.picPreRegistration.TabStop = False
        '
        'lblFirstName
        '
        resources.ApplyResources(Me.lblFirstName, "lblFirstName")
        Me.lblFirstName.Name = "lblFirstName"
        '
        'txtPreFirst
        '
        resources.ApplyResources(Me.txtPreFirst, "txtPreFirst")
        Me.txtPreFirst.Name = "txtPreFirst"
        '
        'txtPreLast
        '
        resources.ApplyResources(Me.txtPreLast, "txtPreLast")
        Me.txtPreLast.Name = "txtPreLast"
        '
        'lblLastName
        '
        resources.ApplyResources(Me.lblLastName, "lblLastName")
        Me.lblLastName.Name = "lblLastName"
        '
        'frmPreRegistration
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboPreSponsor)
        Me.Controls.Add(Me.nudPreDays)
        Me.Controls.Add(Me.dtpPreArrivalDate)
        Me.Controls.Add(Me.Label128)
        Me.Controls.Add(Me.txtPreEmail)
        Me.Controls.Add(Me.Label121)
        Me.Controls.Add(Me.Label113)
        Me.Controls.Add(Me.Label112)
        Me.Controls.Add(Me.picPreRegistration)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.txtPreFirst)
        Me.Controls.Add(Me.txtPreLast)
        Me.Controls.Add(Me.lblLastName)
        Me.Name = "frmPreRegistration"
        CType(Me.nudPreDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPreRegistration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboPreSponsor As ComboBox
    Friend WithEvents nudPreDays As NumericUpDown
    Friend WithEvents dtpPreArrivalDate As DateTimePicker
    Friend WithEvents Label128 As Label
    Friend WithEvents txtPreEmail As TextBox
    Friend WithEvents Label121 As Label
    Friend WithEvents Label113 As Label
    Friend WithEvents Label112 As Label
    Friend WithEvents picPreRegistration As PictureBox
    Friend WithEvents lblFirstName As Label
    Friend WithEvents txtPreFirst As TextBox
    Friend WithEvents txtPreLast As TextBox
    Friend WithEvents lblLastName As Label
End Class
