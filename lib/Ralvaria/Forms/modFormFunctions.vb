Imports System.IO

Namespace Forms
	''' <summary>
	''' Small helpers the pages share for focus, status messages and grid export.
	''' </summary>
	Public Module modFormFunctions
		''' <summary>
		''' Focuses txt with its text selected, so typing replaces it.
		''' </summary>
		Public Sub SetFocusToTextBox(ByVal txt As TextBox)
			txt.Focus()
			txt.SelectAll()
		End Sub

		Public Sub SetFocusToComboBox(ByVal cbo As ComboBox)
			cbo.Focus()
			If cbo.DropDownStyle <> ComboBoxStyle.DropDownList Then cbo.SelectAll()
		End Sub

		''' <summary>
		''' Shows sMsg in ctl on the colour clr for iMilliseconds (the window keeps answering), then
		''' gives ctl its colour back; the text stays for the caller to set.
		''' </summary>
		Public Sub FlashResult(ByVal sMsg As String, ByVal ctl As Control, ByVal clr As Color, ByVal iMilliseconds As Integer)
			Dim clrOld As Color = ctl.BackColor
			ctl.Text = sMsg
			ctl.BackColor = clr
			ctl.Refresh()
			Dim sw As Stopwatch = Stopwatch.StartNew()
			While sw.ElapsedMilliseconds < iMilliseconds
				Application.DoEvents()
				Threading.Thread.Sleep(20)
			End While
			ctl.BackColor = clrOld
		End Sub

		''' <summary>
		''' Writes the visible columns of dgv (header line, then one line a row) to sFileName as CSV.
		''' </summary>
		Public Sub ExportGridDataToCSV(ByVal sFileName As String, ByVal dgv As DataGridView)
			Dim lstCols As List(Of DataGridViewColumn) = dgv.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
			Dim sb As New Text.StringBuilder
			sb.AppendLine(String.Join(",", lstCols.Select(Function(c) CsvField(c.HeaderText))))
			For Each row As DataGridViewRow In dgv.Rows
				If Not row.IsNewRow Then sb.AppendLine(String.Join(",", lstCols.Select(Function(c) CsvField(row.Cells(c.Index).Value))))
			Next
			File.WriteAllText(sFileName, sb.ToString())
		End Sub

		Private Function CsvField(ByVal oValue As Object) As String
			Dim s As String = If(oValue Is Nothing OrElse oValue Is DBNull.Value, "", oValue.ToString())
			Return If(s.IndexOfAny({","c, """"c, vbCr(0), vbLf(0)}) >= 0, """" & s.Replace("""", """""") & """", s)
		End Function
	End Module
End Namespace
