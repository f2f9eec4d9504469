' Reads one reader_activities row into an ActivityData subtype that adds login and logout times.
' Fill does not call the base Fill. It sets the inherited id, reader_id, user_id and door_id
' itself, using -1 for NULL, and then sets the two optional times.
Imports System.Runtime.Serialization

<ParentTable("reader_activities", "timestamp DESC", "name")>
<DataContract()>
Public Class ReaderActivityData
	Inherits ActivityData
	<DataMember> Public logged_in_at As Nullable(Of Date)
    <DataMember> Public logged_out_at As Nullable(Of Date)

	Public Sub New()
	End Sub

	Public Sub New(ByVal drAct As DataRow)
		Fill(drAct)
	End Sub

	Public Overloads Overrides Sub Fill(drAct As DataRow)
		id = modSafeCasts.NullToInt(drAct("id"), -1)
		reader_id = modSafeCasts.NullToInt(drAct("reader_id"), -1)
		user_id = modSafeCasts.NullToInt(drAct("user_id"), -1)
		door_id = modSafeCasts.NullToInt(drAct("door_id"), -1)
		' Each time is assigned only when the cell holds a value, so a NULL leaves the field as
		' Nothing rather than a default date. On a reused object, a NULL leaves the earlier row's
		' time in place.
		If drAct("logged_in_at") IsNot DBNull.Value AndAlso drAct("logged_in_at") IsNot Nothing Then logged_in_at = modSafeCasts.NullToDate(drAct("logged_in_at"))
		If drAct("logged_out_at") IsNot DBNull.Value AndAlso drAct("logged_out_at") IsNot Nothing Then logged_out_at = modSafeCasts.NullToDate(drAct("logged_out_at"))
	End Sub

	Overrides Function GetSingularName() As String
		Return "Reader Activity"
	End Function

	Overrides Function GetPluralName() As String
		Return "Reader Activities"
	End Function

End Class
