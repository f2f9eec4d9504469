''' <summary>
''' Badge activity, alerts, and the messages and history the pages ask the program to show.
''' A member the stand-in does not answer yet throws NotYet.
''' </summary>
Partial Public Class cXPEServer
	Public Function GetBadgeActivityDataTable(ByVal iLimit As Integer, ByVal iOffset As Integer, ByVal sWhere As String, ByVal lstVisibleUDFs As List(Of UDFData)) As DataTable
		Throw NotYet(NameOf(GetBadgeActivityDataTable))
	End Function

	Public Function GetAlerts(ByVal iLimit As Integer, ByVal iOffset As Integer, ByRef sErr As String) As List(Of AlertData)
		Throw NotYet(NameOf(GetAlerts))
	End Function

	Public Function UpdateAlerts(ByVal bAcknowledged As Boolean, ByVal iAlertID As Integer) As Boolean
		Throw NotYet(NameOf(UpdateAlerts))
	End Function

	Public Sub ShowErrorMessage(ByVal sMsg As String) Implements IXPressEntryAPI.ShowErrorMessage
		Throw NotYet(NameOf(ShowErrorMessage))
	End Sub

	Public Sub UsersHistoryClicked(ByVal sUserID As String) Implements IXPressEntryAPI.UsersHistoryClicked
		Throw NotYet(NameOf(UsersHistoryClicked))
	End Sub
End Class
