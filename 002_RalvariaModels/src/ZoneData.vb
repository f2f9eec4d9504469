Imports System.Runtime.Serialization

''' <summary>
''' zone_occupancy is the number of users in the zone when the server sent it.
''' </summary>
<ParentTable("zones", "name ASC", "name")>
<DataContract()>
Public Class ZoneData
	Inherits BaseData
	<DataMember> Public name, description As String
	<DataMember> Public parent_zone_id As Integer
	<DataMember> Public is_muster_point, is_hazard_area, zone_outside As Boolean
	<FieldNotSynchronized> <DataMember> Public zone_occupancy As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base fields come first, then the zone columns. Every column except zone_occupancy must be
	''' present in the row.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		description = modSafeCasts.NullToString(dr("description"), "")
		parent_zone_id = modSafeCasts.NullToInteger(dr("parent_zone_id"), -1)
		is_muster_point = modSafeCasts.NullToBoolean(dr("is_muster_point"))
		is_hazard_area = modSafeCasts.NullToBoolean(dr("is_hazard_area"))
		zone_outside = modSafeCasts.NullToBoolean(dr("zone_outside"))
		' zone_occupancy is read only when the table has that column, because the DataRow indexer
		' throws on a missing name. Without the column the field keeps its current value, which is
		' 0 on a new object. With the column, -1 is passed as the fallback.
		If dr.Table.Columns.Contains("zone_occupancy") Then zone_occupancy = modSafeCasts.NullToInteger(dr("zone_occupancy"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Zone"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Zones"
	End Function
End Class
