''' <summary>
''' The health check questionnaire: its fields and the answers given at scans.
''' A member the stand-in does not answer yet throws NotYet.
''' </summary>
Partial Public Class cXPEServer
	Public Function GetActivityFormFields(ByVal bShowDeleted As Boolean, ByRef sErr As String) As DataTable Implements IXPressEntryHealthCheck.GetActivityFormFields
		Throw NotYet(NameOf(GetActivityFormFields))
	End Function

	Public Function GetHealthCheckHistory(ByVal lstFieldIDs As List(Of Integer), ByRef sErr As String, ByVal dTo As Date, ByVal dFrom As Date, ByVal iUserID As Integer, ByVal iCompanyID As Integer, ByVal iReaderID As Integer, ByVal bAccessGrantedOnly As Boolean, ByVal bShowDeleted As Boolean) As DataTable Implements IXPressEntryHealthCheck.GetHealthCheckHistory
		Throw NotYet(NameOf(GetHealthCheckHistory))
	End Function
End Class
