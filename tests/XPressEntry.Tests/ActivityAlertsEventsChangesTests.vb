Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports XPressEntry.modGuardSharedEnums
Imports XPressEntryAPIServiceInterface
Imports XPressEntryClient

''' <summary>
''' The client's live pages (activity, alerts, events, occupancy changes) as the
''' program opens them after the log-in, fed by scans from the stand-in handheld; the times are
''' checked in a local time zone other than UTC.
''' </summary>
Public Class ActivityAlertsEventsChangesTests
	''' <summary>
	''' Shared by the whole process and saved to disk, so a test that changes a setting restores and
	''' saves it in its Finally block.
	''' </summary>
	Private Shared ReadOnly s_Settings As XPressEntryClient.My.MySettings = XPressEntryClient.My.MySettings.Default

	''' <summary>A scan of sBadge at the reader iReader, as the stand-in handheld posts it.</summary>
	Private Shared Function Scan(ByVal srv As cTestServer, ByVal iReader As Integer, ByVal sBadge As String) As BadgeActivityData
		' No extra fields are posted with the scan. The returned activity carries the scanned
		' person's user_id, which the occupancy test reads.
		Return XPressEntryServer.cXPEServer.PostScan(srv.Port, iReader, sBadge, New Dictionary(Of String, String))
	End Function

	''' <summary>
	''' The reader of a door from Lobby to Lab, and Ann Smith of Acme with a 120x150 photo and the
	''' badge 1001; the reader's id.
	''' </summary>
	Private Shared Function Seed(ByVal api As cXPressEntryAPIServiceInterface) As Integer
		Dim lobby As New ZoneData With {.name = "Lobby"}, lab As New ZoneData With {.name = "Lab"}, acme As New CompanyData With {.name = "Acme"}
		' These are saved first because the door and the person are built from their id fields,
		' which are read only after these calls.
		For Each bd As BaseData In {lobby, lab, acme}
			api.UpdateOrCreateDataObject(bd, "")
		Next
		Dim door As New DoorData With {.name = "Main Door", .zone_1_id = lobby.id, .zone_2_id = lab.id}
		api.UpdateOrCreateDataObject(door, "")
		Dim reader As New ReaderData With {.name = "Front", .door_id = door.id}
		api.UpdateOrCreateDataObject(reader, "")
		Dim pic As New PictureData
		' A blank picture whose width of 120 the activity page must show, so the photo shown is
		' this one.
		Using bmp As New Bitmap(120, 150), ms As New MemoryStream
			bmp.Save(ms, Imaging.ImageFormat.Png)
			pic.picture = ms.ToArray
		End Using
		api.UpdateOrCreateDataObject(pic, "")
		Dim ann As New UserData With {.first_name = "Ann", .last_name = "Smith", .company_id = acme.id, .picture_id = pic.id}
		api.UpdateOrCreateDataObject(ann, "")
		api.UpdateOrCreateDataObject(New BadgeData With {.user_id = ann.id, .badge_no = "1001"}, "")
		Return reader.id
	End Function

	''' <summary>
	''' In the local time zone Asia/Tokyo, logs in (no saved page layout), opens the page gp from
	''' the program and runs test on it; logs out.
	''' </summary>
	Private Shared Sub OnPage(Of T As Form)(ByVal srv As cTestServer, ByVal gp As GUARD_PAGES, ByVal test As Action(Of T))
		' TZ is kept so it can be put back in Finally. ClearCachedData makes TimeZoneInfo read the
		' changed variable instead of a cached local zone.
		Dim sTZ As String = Environment.GetEnvironmentVariable("TZ")
		Environment.SetEnvironmentVariable("TZ", "Asia/Tokyo")
		TimeZoneInfo.ClearCachedData()
		' With no saved layout, no stored position or size from an earlier run is applied to the
		' page.
		s_Settings.FormLocations = ""
		Dim frmLog As frmLogin = ClientTests.LogIn(srv)
		Try
			XPressEntryClient.modGuard.ShowForm(gp)
			test(CType(XPressEntryClient.modGuard.GetExistingForm(gp), T))
		Finally
			ClientTests.LogOut(frmLog)
			Environment.SetEnvironmentVariable("TZ", sTZ)
			TimeZoneInfo.ClearCachedData()
		End Try
	End Sub

	''' <summary>Clicks the cell of the row iRow in the column sColumn (Nothing: the row's header) as the mouse does.</summary>
	Friend Shared Sub ClickCell(ByVal dgv As DataGridView, ByVal iRow As Integer, ByVal sColumn As String)
		' A column index of -1 asks for the row header's rectangle.
		Dim rc As Rectangle = dgv.GetCellDisplayRectangle(If(sColumn Is Nothing, -1, dgv.Columns(sColumn).Index), iRow, False)
		' The click lands in the cell's centre: a cell at X 100 that is 80 wide is clicked at X
		' 140.
		Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)
		' The grid's protected handlers are called in the order a real click raises them, so the
		' grid runs its own cell-click handling.
		For Each sMethod As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
			GetType(DataGridView).GetMethod(sMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, {e})
		Next
	End Sub

	<Fact>
	Public Sub ActivityPageShowsScansLiveOnTopInLocalTimeWithThePersonFiltersThemAndKeepsItsSettings()
		' Kept so the Finally block can restore them.
		Dim iLimit As Integer = s_Settings.ActivityLimit, bRecent As Boolean = s_Settings.ShowMostRecentSetting
		Using srv As New cTestServer
			Dim iReader As Integer = Seed(srv.Connect())
			Scan(srv, iReader, "1001")
			' Set before the page opens, so the page starts with it on.
			s_Settings.ShowMostRecentSetting = True
			Try
				OnPage(Of frmActivity)(srv, GUARD_PAGES.GUARD_PAGE_ACTIVITY,
					Sub(frm)
						Dim Rows = Function() frm.dgvActHistory.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)).ToList
						Dim Details = Function() frm.tlpClientDetails.Controls.OfType(Of Label).Select(Function(l) l.Text).ToList
						Scan(srv, iReader, "9999")
						Scan(srv, iReader, "1001")
						' The scan made before log-in plus the two made here give three rows,
						' newest first.
						ClientTests.WaitFor(Function() Rows().Count = 3)
						Assert.Equal({"1001", "9999", "1001"}, Rows().Select(Function(r) CStr(r("badge_no"))))
						' Timestamps must come out in local time: in Tokyo, at UTC+9, a time left
						' in UTC would fall nine hours outside this one-minute range.
						Assert.All(Rows(), Sub(r) Assert.InRange(CDate(r("timestamp")), Now.AddMinutes(-1), Now))
						' The top row is the known badge and shows green. Selecting row 1, the
						' unknown badge 9999, must turn the panel red.
						Assert.Equal(Color.LimeGreen, frm.tlpDetails.BackColor)
						Assert.Equal(120, frm.picUser.Image.Width)
						Assert.Equal({"Lobby", "Acme"}, {Rows()(0)("zone_name"), Rows()(0)("company")})
						Assert.Contains("Smith, Ann", Details())
						Assert.DoesNotContain("user_id", Details())
						frm.dgvActHistory.ClearSelection()
						frm.dgvActHistory.Rows(1).Selected = True
						Assert.Equal(Color.Red, frm.tlpDetails.BackColor)

						' The search matches part of a badge number, so "999" keeps only 9999.
						frm.txtInput.Text = "999"
						Assert.Equal("9999", CStr(Rows().Single()("badge_no")))
						frm.txtInput.Text = "zzz" ' a live scan that the search hides leaves no row on top to select
						' Activity is handed straight to the page, timestamped a day back in UTC.
						' Since the search hides it, no row appears and none is selected.
						frm.HandleServerActivity(New List(Of ActivityData) From {New BadgeActivityData With {.badge_no = "1001", .reader_id = iReader, .timestamp = Date.UtcNow.AddDays(-1)}})
						Assert.Empty(Rows())
						' Clear empties the search. A date range from an hour before to an hour
						' after now then shows all three rows, and moving the end half an hour
						' into the past shows none.
						frm.btnClear.PerformClick()
						frm.dtpStart.Value = Now.AddHours(-1)
						frm.dtpEnd.Value = Now.AddHours(1)
						frm.rbOn.Checked = True
						Assert.Equal(3, Rows().Count)
						frm.dtpEnd.Value = Now.AddMinutes(-30)
						Assert.Empty(Rows())
						frm.rbOff.Checked = True

						' With most-recent off and a limit of 2, Refresh reloads only two rows.
						' Both choices must reach the settings.
						frm.chkShowMostRecent.Checked = False
						frm.nudActivityLimit.Value = 2
						frm.btnRefresh.PerformClick()
						Assert.Equal(2, Rows().Count)
						Assert.Equal(2, s_Settings.ActivityLimit)
						Assert.False(s_Settings.ShowMostRecentSetting)
					End Sub)
			Finally
				s_Settings.ActivityLimit = iLimit
				s_Settings.ShowMostRecentSetting = bRecent
				s_Settings.Save()
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub AlertsPageListsDeniedScansFiltersThemAndAcknowledgesOneByItsBoxAndAll()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim iReader As Integer = Seed(api)
			' Neither badge was seeded, so each scan is denied and raises an alert.
			Scan(srv, iReader, "A1")
			Scan(srv, iReader, "A2")
			OnPage(Of frmAlerts)(srv, GUARD_PAGES.GUARD_PAGE_ALERTS,
				Sub(frm)
					' The fourth word of an alert's description is taken as its badge number.
					Dim Rows = Function() frm.dgvAlerts.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colDescription").Value).Split(" "c)(3)).ToList
					Dim Acknowledged = Function() api.GetAlerts(-1, 0, "").Where(Function(a) a.acknowledged_flags > 0).Select(Function(a) a.description.Split(" "c)(3)).ToList
					Scan(srv, iReader, "A3")
					ClientTests.WaitFor(Function() Rows().Count = 3)
					Assert.Equal({"A3", "A2", "A1"}, Rows())
					' Row 1 is A2, which was scanned before log-in.
					Assert.InRange(CDate(frm.dgvAlerts.Rows(1).Cells("colTimeStamp").Value), Now.AddMinutes(-1), Now)

					frm.txtInput.Text = "nowhere"
					Assert.Empty(Rows())
					' "front" matches the reader's name, so all three alerts stay listed while the
					' date filter is tried.
					frm.txtInput.Text = "front"
					frm.rbOn.Checked = True
					Assert.Equal(3, Rows().Count)
					frm.dtpEnd.Value = Now.AddHours(-1)
					Assert.Empty(Rows())
					frm.rbOff.Checked = True
					Assert.Equal(3, Rows().Count)

					' Ticking row 1 (A2) acknowledges it on the server and removes it from the
					' list, because acknowledged alerts stay hidden until cbShowAcknowledged is
					' checked.
					ClickCell(frm.dgvAlerts, 1, "colAcknowledged")
					Assert.Equal({"A2"}, Acknowledged())
					Assert.Equal({"A3", "A1"}, Rows())
					ClickCell(frm.dgvAlerts, 0, "colAcknowledged")
					Assert.Equal({"A3", "A2"}, Acknowledged())
					Assert.Equal({"A1"}, Rows())

					' Acknowledge All waits on a Yes/No message box. This timer checks every 50 ms
					' for the visible box and clicks Yes, matching the button text with its
					' mnemonic "&" removed, and disposes itself first so it answers only once.
					Dim t As New Timer With {.Interval = 50}
					ClientTests.Answerers.Add(t)
					AddHandler t.Tick, Sub()
										   Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType.Name = "MessageBoxForm" AndAlso o.Visible)
										   If f Is Nothing Then Return
										   t.Dispose()
										   f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()
									   End Sub
					t.Start()
					frm.btnAcknowledgeAll.PerformClick()
					Assert.Equal(3, Acknowledged().Count)
					Assert.Empty(Rows())
					frm.cbShowAcknowledged.Checked = True
					Assert.Equal({"A3", "A2", "A1"}, Rows())
					Assert.All(frm.dgvAlerts.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal(Of Object)(True, r.Cells("colAcknowledged").Value)) ' a Boolean, which Mono draws ticked (not the text "True")
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub EventsPageListsTheEventsInLocalTimeReloadsAChangedOneAndShowsIncomingActivity()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim iReader As Integer = Seed(api)
			Dim ev As New EventData With {.name = "Open Day", .start_date = Date.UtcNow, .end_date = Date.UtcNow.AddHours(8)}
			api.UpdateOrCreateDataObject(ev, "")
			OnPage(Of frmEvents)(srv, GUARD_PAGES.GUARD_PAGE_EVENTS,
				Sub(frm)
					Dim Events = Function() frm.lsvEvents.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList
					Assert.Equal({"Open Day"}, Events())
					' The start date is shown converted to local time, in the configured display
					' format.
					Assert.Equal(ev.start_date.ToLocalTime.ToString(New XPressEntry.cSettingsVariables().TimestampDisplayFormat), frm.lsvEvents.Items(0).SubItems(1).Text)

					' The rename and the new event must reach the already open page without a
					' reload.
					ev.name = "Fire Drill"
					api.UpdateOrCreateDataObject(ev, "")
					api.UpdateOrCreateDataObject(New EventData With {.name = "Audit", .start_date = Date.UtcNow, .end_date = Date.UtcNow}, "")
					ClientTests.WaitFor(Function() Events().Count = 2)
					Assert.Equal({"Fire Drill", "Audit"}, Events())
					api.DeleteDataObject(ApplicationDataTypes.EventData, ev.id, "")
					ClientTests.WaitFor(Function() Events().Count = 1)
					Assert.Equal({"Audit"}, Events())

					Scan(srv, iReader, "1001")
					ClientTests.WaitFor(Function() frm.lsvActivity.Items.Count = 1)
					' Sub-item 0 is skipped. The remaining columns are person, badge, reader,
					' door, and a granted flag.
					Assert.Equal({"Smith, Ann", "1001", "Front", "Main Door", "Yes"}, frm.lsvActivity.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text))
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub OccupancyChangesPageShowsItsHeadersListsZoneChangesLiveAndClearsThem()
		Using srv As New cTestServer
			Dim iReader As Integer = Seed(srv.Connect())
			OnPage(Of frmListOccupancyChanges)(srv, GUARD_PAGES.GUARD_PAGE_LIST_OCCUPANCY_CHANGES,
				Sub(frm)
					' A condition that never holds just lets time pass, so the column widths are
					' checked after the page has laid out.
					ClientTests.WaitFor(Function() False, 1)
					Assert.All(frm.lsvChanges.Columns.Cast(Of ColumnHeader), Sub(c) Assert.True(c.Width > 40, "the header is readable: " & c.Width))
					Dim ann As BadgeActivityData = Scan(srv, iReader, "1001")
					Scan(srv, iReader, "1001")
					' The first scan crosses into Lab and the second back into Lobby. Each adds
					' one badge-activity row and one last-zone row, four rows in all.
					ClientTests.WaitFor(Function() frm.lsvChanges.Items.Count = 4)
					Assert.Equal({"Lab", "Lab", "Lobby", "Lobby"}, frm.lsvChanges.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
					' The person column reads "Last, First(id)", for example "Smith, Ann(7)" for
					' user id 7.
					Assert.All(frm.lsvChanges.Items.Cast(Of ListViewItem), Sub(i) Assert.Equal("Smith, Ann(" & ann.user_id & ")", i.SubItems(1).Text))
					Assert.Equal({"BadgeActivityData", "UserLastZoneData"}, frm.lsvChanges.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).Distinct.OrderBy(Function(s) s))

					frm.btnClear.PerformClick()
					Assert.Empty(frm.lsvChanges.Items)
				End Sub)
		End Using
	End Sub
End Class
