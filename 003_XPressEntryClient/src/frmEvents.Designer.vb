<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvents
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lsvEvents = New System.Windows.Forms.ListView()
        Me.chName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chStart = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chEnd = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDescription = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lsvActivity = New System.Windows.Forms.ListView()
        Me.chTimestamp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chBadge = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chReader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDoor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chGranted = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.lsvEvents)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lsvActivity)
        Me.SplitContainer1.Size = New System.Drawing.Size(800, 450)
        Me.SplitContainer1.SplitterDistance = 200
        '
        'lsvEvents
        '
        Me.lsvEvents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName, Me.chStart, Me.chEnd, Me.chDescription})
        Me.lsvEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvEvents.FullRowSelect = True
        Me.lsvEvents.HideSelection = False
        Me.lsvEvents.Name = "lsvEvents"
        Me.lsvEvents.UseCompatibleStateImageBehavior = False
        Me.lsvEvents.View = System.Windows.Forms.View.Details
        Me.chName.Text = "Event"
        Me.chName.Width = 200
        Me.chStart.Text = "Start"
        Me.chStart.Width = 140
        Me.chEnd.Text = "End"
        Me.chEnd.Width = 140
        Me.chDescription.Text = "Description"
        Me.chDescription.Width = 300
        '
        'lsvActivity
        '
        Me.lsvActivity.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chTimestamp, Me.chUser, Me.chBadge, Me.chReader, Me.chDoor, Me.chGranted})
        Me.lsvActivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvActivity.FullRowSelect = True
        Me.lsvActivity.HideSelection = False
        Me.lsvActivity.Name = "lsvActivity"
        Me.lsvActivity.UseCompatibleStateImageBehavior = False
        Me.lsvActivity.View = System.Windows.Forms.View.Details
        Me.chTimestamp.Text = "Time"
        Me.chTimestamp.Width = 140
        Me.chUser.Text = "User"
        Me.chUser.Width = 180
        Me.chBadge.Text = "Badge"
        Me.chBadge.Width = 100
        Me.chReader.Text = "Reader"
        Me.chReader.Width = 140
        Me.chDoor.Text = "Door"
        Me.chDoor.Width = 140
        Me.chGranted.Text = "Granted"
        Me.chGranted.Width = 70
        '
        'frmEvents
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "frmEvents"
        Me.ShowIcon = False
        Me.Text = "Events"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lsvEvents As System.Windows.Forms.ListView
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chStart As System.Windows.Forms.ColumnHeader
    Friend WithEvents chEnd As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvActivity As System.Windows.Forms.ListView
    Friend WithEvents chTimestamp As System.Windows.Forms.ColumnHeader
    Friend WithEvents chUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents chBadge As System.Windows.Forms.ColumnHeader
    Friend WithEvents chReader As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDoor As System.Windows.Forms.ColumnHeader
    Friend WithEvents chGranted As System.Windows.Forms.ColumnHeader
End Class
