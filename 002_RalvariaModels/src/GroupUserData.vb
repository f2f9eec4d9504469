Imports System.Runtime.Serialization

<ParentTable("groups_users", "id ASC", "")>
<DataContract()>
Public Class GroupUserData
	Inherits BaseData
	''' <summary>
	''' A plain group-to-user link with no timezone_id, unlike the group's holiday, reader and zone
	''' links.
	''' </summary>
	<DataMember> Public group_id, user_id As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Reads the base columns, then both ids, with -1 passed as the fallback for each; dr must hold
	''' both columns.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		group_id = modSafeCasts.NullToInteger(dr("group_id"), -1)
		user_id = modSafeCasts.NullToInteger(dr("user_id"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Group User"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Group Users"
	End Function
End Class
