''' <summary>
''' The health check questionnaire calls of the XPressEntry server, reached on the same object as
''' IXPressEntryAPI.
''' </summary>
Public Interface IXPressEntryHealthCheck
	''' <summary>The questionnaire's fields, one row each with the columns id, name and prompt.</summary>
	Function GetActivityFormFields(ByVal bShowDeleted As Boolean, ByRef sErr As String) As DataTable
	''' <summary>
	''' The answers given at scans, one row each: user_id, timestamp, last_name, first_name,
	''' company_name, reader_name, then one column per field of lstFieldIDs in that order. The dates
	''' (both Date.MinValue: any time) and the ids (-1: any) narrow it down.
	''' </summary>
	Function GetHealthCheckHistory(ByVal lstFieldIDs As List(Of Integer), ByRef sErr As String, ByVal dTo As Date, ByVal dFrom As Date, ByVal iUserID As Integer, ByVal iCompanyID As Integer, ByVal iReaderID As Integer, ByVal bAccessGrantedOnly As Boolean, ByVal bShowDeleted As Boolean) As DataTable
End Interface
