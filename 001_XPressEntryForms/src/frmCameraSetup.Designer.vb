<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCameraSetup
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCameraSettingsToUse = New System.Windows.Forms.ComboBox()
        Me.cboCameraToUse = New System.Windows.Forms.ComboBox()
        Me.btnOkay = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(53, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Camera To Use"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Camera Settings To Use"
        '
        'cboCameraSettingsToUse
        '
        Me.cboCameraSettingsToUse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCameraSettingsToUse.FormattingEnabled = True
        Me.cboCameraSettingsToUse.Location = New System.Drawing.Point(152, 55)
        Me.cboCameraSettingsToUse.Name = "cboCameraSettingsToUse"
        Me.cboCameraSettingsToUse.Size = New System.Drawing.Size(205, 21)
        Me.cboCameraSettingsToUse.TabIndex = 2
        '
        'cboCameraToUse
        '
        Me.cboCameraToUse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCameraToUse.FormattingEnabled = True
        Me.cboCameraToUse.Location = New System.Drawing.Point(152, 21)
        Me.cboCameraToUse.Name = "cboCameraToUse"
        Me.cboCameraToUse.Size = New System.Drawing.Size(205, 21)
        Me.cboCameraToUse.TabIndex = 3
        '
        'btnOkay
        '
        Me.btnOkay.Location = New System.Drawing.Point(201, 92)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(75, 23)
        Me.btnOkay.TabIndex = 4
        Me.btnOkay.Text = "Okay"
        Me.btnOkay.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(282, 92)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmCameraSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 127)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.cboCameraToUse)
        Me.Controls.Add(Me.cboCameraSettingsToUse)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmCameraSetup"
        Me.ShowIcon = False
        Me.Text = "Select A Camera"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cboCameraSettingsToUse As ComboBox
    Friend WithEvents cboCameraToUse As ComboBox
    Friend WithEvents btnOkay As Button
    Friend WithEvents btnCancel As Button
End Class
