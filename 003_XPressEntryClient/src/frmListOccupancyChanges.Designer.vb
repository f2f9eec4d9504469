<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListOccupancyChanges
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListOccupancyChanges))
        Me.lsvChanges = New System.Windows.Forms.ListView()
        Me.chType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chZone = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chTimestamp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnClear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lsvChanges
        '
        Me.lsvChanges.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvChanges.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chType, Me.cUser, Me.chZone, Me.chTimestamp})
        Me.lsvChanges.HideSelection = False
        Me.lsvChanges.Location = New System.Drawing.Point(12, 35)
        Me.lsvChanges.Name = "lsvChanges"
        Me.lsvChanges.Size = New System.Drawing.Size(776, 375)
        Me.lsvChanges.TabIndex = 0
        Me.lsvChanges.UseCompatibleStateImageBehavior = False
        Me.lsvChanges.View = System.Windows.Forms.View.Details
        '
        'chType
        '
        Me.chType.Text = "Type"
        Me.chType.Width = 36
        '
        'cUser
        '
        Me.cUser.Text = "User Name"
        Me.cUser.Width = 65
        '
        'chZone
        '
        Me.chZone.Text = "Zone Name"
        Me.chZone.Width = 68
        '
        'chTimestamp
        '
        Me.chTimestamp.Text = "Time"
        Me.chTimestamp.Width = 603
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnClear.Location = New System.Drawing.Point(490, 416)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(298, 29)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'frmListOccupancyChanges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lsvChanges)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmListOccupancyChanges"
        Me.ShowIcon = False
        Me.Text = "Show Occupancy Changes"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsvChanges As ListView
    Friend WithEvents btnClear As Button
    Friend WithEvents chType As System.Windows.Forms.ColumnHeader
    Friend WithEvents cUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents chZone As System.Windows.Forms.ColumnHeader
    Friend WithEvents chTimestamp As System.Windows.Forms.ColumnHeader
End Class
