Namespace Utilities
	''' <summary>
	''' The Wiegand badge formats a badge type can name. A list of formats is text with one format
	''' a line, its name first and its fields after commas; blank lines and ; comments are skipped.
	''' </summary>
	Public Module modWiegandFormats
		Public Class WIEGAND_FORMAT
			Public Format_Name As String
		End Class

		''' <summary>
		''' The formats read last; Nothing until ReadWiegandFormats runs.
		''' </summary>
		Public g_aWF As WIEGAND_FORMAT()

		''' <summary>
		''' Reads sFormats (the WiegandFormatData setting) into g_aWF. When the setting is empty the
		''' formats come from WF.INI beside the program, and sWFFile tells that file.
		''' </summary>
		Public Sub ReadWiegandFormats(ByVal sFormats As String, ByRef sWFFile As String)
			If String.IsNullOrWhiteSpace(sFormats) Then
				sWFFile = GetApplicationExecutablePath() & "WF.INI"
				sFormats = GetFileContents(sWFFile, "")
			End If
			Dim lst As New List(Of WIEGAND_FORMAT)
			For Each sLine As String In sFormats.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
				Dim sName As String = sLine.Split(","c)(0).Trim()
				If sName <> "" AndAlso Not sName.StartsWith(";") Then lst.Add(New WIEGAND_FORMAT With {.Format_Name = sName})
			Next
			g_aWF = lst.ToArray()
		End Sub
	End Module
End Namespace
