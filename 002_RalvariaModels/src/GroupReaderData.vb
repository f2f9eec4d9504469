Imports System.Runtime.Serialization

<ParentTable("groups_readers", "id ASC", "")>
<DataContract()>
Public Class GroupReaderData
	Inherits BaseData
	''' <summary>
	''' Ids of the linked group and reader and the pairing's timezone_id, each read with -1 as its
	''' fallback.
	''' </summary>
	<DataMember> Public group_id, reader_id, timezone_id As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' MyBase.Fill comes first. The three columns are then required, since indexing a DataRow by a
	''' name it lacks throws.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		group_id = modSafeCasts.NullToInteger(dr("group_id"), -1)
		reader_id = modSafeCasts.NullToInteger(dr("reader_id"), -1)
		timezone_id = modSafeCasts.NullToInteger(dr("timezone_id"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Group Reader"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Group Readers"
	End Function
End Class
