Imports System.Runtime.Serialization

''' <summary>
''' The last sync a reader reported. A saved status has the id of its reader.
''' </summary>
<ParentTable("reader_statuses", "id ASC", "")>
<DataContract()>
Public Class ReaderStatusData
	Inherits BaseData
	''' <summary>
	''' A plain Date, so it always holds some value; ReaderData exposes it as its own
	''' last_synced_at.
	''' </summary>
	<DataMember> Public last_synced_at As Date
	<DataMember> Public last_ip_address, last_sync_version As String
	''' <summary>
	''' battery_level is given -1 as its fallback when read, so a stored status may carry that
	''' value.
	''' </summary>
	<DataMember> Public battery_level As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base columns first, then the four status columns, all of which dr must hold.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		last_synced_at = modSafeCasts.NullToDate(dr("last_synced_at"))
		last_ip_address = modSafeCasts.NullToString(dr("last_ip_address"), "")
		last_sync_version = modSafeCasts.NullToString(dr("last_sync_version"), "")
		battery_level = modSafeCasts.NullToInteger(dr("battery_level"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Reader Status"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Reader Statuses"
	End Function
End Class
