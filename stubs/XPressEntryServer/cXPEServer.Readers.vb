Imports System.Security.Cryptography

''' <summary>
''' Fixed and handheld readers, their streams, the handheld setup and the RFID reader commands.
''' A reader's status is the reader_statuses row with the reader's id; its stream counts as
''' connected while its last sync is at most STREAM_MINUTES old. There are no RFID reader
''' devices behind the stand-in: an enabled RFID reader stays "connecting" (0), a disabled one is
''' -1, and the commands for the devices' memory reach no device.
''' </summary>
Partial Public Class cXPEServer
	Private Const STREAM_MINUTES As Integer = 5
	Private Const READERS_SELECT As String = "SELECT r.*, " & ReaderStatusColumns & " FROM readers r LEFT JOIN reader_statuses s ON s.id = r.id WHERE r.deleted_at IS NULL AND "
	Friend Const ReaderStatusColumns As String = "s.last_synced_at, s.last_ip_address, s.last_sync_version, s.battery_level"

	''' <summary>The port the server answers on (cServerHost sets it), for the handheld setup.</summary>
	Friend Property Port As Integer = XPressEntryAPIServiceInterface.cXPressEntryAPIServiceInterface.DEFAULT_PORT

	''' <summary>The live readers with their status that sWhere (over readers r and reader_statuses s) selects, by name.</summary>
	Private Function ReadersWhere(ByVal sWhere As String, ByVal ParamArray aValues() As Object) As List(Of ReaderData)
		Return ReadRecords(GetType(ReaderData), READERS_SELECT & "(" & sWhere & ") ORDER BY r.name", aValues).Cast(Of ReaderData).ToList
	End Function

	Public Function GetAllReaders(ByRef sErr As String) As List(Of ReaderData) Implements IXPressEntryAPI.GetAllReaders
		Return ReadersWhere("1")
	End Function

	Public Function GetConnectedReaderStreams() As List(Of ReaderData) Implements IXPressEntryAPI.GetConnectedReaderStreams
		Return ReadersWhere("s.last_synced_at >= @p0", Date.UtcNow.AddMinutes(-STREAM_MINUTES))
	End Function

	''' <summary>The handhelds: the readers a device has joined (they have its guid).</summary>
	Public Function GetAllHandhelds(ByRef sStatus As String) As List(Of ReaderData) Implements IXPressEntryAPI.GetAllHandhelds
		Return ReadersWhere("IFNULL(r.guid, '') <> ''")
	End Function

	''' <summary>
	''' For the scan command: the reader's stream is connected now (its status gets the sync time and
	''' sIPAddress) and the clients get OnReaderStreamConnected, then, while the settings queue reader
	''' updates for the handheld status, OnReaderChanged with the new sync; the reader, or Nothing when
	''' there is no live reader iReaderID.
	''' </summary>
	Friend Function ReaderStreamConnected(ByVal iReaderID As Integer, ByVal sIPAddress As String) As ReaderData
		Dim rs As ReaderStatusData = If(TryCast(GetRecord(GetType(ReaderStatusData), iReaderID), ReaderStatusData), New ReaderStatusData With {.id = iReaderID})
		rs.last_synced_at = Date.UtcNow
		rs.last_ip_address = sIPAddress
		Dim rd As ReaderData = ReadersWhere("r.id = @p0", iReaderID).FirstOrDefault
		If rd Is Nothing Then Return Nothing
		SaveRecord(rs)
		rd = ReadersWhere("r.id = @p0", iReaderID).First
		Publish("OnReaderStreamConnected", rd)
		If GetSettings("").QueueReaderUpdatesForHandheldStatus Then Publish("OnReaderChanged", rd)
		Return rd
	End Function

	''' <summary>
	''' What frmReaders leaves to the save of a reader: update_credential makes it a new credential,
	''' clear_credential takes it away.
	''' </summary>
	Friend Shared Sub ApplyReaderCommands(ByVal rd As ReaderData)
		If rd.clear_credential Then rd.credential = ""
		If rd.update_credential Then
			Dim ab(19) As Byte
			Using rng As RandomNumberGenerator = RandomNumberGenerator.Create
				rng.GetBytes(ab)
			End Using
			rd.credential = BitConverter.ToString(ab).Replace("-", "")
		End If
		rd.clear_credential = False
		rd.update_credential = False
	End Sub

	''' <summary>
	''' What a handheld reads to join this server as the reader iReaderID: the server's address and
	''' the reader's id, name and credential, as a URL.
	''' </summary>
	Public Function BuildReaderSetupData(ByVal iReaderID As Integer, ByRef sErr As String) As String Implements IXPressEntryAPI.BuildReaderSetupData
		Dim rd As ReaderData = ReadersWhere("r.id = @p0", iReaderID).FirstOrDefault
		If rd Is Nothing OrElse String.IsNullOrEmpty(rd.credential) Then
			sErr = "There is no live reader " & iReaderID & " with a credential"
			Return ""
		End If
		Return "http://" & Environment.MachineName & ":" & Port & "/reader?reader_id=" & rd.id & "&name=" & Uri.EscapeDataString(rd.name) & "&credential=" & rd.credential
	End Function

	''' <summary>How many live readers have an ID scan licence (iReaderID -1: all; else all but that one).</summary>
	Public Function GetIDScanReaderCount(ByRef sErr As String, ByVal iReaderID As Integer) As Integer Implements IXPressEntryAPI.GetIDScanReaderCount
		Return CInt(Query("SELECT COUNT(*) FROM readers WHERE deleted_at IS NULL AND IFNULL(id_scan_license, '') <> '' AND id <> @p0", iReaderID).Rows(0)(0))
	End Function

	''' <summary>The stand-in holds no product licence, so ID scanning is not licensed: "" and 0.</summary>
	Public Function GetIDScanLicense(ByRef sErr As String) As String Implements IXPressEntryAPI.GetIDScanLicense
		Return ""
	End Function

	Public Function GetIDScanLicenseCount(ByRef sErr As String) As Integer Implements IXPressEntryAPI.GetIDScanLicenseCount
		Return 0
	End Function

	''' <summary>-1 when the RFID reader is disabled or gone, 0 (connecting) when enabled; sIPAddress its address.</summary>
	Public Function RFID_GetReaderState(ByVal iReaderID As Integer, ByRef sIPAddress As String) As Integer
		Dim rr As RFIDReaderData = GetRecord(GetType(RFIDReaderData), iReaderID)
		If rr Is Nothing Then Return -1
		sIPAddress = rr.ip_address
		Return If(rr.enabled AndAlso String.IsNullOrEmpty(rr.deleted_at), 0, -1)
	End Function

	''' <summary>Tells the clients the RFID reader's state (OnUpdateUIFromRFIDReaderChanges).</summary>
	Private Sub PublishRFIDState(ByVal iReaderID As Integer)
		Publish("OnUpdateUIFromRFIDReaderChanges", RFID_GetReaderState(iReaderID, ""), iReaderID)
	End Sub

	''' <summary>Enables the RFID reader (-1: restarts every enabled one) and tells the clients.</summary>
	Public Sub RFID_UpdateOrCreateReaderThreadsFromDatabase(ByVal iReaderID As Integer)
		If iReaderID = -1 Then
			For Each dr As DataRow In Query("SELECT id FROM rfid_readers WHERE enabled AND deleted_at IS NULL").Rows
				PublishRFIDState(CInt(dr("id")))
			Next
			Return
		End If
		SetRFIDEnabled(iReaderID, True)
	End Sub

	Private Sub SetRFIDEnabled(ByVal iReaderID As Integer, ByVal bEnabled As Boolean)
		If Execute("UPDATE rfid_readers SET enabled = @p0 WHERE id = @p1", bEnabled, iReaderID) > 0 Then Changed(GetType(RFIDReaderData), iReaderID, "DataObjectsChanged")
		PublishRFIDState(iReaderID)
	End Sub

	''' <summary>Disables the RFID reader.</summary>
	Public Sub RFID_NotifyReadersRemoval(ByVal iReaderID As Integer)
		SetRFIDEnabled(iReaderID, False)
	End Sub

	''' <summary>The reader's address changed: it connects anew.</summary>
	Public Sub RFID_NotifyReadersDisconnect(ByVal iReaderID As Integer)
		PublishRFIDState(iReaderID)
	End Sub

	''' <summary>For the activity memory of the reader's board: no board is behind the stand-in.</summary>
	Public Sub RFID_NotifyReadersToDeleteActivities(ByVal iReaderID As Integer)
	End Sub

	''' <summary>For the badges kept on the readers' boards: no board is behind the stand-in.</summary>
	Public Sub RFID_NotifyReadersToUpdatePersonel(ByVal lstBadges As List(Of BadgeData), ByVal lstRemovedBadgeNos As List(Of String))
	End Sub
End Class
