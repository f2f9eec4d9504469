<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class udfText
    Inherits udfControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtUDFStatus = New System.Windows.Forms.TextBox
        Me.lblUDFName = New System.Windows.Forms.Label
        Me.txtUDFValue = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStatus.Location = New System.Drawing.Point(309, 4)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.Text = "Status"
        Me.lblStatus.Visible = False
        '
        'txtUDFStatus
        '
        Me.txtUDFStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUDFStatus.Location = New System.Drawing.Point(312, 18)
        Me.txtUDFStatus.Multiline = True
        Me.txtUDFStatus.Name = "txtUDFStatus"
        Me.txtUDFStatus.Size = New System.Drawing.Size(200, 33)
        Me.txtUDFStatus.TabIndex = 8
        Me.txtUDFStatus.Tag = "STATUS"
        Me.txtUDFStatus.Visible = False
        '
        'lblUDFName
        '
        Me.lblUDFName.AutoSize = True
        Me.lblUDFName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUDFName.Location = New System.Drawing.Point(6, 4)
        Me.lblUDFName.Name = "lblUDFName"
        Me.lblUDFName.Size = New System.Drawing.Size(35, 13)
        Me.lblUDFName.TabIndex = 7
        Me.lblUDFName.Text = "UDF1"
        '
        'txtUDFValue
        '
        Me.txtUDFValue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUDFValue.Location = New System.Drawing.Point(6, 18)
        Me.txtUDFValue.Multiline = True
        Me.txtUDFValue.Name = "txtUDFValue"
        Me.txtUDFValue.Size = New System.Drawing.Size(297, 33)
        Me.txtUDFValue.TabIndex = 6
        Me.txtUDFValue.Tag = "VALUE"
        '
        'udfTextField
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtUDFStatus)
        Me.Controls.Add(Me.lblUDFName)
        Me.Controls.Add(Me.txtUDFValue)
        Me.Name = "udfTextField"
        Me.Size = New System.Drawing.Size(518, 54)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtUDFStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblUDFName As System.Windows.Forms.Label
    Friend WithEvents txtUDFValue As System.Windows.Forms.TextBox

End Class
