Imports System.Runtime.Serialization

''' <summary>
''' A user accounted for at a muster site. user is the whole user record, sent along with it.
''' </summary>
<ParentTable("muster_activities", "timestamp DESC", "user_name")>
<DataContract()>
Public Class MusterActivityData
	Inherits ActivityData
	<DataMember> Public badge_id, muster_site_id As Integer
	<FieldNotSynchronized> <DataMember> Public user As UserData

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		badge_id = modSafeCasts.NullToInteger(dr("badge_id"), -1)
		muster_site_id = modSafeCasts.NullToInteger(dr("muster_site_id"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Muster Activity"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Muster Activities"
	End Function
End Class
