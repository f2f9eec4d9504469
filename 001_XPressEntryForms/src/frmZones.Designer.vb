<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZones))
        Me.txtZoneDescription = New System.Windows.Forms.TextBox()
        Me.cboParentZone = New System.Windows.Forms.ComboBox()
        Me.txtZoneName = New System.Windows.Forms.TextBox()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.lblZoneName = New System.Windows.Forms.Label()
        Me.chkZoneIsHazardArea = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.chkZoneIsMusterPoint = New System.Windows.Forms.CheckBox()
        Me.chkZoneIsOutside = New System.Windows.Forms.CheckBox()
        Me.pnlZones = New System.Windows.Forms.Panel()
        Me.dgvZoneDoors = New System.Windows.Forms.DataGridView()
        Me.DoorName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StartZone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EndZone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EntryReader = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExternalReader = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlZones.SuspendLayout()
        CType(Me.dgvZoneDoors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtZoneDescription
        '
        resources.ApplyResources(Me.txtZoneDescription, "txtZoneDescription")
        Me.txtZoneDescription.Name = "txtZoneDescription"
        '
        'cboParentZone
        '
        resources.ApplyResources(Me.cboParentZone, "cboParentZone")
        Me.cboParentZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParentZone.FormattingEnabled = True
        Me.cboParentZone.Name = "cboParentZone"
        '
        'txtZoneName
        '
        resources.ApplyResources(Me.txtZoneName, "txtZoneName")
        Me.txtZoneName.Name = "txtZoneName"
        '
        'Label146
        '
        resources.ApplyResources(Me.Label146, "Label146")
        Me.Label146.Name = "Label146"
        '
        'lblZoneName
        '
        resources.ApplyResources(Me.lblZoneName, "lblZoneName")
        Me.lblZoneName.Name = "lblZoneName"
        '
        'chkZoneIsHazardArea
        '
        resources.ApplyResources(Me.chkZoneIsHazardArea, "chkZoneIsHazardArea")
        Me.chkZoneIsHazardArea.Name = "chkZoneIsHazardArea"
        Me.chkZoneIsHazardArea.UseVisualStyleBackColor = True
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'chkZoneIsMusterPoint
        '
        resources.ApplyResources(Me.chkZoneIsMusterPoint, "chkZoneIsMusterPoint")
        Me.chkZoneIsMusterPoint.Name = "chkZoneIsMusterPoint"
        Me.chkZoneIsMusterPoint.UseVisualStyleBackColor = True
        '
        'chkZoneIsOutside
        '
        resources.ApplyResources(Me.chkZoneIsOutside, "chkZoneIsOutside")
        Me.chkZoneIsOutside.Name = "chkZoneIsOutside"
        Me.chkZoneIsOutside.UseVisualStyleBackColor = True
        '
        'pnlZones
        '
        Me.pnlZones.Controls.Add(Me.dgvZoneDoors)
        Me.pnlZones.Controls.Add(Me.lblZoneName)
        Me.pnlZones.Controls.Add(Me.txtZoneDescription)
        Me.pnlZones.Controls.Add(Me.chkZoneIsOutside)
        Me.pnlZones.Controls.Add(Me.cboParentZone)
        Me.pnlZones.Controls.Add(Me.chkZoneIsMusterPoint)
        Me.pnlZones.Controls.Add(Me.txtZoneName)
        Me.pnlZones.Controls.Add(Me.Label25)
        Me.pnlZones.Controls.Add(Me.Label146)
        Me.pnlZones.Controls.Add(Me.chkZoneIsHazardArea)
        resources.ApplyResources(Me.pnlZones, "pnlZones")
        Me.pnlZones.Name = "pnlZones"
        '
        'dgvZoneDoors
        '
        Me.dgvZoneDoors.AllowUserToAddRows = False
        Me.dgvZoneDoors.AllowUserToDeleteRows = False
        Me.dgvZoneDoors.AllowUserToResizeRows = False
        resources.ApplyResources(Me.dgvZoneDoors, "dgvZoneDoors")
        Me.dgvZoneDoors.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvZoneDoors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvZoneDoors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DoorName, Me.StartZone, Me.EndZone, Me.EntryReader, Me.ExternalReader})
        Me.dgvZoneDoors.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvZoneDoors.Name = "dgvZoneDoors"
        '
        'DoorName
        '
        resources.ApplyResources(Me.DoorName, "DoorName")
        Me.DoorName.Name = "DoorName"
        '
        'StartZone
        '
        resources.ApplyResources(Me.StartZone, "StartZone")
        Me.StartZone.Name = "StartZone"
        '
        'EndZone
        '
        resources.ApplyResources(Me.EndZone, "EndZone")
        Me.EndZone.Name = "EndZone"
        '
        'EntryReader
        '
        resources.ApplyResources(Me.EntryReader, "EntryReader")
        Me.EntryReader.Name = "EntryReader"
        '
        'ExternalReader
        '
        resources.ApplyResources(Me.ExternalReader, "ExternalReader")
        Me.ExternalReader.Name = "ExternalReader"
        '
        'frmZones
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlZones)
        Me.Name = "frmZones"
        Me.pnlZones.ResumeLayout(False)
        Me.pnlZones.PerformLayout()
        CType(Me.dgvZoneDoors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtZoneDescription As TextBox
    Friend WithEvents cboParentZone As ComboBox
    Friend WithEvents txtZoneName As TextBox
    Friend WithEvents Label146 As Label
    Friend WithEvents lblZoneName As Label
    Friend WithEvents chkZoneIsHazardArea As CheckBox
    Friend WithEvents Label25 As Label
    Friend WithEvents chkZoneIsMusterPoint As CheckBox
    Friend WithEvents chkZoneIsOutside As CheckBox
    Friend WithEvents pnlZones As Panel
    Friend WithEvents dgvZoneDoors As DataGridView
    Friend WithEvents DoorName As DataGridViewTextBoxColumn
    Friend WithEvents StartZone As DataGridViewTextBoxColumn
    Friend WithEvents EndZone As DataGridViewTextBoxColumn
    Friend WithEvents EntryReader As DataGridViewTextBoxColumn
    Friend WithEvents ExternalReader As DataGridViewTextBoxColumn
End Class
