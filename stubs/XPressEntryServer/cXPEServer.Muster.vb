''' <summary>
''' Musters: the roll call of a muster site, its counts, and finishing, resetting and cancelling it.
''' A member the stand-in does not answer yet throws NotYet.
''' </summary>
Partial Public Class cXPEServer
	Public Function GetMusterCounts(ByVal iMusterSiteID As Integer, ByRef iMissingCount As Integer, ByRef iScannedCount As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.GetMusterCounts
		Throw NotYet(NameOf(GetMusterCounts))
	End Function

	Public Function GetMissingMusterUsers(ByVal iMusterSiteID As Integer, ByVal sFilterText As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of UserData) Implements IXPressEntryAPI.GetMissingMusterUsers
		Throw NotYet(NameOf(GetMissingMusterUsers))
	End Function

	Public Function GetScannedMusterUsers(ByVal iMusterSiteID As Integer, ByVal sFilterText As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of MusterActivityData) Implements IXPressEntryAPI.GetScannedMusterUsers
		Throw NotYet(NameOf(GetScannedMusterUsers))
	End Function

	Public Function GetMusterSites(ByRef sErr As String) As List(Of MusterSiteData) Implements IXPressEntryMusterAPI.GetMusterSites
		Throw NotYet(NameOf(GetMusterSites))
	End Function

	Public Function GetMusterActivities(ByVal iMusterSiteID As Integer, ByVal dSinceUtc As Date, ByVal iLimit As Integer, ByRef sErr As String) As List(Of MusterActivityData) Implements IXPressEntryMusterAPI.GetMusterActivities
		Throw NotYet(NameOf(GetMusterActivities))
	End Function

	Public Function FinishMuster(ByVal iMusterSiteID As Integer, ByRef iMusterID As Integer, ByVal sName As String, ByVal sDescription As String, ByVal bExistingMuster As Boolean, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.FinishMuster
		Throw NotYet(NameOf(FinishMuster))
	End Function

	Public Function ResetMuster(ByVal iMusterSiteID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.ResetMuster
		Throw NotYet(NameOf(ResetMuster))
	End Function

	Public Function CancelMuster(ByVal iMusterSiteID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.CancelMuster
		Throw NotYet(NameOf(CancelMuster))
	End Function

	Public Function MusterUser(ByVal iMusterSiteID As Integer, ByVal iZoneStartID As Integer, ByVal iZoneEndID As Integer, ByVal dTimestamp As Date, ByVal iUserID As Integer, ByVal sUserName As String, ByVal iBadgeID As Integer, ByVal sBadgeNo As String, ByVal iReaderID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.MusterUser
		Throw NotYet(NameOf(MusterUser))
	End Function

	Public Function GetMusters(ByRef sErr As String) As List(Of MusterData) Implements IXPressEntryMusterAPI.GetMusters
		Throw NotYet(NameOf(GetMusters))
	End Function

	Public Function MusterUsers(ByVal lstMusterActivities As List(Of MusterActivityData), ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.MusterUsers
		Throw NotYet(NameOf(MusterUsers))
	End Function
End Class
