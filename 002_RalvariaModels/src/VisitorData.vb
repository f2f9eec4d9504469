Imports System.Runtime.Serialization

''' <summary>
''' A visitor checked in with a temporary badge: a user record (is_visitor, host_id the user
''' visited), so its id is a user id.
''' </summary>
<ParentTable("users", "last_name ASC", "last_name")>
<DataContract()>
Public Class VisitorData
	Inherits UserData

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Visitor"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Visitors"
	End Function
End Class
