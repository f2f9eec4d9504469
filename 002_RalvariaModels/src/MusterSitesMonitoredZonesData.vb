Imports System.Runtime.Serialization

''' <summary>
''' One row per zone a muster site watches; MusterSiteData.lMusterSitesMonitoredZones carries a
''' site's rows of this type.
''' </summary>
<ParentTable("muster_sites_monitored_zones", "id ASC", "")>
<DataContract()>
Public Class MusterSitesMonitoredZonesData
	Inherits BaseData
	<DataMember> Public muster_site_id, zone_id As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Reads both ids after the base columns, with -1 as the fallback for each; both columns are
	''' required in dr.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		muster_site_id = modSafeCasts.NullToInteger(dr("muster_site_id"), -1)
		zone_id = modSafeCasts.NullToInteger(dr("zone_id"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Muster Site Monitored Zone"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Muster Site Monitored Zones"
	End Function
End Class
