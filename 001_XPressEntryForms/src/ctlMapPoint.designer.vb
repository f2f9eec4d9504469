<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlMapPoint
    Inherits System.Windows.Forms.UserControl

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
        Me.gbRefPoint = New System.Windows.Forms.GroupBox
        Me.btnClearMapPoint = New System.Windows.Forms.Button
        Me.btnAddEditMapPoint = New System.Windows.Forms.Button
        Me.txtRefLocLat = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtRefLocLong = New System.Windows.Forms.TextBox
        Me.pbColor = New System.Windows.Forms.PictureBox
        Me.lblRefPointY = New System.Windows.Forms.Label
        Me.lblRefPointX = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.gbRefPoint.SuspendLayout()
        CType(Me.pbColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbRefPoint
        '
        Me.gbRefPoint.Controls.Add(Me.btnClearMapPoint)
        Me.gbRefPoint.Controls.Add(Me.btnAddEditMapPoint)
        Me.gbRefPoint.Controls.Add(Me.txtRefLocLat)
        Me.gbRefPoint.Controls.Add(Me.Label19)
        Me.gbRefPoint.Controls.Add(Me.Label20)
        Me.gbRefPoint.Controls.Add(Me.txtRefLocLong)
        Me.gbRefPoint.Controls.Add(Me.pbColor)
        Me.gbRefPoint.Controls.Add(Me.lblRefPointY)
        Me.gbRefPoint.Controls.Add(Me.lblRefPointX)
        Me.gbRefPoint.Controls.Add(Me.Label7)
        Me.gbRefPoint.Controls.Add(Me.Label13)
        Me.gbRefPoint.Controls.Add(Me.Label12)
        Me.gbRefPoint.Location = New System.Drawing.Point(0, 0)
        Me.gbRefPoint.Name = "gbRefPoint"
        Me.gbRefPoint.Size = New System.Drawing.Size(232, 132)
        Me.gbRefPoint.TabIndex = 21
        Me.gbRefPoint.TabStop = False
        Me.gbRefPoint.Text = "Point"
        '
        'btnClearMapPoint
        '
        Me.btnClearMapPoint.Location = New System.Drawing.Point(154, 101)
        Me.btnClearMapPoint.Name = "btnClearMapPoint"
        Me.btnClearMapPoint.Size = New System.Drawing.Size(56, 20)
        Me.btnClearMapPoint.TabIndex = 26
        Me.btnClearMapPoint.Text = "Clear"
        Me.btnClearMapPoint.UseVisualStyleBackColor = True
        '
        'btnAddEditMapPoint
        '
        Me.btnAddEditMapPoint.Location = New System.Drawing.Point(67, 101)
        Me.btnAddEditMapPoint.Name = "btnAddEditMapPoint"
        Me.btnAddEditMapPoint.Size = New System.Drawing.Size(56, 20)
        Me.btnAddEditMapPoint.TabIndex = 25
        Me.btnAddEditMapPoint.Text = "Add"
        Me.btnAddEditMapPoint.UseVisualStyleBackColor = True
        '
        'txtRefLocLat
        '
        Me.txtRefLocLat.Location = New System.Drawing.Point(67, 49)
        Me.txtRefLocLat.Name = "txtRefLocLat"
        Me.txtRefLocLat.Size = New System.Drawing.Size(145, 20)
        Me.txtRefLocLat.TabIndex = 24
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(8, 79)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 13)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Longitude:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(8, 53)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 13)
        Me.Label20.TabIndex = 22
        Me.Label20.Text = "Latitude:"
        '
        'txtRefLocLong
        '
        Me.txtRefLocLong.Location = New System.Drawing.Point(67, 75)
        Me.txtRefLocLong.Name = "txtRefLocLong"
        Me.txtRefLocLong.Size = New System.Drawing.Size(145, 20)
        Me.txtRefLocLong.TabIndex = 21
        '
        'pbColor
        '
        Me.pbColor.BackColor = System.Drawing.Color.LightGray
        Me.pbColor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbColor.Location = New System.Drawing.Point(54, 19)
        Me.pbColor.Name = "pbColor"
        Me.pbColor.Size = New System.Drawing.Size(11, 12)
        Me.pbColor.TabIndex = 19
        Me.pbColor.TabStop = False
        '
        'lblRefPointY
        '
        Me.lblRefPointY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRefPointY.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRefPointY.Location = New System.Drawing.Point(170, 17)
        Me.lblRefPointY.Name = "lblRefPointY"
        Me.lblRefPointY.Size = New System.Drawing.Size(41, 16)
        Me.lblRefPointY.TabIndex = 20
        '
        'lblRefPointX
        '
        Me.lblRefPointX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRefPointX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRefPointX.Location = New System.Drawing.Point(105, 17)
        Me.lblRefPointX.Name = "lblRefPointX"
        Me.lblRefPointX.Size = New System.Drawing.Size(41, 16)
        Me.lblRefPointX.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Color:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(151, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Y"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(86, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(14, 13)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "X"
        '
        'ctlMapPoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbRefPoint)
        Me.Name = "ctlMapPoint"
        Me.Size = New System.Drawing.Size(236, 139)
        Me.gbRefPoint.ResumeLayout(False)
        Me.gbRefPoint.PerformLayout()
        CType(Me.pbColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbRefPoint As System.Windows.Forms.GroupBox
    Friend WithEvents pbColor As System.Windows.Forms.PictureBox
    Friend WithEvents lblRefPointY As System.Windows.Forms.Label
    Friend WithEvents lblRefPointX As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtRefLocLat As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtRefLocLong As System.Windows.Forms.TextBox
    Friend WithEvents btnClearMapPoint As System.Windows.Forms.Button
    Friend WithEvents btnAddEditMapPoint As System.Windows.Forms.Button

End Class
