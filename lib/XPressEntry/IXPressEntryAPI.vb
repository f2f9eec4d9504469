Imports Ralvaria.Models.modXPEModelDataTypes

''' <summary>
''' The XPressEntry server as the pages see it. Every call goes to the server; sErr brings back its
''' error text, and a failed call answers False, Nothing, -1 or "". Filters and orders are SQL WHERE
''' and ORDER BY fragments over the tables of the models (ParentTable names).
''' </summary>
Public Interface IXPressEntryAPI
	''' <summary>Raised when an RFID reader's connection changes: its status, and the id of the reader record.</summary>
	Event OnUpdateUIFromRFIDReaderChanges(ByVal iConnectionStatus As Integer, ByVal localId As Integer)

	''' <summary>The records of adt that match sFilter, sOrderBy applied, iLimit of them (-1: all) from iOffset (-1: the first).</summary>
	Function FindDataObjects(ByVal adt As ApplicationDataTypes, ByVal sFilter As String, Optional ByVal iLimit As Integer = -1, Optional ByVal iOffset As Integer = -1, Optional ByVal sOrderBy As String = "", Optional ByRef sErr As String = "") As List(Of BaseData)
	''' <summary>The record of adt with id iID, or Nothing.</summary>
	Function GetDataObject(ByVal adt As ApplicationDataTypes, ByVal iID As Integer, ByRef sErr As String) As BaseData
	''' <summary>
	''' Reloads bd (by its id) with its dependent records in lstDependencies; bRecordDeleted finds bd
	''' although it is deleted, and with bShowDeletedRecords brings the dependencies deleted with it.
	''' </summary>
	Function GetDataObjectAndDepedencies(ByVal adt As ApplicationDataTypes, ByVal bShowDeletedRecords As Boolean, ByVal bRecordDeleted As Boolean, ByRef bd As BaseData, ByRef sErr As String) As Boolean
	''' <summary>How many records of adt match sFilter, counting sCountField.</summary>
	Function GetDataObjectCount(ByVal adt As ApplicationDataTypes, ByVal sCountField As String, ByVal sFilter As String, ByRef sErr As String) As Integer
	''' <summary>Saves bd: updates the record with its id, or creates it when the id is below 1 and sets bd.id to the new id.</summary>
	Function UpdateOrCreateDataObject(ByVal bd As BaseData, ByRef sErr As String) As Boolean
	''' <summary>Marks the record of adt with id iID deleted.</summary>
	Function DeleteDataObject(ByVal adt As ApplicationDataTypes, ByVal iID As Integer, ByRef sErr As String) As Boolean
	''' <summary>Clears the deleted mark of the record of adt with bd's id.</summary>
	Function RestoreDataObject(ByVal adt As ApplicationDataTypes, ByVal bd As BaseData, ByRef sErr As String) As Boolean
	''' <summary>Shows sMsg to the user in the program's error panel.</summary>
	Sub ShowErrorMessage(ByVal sMsg As String)
	''' <summary>Tells the server that these users' current zones were set by hand.</summary>
	Sub UserLastZoneHasChanged(ByVal lstUserLastZones As List(Of UserLastZoneData))
	''' <summary>Shows the activity history of the user with id sUserID.</summary>
	Sub UsersHistoryClicked(ByVal sUserID As String)
	''' <summary>The next free badge number, by the badge numbering settings.</summary>
	Function GetNextBadge() As String
	''' <summary>The setup text a handheld reads (as a QR code) to join the server as the reader with id iReaderID.</summary>
	Function BuildReaderSetupData(ByVal iReaderID As Integer, ByRef sErr As String) As String
	''' <summary>The pictures of the users lstUserIDs (or with the ids lstPictureIDs), with only the sizes asked for filled.</summary>
	Function GetPictures(ByVal lstUserIDs As List(Of Integer), ByVal lstPictureIDs As List(Of Integer), ByVal bPicture As Boolean, ByVal bThumbnail As Boolean, ByVal bTiny As Boolean, ByRef sErr As String) As List(Of PictureData)
	''' <summary>The live zones with their occupancy.</summary>
	Function GetZones(Optional ByRef sErr As String = "") As List(Of ZoneData)
	Function GetCompanies(ByRef sErr As String) As List(Of CompanyData)
	Function GetAllReaders(ByRef sErr As String) As List(Of ReaderData)
	Function GetAllDoors(ByRef sErr As String) As List(Of DoorData)
	''' <summary>The readers the occupancy tree shows under their doors.</summary>
	Function GetReadersForTreeview(ByRef sErr As String) As List(Of ReaderData)
	''' <summary>How many readers use ID scanning (iReaderID -1: all; else all but that one).</summary>
	Function GetIDScanReaderCount(ByRef sErr As String, ByVal iReaderID As Integer) As Integer
	Function GetIDScanLicense(ByRef sErr As String) As String
	Function GetIDScanLicenseCount(ByRef sErr As String) As Integer
	''' <summary>
	''' Badge activity newer than dMoreRecentThan matching sFilterText, newest first: of the zones lstIDs
	''' (activity_extended), the doors (door_activity) or the readers (reader_activity).
	''' </summary>
	Function GetBadgeActivity(ByVal adtNodeType As ApplicationDataTypes, ByVal lstIDs As List(Of Integer), ByVal sFilterText As String, ByVal dMoreRecentThan As Date, ByVal iLimit As Integer, ByVal iOffset As Integer, ByRef sErr As String) As List(Of ActivityData)
	''' <summary>The users now in the zones lstZoneIDs, at most iMaxRecords.</summary>
	Function GetZoneOccupants(ByVal lstZoneIDs As List(Of Integer), ByVal sFilter As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of UserData)
	''' <summary>One page of the alarms the filter selects, newest first.</summary>
	Function GetAlarms(ByVal filter As SearchFilterData, ByRef sErr As String) As List(Of AlarmActivityData)
	''' <summary>How many alarms the filter selects (bApplyFilter False: all alarms).</summary>
	Function GetAlarmsCount(ByVal bApplyFilter As Boolean, ByVal filter As SearchFilterData, ByRef sErr As String) As Integer
	''' <summary>Sets the acknowledged flag of the alarms lstAlarmIDs (Nothing: of all alarms).</summary>
	Function UpdateAlarms(ByVal bAcknowledged As Boolean, ByVal lstAlarmIDs As List(Of Integer)) As Boolean
	''' <summary>The readers whose stream is connected now.</summary>
	Function GetConnectedReaderStreams() As List(Of ReaderData)
	''' <summary>The handheld readers; sStatus brings back the server's status text.</summary>
	Function GetAllHandhelds(ByRef sStatus As String) As List(Of ReaderData)
	''' <summary>How many users of the muster site are missing and how many have scanned.</summary>
	Function GetMusterCounts(ByVal iMusterSiteID As Integer, ByRef iMissingCount As Integer, ByRef iScannedCount As Integer, ByRef sErr As String) As Boolean
	Function GetMissingMusterUsers(ByVal iMusterSiteID As Integer, ByVal sFilterText As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of UserData)
	Function GetScannedMusterUsers(ByVal iMusterSiteID As Integer, ByVal sFilterText As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of MusterActivityData)
End Interface
