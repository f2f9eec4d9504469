Imports System.Runtime.Serialization

''' <summary>
''' start_time and end_time count only by their time of day.
''' </summary>
<ParentTable("timezone_intervals", "start_time ASC", "")>
<DataContract()>
Public Class TimezoneIntervalData
	Inherits BaseData
	''' <summary>
	''' Id of the parent TimezoneData, read with -1 as its fallback.
	''' </summary>
	<DataMember> Public timezone_id As Integer
	<DataMember> Public start_time, end_time As Date
	''' <summary>
	''' One flag per weekday, so a single interval row can cover any set of days. For example,
	''' monday to friday True with saturday and sunday False gives a weekdays-only interval.
	''' </summary>
	<DataMember> Public monday, tuesday, wednesday, thursday, friday, saturday, sunday As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base columns first, then ten columns: the timezone id, the two times and the seven day
	''' flags, all required in dr.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		timezone_id = modSafeCasts.NullToInteger(dr("timezone_id"), -1)
		start_time = modSafeCasts.NullToDate(dr("start_time"))
		end_time = modSafeCasts.NullToDate(dr("end_time"))
		monday = modSafeCasts.NullToBoolean(dr("monday"))
		tuesday = modSafeCasts.NullToBoolean(dr("tuesday"))
		wednesday = modSafeCasts.NullToBoolean(dr("wednesday"))
		thursday = modSafeCasts.NullToBoolean(dr("thursday"))
		friday = modSafeCasts.NullToBoolean(dr("friday"))
		saturday = modSafeCasts.NullToBoolean(dr("saturday"))
		sunday = modSafeCasts.NullToBoolean(dr("sunday"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Timezone Interval"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Timezone Intervals"
	End Function
End Class
