''' <summary>
''' The generic data calls over the table of any model. A failure throws; the client turns it into
''' the call's sErr.
''' </summary>
Partial Public Class cXPEServer
	''' <summary>
	''' The records a record form loads with its record (its getDependencyList and LoadRecord): the
	''' dependent type, its column, and the field of the record that column must equal.
	''' </summary>
	Private Shared ReadOnly s_dicDependencies As New Dictionary(Of Type, (t As Type, sColumn As String, sParentField As String)()) From {
		{GetType(UserData), {(GetType(BadgeData), "user_id", "id"), (GetType(UserZoneData), "user_id", "id"), (GetType(GroupUserData), "user_id", "id"),
			(GetType(TimezonesUserData), "user_id", "id"), (GetType(UsersUDFsData), "user_id", "id"), (GetType(UsersNTIDsData), "user_id", "id"),
			(GetType(PictureData), "id", "picture_id"), (GetType(UserData), "id", "host_id"), (GetType(UserLastZoneData), "id", "id")}},
		{GetType(GroupData), {(GetType(GroupReaderData), "group_id", "id"), (GetType(GroupZoneData), "group_id", "id"), (GetType(GroupHolidayData), "group_id", "id")}},
		{GetType(TimezoneData), {(GetType(TimezoneIntervalData), "timezone_id", "id"), (GetType(TimezoneDateData), "timezone_id", "id")}},
		{GetType(MusterSiteData), {(GetType(MusterSitesMonitoredZonesData), "muster_site_id", "id"), (GetType(MusterSitesMusterToZonesData), "muster_site_id", "id"),
			(GetType(MusterSitesReaderData), "muster_site_id", "id")}}}

	Public Function FindDataObjects(ByVal adt As ApplicationDataTypes, ByVal sFilter As String, Optional ByVal iLimit As Integer = -1, Optional ByVal iOffset As Integer = -1, Optional ByVal sOrderBy As String = "", Optional ByRef sErr As String = "") As List(Of BaseData) Implements IXPressEntryAPI.FindDataObjects
		Dim t As Type = ModelTypeOf(adt)
		Dim sOrder As String = ToSQLite(If(String.IsNullOrWhiteSpace(sOrderBy), ParentTableAttribute.GetFor(t).OrderBy, sOrderBy))
		Return ReadRecords(t, SelectAllFrom(t) & WhereOf(sFilter) & If(sOrder = "", "", " ORDER BY " & sOrder) & " LIMIT @p0 OFFSET @p1", If(iLimit < 0, -1, iLimit), Math.Max(iOffset, 0))
	End Function

	Public Function GetDataObject(ByVal adt As ApplicationDataTypes, ByVal iID As Integer, ByRef sErr As String) As BaseData Implements IXPressEntryAPI.GetDataObject
		GetDataObject = GetRecord(ModelTypeOf(adt), iID)
		If GetDataObject Is Nothing Then sErr = "There is no " & adt.ToString & " with id " & iID
	End Function

	Public Function GetDataObjectAndDepedencies(ByVal adt As ApplicationDataTypes, ByVal bShowDeletedRecords As Boolean, ByVal bRecordDeleted As Boolean, ByRef bd As BaseData, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.GetDataObjectAndDepedencies
		Dim t As Type = ModelTypeOf(adt)
		Dim rec As BaseData = GetRecord(t, bd.id)
		If rec Is Nothing OrElse Not (bRecordDeleted OrElse bShowDeletedRecords OrElse String.IsNullOrEmpty(rec.deleted_at)) Then
			sErr = "There is no " & If(rec Is Nothing, "", "live ") & adt.ToString & " with id " & bd.id
			Return False
		End If
		rec.lstDependencies = New List(Of BaseDataDependency)
		Dim deps As (t As Type, sColumn As String, sParentField As String)() = Nothing
		If s_dicDependencies.TryGetValue(t, deps) Then
			For Each dep In deps
				Dim iValue As Integer = CInt(t.GetField(dep.sParentField).GetValue(rec))
				If iValue < 1 Then Continue For
				For Each child As BaseData In ReadRecords(dep.t, "SELECT * FROM """ & TableOf(dep.t) & """ WHERE """ & dep.sColumn & """ = @p0" & If(bShowDeletedRecords AndAlso bRecordDeleted, "", " AND deleted_at IS NULL") & " ORDER BY id", iValue)
					rec.lstDependencies.Add(New BaseDataDependency(child))
				Next
			Next
		End If
		bd = rec
		Return True
	End Function

	Public Function GetDataObjectCount(ByVal adt As ApplicationDataTypes, ByVal sCountField As String, ByVal sFilter As String, ByRef sErr As String) As Integer Implements IXPressEntryAPI.GetDataObjectCount
		Dim t As Type = ModelTypeOf(adt)
		Return CInt(Query("SELECT COUNT(" & If(String.IsNullOrWhiteSpace(sCountField), "*", sCountField) & ") FROM """ & TableOf(t) & """" & WhereOf(sFilter)).Rows(0)(0))
	End Function

	''' <summary>Saves bd (bd.id is set when it is created) and tells the clients; a changed user-defined field sends the fields too.</summary>
	Public Function UpdateOrCreateDataObject(ByVal bd As BaseData, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.UpdateOrCreateDataObject
		If TypeOf bd Is ReaderData Then ApplyReaderCommands(bd)
		If TypeOf bd Is UsersUDFsData AndAlso bd.id < 1 Then
			' A person holds one value per user-defined field: a new value replaces the live one.
			Dim dt As DataTable = Query("SELECT id FROM users_udfs WHERE user_id = @p0 AND udf_id = @p1 AND deleted_at IS NULL", CType(bd, UsersUDFsData).user_id, CType(bd, UsersUDFsData).udf_id)
			If dt.Rows.Count > 0 Then bd.id = CInt(dt.Rows(0)("id"))
		End If
		SaveRecord(bd)
		Changed(bd.GetType, bd.id, "DataObjectsChanged")
		Return True
	End Function

	Public Function DeleteDataObject(ByVal adt As ApplicationDataTypes, ByVal iID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.DeleteDataObject
		Dim t As Type = ModelTypeOf(adt)
		Execute("UPDATE """ & TableOf(t) & """ SET deleted_at = @p0 WHERE id = @p1 AND deleted_at IS NULL", NowText, iID)
		Return Changed(t, iID, "DataObjectsDeleted", sErr)
	End Function

	Public Function RestoreDataObject(ByVal adt As ApplicationDataTypes, ByVal bd As BaseData, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.RestoreDataObject
		Dim t As Type = ModelTypeOf(adt)
		Execute("UPDATE """ & TableOf(t) & """ SET deleted_at = NULL WHERE id = @p0", bd.id)
		Return Changed(t, bd.id, "DataObjectsChanged", sErr)
	End Function

	''' <summary>
	''' Puts the record as now stored into the feed under sEvent (so no password travels), an
	''' event's id under OnEventModified, and the live user-defined fields when it is one. False
	''' with sErr when there is no such record.
	''' </summary>
	Private Function Changed(ByVal t As Type, ByVal iID As Integer, ByVal sEvent As String, Optional ByRef sErr As String = "") As Boolean
		Dim rec As BaseData = GetRecord(t, iID)
		If rec Is Nothing Then
			sErr = "There is no " & t.Name & " with id " & iID
			Return False
		End If
		Publish(sEvent, New List(Of BaseData) From {rec})
		If TypeOf rec Is EventData Then Publish("OnEventModified", iID)
		If TypeOf rec Is UDFData Then Publish("OnUDFsUpdated", ReadRecords(GetType(UDFData), "SELECT * FROM udfs WHERE deleted_at IS NULL ORDER BY display_index").Cast(Of UDFData).ToList)
		Return True
	End Function
End Class
