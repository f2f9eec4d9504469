''' <summary>
''' Fixed and handheld readers, their streams, the handheld setup and the RFID reader commands.
''' A member the stand-in does not answer yet throws NotYet.
''' </summary>
Partial Public Class cXPEServer
	Public Function GetAllReaders(ByRef sErr As String) As List(Of ReaderData) Implements IXPressEntryAPI.GetAllReaders
		Throw NotYet(NameOf(GetAllReaders))
	End Function

	Public Function GetConnectedReaderStreams() As List(Of ReaderData) Implements IXPressEntryAPI.GetConnectedReaderStreams
		Throw NotYet(NameOf(GetConnectedReaderStreams))
	End Function

	Public Function GetAllHandhelds(ByRef sStatus As String) As List(Of ReaderData) Implements IXPressEntryAPI.GetAllHandhelds
		Throw NotYet(NameOf(GetAllHandhelds))
	End Function

	Public Function BuildReaderSetupData(ByVal iReaderID As Integer, ByRef sErr As String) As String Implements IXPressEntryAPI.BuildReaderSetupData
		Throw NotYet(NameOf(BuildReaderSetupData))
	End Function

	Public Function GetIDScanReaderCount(ByRef sErr As String, ByVal iReaderID As Integer) As Integer Implements IXPressEntryAPI.GetIDScanReaderCount
		Throw NotYet(NameOf(GetIDScanReaderCount))
	End Function

	Public Function GetIDScanLicense(ByRef sErr As String) As String Implements IXPressEntryAPI.GetIDScanLicense
		Throw NotYet(NameOf(GetIDScanLicense))
	End Function

	Public Function GetIDScanLicenseCount(ByRef sErr As String) As Integer Implements IXPressEntryAPI.GetIDScanLicenseCount
		Throw NotYet(NameOf(GetIDScanLicenseCount))
	End Function

	Public Function RFID_GetReaderState(ByVal iReaderID As Integer, ByRef sIPAddress As String) As Integer
		Throw NotYet(NameOf(RFID_GetReaderState))
	End Function

	Public Sub RFID_UpdateOrCreateReaderThreadsFromDatabase(ByVal iReaderID As Integer)
		Throw NotYet(NameOf(RFID_UpdateOrCreateReaderThreadsFromDatabase))
	End Sub

	Public Sub RFID_NotifyReadersRemoval(ByVal iReaderID As Integer)
		Throw NotYet(NameOf(RFID_NotifyReadersRemoval))
	End Sub

	Public Sub RFID_NotifyReadersDisconnect(ByVal iReaderID As Integer)
		Throw NotYet(NameOf(RFID_NotifyReadersDisconnect))
	End Sub

	Public Sub RFID_NotifyReadersToDeleteActivities(ByVal iReaderID As Integer)
		Throw NotYet(NameOf(RFID_NotifyReadersToDeleteActivities))
	End Sub

	Public Sub RFID_NotifyReadersToUpdatePersonel(ByVal lstBadges As List(Of BadgeData), ByVal lstRemovedBadgeNos As List(Of String))
		Throw NotYet(NameOf(RFID_NotifyReadersToUpdatePersonel))
	End Sub
End Class
