Imports System.Runtime.Serialization

''' <summary>
''' Where a user is: id is the user's id, the timestamps are UTC and empty while unknown. A user's
''' user_occupancy is this record, and each zone change the server reports is one.
''' </summary>
<ParentTable("users_last_zones", "id ASC", "current_zone")>
<DataContract()>
Public Class UserLastZoneData
	Inherits BaseData
	<DataMember> Public current_zone_id As Integer = -1
	<DataMember> Public last_seen_reader_id As Integer = -1
	<DataMember> Public current_zone_timestamp, last_seen_timestamp As Nullable(Of Date)
	<DataMember> Public external_data As String
	<FieldNotSynchronized> <DataMember> Public current_zone, last_seen_reader_name As String
	''' <summary>
	''' Set on a change that must not move the user's zone time (a last-seen update only).
	''' </summary>
	<FieldNotSynchronized> <DataMember> Public ignore_occupancy_update As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' The place a granted scan moves its user to: the scan's end zone, seen at its reader.
	''' </summary>
	Public Sub New(ByVal a As ActivityData)
		id = a.user_id
		current_zone_id = a.zone_end_id
		current_zone = a.zone_end_name
		current_zone_timestamp = a.timestamp
		last_seen_timestamp = a.timestamp
		last_seen_reader_id = a.reader_id
		last_seen_reader_name = a.reader_name
		external_data = a.badge_no
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		current_zone_id = modSafeCasts.NullToInteger(dr("current_zone_id"), -1)
		last_seen_reader_id = modSafeCasts.NullToInteger(dr("last_seen_reader_id"), -1)
		current_zone_timestamp = modSafeCasts.NullableToDate(dr("current_zone_timestamp"))
		last_seen_timestamp = modSafeCasts.NullableToDate(dr("last_seen_timestamp"))
		external_data = modSafeCasts.NullToString(dr("external_data"), "")
		If dr.Table.Columns.Contains("current_zone") Then current_zone = modSafeCasts.NullToString(dr("current_zone"), "")
		If dr.Table.Columns.Contains("last_seen_reader_name") Then last_seen_reader_name = modSafeCasts.NullToString(dr("last_seen_reader_name"), "")
	End Sub

	Public Function GetCurrentZoneTimestampAsLocalTime(ByVal sFormat As String) As String
		Return AsLocalTime(current_zone_timestamp, sFormat)
	End Function

	Public Function GetLastSeenTimestampAsLocalTime(ByVal sFormat As String) As String
		Return AsLocalTime(last_seen_timestamp, sFormat)
	End Function

	''' <summary>
	''' A UTC time shown in local time, or "" when there is none.
	''' </summary>
	Friend Shared Function AsLocalTime(ByVal dUtc As Nullable(Of Date), ByVal sFormat As String) As String
		If Not dUtc.HasValue Then Return ""
		Return dUtc.Value.ToLocalTime.ToString(sFormat)
	End Function

	Public Overrides Function GetSingularName() As String
		Return "User Last Zone"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "User Last Zones"
	End Function
End Class
