Imports System.Runtime.Serialization

''' <summary>
''' The zone and reader names are filled in by the zones page for its grid; they are not saved.
''' </summary>
<ParentTable("doors", "name ASC", "name")>
<DataContract()>
Public Class DoorData
	Inherits BaseData
	''' <summary>
	''' Each is read with "" as the fallback; gps_location is kept as text, and gps_radius below is
	''' an integer beside it.
	''' </summary>
	<DataMember> Public name, external_data_2, gps_location As String
	''' <summary>
	''' Seven integers, each read with -1 as the fallback, so an empty zone, printer, badge or
	''' external reader column reads as -1, like an unsaved id.
	''' </summary>
	<DataMember> Public zone_1_id, zone_2_id, printer_id, badge_id, external_entry_reader_id, external_exit_reader_id, gps_radius As Integer
	''' <summary>
	''' Without DataMember the DataContract serializer skips these four; Fill never reads them, so a
	''' freshly filled door has them as Nothing.
	''' </summary>
	Public zone_start_name, zone_end_name, external_entry_reader_name, external_exit_reader_name As String

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Reads every saved door column directly after BaseData.Fill; the four name fields are left
	''' untouched.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		external_data_2 = modSafeCasts.NullToString(dr("external_data_2"), "")
		gps_location = modSafeCasts.NullToString(dr("gps_location"), "")
		zone_1_id = modSafeCasts.NullToInteger(dr("zone_1_id"), -1)
		zone_2_id = modSafeCasts.NullToInteger(dr("zone_2_id"), -1)
		printer_id = modSafeCasts.NullToInteger(dr("printer_id"), -1)
		badge_id = modSafeCasts.NullToInteger(dr("badge_id"), -1)
		external_entry_reader_id = modSafeCasts.NullToInteger(dr("external_entry_reader_id"), -1)
		external_exit_reader_id = modSafeCasts.NullToInteger(dr("external_exit_reader_id"), -1)
		gps_radius = modSafeCasts.NullToInteger(dr("gps_radius"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Door"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Doors"
	End Function
End Class
