Imports XPressEntry
Imports XPressEntryAPIServiceInterface

''' <summary>
''' The stand-in server's people and badges (badge numbering, temp badges, visitors) and the
''' stand-in handheld's scans, through the client's connection.
''' </summary>
Public Class PeopleServerTests
	<Fact>
	Public Sub NextBadgeIsOneMoreThanTheHighestLiveNumberAndADuplicateIsRefused()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim sErr As String = "", iID As Integer
			Assert.Equal("1", api.GetNextBadge)
			For Each sNo In {"0099", "12", "A7"}
				Assert.True(api.SaveOrUpdateBadge(New BadgeData With {.badge_no = sNo}, sErr, False, iID))
			Next
			Assert.Equal("0100", api.GetNextBadge)
			Assert.False(api.SaveOrUpdateBadge(New BadgeData With {.badge_no = "0099"}, sErr, False, -1))
			Assert.Equal("Duplicate badge", sErr)
			Dim b99 As BadgeData = api.GetBadges(-1, -1, -1, sErr).Single(Function(b) b.badge_no = "0099")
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
			Dim t1 As New BadgeData With {.badge_no = "T1", .badge_type_id = temp.id, .user_id = -1}
			api.UpdateOrCreateDataObject(t1, sErr)
			Dim TempOwner = Function() api.GetTempBadges(sErr).Rows.Cast(Of DataRow).Single
			Assert.Equal("", TempOwner()("user_name"))

			' frmHostUsers' search: users that are neither admins nor allowed to log in.
			Dim lstHosts As List(Of UserData) = api.GetUsers(1000, 0, -1, sErr, "((u.first_name LIKE '%hal%') OR (u.last_name LIKE '%hal%')) AND ((r.is_admin=0) AND (r.can_login_guard_app=0))", iTotal, False)
			Assert.Equal({host.id}, lstHosts.Select(Function(u) u.id))
			Assert.Equal(1, iTotal)

			Assert.True(api.SetTempBadgeToUser(host.id, t1.id, sErr))
			Assert.Equal("T1", api.GetBadges(-1, -1, host.id, sErr).Single.badge_no)
			Assert.Equal("Host, Hal", TempOwner()("user_name"))
			Assert.True(api.SetTempBadgeToUser(-1, t1.id, sErr))
			Assert.Empty(api.GetBadges(-1, -1, host.id, sErr))

			Dim vd As VisitorData = Nothing
			Assert.True(api.AddVisitorToUser(host.id, "Vi", "Sitor", t1.id, vd, sErr))
			Dim visitor As UserData = api.GetUsers(1, 0, vd.id, sErr, "", iTotal, False).Single
			Assert.True(visitor.is_visitor)
			Assert.Equal(host.id, visitor.host_id)
			Assert.Equal(vd.id, CInt(TempOwner()("user_id")))
			Assert.False(api.DeleteVisitor(host.id, sErr))
			Assert.True(api.DeleteVisitor(vd.id, sErr))
			Assert.Empty(api.GetUsers(1, 0, vd.id, sErr, "", iTotal, False))
			Assert.Equal(-1, CInt(TempOwner()("user_id")))
		End Using
	End Sub
End Class
