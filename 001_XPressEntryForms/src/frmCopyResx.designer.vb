<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopyResx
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
        Me.lblFormToCopy = New System.Windows.Forms.Label()
        Me.txtFrmName = New System.Windows.Forms.TextBox()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.btnCopyRsx = New System.Windows.Forms.Button()
        Me.txtResxToCopy = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSelectFile = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.grpCopyRsxFiles = New System.Windows.Forms.GroupBox()
        Me.grpCopyRsxFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFormToCopy
        '
        Me.lblFormToCopy.AutoSize = True
        Me.lblFormToCopy.Location = New System.Drawing.Point(22, 85)
        Me.lblFormToCopy.Name = "lblFormToCopy"
        Me.lblFormToCopy.Size = New System.Drawing.Size(67, 13)
        Me.lblFormToCopy.TabIndex = 0
        Me.lblFormToCopy.Text = "Form Name :"
        '
        'txtFrmName
        '
        Me.txtFrmName.Location = New System.Drawing.Point(160, 82)
        Me.txtFrmName.Name = "txtFrmName"
        Me.txtFrmName.Size = New System.Drawing.Size(280, 20)
        Me.txtFrmName.TabIndex = 1
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(160, 127)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(280, 20)
        Me.txtFilePath.TabIndex = 3
        '
        'lblFilePath
        '
        Me.lblFilePath.AutoSize = True
        Me.lblFilePath.Location = New System.Drawing.Point(22, 130)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(81, 13)
        Me.lblFilePath.TabIndex = 4
        Me.lblFilePath.Text = "Resx File Path :"
        '
        'btnCopyRsx
        '
        Me.btnCopyRsx.Location = New System.Drawing.Point(160, 227)
        Me.btnCopyRsx.Name = "btnCopyRsx"
        Me.btnCopyRsx.Size = New System.Drawing.Size(203, 40)
        Me.btnCopyRsx.TabIndex = 4
        Me.btnCopyRsx.Text = "Copy Resources"
        Me.btnCopyRsx.UseVisualStyleBackColor = True
        '
        'txtResxToCopy
        '
        Me.txtResxToCopy.Location = New System.Drawing.Point(160, 33)
        Me.txtResxToCopy.Name = "txtResxToCopy"
        Me.txtResxToCopy.Size = New System.Drawing.Size(280, 20)
        Me.txtResxToCopy.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Resx File to Copy From :"
        '
        'btnSelectFile
        '
        Me.btnSelectFile.Location = New System.Drawing.Point(472, 82)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.Size = New System.Drawing.Size(75, 23)
        Me.btnSelectFile.TabIndex = 2
        Me.btnSelectFile.Text = "Select File"
        Me.btnSelectFile.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'grpCopyRsxFiles
        '
        Me.grpCopyRsxFiles.Controls.Add(Me.Label1)
        Me.grpCopyRsxFiles.Controls.Add(Me.btnSelectFile)
        Me.grpCopyRsxFiles.Controls.Add(Me.lblFormToCopy)
        Me.grpCopyRsxFiles.Controls.Add(Me.txtResxToCopy)
        Me.grpCopyRsxFiles.Controls.Add(Me.txtFrmName)
        Me.grpCopyRsxFiles.Controls.Add(Me.lblFilePath)
        Me.grpCopyRsxFiles.Controls.Add(Me.btnCopyRsx)
        Me.grpCopyRsxFiles.Controls.Add(Me.txtFilePath)
        Me.grpCopyRsxFiles.Location = New System.Drawing.Point(12, 12)
        Me.grpCopyRsxFiles.Name = "grpCopyRsxFiles"
        Me.grpCopyRsxFiles.Size = New System.Drawing.Size(664, 414)
        Me.grpCopyRsxFiles.TabIndex = 10
        Me.grpCopyRsxFiles.TabStop = False
        Me.grpCopyRsxFiles.Text = "Copy Resource Files"
        '
        'frmCopyResx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(688, 438)
        Me.Controls.Add(Me.grpCopyRsxFiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCopyResx"
        Me.Text = "frmCopyResx"
        Me.grpCopyRsxFiles.ResumeLayout(False)
        Me.grpCopyRsxFiles.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblFormToCopy As Label
    Friend WithEvents txtFrmName As TextBox
    Friend WithEvents txtFilePath As TextBox
    Friend WithEvents lblFilePath As Label
    Friend WithEvents btnCopyRsx As Button
    Friend WithEvents txtResxToCopy As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnSelectFile As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents grpCopyRsxFiles As GroupBox
End Class
