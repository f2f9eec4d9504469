Imports System.Runtime.Serialization

''' <summary>
''' An alarm raised by the server (a denied scan, a reader going offline...). Its values are
''' properties, not fields, because the alarms page binds its grid to them by name.
''' </summary>
<ParentTable("alarm_activities", "timestamp DESC", "description")>
<DataContract()>
Public Class AlarmActivityData
	Inherits BaseData
	<DataMember> Public Property timestamp As Date
	<DataMember, ComponentModel.Browsable(False)> Public Property alarm_type As String
	<DataMember> Public Property source As String
	<DataMember> Public Property description As String
	<DataMember> Public Property acknowledged As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		timestamp = modSafeCasts.NullToDate(dr("timestamp"))
		alarm_type = modSafeCasts.NullToString(dr("alarm_type"), "")
		source = modSafeCasts.NullToString(dr("source"), "")
		description = modSafeCasts.NullToString(dr("description"), "")
		acknowledged = modSafeCasts.NullToBoolean(dr("acknowledged"))
	End Sub

	''' <summary>
	''' The grid's Type column.
	''' </summary>
	Public ReadOnly Property AlarmType As String
		Get
			Return AlarmTypeName()
		End Get
	End Property

	Public Function AlarmTypeName() As String
		Return modSafeCasts.NullToString(alarm_type, "")
	End Function

	Public Overrides Function ToString() As String
		Return description
	End Function

	Public Overrides Function GetSingularName() As String
		Return "Alarm"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Alarms"
	End Function
End Class
