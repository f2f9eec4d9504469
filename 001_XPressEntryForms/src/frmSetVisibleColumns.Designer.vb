<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSetVisibleColumns
    Inherits Ralvaria.Forms.frmRTLBase

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    ' Layout: the column list fills the dialog above a bottom strip with OK and Cancel.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.clbColumns = New CheckedListBox()
        Me.pnlButtons = New FlowLayoutPanel()
        Me.btnCancel = New Button()
        Me.btnOK = New Button()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        Me.clbColumns.CheckOnClick = True
        Me.clbColumns.Dock = DockStyle.Fill
        Me.clbColumns.IntegralHeight = False
        Me.clbColumns.Name = "clbColumns"
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Dock = DockStyle.Bottom
        Me.pnlButtons.FlowDirection = FlowDirection.RightToLeft
        Me.pnlButtons.Height = 36
        Me.pnlButtons.Name = "pnlButtons"
        Me.btnCancel.DialogResult = DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Cancel"
        Me.btnOK.DialogResult = DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "OK"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New Size(260, 320)
        Me.Controls.Add(Me.clbColumns)
        Me.Controls.Add(Me.pnlButtons)
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.Name = "frmSetVisibleColumns"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Visible Columns"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents clbColumns As CheckedListBox
    Friend WithEvents pnlButtons As FlowLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
