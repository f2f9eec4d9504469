Imports System.Runtime.Serialization

<ParentTable("timezones_users", "id ASC", "")>
<DataContract()>
Public Class TimezonesUserData
	Inherits BaseData
	''' <summary>
	''' Links a timezone to a user; both ids are read with -1 as their fallback.
	''' </summary>
	<DataMember> Public timezone_id, user_id As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base columns come first, then both ids, which dr must contain.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		timezone_id = modSafeCasts.NullToInteger(dr("timezone_id"), -1)
		user_id = modSafeCasts.NullToInteger(dr("user_id"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Timezone User"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Timezone Users"
	End Function
End Class
