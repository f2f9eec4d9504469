Imports System.Runtime.Serialization

''' <summary>
''' One scan or move of a user, as BadgeActivityData, MusterActivityData and ReaderActivityData
''' keep it, each in its own table; timestamp is UTC. The names are those at the time of the scan.
''' </summary>
<DataContract()>
Public Class ActivityData
	Inherits BaseData
	<DataMember> Public user_id, reader_id, door_id, zone_start_id, zone_end_id As Integer
	<DataMember> Public user_name, badge_no, reader_name, door_name, zone_start_name, zone_end_name, notes As String
	<DataMember> Public timestamp As Date
	<DataMember> Public entry_granted As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		user_id = modSafeCasts.NullToInteger(dr("user_id"), -1)
		reader_id = modSafeCasts.NullToInteger(dr("reader_id"), -1)
		door_id = modSafeCasts.NullToInteger(dr("door_id"), -1)
		zone_start_id = modSafeCasts.NullToInteger(dr("zone_start_id"), -1)
		zone_end_id = modSafeCasts.NullToInteger(dr("zone_end_id"), -1)
		user_name = modSafeCasts.NullToString(dr("user_name"), "")
		badge_no = modSafeCasts.NullToString(dr("badge_no"), "")
		reader_name = modSafeCasts.NullToString(dr("reader_name"), "")
		door_name = modSafeCasts.NullToString(dr("door_name"), "")
		zone_start_name = modSafeCasts.NullToString(dr("zone_start_name"), "")
		zone_end_name = modSafeCasts.NullToString(dr("zone_end_name"), "")
		notes = modSafeCasts.NullToString(dr("notes"), "")
		timestamp = modSafeCasts.NullToDate(dr("timestamp"))
		entry_granted = modSafeCasts.NullToBoolean(dr("entry_granted"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Activity"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Activities"
	End Function
End Class
