Imports XPressEntry
Imports XPressEntryAPIServiceInterface

''' <summary>
''' The live pages' calls on the stand-in server: the muster roll call, the occupants of the zones
''' and the alarms.
''' </summary>
Public Class LiveServerTests
	''' <summary>A user placed in the zone iZoneID, as the users form saves a set zone.</summary>
	Private Shared Function PlacedUser(ByVal api As cXPressEntryAPIServiceInterface, ByVal sLast As String, ByVal iZoneID As Integer) As UserData
		' Saved first so u.id exists before the zone record refers to it.
		Dim u As New UserData With {.first_name = "A", .last_name = sLast}
		api.UpdateOrCreateDataObject(u, "")
		api.UserLastZoneHasChanged(New List(Of UserLastZoneData) From {New UserLastZoneData With {.id = u.id, .current_zone_id = iZoneID, .current_zone_timestamp = Date.UtcNow}})
		Return u
	End Function

	<Fact>
	Public Sub MusterCountsFollowTheMusteredUsersThroughResetAndFinish()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim muster As IXPressEntryMusterAPI = api
			Dim sErr As String = ""
			' Plant is the hazard area being watched; Yard is the muster point.
			Dim plant As New ZoneData With {.name = "Plant", .is_hazard_area = True}, yard As New ZoneData With {.name = "Yard", .is_muster_point = True}
			api.UpdateOrCreateDataObject(plant, sErr)
			api.UpdateOrCreateDataObject(yard, sErr)
			Dim site As New MusterSiteData With {.name = "Site"}
			api.UpdateOrCreateDataObject(site, sErr)
			api.UpdateOrCreateDataObject(New MusterSitesMonitoredZonesData With {.muster_site_id = site.id, .zone_id = plant.id}, sErr)
			api.UpdateOrCreateDataObject(New MusterSitesMusterToZonesData With {.muster_site_id = site.id, .zone_id = yard.id}, sErr)
			Dim ann As UserData = PlacedUser(api, "Ann", plant.id), bob As UserData = PlacedUser(api, "Bob", plant.id)
			' Returns {missing, scanned}, both read back from GetMusterCounts's ByRef arguments.
			Dim Counts = Function()
							 Dim iMissing, iScanned As Integer
							 api.GetMusterCounts(site.id, iMissing, iScanned, sErr)
							 Return {iMissing, iScanned}
						 End Function
			' Both users are in Plant and nobody has scanned, so the counts are {2, 0}.
			Assert.Equal({2, 0}, Counts())
			Assert.Equal(yard.id, muster.GetMusterSites(sErr).Single.lMusterSitesMusterToZones.Single.zone_id)

			' The start entry, with user -1 and the name "MUSTER, START", comes before the first
			' user's scan.
			muster.MusterUser(site.id, 1, yard.id, Date.UtcNow, -1, "MUSTER, START", -1, "", -1, sErr)
			muster.MusterUser(site.id, plant.id, yard.id, Date.UtcNow, ann.id, "Ann, A", -1, "", -1, sErr)
			Assert.Equal({1, 1}, Counts())
			' "bo" finds Bob among the missing users, while "ann" finds nobody because Ann has
			' scanned.
			Assert.Equal("Bob", api.GetMissingMusterUsers(site.id, "bo", 10, sErr).Single.last_name)
			Assert.Empty(api.GetMissingMusterUsers(site.id, "ann", 10, sErr))
			Assert.Equal("Yard", api.GetScannedMusterUsers(site.id, "", 10, sErr).Single.user.current_zone)

			' Reset is expected to restore the counts, put Ann back in Plant and keep only the
			' start entry.
			Assert.True(muster.ResetMuster(site.id, sErr))
			Assert.Equal({2, 0}, Counts())
			Assert.Equal(plant.id, CType(api.GetDataObject(ApplicationDataTypes.UserData, ann.id, sErr), UserData).current_zone_id)
			Assert.Equal("MUSTER, START", muster.GetMusterActivities(site.id, Date.UtcNow.AddHours(-1), 10, sErr).Single.user_name)

			muster.MusterUser(site.id, plant.id, yard.id, Date.UtcNow, bob.id, "Bob, A", -1, "", -1, sErr)
			Dim iMusterID As Integer = -1
			Assert.True(muster.FinishMuster(site.id, iMusterID, "Drill", "", False, sErr))
			' Bob now sits in Yard and Ann is still in Plant, so the counts are {1, 0}.
			Assert.Equal({1, 0}, Counts())
			' iMusterID receives the id of the finished muster, the only one stored.
			Assert.Equal(iMusterID, muster.GetMusters(sErr).Single.id)
			Assert.Empty(muster.GetMusterActivities(site.id, Date.UtcNow.AddHours(-1), 10, sErr))
			' A second finish of the same site is expected to fail.
			Assert.False(muster.FinishMuster(site.id, iMusterID, "Drill", "", True, sErr))
		End Using
	End Sub

	<Fact>
	Public Sub ZoneOccupantsAndCountsFollowAZoneChangeAndOtherClientsHearOfIt()
		Using srv As New cTestServer
			' Two connections, so `other` can be seen to hear changes made through `api`.
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect(), other As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim lstHeard As New List(Of UserLastZoneData)
			AddHandler other.OnUserZoneChanged, Sub(l) lstHeard.AddRange(l)
			Dim sErr As String = ""
			Dim lobby As New ZoneData With {.name = "Lobby"}, lab As New ZoneData With {.name = "Lab"}
			api.UpdateOrCreateDataObject(lobby, sErr)
			api.UpdateOrCreateDataObject(lab, sErr)
			Dim ann As UserData = PlacedUser(api, "Ann", lobby.id)
			' The list holds -1 as well as Lobby's id, and the one occupant is still found.
			Assert.Equal("Lobby", api.GetZoneOccupants(New List(Of Integer) From {-1, lobby.id}, "", 10, sErr).Single.current_zone)

			api.UserLastZoneHasChanged(New List(Of UserLastZoneData) From {New UserLastZoneData With {.id = ann.id, .current_zone_id = lab.id, .current_zone_timestamp = Date.UtcNow}})
			Assert.Empty(api.GetZoneOccupants(New List(Of Integer) From {lobby.id}, "", 10, sErr))
			' The second argument is a SQL-style condition on u.last_name.
			Assert.Equal(ann.id, api.GetZoneOccupants(New List(Of Integer) From {lab.id}, "u.last_name LIKE 'A%'", 10, sErr).Single.id)
			' Each zone carries its occupant count: Lab 1 and Lobby 0, with Lab listed first.
			Assert.Equal({"Lab 1", "Lobby 0"}, api.GetZones(sErr).Select(Function(z) z.name & " " & z.zone_occupancy))
			' `other` hears only when it polls, and then gets both changes in order: the placement
			' in Lobby, then the move to Lab.
			other.PollFeed()
			Assert.Equal({lobby.id, lab.id}, lstHeard.Select(Function(l) l.current_zone_id))
		End Using
	End Sub

	<Fact>
	Public Sub AlarmsComeFilteredInPagesAndAreAcknowledgedAll()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect(), other As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim lstUpdated As New List(Of AlarmActivityData)
			AddHandler other.AlarmUpdated, Sub(l) lstUpdated.AddRange(l)
			Dim sErr As String = ""
			For i As Integer = 1 To 5
				' Five alarms one minute apart. Alarm 3's source is "Gate", and the rest are
				' doors.
				api.UpdateOrCreateDataObject(New AlarmActivityData With {.timestamp = Date.UtcNow.AddMinutes(i), .alarm_type = "Denied", .source = If(i = 3, "Gate", "Door " & i), .description = "Alarm " & i}, sErr)
			Next
			Dim filter As New SearchFilterData("door", Nothing, Nothing, 1, 2)
			' With True the count applies "door" and gives 4 of the 5; with False it gives all 5.
			Assert.Equal(4, api.GetAlarmsCount(True, filter, sErr))
			Assert.Equal(5, api.GetAlarmsCount(False, filter, sErr))
			' The door alarms newest first are 5, 4, 2, 1. With 1 and 2 as the last filter
			' arguments, the expected page is Alarm 2 then Alarm 1.
			Assert.Equal({"Alarm 2", "Alarm 1"}, api.GetAlarms(filter, sErr).Select(Function(a) a.description))

			api.UpdateAlarms(True, New List(Of Integer) From {api.GetAlarms(filter, sErr)(0).id})
			' Nothing as the id list acknowledges every alarm.
			Assert.True(api.UpdateAlarms(True, Nothing))
			Assert.True(api.GetAlarms(New SearchFilterData("", Nothing, Nothing, 0, 0), sErr).All(Function(a) a.acknowledged))
			other.PollFeed()
			' After both calls, five updates are expected on the other client, each already
			' acknowledged.
			Assert.Equal(5, lstUpdated.Count)
			Assert.True(lstUpdated.All(Function(a) a.acknowledged))
		End Using
	End Sub
End Class
