Imports System.Runtime.Serialization

<ParentTable("holidays", "start_date ASC", "name")>
<DataContract()>
Public Class HolidayData
	Inherits BaseData
	<DataMember> Public name, description As String
	''' <summary>
	''' Read through NullToDate into plain Date fields, so they always hold some value, unlike the
	''' Nullable(Of Date) dates of UserData.
	''' </summary>
	<DataMember> Public start_date, end_date As Date
	<DataMember> Public repeat_yearly As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' The base columns come first, then five columns that dr must all contain. The strings are
	''' given an empty fallback, and repeat_yearly is read through NullToBoolean.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		description = modSafeCasts.NullToString(dr("description"), "")
		start_date = modSafeCasts.NullToDate(dr("start_date"))
		end_date = modSafeCasts.NullToDate(dr("end_date"))
		repeat_yearly = modSafeCasts.NullToBoolean(dr("repeat_yearly"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Holiday"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Holidays"
	End Function
End Class
