''' <summary>
''' Small types of the XPressEntry client and server.
''' </summary>
Public Module modXPEDataTypes
	''' <summary>
	''' The answer of a connection check. The log-in form and the service setup form name the same
	''' answers two ways: the server can be reached (PACKET_REQUEST_PROCESSED, STATUS_AVAILABLE), it
	''' refused the user's name or password (PACKET_REQUEST_NO_RESPONSE, STATUS_AUTHERROR), it logged
	''' the user in (AUTHENTICATED, STATUS_AUTHORIZED).
	''' </summary>
	Public Enum CONNECTION_STATUS
		CONNECTION_STATUS_UNDEFINED = 0
		FAILED = 1
		STATUS_UNKNOWNERROR = 2
		CONNECTION_CHECK_PACKET_REQUEST_PROCESSED = 3
		STATUS_AVAILABLE = 3
		CONNECTION_CHECK_PACKET_REQUEST_NO_RESPONSE = 4
		STATUS_AUTHERROR = 4
		CONNECTION_CHECK_AUTHENTICATED = 5
		STATUS_AUTHORIZED = 5
	End Enum

	''' <summary>UDFData.udf_type as the enrollment form names it (the values of UDFData.UDFDataTypes).</summary>
	Public Enum UDF_TYPE
		TEXT_BOX = 0
		[BOOLEAN] = 1
		DATETIME = 4
	End Enum

	''' <summary>UDFData.udf_type as the guard desk names it (the values of UDFData.UDFDataTypes).</summary>
	Public Enum UDF_TYPES
		TEXT = 0
		CHECKBOX = 1
	End Enum

	''' <summary>Badge type ids the client gives new badges (the visitor page gives permanent badges type 1).</summary>
	Public Enum BADGE_TYPES
		PERMANENT = 1
	End Enum
End Module
