<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWatchLists
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWatchLists))
        Me.chkWatchListVibrate = New System.Windows.Forms.CheckBox()
        Me.chkWatchListPlaySound = New System.Windows.Forms.CheckBox()
        Me.chkWatchListAlwaysDeny = New System.Windows.Forms.CheckBox()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.txtWatchListDescription = New System.Windows.Forms.TextBox()
        Me.lblWatchListName = New System.Windows.Forms.Label()
        Me.txtWatchListName = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'chkWatchListVibrate
        '
        resources.ApplyResources(Me.chkWatchListVibrate, "chkWatchListVibrate")
        Me.chkWatchListVibrate.Name = "chkWatchListVibrate"
        Me.chkWatchListVibrate.UseVisualStyleBackColor = True
        '
        'chkWatchListPlaySound
        '
        resources.ApplyResources(Me.chkWatchListPlaySound, "chkWatchListPlaySound")
        Me.chkWatchListPlaySound.Name = "chkWatchListPlaySound"
        Me.chkWatchListPlaySound.UseVisualStyleBackColor = True
        '
        'chkWatchListAlwaysDeny
        '
        resources.ApplyResources(Me.chkWatchListAlwaysDeny, "chkWatchListAlwaysDeny")
        Me.chkWatchListAlwaysDeny.Name = "chkWatchListAlwaysDeny"
        Me.chkWatchListAlwaysDeny.UseVisualStyleBackColor = True
        '
        'Label139
        '
        resources.ApplyResources(Me.Label139, "Label139")
        Me.Label139.Name = "Label139"
        '
        'txtWatchListDescription
        '
        resources.ApplyResources(Me.txtWatchListDescription, "txtWatchListDescription")
        Me.txtWatchListDescription.Name = "txtWatchListDescription"
        '
        'lblWatchListName
        '
        resources.ApplyResources(Me.lblWatchListName, "lblWatchListName")
        Me.lblWatchListName.Name = "lblWatchListName"
        '
        'txtWatchListName
        '
        resources.ApplyResources(Me.txtWatchListName, "txtWatchListName")
        Me.txtWatchListName.Name = "txtWatchListName"
        '
        'frmWatchLists
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkWatchListVibrate)
        Me.Controls.Add(Me.chkWatchListPlaySound)
        Me.Controls.Add(Me.chkWatchListAlwaysDeny)
        Me.Controls.Add(Me.Label139)
        Me.Controls.Add(Me.txtWatchListDescription)
        Me.Controls.Add(Me.lblWatchListName)
        Me.Controls.Add(Me.txtWatchListName)
        Me.Name = "frmWatchLists"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkWatchListVibrate As CheckBox
    Friend WithEvents chkWatchListPlaySound As CheckBox
    Friend WithEvents chkWatchListAlwaysDeny As CheckBox
    Friend WithEvents Label139 As Label
    Friend WithEvents txtWatchListDescription As TextBox
    Friend WithEvents lblWatchListName As Label
    Friend WithEvents txtWatchListName As TextBox
End Class
