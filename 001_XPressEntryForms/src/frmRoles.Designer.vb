<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRoles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRoles))
        Me.pnlRoles = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblRoleName = New System.Windows.Forms.Label()
        Me.txtRoleName = New System.Windows.Forms.TextBox()
        Me.chkRoleIsAdmin = New System.Windows.Forms.CheckBox()
        Me.chkRoleCanAddEditRecords = New System.Windows.Forms.CheckBox()
        Me.chkRoleCanViewRecords = New System.Windows.Forms.CheckBox()
        Me.chkRoleCanEnterExitUsers = New System.Windows.Forms.CheckBox()
        Me.chkRoleCanLogin = New System.Windows.Forms.CheckBox()
        Me.chkRoleCanLoginToGuardApp = New System.Windows.Forms.CheckBox()
        Me.chkRoleCanPrint = New System.Windows.Forms.CheckBox()
        Me.chkRoleCanSetBadgeStatus = New System.Windows.Forms.CheckBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.cboRoleClientSettings = New System.Windows.Forms.ComboBox()
        Me.lblBadgeLayout = New System.Windows.Forms.Label()
        Me.cboBadgeLayout = New System.Windows.Forms.ComboBox()
        Me.chkIsDefault = New System.Windows.Forms.CheckBox()
        Me.pnlRoles.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRoles
        '
        Me.pnlRoles.Controls.Add(Me.lblRoleName)
        Me.pnlRoles.Controls.Add(Me.txtRoleName)
        Me.pnlRoles.Controls.Add(Me.chkIsDefault)
        Me.pnlRoles.Controls.Add(Me.chkRoleIsAdmin)
        Me.pnlRoles.Controls.Add(Me.chkRoleCanAddEditRecords)
        Me.pnlRoles.Controls.Add(Me.chkRoleCanViewRecords)
        Me.pnlRoles.Controls.Add(Me.chkRoleCanEnterExitUsers)
        Me.pnlRoles.Controls.Add(Me.chkRoleCanLogin)
        Me.pnlRoles.Controls.Add(Me.chkRoleCanLoginToGuardApp)
        Me.pnlRoles.Controls.Add(Me.chkRoleCanPrint)
        Me.pnlRoles.Controls.Add(Me.chkRoleCanSetBadgeStatus)
        Me.pnlRoles.Controls.Add(Me.Label95)
        Me.pnlRoles.Controls.Add(Me.cboRoleClientSettings)
        Me.pnlRoles.Controls.Add(Me.lblBadgeLayout)
        Me.pnlRoles.Controls.Add(Me.cboBadgeLayout)
        resources.ApplyResources(Me.pnlRoles, "pnlRoles")
        Me.pnlRoles.Name = "pnlRoles"
        '
        'lblRoleName
        '
        resources.ApplyResources(Me.lblRoleName, "lblRoleName")
        Me.lblRoleName.Name = "lblRoleName"
        '
        'txtRoleName
        '
        resources.ApplyResources(Me.txtRoleName, "txtRoleName")
        Me.txtRoleName.Name = "txtRoleName"
        '
        'chkRoleIsAdmin
        '
        resources.ApplyResources(Me.chkRoleIsAdmin, "chkRoleIsAdmin")
        Me.chkRoleIsAdmin.Name = "chkRoleIsAdmin"
        Me.chkRoleIsAdmin.UseVisualStyleBackColor = True
        '
        'chkRoleCanAddEditRecords
        '
        resources.ApplyResources(Me.chkRoleCanAddEditRecords, "chkRoleCanAddEditRecords")
        Me.chkRoleCanAddEditRecords.Name = "chkRoleCanAddEditRecords"
        Me.chkRoleCanAddEditRecords.Tag = "DONTENABLE"
        Me.chkRoleCanAddEditRecords.UseVisualStyleBackColor = True
        '
        'chkRoleCanViewRecords
        '
        resources.ApplyResources(Me.chkRoleCanViewRecords, "chkRoleCanViewRecords")
        Me.chkRoleCanViewRecords.Name = "chkRoleCanViewRecords"
        Me.chkRoleCanViewRecords.Tag = "DONTENABLE"
        Me.chkRoleCanViewRecords.UseVisualStyleBackColor = True
        '
        'chkRoleCanEnterExitUsers
        '
        resources.ApplyResources(Me.chkRoleCanEnterExitUsers, "chkRoleCanEnterExitUsers")
        Me.chkRoleCanEnterExitUsers.Name = "chkRoleCanEnterExitUsers"
        Me.chkRoleCanEnterExitUsers.Tag = "DONTENABLE"
        Me.chkRoleCanEnterExitUsers.UseVisualStyleBackColor = True
        '
        'chkRoleCanLogin
        '
        resources.ApplyResources(Me.chkRoleCanLogin, "chkRoleCanLogin")
        Me.chkRoleCanLogin.Name = "chkRoleCanLogin"
        Me.chkRoleCanLogin.Tag = ""
        Me.chkRoleCanLogin.UseVisualStyleBackColor = True
        '
        'chkRoleCanLoginToGuardApp
        '
        resources.ApplyResources(Me.chkRoleCanLoginToGuardApp, "chkRoleCanLoginToGuardApp")
        Me.chkRoleCanLoginToGuardApp.Name = "chkRoleCanLoginToGuardApp"
        Me.chkRoleCanLoginToGuardApp.Tag = "DONTENABLE"
        Me.chkRoleCanLoginToGuardApp.UseVisualStyleBackColor = True
        '
        'chkRoleCanPrint
        '
        resources.ApplyResources(Me.chkRoleCanPrint, "chkRoleCanPrint")
        Me.chkRoleCanPrint.Name = "chkRoleCanPrint"
        Me.chkRoleCanPrint.Tag = "DONTENABLE"
        Me.chkRoleCanPrint.UseVisualStyleBackColor = True
        '
        'chkRoleCanSetBadgeStatus
        '
        resources.ApplyResources(Me.chkRoleCanSetBadgeStatus, "chkRoleCanSetBadgeStatus")
        Me.chkRoleCanSetBadgeStatus.Name = "chkRoleCanSetBadgeStatus"
        Me.chkRoleCanSetBadgeStatus.Tag = "DONTENABLE"
        Me.chkRoleCanSetBadgeStatus.UseVisualStyleBackColor = True
        '
        'Label95
        '
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.Name = "Label95"
        '
        'cboRoleClientSettings
        '
        Me.cboRoleClientSettings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoleClientSettings.FormattingEnabled = True
        resources.ApplyResources(Me.cboRoleClientSettings, "cboRoleClientSettings")
        Me.cboRoleClientSettings.Name = "cboRoleClientSettings"
        '
        'lblBadgeLayout
        '
        resources.ApplyResources(Me.lblBadgeLayout, "lblBadgeLayout")
        Me.lblBadgeLayout.Name = "lblBadgeLayout"
        '
        'cboBadgeLayout
        '
        Me.cboBadgeLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBadgeLayout.FormattingEnabled = True
        resources.ApplyResources(Me.cboBadgeLayout, "cboBadgeLayout")
        Me.cboBadgeLayout.Name = "cboBadgeLayout"
        '
        'chkIsDefault
        '
        resources.ApplyResources(Me.chkIsDefault, "chkIsDefault")
        Me.chkIsDefault.Name = "chkIsDefault"
        Me.chkIsDefault.UseVisualStyleBackColor = True
        '
        'frmRoles
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlRoles)
        Me.Name = "frmRoles"
        Me.pnlRoles.ResumeLayout(False)
        Me.pnlRoles.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlRoles As FlowLayoutPanel
    Friend WithEvents Label95 As Label
    Friend WithEvents cboRoleClientSettings As ComboBox
    Friend WithEvents chkRoleCanPrint As CheckBox
    Friend WithEvents chkRoleCanSetBadgeStatus As CheckBox
    Friend WithEvents chkRoleCanViewRecords As CheckBox
    Friend WithEvents lblBadgeLayout As Label
    Friend WithEvents cboBadgeLayout As ComboBox
    Friend WithEvents chkRoleCanLoginToGuardApp As CheckBox
    Friend WithEvents chkRoleCanLogin As CheckBox
    Friend WithEvents chkRoleCanEnterExitUsers As CheckBox
    Friend WithEvents chkRoleCanAddEditRecords As CheckBox
    Friend WithEvents chkRoleIsAdmin As CheckBox
    Friend WithEvents lblRoleName As Label
    Friend WithEvents txtRoleName As TextBox
    Friend WithEvents chkIsDefault As CheckBox
End Class
