Imports System.Runtime.Serialization

''' <summary>
''' Links a muster site to a reader. Unlike the two zone link types, MusterSiteData carries no list
''' of these rows.
''' </summary>
<ParentTable("muster_sites_readers", "id ASC", "")>
<DataContract()>
Public Class MusterSitesReaderData
	Inherits BaseData
	<DataMember> Public muster_site_id, reader_id As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base columns first, then the two ids with -1 as fallback; both columns are required in dr.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		muster_site_id = modSafeCasts.NullToInteger(dr("muster_site_id"), -1)
		reader_id = modSafeCasts.NullToInteger(dr("reader_id"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Muster Site Reader"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Muster Site Readers"
	End Function
End Class
