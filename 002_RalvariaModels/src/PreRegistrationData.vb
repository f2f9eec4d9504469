' Copies one row of the pre_registration table into a serializable object. The DataRow constructor
' runs Fill, which reads the base columns first and then each column here. A NULL text cell
' becomes an empty string and a NULL integer becomes -1. ToString joins the two visitor name
' fields as "last, first".
Imports System.Runtime.Serialization

<ParentTable("pre_registration", "id ASC", "name")>
<DataContract()>
Public Class PreRegistrationData
	Inherits BaseData
	<DataMember> Public sponsor_name As String
	<DataMember> Public sponsor_id As Integer
	<DataMember> Public visitor_first_name As String
	<DataMember> Public visitor_last_name As String
	<DataMember> Public visitor_email As String
	<DataMember> Public arrival_date As Date
	<DataMember> Public number_of_days As Integer
    <DataMember> Public image As Byte()
    <DataMember> Public result As Integer

	Public Sub New()
	End Sub

	Public Sub New(dr As DataRow)
		Fill(dr)
	End Sub

	Overloads Overrides Sub Fill(dr As DataRow)
		MyBase.Fill(dr)
		sponsor_name = modSafeCasts.NullToString(dr("sponsor_name"), "")
		' -1 is the NULL marker for all three integer fields (sponsor_id, number_of_days and
		' result), so callers must treat -1 as "no value" and not as a real count or id.
		sponsor_id = modSafeCasts.NullToInteger(dr("sponsor_id"), -1)
		visitor_first_name = modSafeCasts.NullToString(dr("visitor_first_name"), "")
		visitor_last_name = modSafeCasts.NullToString(dr("visitor_last_name"), "")
		visitor_email = modSafeCasts.NullToString(dr("visitor_email"), "")
		arrival_date = modSafeCasts.NullToDate(dr("arrival_date"))
		number_of_days = modSafeCasts.NullToInteger(dr("number_of_days"), -1)
		result = modSafeCasts.NullToInteger(dr("result"), -1)
		' A NULL image cell cannot be assigned to Byte(). The exception is caught and image is
		' left as Nothing.
		image = Nothing
		If dr("image") IsNot Nothing Then
			Try
				image = dr("image")
			Catch ex As Exception

			End Try
		End If
	End Sub

	''' <summary>
	''' Both names go through NullToString again, so an object built with the empty constructor
	''' still gives a string. For example, last name "B" and first name "A" give "B, A", and two
	''' empty names give ", ".
	''' </summary>
	Overrides Function ToString() As String
		Return modSafeCasts.NullToString(visitor_last_name, "") & ", " & modSafeCasts.NullToString(visitor_first_name, "")
	End Function

	Overrides Function GetSingularName() As String
		Return "User Preregistration"
	End Function
	Overrides Function GetPluralName() As String
		Return "User Preregistrations"
	End Function

End Class
