<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroups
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroups))
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.chkGroupAllowsReaderLogin = New System.Windows.Forms.CheckBox()
        Me.lblGroupName = New System.Windows.Forms.Label()
        Me.chkGroupIsDefault = New System.Windows.Forms.CheckBox()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.tabGroupPermissions = New System.Windows.Forms.TabControl()
        Me.tabGroupsReaders = New System.Windows.Forms.TabPage()
        Me.splGroupsReaders = New System.Windows.Forms.SplitContainer()
        Me.splGroupsReadersLeft = New System.Windows.Forms.SplitContainer()
        Me.lstGroupsReaders = New System.Windows.Forms.ListBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.lstGroupsReadersTimezones = New System.Windows.Forms.ListBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.lstGroupsReadersSelected = New System.Windows.Forms.ListBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.btngroupsreadersRemove = New System.Windows.Forms.Button()
        Me.btnGroupsReadersAdd = New System.Windows.Forms.Button()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.tabGroupsZones = New System.Windows.Forms.TabPage()
        Me.splGroupsZone = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lstGroupsZonesNotSelected = New System.Windows.Forms.ListBox()
        Me.lblGroupsZones = New System.Windows.Forms.Label()
        Me.lstGroupsZonesTimezones = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstGroupsZonesSelected = New System.Windows.Forms.ListBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.btnGroupsZonesDeselectAll = New System.Windows.Forms.Button()
        Me.btnGroupsZonesSelectAll = New System.Windows.Forms.Button()
        Me.btnGroupsZonesDeselectOne = New System.Windows.Forms.Button()
        Me.btnGroupsZonesSelectOne = New System.Windows.Forms.Button()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.tabGroupsHolidays = New System.Windows.Forms.TabPage()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.lstGroupsHolidaysNotSelected = New System.Windows.Forms.ListBox()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.lstGroupsHolidaysTimezones = New System.Windows.Forms.ListBox()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.lstGroupsHolidaysSelected = New System.Windows.Forms.ListBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.btnGroupsHolidaysRemoveOne = New System.Windows.Forms.Button()
        Me.btnGroupsHolidaysSelectOne = New System.Windows.Forms.Button()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.tabGroupPermissions.SuspendLayout()
        Me.tabGroupsReaders.SuspendLayout()
        CType(Me.splGroupsReaders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splGroupsReaders.Panel1.SuspendLayout()
        Me.splGroupsReaders.Panel2.SuspendLayout()
        Me.splGroupsReaders.SuspendLayout()
        CType(Me.splGroupsReadersLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splGroupsReadersLeft.Panel1.SuspendLayout()
        Me.splGroupsReadersLeft.Panel2.SuspendLayout()
        Me.splGroupsReadersLeft.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.tabGroupsZones.SuspendLayout()
        CType(Me.splGroupsZone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splGroupsZone.Panel1.SuspendLayout()
        Me.splGroupsZone.Panel2.SuspendLayout()
        Me.splGroupsZone.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.tabGroupsHolidays.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Panel27, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tabGroupPermissions, 0, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.SetColumnSpan(Me.Panel27, 2)
        '
        'Panel27
        '
        Me.Panel27.Controls.Add(Me.chkGroupAllowsReaderLogin)
        Me.Panel27.Controls.Add(Me.lblGroupName)
        Me.Panel27.Controls.Add(Me.chkGroupIsDefault)
        Me.Panel27.Controls.Add(Me.txtGroupName)
        resources.ApplyResources(Me.Panel27, "Panel27")
        Me.Panel27.Name = "Panel27"
        '
        'chkGroupAllowsReaderLogin
        '
        resources.ApplyResources(Me.chkGroupAllowsReaderLogin, "chkGroupAllowsReaderLogin")
        Me.chkGroupAllowsReaderLogin.Name = "chkGroupAllowsReaderLogin"
        Me.chkGroupAllowsReaderLogin.Tag = ""
        Me.chkGroupAllowsReaderLogin.UseVisualStyleBackColor = True
        '
        'lblGroupName
        '
        resources.ApplyResources(Me.lblGroupName, "lblGroupName")
        Me.lblGroupName.Name = "lblGroupName"
        '
        'chkGroupIsDefault
        '
        resources.ApplyResources(Me.chkGroupIsDefault, "chkGroupIsDefault")
        Me.chkGroupIsDefault.Name = "chkGroupIsDefault"
        Me.chkGroupIsDefault.Tag = ""
        Me.chkGroupIsDefault.UseVisualStyleBackColor = True
        '
        'txtGroupName
        '
        resources.ApplyResources(Me.txtGroupName, "txtGroupName")
        Me.txtGroupName.Name = "txtGroupName"
        '
        'tabGroupPermissions
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.tabGroupPermissions, 2)
        Me.tabGroupPermissions.Controls.Add(Me.tabGroupsReaders)
        Me.tabGroupPermissions.Controls.Add(Me.tabGroupsZones)
        Me.tabGroupPermissions.Controls.Add(Me.tabGroupsHolidays)
        resources.ApplyResources(Me.tabGroupPermissions, "tabGroupPermissions")
        Me.tabGroupPermissions.Multiline = True
        Me.tabGroupPermissions.Name = "tabGroupPermissions"
        Me.tabGroupPermissions.SelectedIndex = 0
        '
        'tabGroupsReaders
        '
        Me.tabGroupsReaders.Controls.Add(Me.splGroupsReaders)
        resources.ApplyResources(Me.tabGroupsReaders, "tabGroupsReaders")
        Me.tabGroupsReaders.Name = "tabGroupsReaders"
        Me.tabGroupsReaders.UseVisualStyleBackColor = True
        '
        'splGroupsReaders
        '
        resources.ApplyResources(Me.splGroupsReaders, "splGroupsReaders")
        Me.splGroupsReaders.Name = "splGroupsReaders"
        '
        'splGroupsReaders.Panel1
        '
        Me.splGroupsReaders.Panel1.Controls.Add(Me.splGroupsReadersLeft)
        '
        'splGroupsReaders.Panel2
        '
        Me.splGroupsReaders.Panel2.Controls.Add(Me.lstGroupsReadersSelected)
        Me.splGroupsReaders.Panel2.Controls.Add(Me.Label118)
        Me.splGroupsReaders.Panel2.Controls.Add(Me.Panel22)
        '
        'splGroupsReadersLeft
        '
        resources.ApplyResources(Me.splGroupsReadersLeft, "splGroupsReadersLeft")
        Me.splGroupsReadersLeft.Name = "splGroupsReadersLeft"
        '
        'splGroupsReadersLeft.Panel1
        '
        Me.splGroupsReadersLeft.Panel1.Controls.Add(Me.lstGroupsReaders)
        Me.splGroupsReadersLeft.Panel1.Controls.Add(Me.Label119)
        '
        'splGroupsReadersLeft.Panel2
        '
        Me.splGroupsReadersLeft.Panel2.Controls.Add(Me.lstGroupsReadersTimezones)
        Me.splGroupsReadersLeft.Panel2.Controls.Add(Me.Label70)
        '
        'lstGroupsReaders
        '
        resources.ApplyResources(Me.lstGroupsReaders, "lstGroupsReaders")
        Me.lstGroupsReaders.FormattingEnabled = True
        Me.lstGroupsReaders.Name = "lstGroupsReaders"
        Me.lstGroupsReaders.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstGroupsReaders.Sorted = True
        '
        'Label119
        '
        resources.ApplyResources(Me.Label119, "Label119")
        Me.Label119.Name = "Label119"
        '
        'lstGroupsReadersTimezones
        '
        resources.ApplyResources(Me.lstGroupsReadersTimezones, "lstGroupsReadersTimezones")
        Me.lstGroupsReadersTimezones.FormattingEnabled = True
        Me.lstGroupsReadersTimezones.Name = "lstGroupsReadersTimezones"
        Me.lstGroupsReadersTimezones.Sorted = True
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        '
        'lstGroupsReadersSelected
        '
        resources.ApplyResources(Me.lstGroupsReadersSelected, "lstGroupsReadersSelected")
        Me.lstGroupsReadersSelected.FormattingEnabled = True
        Me.lstGroupsReadersSelected.Name = "lstGroupsReadersSelected"
        Me.lstGroupsReadersSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstGroupsReadersSelected.Sorted = True
        '
        'Label118
        '
        resources.ApplyResources(Me.Label118, "Label118")
        Me.Label118.Name = "Label118"
        '
        'Panel22
        '
        Me.Panel22.Controls.Add(Me.btngroupsreadersRemove)
        Me.Panel22.Controls.Add(Me.btnGroupsReadersAdd)
        Me.Panel22.Controls.Add(Me.Label173)
        Me.Panel22.Controls.Add(Me.Label172)
        resources.ApplyResources(Me.Panel22, "Panel22")
        Me.Panel22.Name = "Panel22"
        '
        'btngroupsreadersRemove
        '
        resources.ApplyResources(Me.btngroupsreadersRemove, "btngroupsreadersRemove")
        Me.btngroupsreadersRemove.Name = "btngroupsreadersRemove"
        Me.btngroupsreadersRemove.UseVisualStyleBackColor = True
        '
        'btnGroupsReadersAdd
        '
        resources.ApplyResources(Me.btnGroupsReadersAdd, "btnGroupsReadersAdd")
        Me.btnGroupsReadersAdd.Name = "btnGroupsReadersAdd"
        Me.btnGroupsReadersAdd.UseVisualStyleBackColor = True
        '
        'Label173
        '
        resources.ApplyResources(Me.Label173, "Label173")
        Me.Label173.Name = "Label173"
        '
        'Label172
        '
        resources.ApplyResources(Me.Label172, "Label172")
        Me.Label172.Name = "Label172"
        '
        'tabGroupsZones
        '
        Me.tabGroupsZones.Controls.Add(Me.splGroupsZone)
        resources.ApplyResources(Me.tabGroupsZones, "tabGroupsZones")
        Me.tabGroupsZones.Name = "tabGroupsZones"
        Me.tabGroupsZones.UseVisualStyleBackColor = True
        '
        'splGroupsZone
        '
        resources.ApplyResources(Me.splGroupsZone, "splGroupsZone")
        Me.splGroupsZone.Name = "splGroupsZone"
        '
        'splGroupsZone.Panel1
        '
        Me.splGroupsZone.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'splGroupsZone.Panel2
        '
        Me.splGroupsZone.Panel2.Controls.Add(Me.lstGroupsZonesSelected)
        Me.splGroupsZone.Panel2.Controls.Add(Me.Label69)
        Me.splGroupsZone.Panel2.Controls.Add(Me.Panel21)
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstGroupsZonesNotSelected)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblGroupsZones)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstGroupsZonesTimezones)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        '
        'lstGroupsZonesNotSelected
        '
        resources.ApplyResources(Me.lstGroupsZonesNotSelected, "lstGroupsZonesNotSelected")
        Me.lstGroupsZonesNotSelected.FormattingEnabled = True
        Me.lstGroupsZonesNotSelected.Name = "lstGroupsZonesNotSelected"
        Me.lstGroupsZonesNotSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstGroupsZonesNotSelected.Sorted = True
        '
        'lblGroupsZones
        '
        resources.ApplyResources(Me.lblGroupsZones, "lblGroupsZones")
        Me.lblGroupsZones.Name = "lblGroupsZones"
        '
        'lstGroupsZonesTimezones
        '
        resources.ApplyResources(Me.lstGroupsZonesTimezones, "lstGroupsZonesTimezones")
        Me.lstGroupsZonesTimezones.FormattingEnabled = True
        Me.lstGroupsZonesTimezones.Name = "lstGroupsZonesTimezones"
        Me.lstGroupsZonesTimezones.Sorted = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lstGroupsZonesSelected
        '
        resources.ApplyResources(Me.lstGroupsZonesSelected, "lstGroupsZonesSelected")
        Me.lstGroupsZonesSelected.FormattingEnabled = True
        Me.lstGroupsZonesSelected.Name = "lstGroupsZonesSelected"
        Me.lstGroupsZonesSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstGroupsZonesSelected.Sorted = True
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.btnGroupsZonesDeselectAll)
        Me.Panel21.Controls.Add(Me.btnGroupsZonesSelectAll)
        Me.Panel21.Controls.Add(Me.btnGroupsZonesDeselectOne)
        Me.Panel21.Controls.Add(Me.btnGroupsZonesSelectOne)
        Me.Panel21.Controls.Add(Me.Label175)
        Me.Panel21.Controls.Add(Me.Label174)
        resources.ApplyResources(Me.Panel21, "Panel21")
        Me.Panel21.Name = "Panel21"
        '
        'btnGroupsZonesDeselectAll
        '
        resources.ApplyResources(Me.btnGroupsZonesDeselectAll, "btnGroupsZonesDeselectAll")
        Me.btnGroupsZonesDeselectAll.Name = "btnGroupsZonesDeselectAll"
        Me.btnGroupsZonesDeselectAll.UseVisualStyleBackColor = True
        '
        'btnGroupsZonesSelectAll
        '
        resources.ApplyResources(Me.btnGroupsZonesSelectAll, "btnGroupsZonesSelectAll")
        Me.btnGroupsZonesSelectAll.Name = "btnGroupsZonesSelectAll"
        Me.btnGroupsZonesSelectAll.UseVisualStyleBackColor = True
        '
        'btnGroupsZonesDeselectOne
        '
        resources.ApplyResources(Me.btnGroupsZonesDeselectOne, "btnGroupsZonesDeselectOne")
        Me.btnGroupsZonesDeselectOne.Name = "btnGroupsZonesDeselectOne"
        Me.btnGroupsZonesDeselectOne.UseVisualStyleBackColor = True
        '
        'btnGroupsZonesSelectOne
        '
        resources.ApplyResources(Me.btnGroupsZonesSelectOne, "btnGroupsZonesSelectOne")
        Me.btnGroupsZonesSelectOne.Name = "btnGroupsZonesSelectOne"
        Me.btnGroupsZonesSelectOne.UseVisualStyleBackColor = True
        '
        'Label175
        '
        resources.ApplyResources(Me.Label175, "Label175")
        Me.Label175.Name = "Label175"
        '
        'Label174
        '
        resources.ApplyResources(Me.Label174, "Label174")
        Me.Label174.Name = "Label174"
        '
        'tabGroupsHolidays
        '
        Me.tabGroupsHolidays.Controls.Add(Me.SplitContainer5)
        resources.ApplyResources(Me.tabGroupsHolidays, "tabGroupsHolidays")
        Me.tabGroupsHolidays.Name = "tabGroupsHolidays"
        Me.tabGroupsHolidays.UseVisualStyleBackColor = True
        '
        'SplitContainer5
        '
        resources.ApplyResources(Me.SplitContainer5, "SplitContainer5")
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.SplitContainer6)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.lstGroupsHolidaysSelected)
        Me.SplitContainer5.Panel2.Controls.Add(Me.Label105)
        Me.SplitContainer5.Panel2.Controls.Add(Me.Panel15)
        '
        'SplitContainer6
        '
        resources.ApplyResources(Me.SplitContainer6, "SplitContainer6")
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.lstGroupsHolidaysNotSelected)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Label167)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.lstGroupsHolidaysTimezones)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Label168)
        '
        'lstGroupsHolidaysNotSelected
        '
        resources.ApplyResources(Me.lstGroupsHolidaysNotSelected, "lstGroupsHolidaysNotSelected")
        Me.lstGroupsHolidaysNotSelected.FormattingEnabled = True
        Me.lstGroupsHolidaysNotSelected.Name = "lstGroupsHolidaysNotSelected"
        Me.lstGroupsHolidaysNotSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstGroupsHolidaysNotSelected.Sorted = True
        '
        'Label167
        '
        resources.ApplyResources(Me.Label167, "Label167")
        Me.Label167.Name = "Label167"
        '
        'lstGroupsHolidaysTimezones
        '
        resources.ApplyResources(Me.lstGroupsHolidaysTimezones, "lstGroupsHolidaysTimezones")
        Me.lstGroupsHolidaysTimezones.FormattingEnabled = True
        Me.lstGroupsHolidaysTimezones.Name = "lstGroupsHolidaysTimezones"
        Me.lstGroupsHolidaysTimezones.Sorted = True
        '
        'Label168
        '
        resources.ApplyResources(Me.Label168, "Label168")
        Me.Label168.Name = "Label168"
        '
        'lstGroupsHolidaysSelected
        '
        resources.ApplyResources(Me.lstGroupsHolidaysSelected, "lstGroupsHolidaysSelected")
        Me.lstGroupsHolidaysSelected.FormattingEnabled = True
        Me.lstGroupsHolidaysSelected.Name = "lstGroupsHolidaysSelected"
        Me.lstGroupsHolidaysSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstGroupsHolidaysSelected.Sorted = True
        '
        'Label105
        '
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.Name = "Label105"
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.btnGroupsHolidaysRemoveOne)
        Me.Panel15.Controls.Add(Me.btnGroupsHolidaysSelectOne)
        Me.Panel15.Controls.Add(Me.Label177)
        Me.Panel15.Controls.Add(Me.Label176)
        resources.ApplyResources(Me.Panel15, "Panel15")
        Me.Panel15.Name = "Panel15"
        '
        'btnGroupsHolidaysRemoveOne
        '
        resources.ApplyResources(Me.btnGroupsHolidaysRemoveOne, "btnGroupsHolidaysRemoveOne")
        Me.btnGroupsHolidaysRemoveOne.Name = "btnGroupsHolidaysRemoveOne"
        Me.btnGroupsHolidaysRemoveOne.UseVisualStyleBackColor = True
        '
        'btnGroupsHolidaysSelectOne
        '
        resources.ApplyResources(Me.btnGroupsHolidaysSelectOne, "btnGroupsHolidaysSelectOne")
        Me.btnGroupsHolidaysSelectOne.Name = "btnGroupsHolidaysSelectOne"
        Me.btnGroupsHolidaysSelectOne.UseVisualStyleBackColor = True
        '
        'Label177
        '
        resources.ApplyResources(Me.Label177, "Label177")
        Me.Label177.Name = "Label177"
        '
        'Label176
        '
        resources.ApplyResources(Me.Label176, "Label176")
        Me.Label176.Name = "Label176"
        '
        'frmGroups
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Name = "frmGroups"
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel27.ResumeLayout(False)
        Me.Panel27.PerformLayout()
        Me.tabGroupPermissions.ResumeLayout(False)
        Me.tabGroupsReaders.ResumeLayout(False)
        Me.splGroupsReaders.Panel1.ResumeLayout(False)
        Me.splGroupsReaders.Panel2.ResumeLayout(False)
        Me.splGroupsReaders.Panel2.PerformLayout()
        CType(Me.splGroupsReaders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splGroupsReaders.ResumeLayout(False)
        Me.splGroupsReadersLeft.Panel1.ResumeLayout(False)
        Me.splGroupsReadersLeft.Panel1.PerformLayout()
        Me.splGroupsReadersLeft.Panel2.ResumeLayout(False)
        Me.splGroupsReadersLeft.Panel2.PerformLayout()
        CType(Me.splGroupsReadersLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splGroupsReadersLeft.ResumeLayout(False)
        Me.Panel22.ResumeLayout(False)
        Me.tabGroupsZones.ResumeLayout(False)
        Me.splGroupsZone.Panel1.ResumeLayout(False)
        Me.splGroupsZone.Panel2.ResumeLayout(False)
        Me.splGroupsZone.Panel2.PerformLayout()
        CType(Me.splGroupsZone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splGroupsZone.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.tabGroupsHolidays.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.Panel2.PerformLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents lblGroupName As System.Windows.Forms.Label
    Friend WithEvents chkGroupIsDefault As System.Windows.Forms.CheckBox
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents tabGroupPermissions As System.Windows.Forms.TabControl
    Friend WithEvents tabGroupsReaders As System.Windows.Forms.TabPage
    Friend WithEvents splGroupsReaders As System.Windows.Forms.SplitContainer
    Friend WithEvents splGroupsReadersLeft As System.Windows.Forms.SplitContainer
    Friend WithEvents lstGroupsReaders As System.Windows.Forms.ListBox
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents lstGroupsReadersTimezones As System.Windows.Forms.ListBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents lstGroupsReadersSelected As System.Windows.Forms.ListBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents tabGroupsZones As System.Windows.Forms.TabPage
    Friend WithEvents splGroupsZone As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lstGroupsZonesNotSelected As System.Windows.Forms.ListBox
    Friend WithEvents lblGroupsZones As System.Windows.Forms.Label
    Friend WithEvents lstGroupsZonesTimezones As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstGroupsZonesSelected As System.Windows.Forms.ListBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents tabGroupsHolidays As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents lstGroupsHolidaysNotSelected As System.Windows.Forms.ListBox
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents lstGroupsHolidaysTimezones As System.Windows.Forms.ListBox
    Friend WithEvents lstGroupsHolidaysSelected As System.Windows.Forms.ListBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents chkGroupAllowsReaderLogin As CheckBox
    Friend WithEvents btnGroupsReadersAdd As Button
    Friend WithEvents btngroupsreadersRemove As Button
    Friend WithEvents btnGroupsZonesDeselectAll As Button
    Friend WithEvents btnGroupsZonesSelectAll As Button
    Friend WithEvents btnGroupsZonesDeselectOne As Button
    Friend WithEvents btnGroupsZonesSelectOne As Button
    Friend WithEvents btnGroupsHolidaysSelectOne As Button
    Friend WithEvents btnGroupsHolidaysRemoveOne As Button
End Class
