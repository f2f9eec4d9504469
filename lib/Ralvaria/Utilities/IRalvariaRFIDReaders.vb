Namespace Utilities
	''' <summary>
	''' RFID reader commands of the XPressEntry service; the client's service connection implements
	''' it. Reader ids are the ids of the RFID reader records.
	''' </summary>
	Public Interface IRalvariaRFIDReaders
		''' <summary>
		''' The reader's connection status: -1 disabled, 0 connecting, 1 active.
		''' </summary>
		Function RFID_GetReaderState(ByVal iReaderID As Integer, ByRef sIPAddress As String) As Integer
		''' <summary>
		''' Starts or restarts the reader's connection from its saved record (-1: every reader).
		''' </summary>
		Sub RFID_UpdateOrCreateReaderThreadsFromDatabase(ByVal iReaderID As Integer)
		Sub RFID_NotifyReadersRemoval(ByVal iReaderID As Integer)
		Sub RFID_NotifyReadersDisconnect(ByVal iReaderID As Integer)
		''' <summary>
		''' Clears the activity memory of the reader's board.
		''' </summary>
		Sub RFID_NotifyReadersToDeleteActivities(ByVal iReaderID As Integer)
		''' <summary>
		''' Sends a person's current badges to the readers and the numbers of badges taken away.
		''' </summary>
		Sub RFID_NotifyReadersToUpdatePersonel(ByVal lstBadges As List(Of Models.BadgeData), ByVal lstRemovedBadgeNos As List(Of String))
	End Interface
End Namespace
