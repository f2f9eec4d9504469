Imports System.Runtime.Serialization

''' <summary>
''' Holds only a name beyond the base columns; ToString returns it and lists sort by it.
''' </summary>
<ParentTable("badge_printers", "name ASC", "name")>
<DataContract()>
Public Class BadgePrinterData
	Inherits BaseData
	<DataMember> Public name As String

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Badge Printer"
	End Function

	''' <summary>
	''' The base would build the same text by appending "s" to the singular name.
	''' </summary>
	Public Overrides Function GetPluralName() As String
		Return "Badge Printers"
	End Function
End Class
