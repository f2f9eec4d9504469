''' <summary>
''' The alarms and their acknowledgement.
''' A member the stand-in does not answer yet throws NotYet.
''' </summary>
Partial Public Class cXPEServer
	Public Function GetAlarms(ByVal filter As SearchFilterData, ByRef sErr As String) As List(Of AlarmActivityData) Implements IXPressEntryAPI.GetAlarms
		Throw NotYet(NameOf(GetAlarms))
	End Function

	Public Function GetAlarmsCount(ByVal bApplyFilter As Boolean, ByVal filter As SearchFilterData, ByRef sErr As String) As Integer Implements IXPressEntryAPI.GetAlarmsCount
		Throw NotYet(NameOf(GetAlarmsCount))
	End Function

	Public Function UpdateAlarms(ByVal bAcknowledged As Boolean, ByVal lstAlarmIDs As List(Of Integer)) As Boolean Implements IXPressEntryAPI.UpdateAlarms
		Throw NotYet(NameOf(UpdateAlarms))
	End Function
End Class
