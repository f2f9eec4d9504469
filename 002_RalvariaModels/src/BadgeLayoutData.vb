Imports System.Runtime.Serialization

''' <summary>
''' Stored in badge_layouts ordered by name; ToString returns name.
''' </summary>
<ParentTable("badge_layouts", "name ASC", "name")>
<DataContract()>
Public Class BadgeLayoutData
	Inherits BaseData
	''' <summary>
	''' All three are read with "" as the fallback; badge_data and query_string are kept as plain
	''' text here, with no parsing in this class.
	''' </summary>
	<DataMember> Public name, badge_data, query_string As String

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		badge_data = modSafeCasts.NullToString(dr("badge_data"), "")
		query_string = modSafeCasts.NullToString(dr("query_string"), "")
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Badge Layout"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Badge Layouts"
	End Function
End Class
