Imports System.Runtime.Serialization

<ParentTable("musters", "id DESC", "name")>
<DataContract()>
Public Class MusterData
	Inherits BaseData
	''' <summary>
	''' Name and description of a muster, both read with an empty-string fallback.
	''' </summary>
	<DataMember> Public name, description As String

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base columns first, then name and description, both of which dr must contain or the indexer
	''' throws.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		description = modSafeCasts.NullToString(dr("description"), "")
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Muster"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Musters"
	End Function
End Class
