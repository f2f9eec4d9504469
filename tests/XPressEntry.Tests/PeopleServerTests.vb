Imports XPressEntry
Imports XPressEntryAPIServiceInterface

''' <summary>
''' The stand-in server's people and badges (badge numbering, temp badges, visitors) and the
''' stand-in handheld's scans, through the client's connection.
''' </summary>
Public Class PeopleServerTests
	<Fact>
	Public Sub NextBadgeIsOneMoreThanTheHighestLiveNumberAndADuplicateIsRefused()
		' Each test gets its own server inside Using, so no badges carry over between tests.
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim sErr As String = "", iID As Integer
			' With no badges stored, the next number is 1.
			Assert.Equal("1", api.GetNextBadge)
			' Three forms of number: zero-padded, plain and not numeric.
			For Each sNo In {"0099", "12", "A7"}
				Assert.True(api.SaveOrUpdateBadge(New BadgeData With {.badge_no = sNo}, sErr, False, iID))
			Next
			' The highest numeric badge is 99, so the next is 100, kept at the four-digit width of
			' 0099; A7 does not affect the result.
			Assert.Equal("0100", api.GetNextBadge)
			' Saving 0099 again as a new badge is refused, with the reason left in sErr.
			Assert.False(api.SaveOrUpdateBadge(New BadgeData With {.badge_no = "0099"}, sErr, False, -1))
			Assert.Equal("Duplicate badge", sErr)
			Dim b99 As BadgeData = api.GetBadges(-1, -1, -1, sErr).Single(Function(b) b.badge_no = "0099")
			' Resaved under its own id with the fourth argument True, 0099 stops counting toward
			' the next number, which falls back to 12 + 1 = 13.
			Assert.True(api.SaveOrUpdateBadge(New BadgeData With {.id = b99.id, .badge_no = "0099"}, sErr, True, -1))
			Assert.Equal("13", api.GetNextBadge)
		End Using
	End Sub

	<Fact>
	Public Sub TempBadgesAreLentAndReturnedAndVisitorsCheckInAndOut()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim sErr As String = "", iTotal As Integer
			Dim staff As New RoleData With {.name = "Staff"}, temp As New BadgeTypeData With {.name = "Temp", .temporary = True}
			api.UpdateOrCreateDataObject(staff, sErr)
			api.UpdateOrCreateDataObject(temp, sErr)
			Dim host As New UserData With {.first_name = "Hal", .last_name = "Host", .role_id = staff.id}
			api.UpdateOrCreateDataObject(host, sErr)
			' A user_id of -1 leaves the temp badge with no holder, which the temp badge table
			' shows as an empty user name.
			Dim t1 As New BadgeData With {.badge_no = "T1", .badge_type_id = temp.id, .user_id = -1}
			api.UpdateOrCreateDataObject(t1, sErr)
			Dim TempOwner = Function() api.GetTempBadges(sErr).Rows.Cast(Of DataRow).Single
			Assert.Equal("", TempOwner()("user_name"))

			' frmHostUsers' search: users that are neither admins nor allowed to log in.
			Dim lstHosts As List(Of UserData) = api.GetUsers(1000, 0, -1, sErr, "((u.first_name LIKE '%hal%') OR (u.last_name LIKE '%hal%')) AND ((r.is_admin=0) AND (r.can_login_guard_app=0))", iTotal, False)
			Assert.Equal({host.id}, lstHosts.Select(Function(u) u.id))
			Assert.Equal(1, iTotal)

			' Lending sets the badge's user, so T1 is listed among Hal's badges; lending it to -1
			' takes it back.
			Assert.True(api.SetTempBadgeToUser(host.id, t1.id, sErr))
			Assert.Equal("T1", api.GetBadges(-1, -1, host.id, sErr).Single.badge_no)
			Assert.Equal("Host, Hal", TempOwner()("user_name"))
			Assert.True(api.SetTempBadgeToUser(-1, t1.id, sErr))
			Assert.Empty(api.GetBadges(-1, -1, host.id, sErr))

			Dim vd As VisitorData = Nothing
			' Creates a visitor user hosted by Hal and gives it T1; vd is filled in by the call.
			Assert.True(api.AddVisitorToUser(host.id, "Vi", "Sitor", t1.id, vd, sErr))
			Dim visitor As UserData = api.GetUsers(1, 0, vd.id, sErr, "", iTotal, False).Single
			Assert.True(visitor.is_visitor)
			Assert.Equal(host.id, visitor.host_id)
			Assert.Equal(vd.id, CInt(TempOwner()("user_id")))
			' Hal is not a visitor, so deleting him this way is refused.
			Assert.False(api.DeleteVisitor(host.id, sErr))
			' Deleting the visitor removes the user and returns T1 to no holder.
			Assert.True(api.DeleteVisitor(vd.id, sErr))
			Assert.Empty(api.GetUsers(1, 0, vd.id, sErr, "", iTotal, False))
			Assert.Equal(-1, CInt(TempOwner()("user_id")))
		End Using
	End Sub

	<Fact>
	Public Sub AScanIsGrantedThroughTheDoorOrDeniedWithAnAlertAndAnAlarm()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim sErr As String = ""
			Dim zOut As New ZoneData With {.name = "Outside"}, zIn As New ZoneData With {.name = "Office"}
			api.UpdateOrCreateDataObject(zOut, sErr)
			api.UpdateOrCreateDataObject(zIn, sErr)
			Dim door As New DoorData With {.name = "Front", .zone_1_id = zOut.id, .zone_2_id = zIn.id}
			api.UpdateOrCreateDataObject(door, sErr)
			Dim reader As New ReaderData With {.name = "Handheld 1", .door_id = door.id}
			api.UpdateOrCreateDataObject(reader, sErr)
			Dim user As New UserData With {.first_name = "Ann", .last_name = "Smith"}
			api.UpdateOrCreateDataObject(user, sErr)
			' Badge 100 has been active since yesterday; badge 200 expired yesterday, so its scan
			' is denied.
			api.UpdateOrCreateDataObject(New BadgeData With {.badge_no = "100", .user_id = user.id, .activation_date = Date.UtcNow.AddDays(-1)}, sErr)
			api.UpdateOrCreateDataObject(New BadgeData With {.badge_no = "200", .user_id = user.id, .expiration_date = Date.UtcNow.AddDays(-1)}, sErr)
			' These lists are filled by the connection's events and are checked only after
			' PollFeed has run.
			Dim lstActs As New List(Of ActivityData), lstMoves As New List(Of UserLastZoneData), lstAlerts As New List(Of AlertData), lstAlarms As New List(Of AlarmActivityData)
			Dim iOccupancies, iQueued As Integer, stream As ReaderData = Nothing
			AddHandler api.ActivityCreated, Sub(l) lstActs.AddRange(l)
			AddHandler api.OnUserZoneChanged, Sub(l) lstMoves.AddRange(l)
			AddHandler api.OnZoneOccupanciesChanged, Sub() iOccupancies += 1
			AddHandler api.OnAlertEvents, Sub(l, i)
											  lstAlerts.AddRange(l)
											  iQueued = i
										  End Sub
			AddHandler api.AlarmCreated, Sub(a) lstAlarms.Add(a)
			AddHandler api.OnReaderStreamConnected, Sub(r) stream = r

			' Each scan sends a Fever answer of No, which shows up later in the health check
			' history.
			Dim Scan = Function(sNo As String) XPressEntryServer.cXPEServer.PostScan(srv.Port, reader.id, sNo, New Dictionary(Of String, String) From {{"Fever", "No"}})
			' The first scan of 100 takes Ann through Front from Outside into Office.
			Assert.True(Scan("100").entry_granted)
			Assert.Equal("Office", api.GetUsers(1, 0, user.id, sErr, "", 0, False).Single.current_zone)
			' The same badge again takes her back out to Outside.
			Assert.Equal("Outside", Scan("100").zone_end_name)
			Assert.Equal("Badge expired", Scan("200").notes)
			' The command-line form of a scan, for badge 999, which no user holds.
			Assert.Equal(3, XPressEntryServer.cXPEServer.ScanCommand({"--reader", CStr(reader.id), "--badge", "999", "--port", CStr(srv.Port)}))
			' PollFeed pulls what the server has queued, which raises the handlers above.
			api.PollFeed()

			' Four activities in scan order; the unknown badge's activity has no end zone.
			Assert.Equal({"Office", "Outside", "Outside", ""}, lstActs.Select(Function(a) a.zone_end_name))
			' Only the two granted scans move Ann, so there are two zone changes and two occupancy
			' updates.
			Assert.Equal({zIn.id, zOut.id}, lstMoves.Select(Function(m) m.current_zone_id))
			Assert.Equal(2, iOccupancies)
			' The expired badge and the unknown badge each raise one alert and a matching alarm,
			' and the queued count is 2.
			Assert.Equal({"Badge expired: badge 200 of Smith, Ann at Handheld 1", "Unknown badge: badge 999 at Handheld 1"}, lstAlerts.Select(Function(a) a.description))
			Assert.Equal(2, iQueued)
			Assert.Equal(lstAlerts.Select(Function(a) a.description), lstAlarms.Select(Function(a) a.description))
			Assert.Equal(reader.id, stream.id)

			' Rows come newest first: the unknown badge without a name, then the denied expired
			' badge, then the two granted scans.
			Dim dt As DataTable = api.GetBadgeActivityDataTable(10, 0, "", Nothing)
			Assert.Equal({"|False|", "Smith, Ann|False|Outside", "Smith, Ann|True|Outside", "Smith, Ann|True|Office"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("name") & "|" & r("access_granted") & "|" & r("zone_name")))
			Dim fields As DataTable = api.GetActivityFormFields(False, sErr)
			' History of the first activity form field for Ann; column 6 holds the answer, No in
			' both rows.
			Dim dtAnswers As DataTable = api.GetHealthCheckHistory({CInt(fields.Rows(0)("id"))}.ToList, sErr, Date.MinValue, Date.MinValue, user.id, -1, -1, True, False)
			Assert.Equal({"Smith", "No", "No"}, {dtAnswers.Rows(0)("last_name"), dtAnswers.Rows(0)(6), dtAnswers.Rows(1)(6)})
			Assert.Equal(2, dtAnswers.Rows.Count)
			' Acknowledges every alert, each of which then reads 1 in acknowledged_flags.
			Assert.True(api.UpdateAlerts(True, -1))
			Assert.All(api.GetAlerts(1000, 0, sErr), Sub(a) Assert.Equal(1, a.acknowledged_flags))
		End Using
	End Sub
End Class
