<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusterSites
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusterSites))
        Me.pnlMusterSites = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CustomPanel3 = New Ralvaria.Controls.CustomPanel()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.CustomPanel2 = New Ralvaria.Controls.CustomPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CustomPanel1 = New Ralvaria.Controls.CustomPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelName = New System.Windows.Forms.Panel()
        Me.CustomPanel4 = New Ralvaria.Controls.CustomPanel()
        Me.lblMusterSiteName = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtMusterSiteName = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtMusterSiteAdminEmails = New System.Windows.Forms.TextBox()
        Me.clbMusterReaders = New System.Windows.Forms.CheckedListBox()
        Me.clbAssemblyPoint = New System.Windows.Forms.CheckedListBox()
        Me.clbMonitoredZones = New System.Windows.Forms.CheckedListBox()
        Me.CustomPanel5 = New Ralvaria.Controls.CustomPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelMusterMap = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClearMusterMap = New System.Windows.Forms.Button()
        Me.cboMusterMap = New System.Windows.Forms.ComboBox()
        Me.CustomPanelMusterMap = New Ralvaria.Controls.CustomPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkSetToOriginalZoneOnFinish = New System.Windows.Forms.CheckBox()
        Me.pnlMusterSites.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.CustomPanel3.SuspendLayout()
        Me.CustomPanel2.SuspendLayout()
        Me.CustomPanel1.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.CustomPanel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.CustomPanel5.SuspendLayout()
        Me.PanelMusterMap.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.CustomPanelMusterMap.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMusterSites
        '
        Me.pnlMusterSites.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.pnlMusterSites, "pnlMusterSites")
        Me.pnlMusterSites.Name = "pnlMusterSites"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.CustomPanel3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CustomPanel2, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.CustomPanel1, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.clbMusterReaders, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.clbAssemblyPoint, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.clbMonitoredZones, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.CustomPanel5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelMusterMap, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSetToOriginalZoneOnFinish, 0, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'CustomPanel3
        '
        Me.CustomPanel3.BackColor = System.Drawing.Color.LightGray
        Me.CustomPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomPanel3.BorderWidth = 3
        Me.CustomPanel3.Controls.Add(Me.Label156)
        Me.CustomPanel3.Curvature = 3
        resources.ApplyResources(Me.CustomPanel3, "CustomPanel3")
        Me.CustomPanel3.Name = "CustomPanel3"
        '
        'Label156
        '
        resources.ApplyResources(Me.Label156, "Label156")
        Me.Label156.Name = "Label156"
        '
        'CustomPanel2
        '
        Me.CustomPanel2.BackColor = System.Drawing.Color.LightGray
        Me.CustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomPanel2.BorderWidth = 3
        Me.CustomPanel2.Controls.Add(Me.Label3)
        Me.CustomPanel2.Curvature = 3
        resources.ApplyResources(Me.CustomPanel2, "CustomPanel2")
        Me.CustomPanel2.Name = "CustomPanel2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'CustomPanel1
        '
        Me.CustomPanel1.BackColor = System.Drawing.Color.LightGray
        Me.CustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomPanel1.BorderWidth = 3
        Me.CustomPanel1.Controls.Add(Me.Label1)
        Me.CustomPanel1.Curvature = 3
        resources.ApplyResources(Me.CustomPanel1, "CustomPanel1")
        Me.CustomPanel1.Name = "CustomPanel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'PanelName
        '
        Me.PanelName.Controls.Add(Me.CustomPanel4)
        resources.ApplyResources(Me.PanelName, "PanelName")
        Me.PanelName.Name = "PanelName"
        '
        'CustomPanel4
        '
        Me.CustomPanel4.BackColor = System.Drawing.Color.LightGray
        Me.CustomPanel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomPanel4.BorderWidth = 3
        Me.CustomPanel4.Controls.Add(Me.lblMusterSiteName)
        Me.CustomPanel4.Curvature = 3
        resources.ApplyResources(Me.CustomPanel4, "CustomPanel4")
        Me.CustomPanel4.Name = "CustomPanel4"
        '
        'lblMusterSiteName
        '
        resources.ApplyResources(Me.lblMusterSiteName, "lblMusterSiteName")
        Me.lblMusterSiteName.Name = "lblMusterSiteName"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtMusterSiteName)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'txtMusterSiteName
        '
        resources.ApplyResources(Me.txtMusterSiteName, "txtMusterSiteName")
        Me.txtMusterSiteName.Name = "txtMusterSiteName"
        Me.txtMusterSiteName.Tag = ""
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.txtMusterSiteAdminEmails)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'txtMusterSiteAdminEmails
        '
        resources.ApplyResources(Me.txtMusterSiteAdminEmails, "txtMusterSiteAdminEmails")
        Me.txtMusterSiteAdminEmails.Name = "txtMusterSiteAdminEmails"
        Me.txtMusterSiteAdminEmails.Tag = ""
        '
        'clbMusterReaders
        '
        Me.clbMusterReaders.CheckOnClick = True
        resources.ApplyResources(Me.clbMusterReaders, "clbMusterReaders")
        Me.clbMusterReaders.FormattingEnabled = True
        Me.clbMusterReaders.Name = "clbMusterReaders"
        Me.TableLayoutPanel1.SetRowSpan(Me.clbMusterReaders, 5)
        Me.clbMusterReaders.ThreeDCheckBoxes = True
        '
        'clbAssemblyPoint
        '
        Me.clbAssemblyPoint.CheckOnClick = True
        resources.ApplyResources(Me.clbAssemblyPoint, "clbAssemblyPoint")
        Me.clbAssemblyPoint.FormattingEnabled = True
        Me.clbAssemblyPoint.Name = "clbAssemblyPoint"
        '
        'clbMonitoredZones
        '
        Me.clbMonitoredZones.CheckOnClick = True
        resources.ApplyResources(Me.clbMonitoredZones, "clbMonitoredZones")
        Me.clbMonitoredZones.FormattingEnabled = True
        Me.clbMonitoredZones.Name = "clbMonitoredZones"
        '
        'CustomPanel5
        '
        Me.CustomPanel5.BackColor = System.Drawing.Color.LightGray
        Me.CustomPanel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomPanel5.BorderWidth = 3
        Me.CustomPanel5.Controls.Add(Me.Label2)
        Me.CustomPanel5.Curvature = 3
        resources.ApplyResources(Me.CustomPanel5, "CustomPanel5")
        Me.CustomPanel5.Name = "CustomPanel5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'PanelMusterMap
        '
        Me.PanelMusterMap.Controls.Add(Me.Panel1)
        Me.PanelMusterMap.Controls.Add(Me.CustomPanelMusterMap)
        resources.ApplyResources(Me.PanelMusterMap, "PanelMusterMap")
        Me.PanelMusterMap.Name = "PanelMusterMap"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.btnClearMusterMap)
        Me.Panel1.Controls.Add(Me.cboMusterMap)
        Me.Panel1.Name = "Panel1"
        '
        'btnClearMusterMap
        '
        resources.ApplyResources(Me.btnClearMusterMap, "btnClearMusterMap")
        Me.btnClearMusterMap.Name = "btnClearMusterMap"
        Me.btnClearMusterMap.UseVisualStyleBackColor = True
        '
        'cboMusterMap
        '
        resources.ApplyResources(Me.cboMusterMap, "cboMusterMap")
        Me.cboMusterMap.FormattingEnabled = True
        Me.cboMusterMap.Name = "cboMusterMap"
        '
        'CustomPanelMusterMap
        '
        resources.ApplyResources(Me.CustomPanelMusterMap, "CustomPanelMusterMap")
        Me.CustomPanelMusterMap.BackColor = System.Drawing.Color.LightGray
        Me.CustomPanelMusterMap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomPanelMusterMap.BorderWidth = 3
        Me.CustomPanelMusterMap.Controls.Add(Me.Label4)
        Me.CustomPanelMusterMap.Curvature = 3
        Me.CustomPanelMusterMap.Name = "CustomPanelMusterMap"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'chkSetToOriginalZoneOnFinish
        '
        resources.ApplyResources(Me.chkSetToOriginalZoneOnFinish, "chkSetToOriginalZoneOnFinish")
        Me.chkSetToOriginalZoneOnFinish.Name = "chkSetToOriginalZoneOnFinish"
        Me.chkSetToOriginalZoneOnFinish.UseVisualStyleBackColor = True
        '
        'frmMusterSites
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMusterSites)
        Me.Name = "frmMusterSites"
        Me.pnlMusterSites.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.CustomPanel3.ResumeLayout(False)
        Me.CustomPanel3.PerformLayout()
        Me.CustomPanel2.ResumeLayout(False)
        Me.CustomPanel2.PerformLayout()
        Me.CustomPanel1.ResumeLayout(False)
        Me.CustomPanel1.PerformLayout()
        Me.PanelName.ResumeLayout(False)
        Me.CustomPanel4.ResumeLayout(False)
        Me.CustomPanel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.CustomPanel5.ResumeLayout(False)
        Me.CustomPanel5.PerformLayout()
        Me.PanelMusterMap.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.CustomPanelMusterMap.ResumeLayout(False)
        Me.CustomPanelMusterMap.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMusterSites As System.Windows.Forms.Panel
    Friend WithEvents txtMusterSiteAdminEmails As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSetToOriginalZoneOnFinish As CheckBox
    Friend WithEvents Label156 As Label
    Friend WithEvents PanelName As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents clbMusterReaders As CheckedListBox
    Friend WithEvents clbAssemblyPoint As CheckedListBox
    Friend WithEvents clbMonitoredZones As CheckedListBox
    Friend WithEvents CustomPanel1 As Ralvaria.Controls.CustomPanel
    Friend WithEvents CustomPanel2 As Ralvaria.Controls.CustomPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents CustomPanel3 As Ralvaria.Controls.CustomPanel
    Friend WithEvents CustomPanel4 As Ralvaria.Controls.CustomPanel
    Friend WithEvents lblMusterSiteName As System.Windows.Forms.Label
    Friend WithEvents CustomPanel5 As Ralvaria.Controls.CustomPanel
    Friend WithEvents PanelMusterMap As Panel
    Friend WithEvents CustomPanelMusterMap As Ralvaria.Controls.CustomPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents cboMusterMap As ComboBox
    Friend WithEvents btnClearMusterMap As Button
    Friend WithEvents txtMusterSiteName As TextBox
    Friend WithEvents Panel1 As Panel
End Class
