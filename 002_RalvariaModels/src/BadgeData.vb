Imports System.Runtime.Serialization

''' <summary>
''' invalid holds the name of the badge's invalid status ("" when valid). battery is -1 when the
''' badge reports none.
''' </summary>
<ParentTable("badges", "badge_no ASC", "badge_no")>
<DataContract()>
Public Class BadgeData
	Inherits BaseData
	''' <summary>
	''' Both ids are read with -1 as the fallback, the same value BaseData gives an unsaved record's
	''' id.
	''' </summary>
	<DataMember> Public user_id, badge_type_id As Integer
	<DataMember> Public badge_no, facility_code, pin, invalid As String
	<DataMember> Public pin_exempt As Boolean
	''' <summary>
	''' Nullable, so a badge may have no activation or expiration date at all, unlike the plain Date
	''' fields of EventData.
	''' </summary>
	<DataMember> Public activation_date, expiration_date As Nullable(Of Date)
	<DataMember> Public badge_field_data_1, badge_field_data_2, badge_field_data_3 As String
	''' <summary>
	''' Both fields are marked FieldNotSynchronized but still DataMembers, so they travel with the
	''' record; Fill reads them only when the row has the column.
	''' </summary>
	<FieldNotSynchronized> <DataMember> Public battery As Integer = -1
	<FieldNotSynchronized> <DataMember> Public badge_type_name As String

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Calls BaseData.Fill first, so id, external_id and deleted_at are set before the badge
	''' columns; every column up to badge_field_data_3 is read directly, and a row without one makes
	''' dr(...) throw.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		user_id = modSafeCasts.NullToInteger(dr("user_id"), -1)
		badge_type_id = modSafeCasts.NullToInteger(dr("badge_type_id"), -1)
		badge_no = modSafeCasts.NullToString(dr("badge_no"), "")
		facility_code = modSafeCasts.NullToString(dr("facility_code"), "")
		pin = modSafeCasts.NullToString(dr("pin"), "")
		invalid = modSafeCasts.NullToString(dr("invalid"), "")
		pin_exempt = modSafeCasts.NullToBoolean(dr("pin_exempt"))
		activation_date = modSafeCasts.NullableToDate(dr("activation_date"))
		expiration_date = modSafeCasts.NullableToDate(dr("expiration_date"))
		badge_field_data_1 = modSafeCasts.NullToString(dr("badge_field_data_1"), "")
		badge_field_data_2 = modSafeCasts.NullToString(dr("badge_field_data_2"), "")
		badge_field_data_3 = modSafeCasts.NullToString(dr("badge_field_data_3"), "")
		' Without a battery column, battery keeps its initializer -1, the same value an empty
		' column gives.
		If dr.Table.Columns.Contains("battery") Then battery = modSafeCasts.NullToInteger(dr("battery"), -1)
		' Without this column badge_type_name stays Nothing rather than "", so callers that
		' compare it to "" see a difference.
		If dr.Table.Columns.Contains("badge_type_name") Then badge_type_name = modSafeCasts.NullToString(dr("badge_type_name"), "")
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Badge"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Badges"
	End Function
End Class
