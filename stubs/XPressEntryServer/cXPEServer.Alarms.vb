''' <summary>
''' The alarms (alarm_activities) and their acknowledgement. A search finds the text in the type,
''' source or description, within the optional time span; pages count from 0.
''' </summary>
Partial Public Class cXPEServer
	''' <summary>The alarms the filter selects, with its values from @p0 on.</summary>
	Private Shared Function AlarmsWhere(ByVal filter As SearchFilterData, ByRef aValues() As Object) As String
		aValues = {If(filter?.search_text, "").Trim, TimeBound(filter?.start_time), TimeBound(filter?.end_time)}
		Return " WHERE deleted_at IS NULL AND " & TextMatch("@p0", "alarm_type", "source", "description") & " AND (@p1 IS NULL OR timestamp >= @p1) AND (@p2 IS NULL OR timestamp <= @p2)"
	End Function

	''' <summary>A bound of the span in UTC; none for Nothing or Date.MinValue, which the alarms page sends for an unchecked date.</summary>
	Private Shared Function TimeBound(ByVal d As Date?) As Object
		Return If(d.HasValue AndAlso d.Value > Date.MinValue, CObj(d.Value.ToUniversalTime), Nothing)
	End Function

	Public Function GetAlarms(ByVal filter As SearchFilterData, ByRef sErr As String) As List(Of AlarmActivityData) Implements IXPressEntryAPI.GetAlarms
		Dim aValues() As Object = Nothing
		Dim sWhere As String = AlarmsWhere(filter, aValues)
		Dim iSize As Integer = If(filter Is Nothing OrElse filter.page_size <= 0, -1, filter.page_size)
		Return ReadRecords(GetType(AlarmActivityData), "SELECT * FROM alarm_activities" & sWhere & " ORDER BY timestamp DESC, id DESC LIMIT @p3 OFFSET @p4",
			aValues.Concat({CObj(iSize), If(iSize < 0, 0, Math.Max(filter.page, 0) * iSize)}).ToArray).Cast(Of AlarmActivityData).ToList
	End Function

	Public Function GetAlarmsCount(ByVal bApplyFilter As Boolean, ByVal filter As SearchFilterData, ByRef sErr As String) As Integer Implements IXPressEntryAPI.GetAlarmsCount
		Dim aValues() As Object = Nothing
		Dim sWhere As String = AlarmsWhere(If(bApplyFilter, filter, Nothing), aValues)
		Return CInt(Query("SELECT COUNT(*) FROM alarm_activities" & sWhere, aValues).Rows(0)(0))
	End Function

	''' <summary>Sets the acknowledged flag of the live alarms lstAlarmIDs (Nothing: of all); the clients get the alarms changed in AlarmUpdated.</summary>
	Public Function UpdateAlarms(ByVal bAcknowledged As Boolean, ByVal lstAlarmIDs As List(Of Integer)) As Boolean Implements IXPressEntryAPI.UpdateAlarms
		Dim sWhere As String = " WHERE deleted_at IS NULL AND IFNULL(acknowledged, 0) <> @p0" & If(lstAlarmIDs Is Nothing, "", " AND id IN (" & InList(lstAlarmIDs, 1) & ")")
		Dim aValues() As Object = {CObj(bAcknowledged)}.Concat(If(lstAlarmIDs, New List(Of Integer)).Cast(Of Object)).ToArray
		Dim lst As List(Of AlarmActivityData) = ReadRecords(GetType(AlarmActivityData), "SELECT * FROM alarm_activities" & sWhere, aValues).Cast(Of AlarmActivityData).ToList
		Execute("UPDATE alarm_activities SET acknowledged = @p0" & sWhere, aValues)
		lst.ForEach(Sub(a) a.acknowledged = bAcknowledged)
		If lst.Count > 0 Then Publish("AlarmUpdated", lst)
		Return True
	End Function
End Class
