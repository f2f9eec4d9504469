<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmReaderStatus
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReaderStatus))
        Me.lstReaderStatuses = New Ralvaria.Controls.ListViewX.ListViewFF()
        Me.cName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cLastSeen = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cIPAddress = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cVersion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cDoor = New System.Windows.Forms.ColumnHeader()
        Me.cGUID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cGPSLocation = New System.Windows.Forms.ColumnHeader()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tbtnShowSettings = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsLblApplicationName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsLblServiceStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsLoggedInUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SwitchViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectionSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstReaderStatuses
        '
        Me.lstReaderStatuses.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cName, Me.cLastSeen, Me.cIPAddress, Me.cVersion, Me.cDoor, Me.cGUID, Me.cGPSLocation})
        resources.ApplyResources(Me.lstReaderStatuses, "lstReaderStatuses")
        Me.lstReaderStatuses.FullRowSelect = True
        Me.lstReaderStatuses.GridLines = True
        Me.lstReaderStatuses.HideSelection = False
        Me.lstReaderStatuses.MultiSelect = False
        Me.lstReaderStatuses.Name = "lstReaderStatuses"
        Me.lstReaderStatuses.UseCompatibleStateImageBehavior = False
        Me.lstReaderStatuses.View = System.Windows.Forms.View.Details
        '
        'cName
        '
        resources.ApplyResources(Me.cName, "cName")
        '
        'cLastSeen
        '
        resources.ApplyResources(Me.cLastSeen, "cLastSeen")
        '
        'cIPAddress
        '
        resources.ApplyResources(Me.cIPAddress, "cIPAddress")
        '
        'cVersion
        '
        resources.ApplyResources(Me.cVersion, "cVersion")
        '
        'cDoor
        '
        resources.ApplyResources(Me.cDoor, "cDoor")
        '
        'cGUID
        '
        resources.ApplyResources(Me.cGUID, "cGUID")
        '
        'cGPSLocation
        '
        resources.ApplyResources(Me.cGPSLocation, "cGPSLocation")
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnShowSettings, Me.ToolStripStatusLabel1, Me.tsLblApplicationName, Me.tsLblServiceStatus})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'tbtnShowSettings
        '
        Me.tbtnShowSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbtnShowSettings, "tbtnShowSettings")
        Me.tbtnShowSettings.Name = "tbtnShowSettings"
        Me.tbtnShowSettings.ShowDropDownArrow = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'tsLblApplicationName
        '
        Me.tsLblApplicationName.Name = "tsLblApplicationName"
        resources.ApplyResources(Me.tsLblApplicationName, "tsLblApplicationName")
        '
        'tsLblServiceStatus
        '
        Me.tsLblServiceStatus.Name = "tsLblServiceStatus"
        resources.ApplyResources(Me.tsLblServiceStatus, "tsLblServiceStatus")
        Me.tsLblServiceStatus.Spring = True
        '
        'MenuStrip1
        '
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsLoggedInUser, Me.SwitchViewToolStripMenuItem, Me.ConnectionSettingsToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'tsLoggedInUser
        '
        Me.tsLoggedInUser.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsLoggedInUser.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsLoggedInUser.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogOffToolStripMenuItem})
        resources.ApplyResources(Me.tsLoggedInUser, "tsLoggedInUser")
        Me.tsLoggedInUser.Name = "tsLoggedInUser"
        '
        'LogOffToolStripMenuItem
        '
        Me.LogOffToolStripMenuItem.Name = "LogOffToolStripMenuItem"
        resources.ApplyResources(Me.LogOffToolStripMenuItem, "LogOffToolStripMenuItem")
        '
        'SwitchViewToolStripMenuItem
        '
        resources.ApplyResources(Me.SwitchViewToolStripMenuItem, "SwitchViewToolStripMenuItem")
        Me.SwitchViewToolStripMenuItem.Name = "SwitchViewToolStripMenuItem"
        '
        'ConnectionSettingsToolStripMenuItem
        '
        Me.ConnectionSettingsToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.ConnectionSettingsToolStripMenuItem, "ConnectionSettingsToolStripMenuItem")
        Me.ConnectionSettingsToolStripMenuItem.Name = "ConnectionSettingsToolStripMenuItem"
        '
        'frmReaderStatus
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstReaderStatuses)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmReaderStatus"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstReaderStatuses As Ralvaria.Controls.ListViewX.ListViewFF
    Friend WithEvents btnRefresh As Button
    Friend WithEvents cName As ColumnHeader
    Friend WithEvents cGUID As ColumnHeader
    Friend WithEvents cVersion As ColumnHeader
    Friend WithEvents cLastSeen As ColumnHeader
    Friend WithEvents cIPAddress As ColumnHeader
    Public WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents tbtnShowSettings As ToolStripDropDownButton
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents tsLblApplicationName As ToolStripStatusLabel
    Friend WithEvents tsLblServiceStatus As ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents tsLoggedInUser As ToolStripMenuItem
    Friend WithEvents LogOffToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SwitchViewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConnectionSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cDoor As ColumnHeader
    Friend WithEvents cGPSLocation As ColumnHeader
End Class
