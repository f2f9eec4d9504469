''' <summary>
''' Musters. A site's muster runs while it has live muster activities (muster_activities whose
''' deleted_at is empty), from the start record (user -1, "MUSTER, START") on; each user mustered
''' is moved into the zone mustered to. Finishing files the activities under a muster (the
''' server's own column muster_id) and ends them; reset and cancel end them unfiled. Site -1
''' ("All Zones") means every site. A user is missing while in a live hazard zone that is not
''' outside (of the site's monitored zones) and not yet mustered.
''' </summary>
Partial Public Class cXPEServer
	''' <summary>The live muster activities of the site @p0 (-1: of every site), as alias a.</summary>
	Private Const LIVE_MUSTER As String = "a.deleted_at IS NULL AND (@p0 = -1 OR a.muster_site_id = @p0)"
	''' <summary>The missing users of the site @p0 whose names, employee or badge number contain @p1.</summary>
	Private Shared ReadOnly Property MissingWhere As String
		Get
			Return " WHERE u.deleted_at IS NULL AND z.deleted_at IS NULL AND IFNULL(z.is_hazard_area, 0) <> 0 AND IFNULL(z.zone_outside, 0) = 0 " &
				"AND (@p0 = -1 OR z.id IN (SELECT zone_id FROM muster_sites_monitored_zones WHERE muster_site_id = @p0 AND deleted_at IS NULL)) " &
				"AND NOT EXISTS (SELECT 1 FROM muster_activities a WHERE a.user_id = u.id AND " & LIVE_MUSTER & ") AND " &
				TextMatch("@p1", "u.first_name || ' ' || u.last_name", "u.last_name || ', ' || u.first_name", "u.employee_no", "u.badge_no")
		End Get
	End Property
	''' <summary>The newest live muster activity of each user mustered at the site @p0 whose name or badge contains @p1.</summary>
	Private Const SCANNED_WHERE As String = " WHERE " & LIVE_MUSTER & " AND a.user_id > 0 AND (@p1 = '' OR a.user_name LIKE '%' || @p1 || '%' OR a.badge_no LIKE '%' || @p1 || '%') " &
		"AND a.id = (SELECT MAX(b.id) FROM muster_activities b WHERE b.user_id = a.user_id AND b.deleted_at IS NULL AND (@p0 = -1 OR b.muster_site_id = @p0))"

	Public Function GetMusterCounts(ByVal iMusterSiteID As Integer, ByRef iMissingCount As Integer, ByRef iScannedCount As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryAPI.GetMusterCounts
		iMissingCount = CInt(Query("SELECT COUNT(*) FROM (" & UsersSelect & ") u JOIN zones z ON z.id = u.current_zone_id" & MissingWhere, iMusterSiteID, "").Rows(0)(0))
		iScannedCount = CInt(Query("SELECT COUNT(*) FROM muster_activities a" & SCANNED_WHERE, iMusterSiteID, "").Rows(0)(0))
		Return True
	End Function

	''' <summary>The missing users (see the class), longest in their zone first, with where they are and their badge number.</summary>
	Public Function GetMissingMusterUsers(ByVal iMusterSiteID As Integer, ByVal sFilterText As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of UserData) Implements IXPressEntryAPI.GetMissingMusterUsers
		Return ReadRecords(GetType(UserData), "SELECT u.* FROM (" & UsersSelect & ") u JOIN zones z ON z.id = u.current_zone_id" & MissingWhere & " ORDER BY u.current_zone_timestamp LIMIT @p2",
			iMusterSiteID, If(sFilterText, "").Trim, If(iMaxRecords > 0, iMaxRecords, -1)).Cast(Of UserData).ToList
	End Function

	''' <summary>Each user mustered in the site's muster, by the newest muster activity, newest first.</summary>
	Public Function GetScannedMusterUsers(ByVal iMusterSiteID As Integer, ByVal sFilterText As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of MusterActivityData) Implements IXPressEntryAPI.GetScannedMusterUsers
		Return WithUsers(ReadRecords(GetType(MusterActivityData), "SELECT * FROM muster_activities a" & SCANNED_WHERE & " ORDER BY a.timestamp DESC LIMIT @p2",
			iMusterSiteID, If(sFilterText, "").Trim, If(iMaxRecords > 0, iMaxRecords, -1)))
	End Function

	''' <summary>The muster activities with .user filled: the user as now stored, or an empty user (id -1) for the start record or a user gone.</summary>
	Private Function WithUsers(ByVal lst As List(Of BaseData)) As List(Of MusterActivityData)
		Dim lstMA As List(Of MusterActivityData) = lst.Cast(Of MusterActivityData).ToList
		For Each ma As MusterActivityData In lstMA
			ma.user = If(TryCast(ReadRecords(GetType(UserData), UsersSelect & " WHERE u.id = @p0", ma.user_id).FirstOrDefault, UserData), New UserData)
		Next
		Return lstMA
	End Function

	''' <summary>The live sites by name, each with its muster-to zones (in the site's order) and its monitored zones.</summary>
	Public Function GetMusterSites(ByRef sErr As String) As List(Of MusterSiteData) Implements IXPressEntryMusterAPI.GetMusterSites
		Dim lst As List(Of MusterSiteData) = ReadRecords(GetType(MusterSiteData), "SELECT * FROM muster_sites WHERE deleted_at IS NULL ORDER BY name").Cast(Of MusterSiteData).ToList
		For Each ms As MusterSiteData In lst
			ms.lMusterSitesMusterToZones = ReadRecords(GetType(MusterSitesMusterToZonesData), "SELECT * FROM muster_sites_muster_to_zones WHERE muster_site_id = @p0 AND deleted_at IS NULL ORDER BY id", ms.id).Cast(Of MusterSitesMusterToZonesData).ToList
			ms.lMusterSitesMonitoredZones = ReadRecords(GetType(MusterSitesMonitoredZonesData), "SELECT * FROM muster_sites_monitored_zones WHERE muster_site_id = @p0 AND deleted_at IS NULL ORDER BY id", ms.id).Cast(Of MusterSitesMonitoredZonesData).ToList
		Next
		Return lst
	End Function

	''' <summary>The site's running muster activity (the start record too) newer than dSinceUtc, newest first, with .user filled.</summary>
	Public Function GetMusterActivities(ByVal iMusterSiteID As Integer, ByVal dSinceUtc As Date, ByVal iLimit As Integer, ByRef sErr As String) As List(Of MusterActivityData) Implements IXPressEntryMusterAPI.GetMusterActivities
		Return WithUsers(ReadRecords(GetType(MusterActivityData), "SELECT * FROM muster_activities a WHERE " & LIVE_MUSTER & " AND a.timestamp > @p1 ORDER BY a.timestamp DESC LIMIT @p2",
			iMusterSiteID, dSinceUtc, If(iLimit > 0, iLimit, -1)))
	End Function

	''' <summary>
	''' Files the site's running muster under a new muster named sName (its id comes back in
	''' iMusterID) or, with bExistingMuster, under the muster iMusterID (named and described anew),
	''' and ends it; a site that sets users to their original zone on finish does so.
	''' </summary>
	Public Function FinishMuster(ByVal iMusterSiteID As Integer, ByRef iMusterID As Integer, ByVal sName As String, ByVal sDescription As String, ByVal bExistingMuster As Boolean, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.FinishMuster
		If CInt(Query("SELECT COUNT(*) FROM muster_activities a WHERE " & LIVE_MUSTER, iMusterSiteID).Rows(0)(0)) = 0 Then
			sErr = "No muster is running at the muster site " & iMusterSiteID
			Return False
		End If
		Dim md As MusterData = If(bExistingMuster, TryCast(GetRecord(GetType(MusterData), iMusterID), MusterData), New MusterData)
		If md Is Nothing OrElse Not String.IsNullOrEmpty(md.deleted_at) Then
			sErr = "There is no muster with id " & iMusterID
			Return False
		End If
		md.name = sName
		md.description = sDescription
		SaveRecord(md)
		Changed(GetType(MusterData), md.id, "DataObjectsChanged")
		iMusterID = md.id
		Dim site As MusterSiteData = GetRecord(GetType(MusterSiteData), iMusterSiteID)
		If site IsNot Nothing AndAlso site.set_to_original_zone_on_finish Then ReturnMusteredUsers(iMusterSiteID)
		Execute("UPDATE muster_activities SET muster_id = @p1, deleted_at = @p2 WHERE deleted_at IS NULL AND (@p0 = -1 OR muster_site_id = @p0)", iMusterSiteID, md.id, NowText)
		Publish("OnZoneOccupanciesChanged")
		Return True
	End Function

	''' <summary>Puts everyone mustered back into the zone they were in before the muster; the muster goes on from its start with no one mustered.</summary>
	Public Function ResetMuster(ByVal iMusterSiteID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.ResetMuster
		ReturnMusteredUsers(iMusterSiteID)
		Execute("UPDATE muster_activities SET deleted_at = @p1 WHERE deleted_at IS NULL AND user_id > 0 AND (@p0 = -1 OR muster_site_id = @p0)", iMusterSiteID, NowText)
		Publish("OnZoneOccupanciesChanged")
		Return True
	End Function

	''' <summary>Ends the site's muster unfiled; the users mustered stay where they mustered.</summary>
	Public Function CancelMuster(ByVal iMusterSiteID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.CancelMuster
		Execute("UPDATE muster_activities SET deleted_at = @p1 WHERE deleted_at IS NULL AND (@p0 = -1 OR muster_site_id = @p0)", iMusterSiteID, NowText)
		Publish("OnZoneOccupanciesChanged")
		Return True
	End Function

	''' <summary>Moves each user mustered in the site's muster back to the start zone of the user's first muster activity in it.</summary>
	Private Sub ReturnMusteredUsers(ByVal iMusterSiteID As Integer)
		Dim lst As New List(Of UserLastZoneData)
		For Each dr As DataRow In Query("SELECT a.user_id, a.zone_start_id FROM muster_activities a WHERE " & LIVE_MUSTER & " AND a.user_id > 0 AND a.zone_start_id > 0 AND a.id = " &
				"(SELECT MIN(b.id) FROM muster_activities b WHERE b.user_id = a.user_id AND b.deleted_at IS NULL AND (@p0 = -1 OR b.muster_site_id = @p0))", iMusterSiteID).Rows
			Dim ulz As UserLastZoneData = If(TryCast(GetRecord(GetType(UserLastZoneData), CInt(dr("user_id"))), UserLastZoneData), New UserLastZoneData With {.id = CInt(dr("user_id"))})
			ulz.current_zone_id = CInt(dr("zone_start_id"))
			ulz.current_zone_timestamp = Date.UtcNow
			lst.Add(ulz)
		Next
		If lst.Count > 0 Then SaveUserLastZones(lst)
	End Sub

	''' <summary>Records a muster activity (the start when iUserID is -1), moving the user into iZoneEndID.</summary>
	Public Function MusterUser(ByVal iMusterSiteID As Integer, ByVal iZoneStartID As Integer, ByVal iZoneEndID As Integer, ByVal dTimestamp As Date, ByVal iUserID As Integer, ByVal sUserName As String, ByVal iBadgeID As Integer, ByVal sBadgeNo As String, ByVal iReaderID As Integer, ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.MusterUser
		AddMusterActivity(New MusterActivityData With {.muster_site_id = iMusterSiteID, .zone_start_id = iZoneStartID, .zone_end_id = iZoneEndID, .timestamp = dTimestamp,
			.user_id = iUserID, .user_name = sUserName, .badge_id = iBadgeID, .badge_no = sBadgeNo, .reader_id = iReaderID})
		Return True
	End Function

	Public Function MusterUsers(ByVal lstMusterActivities As List(Of MusterActivityData), ByRef sErr As String) As Boolean Implements IXPressEntryMusterAPI.MusterUsers
		lstMusterActivities.ForEach(Sub(ma) AddMusterActivity(ma))
		Return True
	End Function

	''' <summary>The live musters filed so far, newest first.</summary>
	Public Function GetMusters(ByRef sErr As String) As List(Of MusterData) Implements IXPressEntryMusterAPI.GetMusters
		Return ReadRecords(GetType(MusterData), "SELECT * FROM musters WHERE deleted_at IS NULL ORDER BY id DESC").Cast(Of MusterData).ToList
	End Function

	''' <summary>
	''' For the scan command: a granted scan of the user iUserID at the reader iReaderID while a
	''' muster runs at a site the reader musters for (muster_sites_readers) is recorded as a muster
	''' activity into the reader's muster_to_zone, else the site's first muster-to zone, from the
	''' user's current zone; the clients get it as for MusterUser. Nothing when the reader musters
	''' for no site whose muster runs (the scan is then an ordinary one).
	''' </summary>
	Friend Function RecordMusterScan(ByVal iReaderID As Integer, ByVal iUserID As Integer, ByVal sUserName As String, ByVal iBadgeID As Integer, ByVal sBadgeNo As String, ByVal dTimestamp As Date) As MusterActivityData
		Dim dr As DataRow = Query("SELECT s.muster_site_id, IFNULL(r.muster_to_zone, -1) AS reader_zone, IFNULL((SELECT t.zone_id FROM muster_sites_muster_to_zones t WHERE t.muster_site_id = s.muster_site_id " &
			"AND t.deleted_at IS NULL ORDER BY t.id LIMIT 1), -1) AS site_zone FROM muster_sites_readers s JOIN muster_sites ms ON ms.id = s.muster_site_id JOIN readers r ON r.id = s.reader_id " &
			"WHERE s.reader_id = @p0 AND s.deleted_at IS NULL AND ms.deleted_at IS NULL AND EXISTS (SELECT 1 FROM muster_activities a WHERE a.deleted_at IS NULL AND a.muster_site_id IN (s.muster_site_id, -1)) " &
			"ORDER BY s.id LIMIT 1", iReaderID).Rows.Cast(Of DataRow).FirstOrDefault
		If dr Is Nothing Then Return Nothing
		Dim iZone As Integer = If(CLng(dr("reader_zone")) > 0, CInt(dr("reader_zone")), CInt(dr("site_zone")))
		Return AddMusterActivity(New MusterActivityData With {.muster_site_id = CInt(dr("muster_site_id")), .zone_start_id = -1, .zone_end_id = iZone, .timestamp = dTimestamp,
			.user_id = iUserID, .user_name = sUserName, .badge_id = iBadgeID, .badge_no = sBadgeNo, .reader_id = iReaderID})
	End Function

	''' <summary>
	''' Stores ma as granted with the reader's, its door's and the zones' names (a user's start zone,
	''' when not given, is where the user is), moves its user into its end zone (SaveUserLastZones)
	''' and puts it, with .user, into the feed as ActivityCreated.
	''' </summary>
	Private Function AddMusterActivity(ByVal ma As MusterActivityData) As MusterActivityData
		If ma.user_id > 0 AndAlso ma.zone_start_id <= 0 Then ma.zone_start_id = CInt(Query("SELECT IFNULL(MAX(current_zone_id), -1) FROM users_last_zones WHERE id = @p0", ma.user_id).Rows(0)(0))
		If ma.reader_id > 0 Then
			ma.reader_name = RecordName("readers", ma.reader_id)
			ma.door_id = CInt(Query("SELECT IFNULL(MAX(door_id), -1) FROM readers WHERE id = @p0", ma.reader_id).Rows(0)(0))
			ma.door_name = RecordName("doors", ma.door_id)
		End If
		ma.zone_start_name = RecordName("zones", ma.zone_start_id)
		ma.zone_end_name = RecordName("zones", ma.zone_end_id)
		ma.entry_granted = True
		ma.id = -1
		SaveRecord(ma)
		If ma.user_id > 0 Then SaveUserLastZones(New List(Of UserLastZoneData) From {New UserLastZoneData(ma)})
		WithUsers(New List(Of BaseData) From {ma})
		Publish("ActivityCreated", New List(Of ActivityData) From {ma})
		Return ma
	End Function
End Class
