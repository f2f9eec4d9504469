Namespace RFID
	''' <summary>
	''' Called with a reader's connection status (-1 disabled, 0 connecting, 1 active) and its id.
	''' </summary>
	Public Delegate Sub UpdateUiFromResponse(ByVal iConnectionStatus As Integer, ByVal localId As Integer)

	Public Module modRFIDHelpers
		''' <summary>
		''' RFID reader kinds; the values are the rfid_reader_type_id stored with a reader.
		''' </summary>
		Public Enum RFID_READER_TYPES
			TagMaster = 0
			Handheld = 1
			Impinj = 2
			Alien = 3
			Freedom = 4
		End Enum

		''' <summary>
		''' How a reader is connected; the values are the stored connection_mode.
		''' </summary>
		Public Enum RFID_CONNECTION_MODE
			TCPIP = 0
			RS232 = 1
		End Enum

		''' <summary>
		''' The name shown for a reader kind (its enum name, such as "Handheld").
		''' </summary>
		Public Function GetReaderTypeName(ByVal eType As RFID_READER_TYPES) As String
			Return eType.ToString()
		End Function
	End Module
End Namespace
