Imports Ralvaria.Forms

''' <summary>
''' Lets the operator pick which columns of a grid are shown: one check box per column.
''' </summary>
Public Class frmSetVisibleColumns
    Inherits frmRTLBase

    ''' <summary>
    ''' Shows the columns of dgv, checked when visible. On OK lstHiddenCols holds the indexes of the
    ''' columns left unchecked, which the caller stores and hides; the grid itself is not changed.
    ''' </summary>
    Public Shared Function ShowSetVisibleColumns(ByVal dgv As DataGridView, ByRef lstHiddenCols As List(Of Integer)) As DialogResult
        Using frm As New frmSetVisibleColumns
            For Each col As DataGridViewColumn In dgv.Columns
                frm.clbColumns.Items.Add(If(String.IsNullOrEmpty(col.HeaderText), col.Name, col.HeaderText), col.Visible)
            Next
            Dim dr As DialogResult = frm.ShowDialog()
            If dr = DialogResult.OK Then
                If lstHiddenCols Is Nothing Then lstHiddenCols = New List(Of Integer)
                lstHiddenCols.Clear()
                For i As Integer = 0 To frm.clbColumns.Items.Count - 1
                    If Not frm.clbColumns.GetItemChecked(i) Then lstHiddenCols.Add(i)
                Next
            End If
            Return dr
        End Using
    End Function

    Public Sub New()
        InitializeComponent()
        Text = GetLocalizedResource("frmSetVisibleColumns_Visible_Columns")
        btnOK.Text = GetLocalizedResource("frmSetVisibleColumns_OK")
        btnCancel.Text = GetLocalizedResource("frmSetVisibleColumns_Cancel")
        ApplyRTL()
    End Sub
End Class
