Imports System.Runtime.Serialization

''' <summary>
''' An event that readers in events mode take attendance for, from start_date to end_date.
''' </summary>
<ParentTable("events", "start_date DESC", "name")>
<DataContract()>
Public Class EventData
	Inherits BaseData
	''' <summary>
	''' ParentTable puts the latest start_date first, and ToString returns name.
	''' </summary>
	<DataMember> Public name, description As String
	''' <summary>
	''' Plain Date, not Nullable like BadgeData's dates, so both ends always hold some value after
	''' Fill.
	''' </summary>
	<DataMember> Public start_date, end_date As Date

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		description = modSafeCasts.NullToString(dr("description"), "")
		start_date = modSafeCasts.NullToDate(dr("start_date"))
		end_date = modSafeCasts.NullToDate(dr("end_date"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Event"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Events"
	End Function
End Class
