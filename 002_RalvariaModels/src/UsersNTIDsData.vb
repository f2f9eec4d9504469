Imports System.Runtime.Serialization

<ParentTable("users_ntids", "id ASC", "ntid")>
<DataContract()>
Public Class UsersNTIDsData
	Inherits BaseData
	<DataMember> Public user_id, application_id As Integer
	<DataMember> Public ntid, sid As String

	Public Sub New()
	End Sub

	''' <summary>
	''' The row constructor fills the object through the override below, while the empty constructor
	''' leaves every field at its default.
	''' </summary>
	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base fields are read first. Every named column must exist in the row, because the DataRow
	''' indexer throws on an unknown column name.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		user_id = modSafeCasts.NullToInteger(dr("user_id"), -1)
		application_id = modSafeCasts.NullToInteger(dr("application_id"), -1)
		ntid = modSafeCasts.NullToString(dr("ntid"), "")
		sid = modSafeCasts.NullToString(dr("sid"), "")
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "User NTID"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "User NTIDs"
	End Function
End Class
