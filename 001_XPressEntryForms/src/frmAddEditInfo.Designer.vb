<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddEditInfo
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddEditInfo))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAddEditFilteredOn = New System.Windows.Forms.Label()
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.btnFilterExact = New System.Windows.Forms.Button()
        Me.btnAddEditSearchGo = New System.Windows.Forms.Button()
        Me.btnAddEditSearchClr = New System.Windows.Forms.Button()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtAddEditSearch = New System.Windows.Forms.TextBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lbHandhelds = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblRecordCountPrimary = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblData = New System.Windows.Forms.Label()
        Me.lbAllRecordsPaginated = New System.Windows.Forms.ListBox()
        Me.lblRecordCount = New System.Windows.Forms.Label()
        Me.tsPageNav = New System.Windows.Forms.ToolStrip()
        Me.ToolStripNavFirst = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripNavBack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripTextBoxCurrentRecord = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripNavLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripNavNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripNavLast = New System.Windows.Forms.ToolStripButton()
        Me.tcCrud = New System.Windows.Forms.TabControl()
        Me.ilsTabPages = New System.Windows.Forms.ImageList(Me.components)
        Me.txtRecordAlert = New System.Windows.Forms.TextBox()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnCopyResx = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete_Restore = New System.Windows.Forms.Button()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.lblHighlightCancel = New System.Windows.Forms.Label()
        Me.lblHighlightSave = New System.Windows.Forms.Label()
        Me.tabMusterSites = New System.Windows.Forms.TabPage()
        Me.pnl = New System.Windows.Forms.Panel()
        Me.ttToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tsPageNav.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tcCrud)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtRecordAlert)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlButtons)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TableLayoutPanel3)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.lblAddEditFilteredOn, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.pnlFilter, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.SplitContainer2, 0, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'lblAddEditFilteredOn
        '
        Me.lblAddEditFilteredOn.BackColor = System.Drawing.Color.Tomato
        resources.ApplyResources(Me.lblAddEditFilteredOn, "lblAddEditFilteredOn")
        Me.lblAddEditFilteredOn.ForeColor = System.Drawing.Color.Black
        Me.lblAddEditFilteredOn.Name = "lblAddEditFilteredOn"
        '
        'pnlFilter
        '
        Me.pnlFilter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFilter.Controls.Add(Me.btnFilterExact)
        Me.pnlFilter.Controls.Add(Me.btnAddEditSearchGo)
        Me.pnlFilter.Controls.Add(Me.btnAddEditSearchClr)
        Me.pnlFilter.Controls.Add(Me.Label51)
        Me.pnlFilter.Controls.Add(Me.txtAddEditSearch)
        resources.ApplyResources(Me.pnlFilter, "pnlFilter")
        Me.pnlFilter.Name = "pnlFilter"
        '
        'btnFilterExact
        '
        resources.ApplyResources(Me.btnFilterExact, "btnFilterExact")
        Me.btnFilterExact.BackColor = System.Drawing.Color.Transparent
        Me.btnFilterExact.Name = "btnFilterExact"
        Me.ttToolTip.SetToolTip(Me.btnFilterExact, resources.GetString("btnFilterExact.ToolTip"))
        Me.btnFilterExact.UseVisualStyleBackColor = False
        '
        'btnAddEditSearchGo
        '
        resources.ApplyResources(Me.btnAddEditSearchGo, "btnAddEditSearchGo")
        Me.btnAddEditSearchGo.BackColor = System.Drawing.Color.Transparent
        Me.btnAddEditSearchGo.Name = "btnAddEditSearchGo"
        Me.ttToolTip.SetToolTip(Me.btnAddEditSearchGo, resources.GetString("btnAddEditSearchGo.ToolTip"))
        Me.btnAddEditSearchGo.UseVisualStyleBackColor = False
        '
        'btnAddEditSearchClr
        '
        resources.ApplyResources(Me.btnAddEditSearchClr, "btnAddEditSearchClr")
        Me.btnAddEditSearchClr.BackColor = System.Drawing.Color.Transparent
        Me.btnAddEditSearchClr.Name = "btnAddEditSearchClr"
        Me.ttToolTip.SetToolTip(Me.btnAddEditSearchClr, resources.GetString("btnAddEditSearchClr.ToolTip"))
        Me.btnAddEditSearchClr.UseVisualStyleBackColor = False
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'txtAddEditSearch
        '
        resources.ApplyResources(Me.txtAddEditSearch, "txtAddEditSearch")
        Me.txtAddEditSearch.Name = "txtAddEditSearch"
        Me.txtAddEditSearch.Tag = "skip"
        '
        'SplitContainer2
        '
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.lbHandhelds)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblRecordCountPrimary)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel2)
        '
        'lbHandhelds
        '
        resources.ApplyResources(Me.lbHandhelds, "lbHandhelds")
        Me.lbHandhelds.FormattingEnabled = True
        Me.lbHandhelds.Name = "lbHandhelds"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblRecordCountPrimary
        '
        Me.lblRecordCountPrimary.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRecordCountPrimary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblRecordCountPrimary, "lblRecordCountPrimary")
        Me.lblRecordCountPrimary.Name = "lblRecordCountPrimary"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.lblData, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lbAllRecordsPaginated, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblRecordCount, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tsPageNav, 0, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'lblData
        '
        resources.ApplyResources(Me.lblData, "lblData")
        Me.lblData.Name = "lblData"
        '
        'lbAllRecordsPaginated
        '
        resources.ApplyResources(Me.lbAllRecordsPaginated, "lbAllRecordsPaginated")
        Me.lbAllRecordsPaginated.FormattingEnabled = True
        Me.lbAllRecordsPaginated.Name = "lbAllRecordsPaginated"
        '
        'lblRecordCount
        '
        Me.lblRecordCount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRecordCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblRecordCount, "lblRecordCount")
        Me.lblRecordCount.Name = "lblRecordCount"
        '
        'tsPageNav
        '
        resources.ApplyResources(Me.tsPageNav, "tsPageNav")
        Me.tsPageNav.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsPageNav.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripNavFirst, Me.ToolStripNavBack, Me.ToolStripTextBoxCurrentRecord, Me.ToolStripNavLabel, Me.ToolStripNavNext, Me.ToolStripNavLast})
        Me.tsPageNav.Name = "tsPageNav"
        '
        'ToolStripNavFirst
        '
        Me.ToolStripNavFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripNavFirst, "ToolStripNavFirst")
        Me.ToolStripNavFirst.Name = "ToolStripNavFirst"
        '
        'ToolStripNavBack
        '
        Me.ToolStripNavBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripNavBack, "ToolStripNavBack")
        Me.ToolStripNavBack.Name = "ToolStripNavBack"
        '
        'ToolStripTextBoxCurrentRecord
        '
        resources.ApplyResources(Me.ToolStripTextBoxCurrentRecord, "ToolStripTextBoxCurrentRecord")
        Me.ToolStripTextBoxCurrentRecord.Name = "ToolStripTextBoxCurrentRecord"
        '
        'ToolStripNavLabel
        '
        Me.ToolStripNavLabel.Name = "ToolStripNavLabel"
        resources.ApplyResources(Me.ToolStripNavLabel, "ToolStripNavLabel")
        '
        'ToolStripNavNext
        '
        Me.ToolStripNavNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripNavNext, "ToolStripNavNext")
        Me.ToolStripNavNext.Name = "ToolStripNavNext"
        '
        'ToolStripNavLast
        '
        Me.ToolStripNavLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripNavLast, "ToolStripNavLast")
        Me.ToolStripNavLast.Name = "ToolStripNavLast"
        '
        'tcCrud
        '
        resources.ApplyResources(Me.tcCrud, "tcCrud")
        Me.tcCrud.ImageList = Me.ilsTabPages
        Me.tcCrud.Name = "tcCrud"
        Me.tcCrud.SelectedIndex = 0
        '
        'ilsTabPages
        '
        Me.ilsTabPages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ilsTabPages, "ilsTabPages")
        Me.ilsTabPages.TransparentColor = System.Drawing.Color.Transparent
        '
        'txtRecordAlert
        '
        Me.txtRecordAlert.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtRecordAlert.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtRecordAlert, "txtRecordAlert")
        Me.txtRecordAlert.ForeColor = System.Drawing.Color.Crimson
        Me.txtRecordAlert.Name = "txtRecordAlert"
        Me.txtRecordAlert.ReadOnly = True
        Me.txtRecordAlert.TabStop = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnCopyResx)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Controls.Add(Me.btnDelete_Restore)
        Me.pnlButtons.Controls.Add(Me.btnAddNew)
        Me.pnlButtons.Controls.Add(Me.lblHighlightCancel)
        Me.pnlButtons.Controls.Add(Me.lblHighlightSave)
        resources.ApplyResources(Me.pnlButtons, "pnlButtons")
        Me.pnlButtons.Name = "pnlButtons"
        '
        'btnCopyResx
        '
        resources.ApplyResources(Me.btnCopyResx, "btnCopyResx")
        Me.btnCopyResx.Name = "btnCopyResx"
        Me.btnCopyResx.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDelete_Restore
        '
        resources.ApplyResources(Me.btnDelete_Restore, "btnDelete_Restore")
        Me.btnDelete_Restore.Name = "btnDelete_Restore"
        Me.btnDelete_Restore.Tag = "DELETE"
        Me.btnDelete_Restore.UseVisualStyleBackColor = True
        '
        'btnAddNew
        '
        resources.ApplyResources(Me.btnAddNew, "btnAddNew")
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'lblHighlightCancel
        '
        resources.ApplyResources(Me.lblHighlightCancel, "lblHighlightCancel")
        Me.lblHighlightCancel.BackColor = System.Drawing.Color.Tomato
        Me.lblHighlightCancel.Name = "lblHighlightCancel"
        '
        'lblHighlightSave
        '
        resources.ApplyResources(Me.lblHighlightSave, "lblHighlightSave")
        Me.lblHighlightSave.BackColor = System.Drawing.Color.LimeGreen
        Me.lblHighlightSave.Name = "lblHighlightSave"
        '
        'tabMusterSites
        '
        resources.ApplyResources(Me.tabMusterSites, "tabMusterSites")
        Me.tabMusterSites.Name = "tabMusterSites"
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.SystemColors.Control
        Me.pnl.Controls.Add(Me.SplitContainer1)
        resources.ApplyResources(Me.pnl, "pnl")
        Me.pnl.Name = "pnl"
        '
        'frmAddEditInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnl)
        Me.Name = "frmAddEditInfo"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.tsPageNav.ResumeLayout(False)
        Me.tsPageNav.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSave As Button
    Public WithEvents btnDelete_Restore As Button
    Public WithEvents btnAddNew As Button
    Public WithEvents tcCrud As TabControl
    Friend WithEvents Panel2 As Panel
    Friend WithEvents pnlButtons As Panel
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents lbHandhelds As ListBox
    Friend WithEvents lblRecordCountPrimary As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lbAllRecordsPaginated As ListBox
    Friend WithEvents lblData As Label
    Friend WithEvents lblRecordCount As Label
    Friend WithEvents lblHighlightSave As Label
    Friend WithEvents lblHighlightCancel As Label
    Friend WithEvents tabMusterSites As TabPage
    Friend WithEvents pnlFilter As Panel
    Friend WithEvents btnFilterExact As Button
    Friend WithEvents btnAddEditSearchGo As Button
    Friend WithEvents btnAddEditSearchClr As Button
    Friend WithEvents Label51 As Label
    Friend WithEvents txtAddEditSearch As TextBox
    Friend WithEvents lblAddEditFilteredOn As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents txtRecordAlert As TextBox
    Friend WithEvents tsPageNav As ToolStrip
    Friend WithEvents ToolStripNavFirst As ToolStripButton
    Friend WithEvents ToolStripNavBack As ToolStripButton
    Friend WithEvents ToolStripTextBoxCurrentRecord As ToolStripTextBox
    Friend WithEvents ToolStripNavLabel As ToolStripLabel
    Friend WithEvents ToolStripNavNext As ToolStripButton
    Friend WithEvents ToolStripNavLast As ToolStripButton
    Friend WithEvents btnCopyResx As Button
    Friend WithEvents ttToolTip As ToolTip
    Friend WithEvents ilsTabPages As ImageList
    Public WithEvents pnl As Panel
End Class
