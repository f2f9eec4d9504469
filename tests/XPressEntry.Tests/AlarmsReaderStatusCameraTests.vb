Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports XPressEntry
Imports XPressEntry.modGuardSharedEnums
Imports XPressEntryAPIServiceInterface
Imports XPressEntryClient
Imports XPressEntryForms

''' <summary>
''' The alarms and reader status pages, the camera setup and the badge printing of the user pages,
''' opened as the program opens them after the log-in, with scans from the stand-in handheld.
''' </summary>
Public Class AlarmsReaderStatusCameraTests
	''' <summary>A scan of sBadge at the reader r, as the stand-in handheld posts it.</summary>
	Private Shared Sub Scan(ByVal srv As cTestServer, ByVal r As ReaderData, ByVal sBadge As String)
		' Sends the scan through the server's PostScan, using srv's port and the reader's id, with
		' an empty dictionary of extra fields. The tests save each reader with
		' UpdateOrCreateDataObject before scanning, so r.id is the id the server gave it.
		XPressEntryServer.cXPEServer.PostScan(srv.Port, r.id, sBadge, New Dictionary(Of String, String))
	End Sub

	''' <summary>Does act on the next form of the type named sType once it shows (a modal dialog, run by a timer inside its loop).</summary>
	Friend Shared Sub WhenShown(ByVal sType As String, ByVal act As Action(Of Form))
		' A WinForms timer ticks on the UI thread, and it keeps ticking inside a modal dialog's
		' own message loop. That is how a test blocked on a click that opens a dialog can still
		' answer the dialog. It checks every 50 ms.
		Dim t As New Timer With {.Interval = 50}
		' Kept in ClientTests.Answerers so the end of the test disposes it if the form never
		' shows. A timer left running could answer a later test's dialog.
		ClientTests.Answerers.Add(t)
		AddHandler t.Tick, Sub()
							   ' Matches on the short runtime type name and only on a visible
							   ' form. A form that exists but is not shown yet is picked up on a
							   ' later tick.
							   Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType.Name = sType AndAlso o.Visible)
							   If f Is Nothing Then Return
							   ' Stopped before act runs so that a further tick, which a message
							   ' loop inside act could deliver, cannot act on the same form a
							   ' second time.
							   t.Dispose()
							   act(f)
						   End Sub
		t.Start()
	End Sub

	''' <summary>Logs in, opens the page gp from the program and runs test on it; logs out.</summary>
	Friend Shared Sub OnPage(Of T As Form)(ByVal srv As cTestServer, ByVal gp As GUARD_PAGES, ByVal test As Action(Of T))
		Dim frmLog As frmLogin = ClientTests.LogIn(srv)
		Try
			XPressEntryClient.modGuard.ShowForm(gp)
			' The cast to T throws if gp opens a different form type, so the test fails instead of
			' running against the wrong page.
			test(CType(XPressEntryClient.modGuard.GetExistingForm(gp), T))
		Finally
			' The log-out is in Finally so it also runs when an assertion inside test throws.
			ClientTests.LogOut(frmLog)
		End Try
	End Sub

	<Fact>
	Public Sub AlarmsPageListsDeniedScansLiveSearchesPagesAndAcknowledgesOneAndAll()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim gate As New ReaderData With {.name = "Gate"}
			api.UpdateOrCreateDataObject(gate, "")
			' Posts 51 denied scans, one more than the 50 rows the page is expected to show. That
			' gives two pages, and the second holds only one alarm.
			For i As Integer = 1 To 51
				Scan(srv, gate, "B" & i.ToString("000"))
			Next
			OnPage(Of frmAlarms)(srv, GUARD_PAGES.GUARD_PAGE_ALARMS,
				Sub(frm)
					' Re-reads the grid on every call, because searching, paging and live scans
					' rebind it.
					Dim Rows = Function() frm.dgvAlarms.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, AlarmActivityData)).ToList
					Assert.Equal(50, Rows().Count)
					Assert.Equal("of 2", frm.BindingNavigatorCountItem.Text)
					frm.BindingNavigatorMoveNextItem.PerformClick()
					' Page 2 holds the oldest scan, B001, so the list is expected newest first.
					Assert.Equal("Unknown badge: badge B001 at Gate", Rows().Single.description)

					' A lower-case search is expected to find B007.
					frm.txtSearch.Text = "b007"
					frm.btnSearchGo.PerformClick()
					' Splitting "Unknown badge: badge B007 at Gate" on spaces puts B007 at index
					' 3.
					Assert.Equal("B007", Rows().Single.description.Split(" "c)(3))
					' B052 does not match the search "b007", yet the grid is expected to grow to
					' two rows with B052 on top. Live alarms therefore join the list even while a
					' search is shown.
					Scan(srv, gate, "B052")
					ClientTests.WaitFor(Function() Rows().Count = 2)
					Assert.Contains("B052", Rows()(0).description)

					frm.dgvAlarms.ClearSelection()
					frm.dgvAlarms.Rows(1).Selected = True
					' The row menu is a private field, so it is read by reflection. Its first item
					' acts on the selected row, row 1, which is B007.
					CType(GetType(frmAlarms).GetField("m_rowMenuStrip", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), ContextMenuStrip).Items(0).PerformClick()
					' The acknowledgement arrives asynchronously, hence WaitFor. Row 0 must stay
					' unacknowledged, so only the selected row was changed.
					ClientTests.WaitFor(Function() Rows()(1).acknowledged)
					Assert.False(Rows()(0).acknowledged)

					' The answer is set up before the click because the confirmation is modal and
					' PerformClick blocks until it closes. Removing "&" strips the mnemonic marker
					' from the button text.
					WhenShown("MessageBoxForm", Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick())
					frm.btnAcknowledgeAll.PerformClick()
					ClientTests.WaitFor(Function() Rows()(0).acknowledged)
					Assert.False(frm.btnAcknowledgeAll.Enabled)
					' Checks the server's records as well, not only the grid.
					Assert.True(api.GetAlarms(New SearchFilterData("", Nothing, Nothing, 0, 0), "").All(Function(a) a.acknowledged))
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub AlarmsPageAnEndDateSetOnTheLastPageShowsTheFirstPageUpToThatDate()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			For i As Integer = 1 To 51
				api.UpdateOrCreateDataObject(New AlarmActivityData With {.timestamp = Date.UtcNow.AddHours(If(i = 1, -2, 0)), .alarm_type = "Denied", .source = "Gate", .description = "A" & i}, "")
			Next
			' Built directly with default settings and no log-in, so the page runs without the
			' main window.
			Using frm As New frmAlarms(api, New cSettingsVariables, Nothing)
				frm.Show()
				' Moves to the last page first, so the test shows that setting the date returns
				' the page to the first.
				frm.BindingNavigatorMoveLastItem.PerformClick()
				' One hour ago falls between A1 (two hours old) and the other 50 alarms (created
				' now). Only A1 passes the filter.
				frm.dtpAlarmDateEnd.Value = Now.AddHours(-1)
				frm.chkLogEndDate.Checked = True
				Assert.Equal("A1", CType(frm.dgvAlarms.Rows.Cast(Of DataGridViewRow).Single.DataBoundItem, AlarmActivityData).description)
				' The position reads 1, not the page 2 the grid was on before.
				Assert.Equal("1", frm.BindingNavigatorPositionItem.Text)
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub ReaderStatusPageListsTheHandheldsByTheirStreamAndTakesAScanLive()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim hh1 As New ReaderData With {.name = "Handheld 1", .guid = "HH-1"}, hh2 As New ReaderData With {.name = "Handheld 2", .guid = "HH-2"}
			' Only two readers carry a guid. The page is expected to list those two and leave
			' "Fixed" out.
			For Each r As ReaderData In {hh1, hh2, New ReaderData With {.name = "Fixed"}}
				api.UpdateOrCreateDataObject(r, "")
			Next
			' Only Handheld 1 has scanned before the page opens.
			Scan(srv, hh1, "1")
			OnPage(Of frmReaderStatus)(srv, GUARD_PAGES.GUARD_PAGE_READER_STATUS,
				Sub(frm)
					Dim Row = Function(s As String) frm.lstReaderStatuses.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = s)
					Assert.Equal(2, frm.lstReaderStatuses.Items.Count)
					Assert.Equal(Color.LimeGreen, Row("Handheld 1").BackColor)
					Assert.Equal(Color.Yellow, Row("Handheld 2").BackColor)
					' Column 2 is empty for a handheld that has not been heard from.
					Assert.Equal("", Row("Handheld 2").SubItems(2).Text)

					Scan(srv, hh2, "2")
					ClientTests.WaitFor(Function() Row("Handheld 2").BackColor = Color.LimeGreen)
					' Asserted again after WaitFor because WaitFor returns silently when it times
					' out.
					Assert.Equal(Color.LimeGreen, Row("Handheld 2").BackColor)
					frm.btnRefresh.PerformClick()
					' The address appears only after the refresh, and the green colour is expected
					' to survive the reload.
					Assert.Equal("127.0.0.1", Row("Handheld 2").SubItems(2).Text)
					Assert.Equal(Color.LimeGreen, Row("Handheld 2").BackColor)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub UserPageSetsUpTheCameraAtTheFirstCaptureAndSavesTheSnappedPhotoInTheUser()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim staff As New RoleData With {.name = "Staff"}
			api.UpdateOrCreateDataObject(staff, "")
			Dim ann As New UserData With {.first_name = "Ann", .last_name = "Lee", .role_id = staff.id}
			api.UpdateOrCreateDataObject(ann, "")
			' With no camera set, the first capture is expected to open the camera setup dialog.
			XPressEntryClient.My.MySettings.Default.CameraToUse = ""
			OnPage(Of frmAddEditInfo)(srv, GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO,
				Sub(host)
					' Selects Ann by the list's "Lee, Ann" text.
					host.lbAllRecordsPaginated.SelectedIndex = host.lbAllRecordsPaginated.Items.Cast(Of Object).ToList.FindIndex(Function(o) o.ToString = "Lee, Ann")
					' The user editor is taken as the first control of the selected tab.
					Dim frm As frmUsers = host.tcCrud.SelectedTab.Controls(0)
					' Registered before the capture click because the setup dialog is modal.
					WhenShown(NameOf(frmCameraSetup), Sub(f)
														  Dim setup As frmCameraSetup = f
														  setup.cboCameraToUse.SelectedIndex = 0
														  setup.cboCameraSettingsToUse.SelectedIndex = 1
														  setup.btnOkay.PerformClick()
													  End Sub)
					frm.CaptureNewImageToolStripMenuItem.PerformClick()
					' The preview image arrives asynchronously.
					ClientTests.WaitFor(Function() frm.picVideoPreview.Image IsNot Nothing)
					frm.btnCapture.PerformClick()
					host.btnSave.PerformClick()
					Dim pic As PictureData = api.GetPictures(New List(Of Integer) From {ann.id}, Nothing, True, False, False, "").Single
					Using bmp As New Bitmap(New MemoryStream(pic.picture))
						' The photo taken with the settings at index 1 is expected to be 320 by
						' 240.
						Assert.Equal(New Size(320, 240), bmp.Size)
					End Using
					Assert.Equal(1, XPressEntryClient.My.MySettings.Default.CameraSettingsToUse)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub EnrollPagePrintsTheSelectedBadgeWithTheLayoutOfTheUsersRoleToAnImage()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			' A layout 100 wide and 40 high, with {badge_no} as its text.
			Dim layout As New BadgeLayoutData With {.name = "Number", .badge_data = "<badge width=""100"" height=""40""><text x=""0"" y=""0"" width=""100"" height=""40"" size=""20"">{badge_no}</text></badge>"}
			api.UpdateOrCreateDataObject(layout, "")
			Dim staff As New RoleData With {.name = "Staff", .badge_layout_id = layout.id}
			api.UpdateOrCreateDataObject(staff, "")
			Dim ann As New UserData With {.first_name = "Ann", .last_name = "Lee", .role_id = staff.id}
			api.UpdateOrCreateDataObject(ann, "")
			Dim badge As New BadgeData With {.badge_no = "1001", .user_id = ann.id}
			api.UpdateOrCreateDataObject(badge, "")
			' The file name is built from the user and badge ids. It is deleted first so a file
			' from an earlier run cannot pass the test.
			Dim sFile As String = Path.Combine(Path.GetTempPath, "badge_user" & ann.id & "_badge" & badge.id & ".png")
			File.Delete(sFile)
			OnPage(Of frmHostUsers)(srv, GUARD_PAGES.GUARD_PAGE_USERS,
				Sub(host)
					Dim frm As frmEnroll = host.GetChildForm
					frm.LoadUserRecord(ann.id)
					frm.dgvBadges.Rows(0).Selected = True
					frm.btnPrintBadge.PerformClick()
				End Sub)
			' Read after OnPage returns, once printing is done. The expected 300 by 120 is three
			' times the layout's 100 by 40.
			Using bmp As New Bitmap(sFile)
				Assert.Equal(New Size(300, 120), bmp.Size)
				' Any pixel with a red value below 128 counts as dark ink from the number.
				Assert.True(Enumerable.Range(0, bmp.Width).Any(Function(x) Enumerable.Range(0, bmp.Height).Any(Function(y) bmp.GetPixel(x, y).R < 128)), "the badge number is printed")
			End Using
		End Using
	End Sub
End Class
