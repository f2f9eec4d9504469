''' <summary>
''' Helpers of the XPressEntry client.
''' </summary>
Public Module modXPressEntry
	''' <summary>
	''' A badge data field as the settings define it (BDFWithType1 to 3): its name, then optionally
	''' "|" and its UDF_TYPE, as in "Department|0".
	''' </summary>
	Public Class UDFWithType
		''' <summary>The field's name, shown as its column header.</summary>
		Public sName As String

		Public Sub New(ByVal sDefinition As String)
			sName = If(sDefinition, "")
			Dim iBar As Integer = sName.LastIndexOf("|"c)
			If iBar >= 0 Then sName = sName.Substring(0, iBar)
		End Sub
	End Class
End Module
