<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServiceSetup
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServiceSetup))
        Me.lblServiceHostName = New System.Windows.Forms.Label()
        Me.txtServiceMachine = New System.Windows.Forms.TextBox()
        Me.btnServiceConnect = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmsCopy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.chkValidateServiceCertificate = New System.Windows.Forms.CheckBox()
        Me.txtServiceCertIdentity = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtServicePassword = New System.Windows.Forms.TextBox()
        Me.lblServicePassword = New System.Windows.Forms.Label()
        Me.txtServiceUsername = New System.Windows.Forms.TextBox()
        Me.lblServiceUsername = New System.Windows.Forms.Label()
        Me.btnCheckForUpdates = New System.Windows.Forms.Button()
        Me.cmsCopy.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblServiceHostName
        '
        resources.ApplyResources(Me.lblServiceHostName, "lblServiceHostName")
        Me.lblServiceHostName.Name = "lblServiceHostName"
        '
        'txtServiceMachine
        '
        resources.ApplyResources(Me.txtServiceMachine, "txtServiceMachine")
        Me.txtServiceMachine.Name = "txtServiceMachine"
        '
        'btnServiceConnect
        '
        resources.ApplyResources(Me.btnServiceConnect, "btnServiceConnect")
        Me.btnServiceConnect.Name = "btnServiceConnect"
        Me.btnServiceConnect.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.ContextMenuStrip = Me.cmsCopy
        Me.lblStatus.Name = "lblStatus"
        '
        'cmsCopy
        '
        Me.cmsCopy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
        Me.cmsCopy.Name = "cmsCopy"
        resources.ApplyResources(Me.cmsCopy, "cmsCopy")
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        resources.ApplyResources(Me.CopyToolStripMenuItem, "CopyToolStripMenuItem")
        '
        'btnReturn
        '
        resources.ApplyResources(Me.btnReturn, "btnReturn")
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'chkValidateServiceCertificate
        '
        resources.ApplyResources(Me.chkValidateServiceCertificate, "chkValidateServiceCertificate")
        Me.chkValidateServiceCertificate.Name = "chkValidateServiceCertificate"
        Me.chkValidateServiceCertificate.UseVisualStyleBackColor = True
        '
        'txtServiceCertIdentity
        '
        resources.ApplyResources(Me.txtServiceCertIdentity, "txtServiceCertIdentity")
        Me.txtServiceCertIdentity.Name = "txtServiceCertIdentity"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtServicePassword
        '
        resources.ApplyResources(Me.txtServicePassword, "txtServicePassword")
        Me.txtServicePassword.Name = "txtServicePassword"
        '
        'lblServicePassword
        '
        resources.ApplyResources(Me.lblServicePassword, "lblServicePassword")
        Me.lblServicePassword.Name = "lblServicePassword"
        '
        'txtServiceUsername
        '
        resources.ApplyResources(Me.txtServiceUsername, "txtServiceUsername")
        Me.txtServiceUsername.Name = "txtServiceUsername"
        '
        'lblServiceUsername
        '
        resources.ApplyResources(Me.lblServiceUsername, "lblServiceUsername")
        Me.lblServiceUsername.Name = "lblServiceUsername"
        '
        'btnCheckForUpdates
        '
        resources.ApplyResources(Me.btnCheckForUpdates, "btnCheckForUpdates")
        Me.btnCheckForUpdates.Name = "btnCheckForUpdates"
        Me.btnCheckForUpdates.UseVisualStyleBackColor = True
        '
        'frmServiceSetup
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCheckForUpdates)
        Me.Controls.Add(Me.txtServiceCertIdentity)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkValidateServiceCertificate)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnServiceConnect)
        Me.Controls.Add(Me.lblServiceHostName)
        Me.Controls.Add(Me.lblServicePassword)
        Me.Controls.Add(Me.txtServiceMachine)
        Me.Controls.Add(Me.txtServicePassword)
        Me.Controls.Add(Me.txtServiceUsername)
        Me.Controls.Add(Me.lblServiceUsername)
        Me.Name = "frmServiceSetup"
        Me.cmsCopy.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblServiceHostName As Label
    Friend WithEvents txtServiceMachine As TextBox
    Friend WithEvents btnServiceConnect As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents btnReturn As Button
    Friend WithEvents chkValidateServiceCertificate As CheckBox
    Friend WithEvents txtServiceCertIdentity As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtServicePassword As TextBox
    Friend WithEvents lblServicePassword As Label
    Friend WithEvents txtServiceUsername As TextBox
    Friend WithEvents lblServiceUsername As Label
    Friend WithEvents cmsCopy As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnCheckForUpdates As Button
End Class
