Imports System.Runtime.Serialization

<ParentTable("timezone_dates", "start_date ASC", "")>
<DataContract()>
Public Class TimezoneDateData
	Inherits BaseData
	''' <summary>
	''' Id of the TimezoneData this date range belongs to, read with -1 as its fallback.
	''' </summary>
	<DataMember> Public timezone_id As Integer
	''' <summary>
	''' Plain Date values read through NullToDate, so both ends always hold some value.
	''' </summary>
	<DataMember> Public start_date, end_date As Date

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base columns, then the three columns, each of which is required in dr.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		timezone_id = modSafeCasts.NullToInteger(dr("timezone_id"), -1)
		start_date = modSafeCasts.NullToDate(dr("start_date"))
		end_date = modSafeCasts.NullToDate(dr("end_date"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Timezone Date"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Timezone Dates"
	End Function
End Class
