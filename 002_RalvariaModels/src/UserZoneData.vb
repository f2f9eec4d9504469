' A record linking one user to one zone, stored in the users_zones table and filled from its row
' by Fill after the base columns.
Imports System.Runtime.Serialization

<ParentTable("users_zones", "id ASC", "")>
<DataContract()>
Public Class UserZoneData
	Inherits BaseData
	<DataMember> Public user_id, zone_id As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		' A null column reads as -1, the same value BaseData gives an unsaved id.
		user_id = modSafeCasts.NullToInteger(dr("user_id"), -1)
		zone_id = modSafeCasts.NullToInteger(dr("zone_id"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "User Zone"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "User Zones"
	End Function
End Class
