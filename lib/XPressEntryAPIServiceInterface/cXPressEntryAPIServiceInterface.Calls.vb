''' <summary>
''' The API members: each sends its call to the server's member of the same name (CallAPI) and takes
''' back its ByRef arguments. What each answers is documented on the interfaces.
''' </summary>
Partial Public Class cXPressEntryAPIServiceInterface

#Region "Generic data"
	''' <summary>
	''' The array lists the parameters in declared order because CallAPI decodes the server's copy
	''' of a(i) as the i-th parameter of this method, found by reflection. Reordering either the
	''' array or the signature mismatches the types. With the defaults, iLimit and iOffset reach the
	''' server as -1.
	''' </summary>
	Public Function FindDataObjects(ByVal adt As ApplicationDataTypes, ByVal sFilter As String, Optional ByVal iLimit As Integer = -1, Optional ByVal iOffset As Integer = -1, Optional ByVal sOrderBy As String = "", Optional ByRef sErr As String = "") As List(Of BaseData) Implements IXPressEntryAPI.FindDataObjects
		Dim a() As Object = {adt, sFilter, iLimit, iOffset, sOrderBy, sErr}
		' CallAPI answers an Object, already decoded to the declared return type, so assigning it
		' to the function name needs no further conversion; a failed call answers Nothing.
		FindDataObjects = CallAPI(NameOf(FindDataObjects), a)
		' CallAPI has overwritten a(5) with the server's copy of sErr, or with the error text when
		' the call failed; reading it back here is what carries the ByRef across the wire.
		sErr = a(5)
	End Function

	Public Function GetDataObject(ByVal adt As ApplicationDataTypes, ByVal iID As Integer, ByRef sErr As String) As BaseData Implements IXPressEntryAPI.GetDataObject
		Dim a() As Object = {adt, iID, sErr}
		GetDataObject = CallAPI(NameOf(GetDataObject), a)
		sErr = a(2)
	End Function

	''' <summary>
	''' bd goes out as given and is replaced by the server's copy on success. When the call fails,
	''' CallAPI leaves a(3) untouched, so bd keeps the caller's object and the answer is False.
	''' </summary>
	Public Function GetDataObjectAndDepedencies(ByVal adt As ApplicationDataTypes, ByVal bShowDeletedRecords As Boolean, ByVal bRecordDeleted As Boolean, ByRef bd As BaseData, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.GetDataObjectAndDepedencies
		Dim a() As Object = {adt, bShowDeletedRecords, bRecordDeleted, bd, sErr}
		GetDataObjectAndDepedencies = CallAPI(NameOf(GetDataObjectAndDepedencies), a)
		bd = a(3)
		sErr = a(4)
	End Function

	''' <summary>
	''' A failed call answers -1, which a caller can tell apart from a real count of 0.
	''' </summary>
	Public Function GetDataObjectCount(ByVal adt As ApplicationDataTypes, ByVal sCountField As String, ByVal sFilter As String, ByRef sErr As String) As Integer Implements IXPressEntryAPI.GetDataObjectCount
		Dim a() As Object = {adt, sCountField, sFilter, sErr}
		GetDataObjectCount = CallAPI(NameOf(GetDataObjectCount), a)
		sErr = a(3)
	End Function

	''' <summary>Saves bd; a record the server created gets its new id in bd.id.</summary>
	Public Function UpdateOrCreateDataObject(ByVal bd As BaseData, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.UpdateOrCreateDataObject
		Dim a() As Object = {bd, sErr}
		UpdateOrCreateDataObject = CallAPI(NameOf(UpdateOrCreateDataObject), a)
		' Only the id is copied back: bd is ByVal, so the rest of the server's copy is dropped. On
		' failure a(0) still holds bd itself, so the id is unchanged. A JSON null comes back as
		' Nothing and is skipped.
		If a(0) IsNot Nothing Then bd.id = DirectCast(a(0), BaseData).id
		sErr = a(1)
	End Function

	Public Function DeleteDataObject(ByVal adt As ApplicationDataTypes, ByVal iID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.DeleteDataObject
		Dim a() As Object = {adt, iID, sErr}
		DeleteDataObject = CallAPI(NameOf(DeleteDataObject), a)
		sErr = a(2)
	End Function

	Public Function RestoreDataObject(ByVal adt As ApplicationDataTypes, ByVal bd As BaseData, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.RestoreDataObject
		Dim a() As Object = {adt, bd, sErr}
		RestoreDataObject = CallAPI(NameOf(RestoreDataObject), a)
		sErr = a(2)
	End Function
#End Region

#Region "People and badges"
	''' <summary>
	''' sErr is the first ByRef String here (index 3), so CallAPI writes errors there. iTotal is
	''' read from index 5; on failure a(5) still holds the value passed in, so an iTotal of 0 stays
	''' 0 and the list is Nothing.
	''' </summary>
	Public Function GetUsers(ByVal iLimit As Integer, ByVal iOffset As Integer, ByVal iUserID As Integer, ByRef sErr As String, ByVal sFilter As String, ByRef iTotal As Integer, ByVal bIncludeUDFs As Boolean) As List(Of UserData)
		Dim a() As Object = {iLimit, iOffset, iUserID, sErr, sFilter, iTotal, bIncludeUDFs}
		GetUsers = CallAPI(NameOf(GetUsers), a)
		sErr = a(3)
		iTotal = a(5)
	End Function

	''' <summary>
	''' Same scheme as GetUsers with another order: iTotal sits at index 4 and sErr at 5, and the
	''' array must keep matching the signature.
	''' </summary>
	Public Function GetUsersWithIncrement(ByVal iUserID As Integer, ByVal iLimit As Integer, ByVal iPage As Integer, ByVal sFilter As String, ByRef iTotal As Integer, ByRef sErr As String) As List(Of UserData)
		Dim a() As Object = {iUserID, iLimit, iPage, sFilter, iTotal, sErr}
		GetUsersWithIncrement = CallAPI(NameOf(GetUsersWithIncrement), a)
		iTotal = a(4)
		sErr = a(5)
	End Function

	Public Function GetBadges(ByVal iLimit As Integer, ByVal iBadgeTypeID As Integer, ByVal iUserID As Integer, ByRef sErr As String) As List(Of BadgeData)
		Dim a() As Object = {iLimit, iBadgeTypeID, iUserID, sErr}
		GetBadges = CallAPI(NameOf(GetBadges), a)
		sErr = a(3)
	End Function

	''' <summary>
	''' There is no ByRef String to hold an error, so a refused or unreachable call throws
	''' InvalidOperationException instead of answering "". The ParamArray is empty.
	''' </summary>
	Public Function GetNextBadge() As String Implements IXPressEntryAPI.GetNextBadge
		Return CallAPI(NameOf(GetNextBadge))
	End Function

	''' <summary>
	''' iBadgeID comes back from index 3 on success. On failure it keeps the caller's value and the
	''' answer is False.
	''' </summary>
	Public Function SaveOrUpdateBadge(ByVal badge As BadgeData, ByRef sErr As String, ByVal bDelete As Boolean, ByRef iBadgeID As Integer) As Boolean
		Dim a() As Object = {badge, sErr, bDelete, iBadgeID}
		SaveOrUpdateBadge = CallAPI(NameOf(SaveOrUpdateBadge), a)
		sErr = a(1)
		iBadgeID = a(3)
	End Function

	''' <summary>
	''' The table is rebuilt with its column types by cWireFormat's DataTable converter; a failed
	''' call answers Nothing.
	''' </summary>
	Public Function GetTempBadges(ByRef sErr As String) As DataTable
		Dim a() As Object = {sErr}
		GetTempBadges = CallAPI(NameOf(GetTempBadges), a)
		sErr = a(0)
	End Function

	Public Function SetTempBadgeToUser(ByVal iUserID As Integer, ByVal iBadgeID As Integer, ByRef sErr As String) As Boolean
		Dim a() As Object = {iUserID, iBadgeID, sErr}
		SetTempBadgeToUser = CallAPI(NameOf(SetTempBadgeToUser), a)
		sErr = a(2)
	End Function

	''' <summary>
	''' vd is replaced with the server's visitor on success and left as the caller's on failure.
	''' </summary>
	Public Function AddVisitorToUser(ByVal iUserID As Integer, ByVal sFirstName As String, ByVal sLastName As String, ByVal iBadgeID As Integer, ByRef vd As VisitorData, ByRef sErr As String) As Boolean
		Dim a() As Object = {iUserID, sFirstName, sLastName, iBadgeID, vd, sErr}
		AddVisitorToUser = CallAPI(NameOf(AddVisitorToUser), a)
		vd = a(4)
		sErr = a(5)
	End Function

	Public Function DeleteVisitor(ByVal iUserID As Integer, ByRef sErr As String) As Boolean
		Dim a() As Object = {iUserID, sErr}
		DeleteVisitor = CallAPI(NameOf(DeleteVisitor), a)
		sErr = a(1)
	End Function

	''' <summary>
	''' Both id lists travel as JSON arrays; a list passed as Nothing goes as null.
	''' </summary>
	Public Function GetPictures(ByVal lstUserIDs As List(Of Integer), ByVal lstPictureIDs As List(Of Integer), ByVal bPicture As Boolean, ByVal bThumbnail As Boolean, ByVal bTiny As Boolean, ByRef sErr As String) As List(Of PictureData) Implements IXPressEntryAPI.GetPictures
		Dim a() As Object = {lstUserIDs, lstPictureIDs, bPicture, bThumbnail, bTiny, sErr}
		GetPictures = CallAPI(NameOf(GetPictures), a)
		sErr = a(5)
	End Function

	Public Function GetCompanies(ByRef sErr As String) As List(Of CompanyData) Implements IXPressEntryAPI.GetCompanies
		Dim a() As Object = {sErr}
		GetCompanies = CallAPI(NameOf(GetCompanies), a)
		sErr = a(0)
	End Function
#End Region

#Region "Activity and alerts"
	''' <summary>
	''' The arguments go in a ParamArray the compiler builds, so nothing is read back. Without a
	''' ByRef String, any failure throws.
	''' </summary>
	Public Function GetBadgeActivityDataTable(ByVal iLimit As Integer, ByVal iOffset As Integer, ByVal sWhere As String, ByVal lstVisibleUDFs As List(Of UDFData)) As DataTable
		Return CallAPI(NameOf(GetBadgeActivityDataTable), iLimit, iOffset, sWhere, lstVisibleUDFs)
	End Function

	Public Function GetAlerts(ByVal iLimit As Integer, ByVal iOffset As Integer, ByRef sErr As String) As List(Of AlertData)
		Dim a() As Object = {iLimit, iOffset, sErr}
		GetAlerts = CallAPI(NameOf(GetAlerts), a)
		sErr = a(2)
	End Function

	''' <summary>
	''' Although it answers a Boolean, a failure throws rather than answering False, because CallAPI
	''' finds no ByRef String here.
	''' </summary>
	Public Function UpdateAlerts(ByVal bAcknowledged As Boolean, ByVal iAlertID As Integer) As Boolean
		Return CallAPI(NameOf(UpdateAlerts), bAcknowledged, iAlertID)
	End Function

	''' <summary>
	''' For a Sub, CallAPI sees a Void return type and answers Nothing, which is discarded; failures
	''' throw.
	''' </summary>
	Public Sub ShowErrorMessage(ByVal sMsg As String) Implements IXPressEntryAPI.ShowErrorMessage
		CallAPI(NameOf(ShowErrorMessage), sMsg)
	End Sub

	Public Sub UsersHistoryClicked(ByVal sUserID As String) Implements IXPressEntryAPI.UsersHistoryClicked
		CallAPI(NameOf(UsersHistoryClicked), sUserID)
	End Sub
#End Region

#Region "Occupancy"
	Public Sub UserLastZoneHasChanged(ByVal lstUserLastZones As List(Of UserLastZoneData)) Implements IXPressEntryAPI.UserLastZoneHasChanged
		CallAPI(NameOf(UserLastZoneHasChanged), lstUserLastZones)
	End Sub

	''' <summary>
	''' When the caller omits sErr, the compiler passes a temporary, so an error message is written
	''' but lost; the list is then Nothing.
	''' </summary>
	Public Function GetZones(Optional ByRef sErr As String = "") As List(Of ZoneData) Implements IXPressEntryAPI.GetZones
		Dim a() As Object = {sErr}
		GetZones = CallAPI(NameOf(GetZones), a)
		sErr = a(0)
	End Function

	Public Function GetAllDoors(ByRef sErr As String) As List(Of DoorData) Implements IXPressEntryAPI.GetAllDoors
		Dim a() As Object = {sErr}
		GetAllDoors = CallAPI(NameOf(GetAllDoors), a)
		sErr = a(0)
	End Function

	Public Function GetReadersForTreeview(ByRef sErr As String) As List(Of ReaderData) Implements IXPressEntryAPI.GetReadersForTreeview
		Dim a() As Object = {sErr}
		GetReadersForTreeview = CallAPI(NameOf(GetReadersForTreeview), a)
		sErr = a(0)
	End Function

	''' <summary>
	''' dMoreRecentThan travels as UTC, as cWireFormat writes every date. sErr sits at index 6.
	''' </summary>
	Public Function GetBadgeActivity(ByVal adtNodeType As ApplicationDataTypes, ByVal lstIDs As List(Of Integer), ByVal sFilterText As String, ByVal dMoreRecentThan As Date, ByVal iLimit As Integer, ByVal iOffset As Integer, ByRef sErr As String) As List(Of ActivityData) Implements IXPressEntryAPI.GetBadgeActivity
		Dim a() As Object = {adtNodeType, lstIDs, sFilterText, dMoreRecentThan, iLimit, iOffset, sErr}
		GetBadgeActivity = CallAPI(NameOf(GetBadgeActivity), a)
		sErr = a(6)
	End Function

	Public Function GetZoneOccupants(ByVal lstZoneIDs As List(Of Integer), ByVal sFilter As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of UserData) Implements IXPressEntryAPI.GetZoneOccupants
		Dim a() As Object = {lstZoneIDs, sFilter, iMaxRecords, sErr}
		GetZoneOccupants = CallAPI(NameOf(GetZoneOccupants), a)
		sErr = a(3)
	End Function
#End Region

#Region "Alarms"
	Public Function GetAlarms(ByVal filter As SearchFilterData, ByRef sErr As String) As List(Of AlarmActivityData) Implements IXPressEntryAPI.GetAlarms
		Dim a() As Object = {filter, sErr}
		GetAlarms = CallAPI(NameOf(GetAlarms), a)
		sErr = a(1)
	End Function

	''' <summary>
	''' A failed call answers -1, not 0.
	''' </summary>
	Public Function GetAlarmsCount(ByVal bApplyFilter As Boolean, ByVal filter As SearchFilterData, ByRef sErr As String) As Integer Implements IXPressEntryAPI.GetAlarmsCount
		Dim a() As Object = {bApplyFilter, filter, sErr}
		GetAlarmsCount = CallAPI(NameOf(GetAlarmsCount), a)
		sErr = a(2)
	End Function

	''' <summary>
	''' No ByRef String here, so failures throw instead of answering False.
	''' </summary>
	Public Function UpdateAlarms(ByVal bAcknowledged As Boolean, ByVal lstAlarmIDs As List(Of Integer)) As Boolean Implements IXPressEntryAPI.UpdateAlarms
		Return CallAPI(NameOf(UpdateAlarms), bAcknowledged, lstAlarmIDs)
	End Function
#End Region

#Region "Readers"
	Public Function GetAllReaders(ByRef sErr As String) As List(Of ReaderData) Implements IXPressEntryAPI.GetAllReaders
		Dim a() As Object = {sErr}
		GetAllReaders = CallAPI(NameOf(GetAllReaders), a)
		sErr = a(0)
	End Function

	Public Function GetConnectedReaderStreams() As List(Of ReaderData) Implements IXPressEntryAPI.GetConnectedReaderStreams
		Return CallAPI(NameOf(GetConnectedReaderStreams))
	End Function

	''' <summary>
	''' sStatus is the only ByRef String, so CallAPI writes a failure message into it and the list
	''' is Nothing.
	''' </summary>
	Public Function GetAllHandhelds(ByRef sStatus As String) As List(Of ReaderData) Implements IXPressEntryAPI.GetAllHandhelds
		Dim a() As Object = {sStatus}
		GetAllHandhelds = CallAPI(NameOf(GetAllHandhelds), a)
		sStatus = a(0)
	End Function

	''' <summary>
	''' On failure the answer is "" and sErr holds the message.
	''' </summary>
	Public Function BuildReaderSetupData(ByVal iReaderID As Integer, ByRef sErr As String) As String Implements IXPressEntryAPI.BuildReaderSetupData
		Dim a() As Object = {iReaderID, sErr}
		BuildReaderSetupData = CallAPI(NameOf(BuildReaderSetupData), a)
		sErr = a(1)
	End Function

	''' <summary>
	''' sErr comes first here (index 0); it is still the ByRef String CallAPI finds for errors, and
	''' a failure answers -1.
	''' </summary>
	Public Function GetIDScanReaderCount(ByRef sErr As String, ByVal iReaderID As Integer) As Integer Implements IXPressEntryAPI.GetIDScanReaderCount
		Dim a() As Object = {sErr, iReaderID}
		GetIDScanReaderCount = CallAPI(NameOf(GetIDScanReaderCount), a)
		sErr = a(0)
	End Function

	Public Function GetIDScanLicense(ByRef sErr As String) As String Implements IXPressEntryAPI.GetIDScanLicense
		Dim a() As Object = {sErr}
		GetIDScanLicense = CallAPI(NameOf(GetIDScanLicense), a)
		sErr = a(0)
	End Function

	Public Function GetIDScanLicenseCount(ByRef sErr As String) As Integer Implements IXPressEntryAPI.GetIDScanLicenseCount
		Dim a() As Object = {sErr}
		GetIDScanLicenseCount = CallAPI(NameOf(GetIDScanLicenseCount), a)
		sErr = a(0)
	End Function

	''' <summary>
	''' sIPAddress is this member's only ByRef String, so a failed call puts the error text there
	''' and the state answered is -1.
	''' </summary>
	Public Function RFID_GetReaderState(ByVal iReaderID As Integer, ByRef sIPAddress As String) As Integer Implements Ralvaria.Utilities.IRalvariaRFIDReaders.RFID_GetReaderState
		Dim a() As Object = {iReaderID, sIPAddress}
		RFID_GetReaderState = CallAPI(NameOf(RFID_GetReaderState), a)
		sIPAddress = a(1)
	End Function

	''' <summary>
	''' These reader notifications are Subs with no ByRef String. Each is one call whose result is
	''' discarded, and a failure throws to the caller.
	''' </summary>
	Public Sub RFID_UpdateOrCreateReaderThreadsFromDatabase(ByVal iReaderID As Integer) Implements Ralvaria.Utilities.IRalvariaRFIDReaders.RFID_UpdateOrCreateReaderThreadsFromDatabase
		CallAPI(NameOf(RFID_UpdateOrCreateReaderThreadsFromDatabase), iReaderID)
	End Sub

	Public Sub RFID_NotifyReadersRemoval(ByVal iReaderID As Integer) Implements Ralvaria.Utilities.IRalvariaRFIDReaders.RFID_NotifyReadersRemoval
		CallAPI(NameOf(RFID_NotifyReadersRemoval), iReaderID)
	End Sub

	Public Sub RFID_NotifyReadersDisconnect(ByVal iReaderID As Integer) Implements Ralvaria.Utilities.IRalvariaRFIDReaders.RFID_NotifyReadersDisconnect
		CallAPI(NameOf(RFID_NotifyReadersDisconnect), iReaderID)
	End Sub

	Public Sub RFID_NotifyReadersToDeleteActivities(ByVal iReaderID As Integer) Implements Ralvaria.Utilities.IRalvariaRFIDReaders.RFID_NotifyReadersToDeleteActivities
		CallAPI(NameOf(RFID_NotifyReadersToDeleteActivities), iReaderID)
	End Sub

	Public Sub RFID_NotifyReadersToUpdatePersonel(ByVal lstBadges As List(Of BadgeData), ByVal lstRemovedBadgeNos As List(Of String)) Implements Ralvaria.Utilities.IRalvariaRFIDReaders.RFID_NotifyReadersToUpdatePersonel
		CallAPI(NameOf(RFID_NotifyReadersToUpdatePersonel), lstBadges, lstRemovedBadgeNos)
	End Sub
#End Region

#Region "Muster"
	''' <summary>
	''' Both counts come back from indices 1 and 2 on success. On failure they keep the caller's
	''' values and the answer is False.
	''' </summary>
	Public Function GetMusterCounts(ByVal iMusterSiteID As Integer, ByRef iMissingCount As Integer, ByRef iScannedCount As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.GetMusterCounts
		Dim a() As Object = {iMusterSiteID, iMissingCount, iScannedCount, sErr}
		GetMusterCounts = CallAPI(NameOf(GetMusterCounts), a)
		iMissingCount = a(1)
		iScannedCount = a(2)
		sErr = a(3)
	End Function

	Public Function GetMissingMusterUsers(ByVal iMusterSiteID As Integer, ByVal sFilterText As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of UserData) Implements IXPressEntryAPI.GetMissingMusterUsers
		Dim a() As Object = {iMusterSiteID, sFilterText, iMaxRecords, sErr}
		GetMissingMusterUsers = CallAPI(NameOf(GetMissingMusterUsers), a)
		sErr = a(3)
	End Function

	Public Function GetScannedMusterUsers(ByVal iMusterSiteID As Integer, ByVal sFilterText As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of MusterActivityData) Implements IXPressEntryAPI.GetScannedMusterUsers
		Dim a() As Object = {iMusterSiteID, sFilterText, iMaxRecords, sErr}
		GetScannedMusterUsers = CallAPI(NameOf(GetScannedMusterUsers), a)
		sErr = a(3)
	End Function

	Public Function GetMusterSites(ByRef sErr As String) As List(Of MusterSiteData) Implements IXPressEntryMusterAPI.GetMusterSites
		Dim a() As Object = {sErr}
		GetMusterSites = CallAPI(NameOf(GetMusterSites), a)
		sErr = a(0)
	End Function

	''' <summary>
	''' dSinceUtc is written as UTC by the shared serializer. Only sErr comes back.
	''' </summary>
	Public Function GetMusterActivities(ByVal iMusterSiteID As Integer, ByVal dSinceUtc As Date, ByVal iLimit As Integer, ByRef sErr As String) As List(Of MusterActivityData) Implements IXPressEntryMusterAPI.GetMusterActivities
		Dim a() As Object = {iMusterSiteID, dSinceUtc, iLimit, sErr}
		GetMusterActivities = CallAPI(NameOf(GetMusterActivities), a)
		sErr = a(3)
	End Function

	''' <summary>
	''' iMusterID comes back from index 1 on success and keeps the caller's value on failure; sErr
	''' is read from index 5.
	''' </summary>
	Public Function FinishMuster(ByVal iMusterSiteID As Integer, ByRef iMusterID As Integer, ByVal sName As String, ByVal sDescription As String, ByVal bExistingMuster As Boolean, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.FinishMuster
		Dim a() As Object = {iMusterSiteID, iMusterID, sName, sDescription, bExistingMuster, sErr}
		FinishMuster = CallAPI(NameOf(FinishMuster), a)
		iMusterID = a(1)
		sErr = a(5)
	End Function

	Public Function ResetMuster(ByVal iMusterSiteID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.ResetMuster
		Dim a() As Object = {iMusterSiteID, sErr}
		ResetMuster = CallAPI(NameOf(ResetMuster), a)
		sErr = a(1)
	End Function

	Public Function CancelMuster(ByVal iMusterSiteID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.CancelMuster
		Dim a() As Object = {iMusterSiteID, sErr}
		CancelMuster = CallAPI(NameOf(CancelMuster), a)
		sErr = a(1)
	End Function

	''' <summary>
	''' Of the ten arguments, only sErr, the last at index 9, is read back.
	''' </summary>
	Public Function MusterUser(ByVal iMusterSiteID As Integer, ByVal iZoneStartID As Integer, ByVal iZoneEndID As Integer, ByVal dTimestamp As Date, ByVal iUserID As Integer, ByVal sUserName As String, ByVal iBadgeID As Integer, ByVal sBadgeNo As String, ByVal iReaderID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.MusterUser
		Dim a() As Object = {iMusterSiteID, iZoneStartID, iZoneEndID, dTimestamp, iUserID, sUserName, iBadgeID, sBadgeNo, iReaderID, sErr}
		MusterUser = CallAPI(NameOf(MusterUser), a)
		sErr = a(9)
	End Function

	Public Function GetMusters(ByRef sErr As String) As List(Of MusterData) Implements IXPressEntryMusterAPI.GetMusters
		Dim a() As Object = {sErr}
		GetMusters = CallAPI(NameOf(GetMusters), a)
		sErr = a(0)
	End Function

	''' <summary>
	''' The whole activity list is sent in one call; only sErr comes back.
	''' </summary>
	Public Function MusterUsers(ByVal lstMusterActivities As List(Of MusterActivityData), ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.MusterUsers
		Dim a() As Object = {lstMusterActivities, sErr}
		MusterUsers = CallAPI(NameOf(MusterUsers), a)
		sErr = a(1)
	End Function
#End Region

#Region "Health check"
	''' <summary>
	''' The answer is a DataTable rebuilt with its column types, or Nothing with sErr set on
	''' failure.
	''' </summary>
	Public Function GetActivityFormFields(ByVal bShowDeleted As Boolean, ByRef sErr As String) As DataTable Implements IXPressEntryHealthCheck.GetActivityFormFields
		Dim a() As Object = {bShowDeleted, sErr}
		GetActivityFormFields = CallAPI(NameOf(GetActivityFormFields), a)
		sErr = a(1)
	End Function

	''' <summary>
	''' sErr is the second parameter (index 1) and the only one read back. dTo comes before dFrom in
	''' both the signature and the array, and the two must stay aligned.
	''' </summary>
	Public Function GetHealthCheckHistory(ByVal lstFieldIDs As List(Of Integer), ByRef sErr As String, ByVal dTo As Date, ByVal dFrom As Date, ByVal iUserID As Integer, ByVal iCompanyID As Integer, ByVal iReaderID As Integer, ByVal bAccessGrantedOnly As Boolean, ByVal bShowDeleted As Boolean) As DataTable Implements IXPressEntryHealthCheck.GetHealthCheckHistory
		Dim a() As Object = {lstFieldIDs, sErr, dTo, dFrom, iUserID, iCompanyID, iReaderID, bAccessGrantedOnly, bShowDeleted}
		GetHealthCheckHistory = CallAPI(NameOf(GetHealthCheckHistory), a)
		sErr = a(1)
	End Function
#End Region
End Class
