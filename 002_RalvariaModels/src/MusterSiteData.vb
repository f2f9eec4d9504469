Imports System.Runtime.Serialization

''' <summary>
''' The two lists come with the sites that GetMusterSites returns: the zones users muster to, in
''' the order the site prefers them, and the zones whose occupants must muster.
''' </summary>
<ParentTable("muster_sites", "name ASC", "name")>
<DataContract()>
Public Class MusterSiteData
	Inherits BaseData
	<DataMember> Public name, admin_emails As String
	<DataMember> Public map_id As Integer
	<DataMember> Public set_to_original_zone_on_finish As Boolean
	<FieldNotSynchronized> <DataMember> Public lMusterSitesMusterToZones As List(Of MusterSitesMusterToZonesData)
	<FieldNotSynchronized> <DataMember> Public lMusterSitesMonitoredZones As List(Of MusterSitesMonitoredZonesData)

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		admin_emails = modSafeCasts.NullToString(dr("admin_emails"), "")
		map_id = modSafeCasts.NullToInteger(dr("map_id"), -1)
		set_to_original_zone_on_finish = modSafeCasts.NullToBoolean(dr("set_to_original_zone_on_finish"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Muster Site"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Muster Sites"
	End Function
End Class
