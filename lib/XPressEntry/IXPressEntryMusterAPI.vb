''' <summary>
''' The muster (evacuation roll call) calls of the XPressEntry server, reached on the same object as
''' IXPressEntryAPI. sErr brings back the server's error text.
''' </summary>
Public Interface IXPressEntryMusterAPI
	Function GetMusterSites(ByRef sErr As String) As List(Of MusterSiteData)
	''' <summary>The muster activity of the site newer than dSinceUtc, at most iLimit records.</summary>
	Function GetMusterActivities(ByVal iMusterSiteID As Integer, ByVal dSinceUtc As Date, ByVal iLimit As Integer, ByRef sErr As String) As List(Of MusterActivityData)
	''' <summary>
	''' Ends the site's muster and files it as the muster iMusterID (bExistingMuster) or as a new muster
	''' named sName, whose id comes back in iMusterID.
	''' </summary>
	Function FinishMuster(ByVal iMusterSiteID As Integer, ByRef iMusterID As Integer, ByVal sName As String, ByVal sDescription As String, ByVal bExistingMuster As Boolean, ByRef sErr As String) As Boolean
	''' <summary>Starts the site's muster over: everyone counts as missing again.</summary>
	Function ResetMuster(ByVal iMusterSiteID As Integer, ByRef sErr As String) As Boolean
	''' <summary>Stops the site's muster without filing it.</summary>
	Function CancelMuster(ByVal iMusterSiteID As Integer, ByRef sErr As String) As Boolean
	''' <summary>Records a muster activity: the user (iUserID, -1 for none) moved from one zone to the other at the site.</summary>
	Function MusterUser(ByVal iMusterSiteID As Integer, ByVal iZoneStartID As Integer, ByVal iZoneEndID As Integer, ByVal dTimestamp As Date, ByVal iUserID As Integer, ByVal sUserName As String, ByVal iBadgeID As Integer, ByVal sBadgeNo As String, ByVal iReaderID As Integer, ByRef sErr As String) As Boolean
	''' <summary>The musters filed so far.</summary>
	Function GetMusters(ByRef sErr As String) As List(Of MusterData)
	''' <summary>Records each of the muster activities as MusterUser does.</summary>
	Function MusterUsers(ByVal lstMusterActivities As List(Of MusterActivityData), ByRef sErr As String) As Boolean
End Interface
