Imports System.Runtime.Serialization

''' <summary>
''' other_settings is the reader type's own settings, a serialized table kept as Base64 text.
''' </summary>
<ParentTable("rfid_readers", "name ASC", "name")>
<DataContract()>
Public Class RFIDReaderData
	Inherits BaseData
	<DataMember> Public name, ip_address, other_settings As String
	''' <summary>
	''' Every integer here is given -1 as its fallback in Fill. Code that reads port,
	''' connection_mode or the two _ms values should allow for that value.
	''' </summary>
	<DataMember> Public port, connection_mode, rfid_reader_type_id, tag_collection_interval_ms, wait_to_send_alert_ms As Integer
	''' <summary>
	''' The three flags are read through NullToBoolean, which is passed no explicit fallback here.
	''' </summary>
	<DataMember> Public only_known_badges, single_tag_mode, enabled As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base columns first, then all eleven reader columns. Each must exist in dr, since a missing
	''' name makes the DataRow indexer throw.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		ip_address = modSafeCasts.NullToString(dr("ip_address"), "")
		other_settings = modSafeCasts.NullToString(dr("other_settings"), "")
		port = modSafeCasts.NullToInteger(dr("port"), -1)
		connection_mode = modSafeCasts.NullToInteger(dr("connection_mode"), -1)
		rfid_reader_type_id = modSafeCasts.NullToInteger(dr("rfid_reader_type_id"), -1)
		tag_collection_interval_ms = modSafeCasts.NullToInteger(dr("tag_collection_interval_ms"), -1)
		wait_to_send_alert_ms = modSafeCasts.NullToInteger(dr("wait_to_send_alert_ms"), -1)
		only_known_badges = modSafeCasts.NullToBoolean(dr("only_known_badges"))
		single_tag_mode = modSafeCasts.NullToBoolean(dr("single_tag_mode"))
		enabled = modSafeCasts.NullToBoolean(dr("enabled"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "RFID Reader"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "RFID Readers"
	End Function
End Class
