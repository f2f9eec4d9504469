Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports XPressEntry
Imports XPressEntryAPIServiceInterface
Imports XPressEntryClient
Imports XPressEntryForms

''' <summary>
''' The muster and occupancy pages as the client opens them from its View menu, logged
''' in as admin against the stand-in server, with the stand-in handheld's scans.
''' </summary>
Public Class MusterOccupancyTests
	''' <summary>Outside -Gate- Plant (hazard, monitored by the site), the muster point Yard; the readers Gate Reader and Handheld (musters to Yard); Ann (badge 1001) and Bob (1002) in Plant for 2 and 5 hours, Cy (1003) nowhere.</summary>
	Private Class cWorld
		''' <summary>
		''' Filled in by World and handed to each test's Settings and Body, so they can use the ids
		''' the server assigned to the site, the two readers and the two zones they scan against or
		''' select.
		''' </summary>
		Public site As MusterSiteData, gate, handheld As ReaderData, plant, yard As ZoneData
	End Class

	''' <summary>
	''' Saves each record through api in dependency order, because every later record refers to ids
	''' of earlier ones: the door to both zones, the readers to the door, the site links to reader
	''' and zones. Errors from saving land in sErr and are not checked, and every id is read back
	''' from the saved object itself.
	''' </summary>
	Private Shared Function World(ByVal api As cXPressEntryAPIServiceInterface) As cWorld
		Dim w As New cWorld, sErr As String = ""
		' Returns the object it saved so that creating and saving fit in one expression; the typed
		' declarations below narrow the returned BaseData back to its record type implicitly.
		Dim Save = Function(bd As BaseData)
					   api.UpdateOrCreateDataObject(bd, sErr)
					   Return bd
				   End Function
		' Outside is kept only as the Gate door's first side and is not stored in the world; Cy's
		' gate scan in the tests ends in Plant, the door's second side.
		Dim outside As ZoneData = Save(New ZoneData With {.name = "Outside", .zone_outside = True})
		w.plant = Save(New ZoneData With {.name = "Plant", .is_hazard_area = True})
		w.yard = Save(New ZoneData With {.name = "Yard", .is_muster_point = True})
		Dim door As DoorData = Save(New DoorData With {.name = "Gate", .zone_1_id = outside.id, .zone_2_id = w.plant.id})
		w.gate = Save(New ReaderData With {.name = "Gate Reader", .door_id = door.id})
		' The handheld shares the Gate door but names Yard as its muster-to zone; in the muster
		' test, Ann's scan at this reader moves her into the scanned grid.
		w.handheld = Save(New ReaderData With {.name = "Handheld", .door_id = door.id, .muster_to_zone = w.yard.id})
		w.site = Save(New MusterSiteData With {.name = "Main Site"})
		' These three links give Main Site the handheld as its reader, Plant as its monitored zone
		' and Yard as its muster-to zone; the muster page then lists as missing the people in
		' Plant.
		Save(New MusterSitesReaderData With {.muster_site_id = w.site.id, .reader_id = w.handheld.id})
		Save(New MusterSitesMonitoredZonesData With {.muster_site_id = w.site.id, .zone_id = w.plant.id})
		Save(New MusterSitesMusterToZonesData With {.muster_site_id = w.site.id, .zone_id = w.yard.id})
		' Badge numbers start at 1000 and are incremented before use, so Ann, Bob and Cy get 1001,
		' 1002 and 1003 in list order, the numbers the tests scan.
		Dim lstPlaced As New List(Of UserLastZoneData), iBadge As Integer = 1000
		' Each entry is first name, last name and hours already spent in Plant; 0 means the person
		' is created but never placed, so Cy starts in no zone.
		For Each s In {"Ann Able 2", "Bob Baker 5", "Cy Cole 0"}
			Dim a As String() = s.Split(" "c)
			Dim u As UserData = Save(New UserData With {.first_name = a(0), .last_name = a(1)})
			iBadge += 1
			' An activation date a day back means the badge is already active when the tests scan
			' it.
			Save(New BadgeData With {.badge_no = CStr(iBadge), .user_id = u.id, .activation_date = Date.UtcNow.AddDays(-1)})
			' Ann's zone timestamp is 2 hours back and Bob's 5; these ages are what the occupancy
			' tests read as highlight colours.
			If a(2) <> "0" Then lstPlaced.Add(New UserLastZoneData With {.id = u.id, .current_zone_id = w.plant.id, .current_zone_timestamp = Date.UtcNow.AddHours(-CInt(a(2)))})
		Next
		' All placements go to the server in one call after the loop, so Ann and Bob are in Plant
		' before any page opens.
		api.UserLastZoneHasChanged(lstPlaced)
		Return w
	End Function

	''' <summary>
	''' Logs in to a new stand-in server (ClientTests.LogIn) after Settings has set the client's
	''' settings, runs Body on its world, and fails on any error the forms raised; then logs out
	''' and puts the client's settings back to their defaults.
	''' </summary>
	Private Shared Sub WithClient(ByVal Settings As Action(Of cWorld), ByVal Body As Action(Of cTestServer, cWorld))
		' Exceptions that escape to the UI thread arrive through Application.ThreadException
		' rather than failing the test, so they are collected here and asserted empty after Body.
		Dim lstErrors As New List(Of Exception)
		Dim eh As New ThreadExceptionEventHandler(Sub(s, e) lstErrors.Add(e.Exception))
		AddHandler Application.ThreadException, eh
		Using srv As New cTestServer
			' The world is built first because Settings reads its ids (the muster test stores
			' w.site.id), and both happen before LogIn so the settings are already in place when
			' the client logs in.
			Dim w As cWorld = World(srv.Connect())
			Settings?.Invoke(w)
			Dim frm As frmLogin = Nothing
			Try
				' frm stays Nothing if LogIn throws, and Finally then skips LogOut.
				frm = ClientTests.LogIn(srv)
				Body(srv, w)
				' Reached only if Body returns; if Body throws, its exception fails the test and
				' the list is not checked.
				Assert.Empty(lstErrors)
			Finally
				' Removed in Finally so that a failing test does not leave the handler collecting
				' the next test's exceptions.
				RemoveHandler Application.ThreadException, eh
				If frm IsNot Nothing Then ClientTests.LogOut(frm)
				' Returns the shared settings to their defaults so that MusterSiteID and the image
				' flag set by one test do not carry over into the next.
				XPressEntryClient.My.MySettings.Default.Reset()
			End Try
		End Using
	End Sub

	''' <summary>The page of the View menu item sText, opened by its click.</summary>
	Private Shared Function OpenPage(Of T As Form)(ByVal sText As String) As T
		' Clicks the first menu item whose text matches exactly; First throws if the View menu has
		' no such item.
		g_frmMDIHost.SwitchViewToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem).First(Function(mi) mi.Text = sText).PerformClick()
		' The condition never holds, so this call is only a wait of 1 that gives the page time to
		' open and load.
		ClientTests.WaitFor(Function() False, 1)
		' Single fails if no page of type T is docked or if two are, so a click that opened a
		' second copy fails here.
		Return g_frmMDIHost.DockPanel1.Contents.OfType(Of T).Single
	End Function

	''' <summary>Answers the next modal window (a message box or a dialog) with Answer, from a timer of the UI thread.</summary>
	Private Shared Sub AnswerNextDialog(ByVal Answer As Action(Of Form))
		' A Forms timer ticks on the UI thread. That matters because the click that opens the
		' dialog does not return until the dialog closes, and the ticks still run inside that
		' modal loop.
		Dim tmr As New Windows.Forms.Timer With {.Interval = 100}
		ClientTests.Answerers.Add(tmr)
		AddHandler tmr.Tick, Sub()
								 ' Every 100 ms it looks for the first visible modal form; until
								 ' one appears the tick returns and the timer keeps running.
								 Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
								 If f Is Nothing Then Return
								 ' Disposed before answering, so it answers one dialog only, and a
								 ' dialog that Answer itself opens is not answered again.
								 tmr.Dispose()
								 Answer(f)
							 End Sub
		tmr.Start()
	End Sub

	''' <summary>
	''' Finds the button by its text with &amp; access-key markers removed, so a caption of &amp;Yes
	''' matches; First throws if the dialog has no Yes button.
	''' </summary>
	Private Shared ReadOnly Yes As Action(Of Form) = Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()

	Private Shared Function Names(ByVal dgv As DataGridView) As String()
		' Column 1 holds the person's display name; sorting makes the comparisons independent of
		' grid order.
		Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).OrderBy(Function(s) s).ToArray
	End Function

	''' <summary>
	''' Posts a badge scan to the test server's port as if from reader rd, with no form answers; the
	''' activity that PostScan returns is ignored here.
	''' </summary>
	Private Shared Sub Scan(ByVal srv As cTestServer, ByVal rd As ReaderData, ByVal sBadge As String)
		XPressEntryServer.cXPEServer.PostScan(srv.Port, rd.id, sBadge, New Dictionary(Of String, String))
	End Sub

	<Fact>
	Public Sub MusterStartsScansMusterLiveAPersonIsMusteredByMenuAndByDragAndFinishFilesTheMuster()
		' Runs before login. It points the client at Main Site and turns the filtered-activity
		' images off, so the page shows its grids rather than the image list.
		WithClient(Sub(w)
					   XPressEntryClient.My.MySettings.Default.MusterSiteID = w.site.id
					   XPressEntryClient.My.MySettings.Default._display_muster_filtered_activity_images = False
				   End Sub,
			Sub(srv, w)
				' Cy's scan comes before the page opens, so he is already in Plant and is listed
				' as missing alongside Ann and Bob.
				Scan(srv, w.gate, "1003") ' Cy comes in through the gate
				Dim frm As frmMuster = OpenPage(Of frmMuster)("Muster")
				' The grid fills asynchronously, so the test waits until all three names are
				' listed before comparing them.
				ClientTests.WaitFor(Function() Names(frm.dgvMusterMissing).Length = 3)
				Assert.Equal({"Able, Ann", "Baker, Bob", "Cole, Cy"}, Names(frm.dgvMusterMissing))
				Assert.EndsWith("Main Site", frm.lblMusterHeader.Text)

				' Start counts as done once its button is disabled.
				frm.btnStartMuster.PerformClick()
				ClientTests.WaitFor(Function() Not frm.btnStartMuster.Enabled)
				' The handheld is the site's reader, so Ann's scan moves her from the missing grid
				' to the scanned grid.
				Scan(srv, w.handheld, "1001")
				ClientTests.WaitFor(Function() Names(frm.dgvMusterScanned).Contains("Able, Ann"))
				Assert.Equal({"Baker, Bob", "Cole, Cy"}, Names(frm.dgvMusterMissing))

				' Finds a missing row by its displayed name; First throws once that person has
				' left the grid.
				Dim Row = Function(sName As String) frm.dgvMusterMissing.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = sName)
				' The menu is opened 40 pixels into Bob's row and halfway down it, so it targets
				' Bob, as its item text then shows.
				Dim rc As Rectangle = frm.dgvMusterMissing.GetRowDisplayRectangle(Row("Baker, Bob").Index, False)
				frm.cmsMusterRecord.Show(frm.dgvMusterMissing, New Point(rc.X + 40, rc.Y + rc.Height \ 2))
				Assert.Equal("Muster: Baker, Bob", frm.MusterUserToolStripMenuItem.Text)
				frm.MusterUserToolStripMenuItem.PerformClick()
				frm.cmsMusterRecord.Close()
				' This point lies inside the column header, above the first row, so no person is
				' targeted and the menu is expected to stay hidden.
				frm.cmsMusterRecord.Show(frm.dgvMusterMissing, New Point(40, frm.dgvMusterMissing.ColumnHeadersHeight \ 2)) ' a header is no person
				Assert.False(frm.cmsMusterRecord.Visible)

				' The drop of Cy's row from the missing grid, as dgvMusterMissing's drag delivers it.
				GetType(frmMuster).GetField("m_DragDropSource", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, frm.dgvMusterMissing)
				' OnDragDrop is protected, so it is invoked through reflection on the scanned grid
				' with Cy's row Tag as UserData; together with the private drag source set just
				' above, this is where a real mouse drag ends.
				GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.dgvMusterScanned,
					{New DragEventArgs(New DataObject("UserData", Row("Cole, Cy").Tag), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)})
				' Bob was mustered by the menu and Cy by the drop, so no one is left missing.
				Assert.Empty(Names(frm.dgvMusterMissing))
				Assert.Equal({"Able, Ann", "Baker, Bob", "Cole, Cy"}, Names(frm.dgvMusterScanned))
				' The header counts update after the grids, so the test waits for the scanned
				' count; the missing count of (0) is then read directly.
				ClientTests.WaitFor(Function() frm.lblMusterHeaderUsersScanned.Text.EndsWith("(3)"))
				Assert.EndsWith("(0)", frm.lblMusterHeaderUsersMissing.Text)

				' Queued before the click because the finalize click opens dlgFinishMuster modally
				' and does not return until the dialog is answered.
				AnswerNextDialog(Sub(dlg)
									 DirectCast(dlg, dlgFinishMuster).txtMusterName.Text = "Drill one"
									 DirectCast(dlg, dlgFinishMuster).OK_Button.PerformClick()
								 End Sub)
				frm.btnFinalizeMuster.PerformClick()
				' Reads the musters back through the muster interface of the client's service;
				' Single proves that exactly one muster was stored, under the typed name.
				Assert.Equal("Drill one", DirectCast(g_cXPEAPIService, IXPressEntryMusterAPI).GetMusters("").Single.name)
				' Finishing clears the scanned grid and enables Start again, ready for a new
				' muster.
				Assert.Empty(Names(frm.dgvMusterScanned))
				Assert.True(frm.btnStartMuster.Enabled)
			End Sub)
	End Sub

	<Fact>
	Public Sub MusterSettingsOutliveThePageAndARestartResetReturnsTheMusteredAndCancelLeavesThemMustered()
		' No settings are set here, so the page opens with no site chosen and with the image list.
		WithClient(Nothing,
			Sub(srv, w)
				Dim frm As frmMuster = OpenPage(Of frmMuster)("Muster")
				' With default settings the list view is shown, not the grid.
				Assert.True(frm.lsvMusterMissing.Visible)
				frm.btnMusterFilteredSettings.PerformClick()
				' FindStringExact gives -1 if Main Site is not listed, which would leave no site
				' selected.
				frm.cboMusteringGroups.SelectedIndex = frm.cboMusteringGroups.FindStringExact("Main Site")
				frm.txtMusterFilteredMaxRecords.Text = "50"
				frm.chkMusterShowImagesFilteredAct.Checked = False ' saves the settings and closes them
				' The first pass closes and reopens the page with the settings in memory. The
				' second reloads them from storage first, so both what the page kept and what it
				' saved are checked.
				For Each bRestart As Boolean In {False, True}
					frm.Close()
					If bRestart Then XPressEntryClient.My.MySettings.Default.Reload() ' what a new start reads
					frm = OpenPage(Of frmMuster)("Muster")
					Assert.EndsWith("Main Site", frm.lblMusterHeader.Text)
					Assert.Equal("50", frm.txtMusterFilteredMaxRecords.Text)
					Assert.True(frm.dgvMusterMissing.Visible)
					' Only Ann and Bob are missing, because no one scanned Cy into Plant in this
					' test.
					Assert.Equal({"Able, Ann", "Baker, Bob"}, Names(frm.dgvMusterMissing))
				Next

				frm.btnStartMuster.PerformClick()
				' Each pass musters Ann again by scan and then confirms the button's prompt. Reset
				' runs first and returns her to Plant, so she can be scanned again for the Cancel
				' pass.
				For Each btn As Button In {frm.btnResetMusterEvent, frm.btnCancelMusterEvent}
					Scan(srv, w.handheld, "1001")
					ClientTests.WaitFor(Function() Names(frm.dgvMusterScanned).Length = 1)
					' Queued before the click, because the click waits on the prompt.
					AnswerNextDialog(Yes)
					btn.PerformClick()
					Assert.Empty(Names(frm.dgvMusterScanned))
				Next
				' Reset put Ann back in Plant; the cancelled muster leaves her in Yard.
				Assert.Equal({"Baker, Bob"}, Names(frm.dgvMusterMissing))
				' After the cancel, Start is enabled again.
				Assert.True(frm.btnStartMuster.Enabled)
			End Sub)
	End Sub

	<Fact>
	Public Sub OccupancyShowsTheTreeTheHighlightedOccupantsLiveTheFilteredDoorActivityAndPrints()
		WithClient(Nothing,
			Sub(srv, w)
				Dim frm As frmOccupancy = OpenPage(Of frmOccupancy)("Occupancy")
				Dim root As TreeNode = frm.trvZonesDoors.Nodes(0)
				' The tree shows All Zones and then each zone with its occupant count, with Plant
				' holding the Gate door and that door's two readers; Outside does not appear,
				' since the root has two children until Lab is added below.
				Assert.Equal({"All Zones (2)", "Plant (2)", "Gate", "Gate Reader", "Handheld", "Yard (0)"}, {root, root.Nodes(0), root.Nodes(0).Nodes(0), root.Nodes(0).Nodes(0).Nodes(0), root.Nodes(0).Nodes(0).Nodes(1), root.Nodes(1)}.Select(Function(n) n.Text))
				' Selecting Plant lists its occupants in lsvFilteredAct.
				frm.trvZonesDoors.SelectedNode = root.Nodes(0)
				' Turns each item into its text and its back colour as ARGB hex, sorted by name,
				' so one assertion checks both who is listed and how each is highlighted.
				Dim Colours = Function() frm.lsvFilteredAct.Items.Cast(Of ListViewItem).OrderBy(Function(i) i.Text).Select(Function(i) i.Text & " " & i.BackColor.ToArgb.ToString("X")).ToArray
				' World placed Ann in Plant 2 hours back and Bob 5 hours back, so each falls in
				' the band that the trailing comment names.
				Assert.Equal({"Able, Ann FFFFFFE0", "Baker, Bob FFFFA500"}, Colours()) ' LightYellow after an hour, Orange after four

				' Cy's gate scan brings him into Plant while the page is open. His entry sorts
				' last, has a colour different from both others, and raises Plant's count to 3.
				Scan(srv, w.gate, "1003")
				ClientTests.WaitFor(Function() frm.lsvFilteredAct.Items.Count = 3)
				Assert.Equal("Cole, Cy", Colours().Last.Substring(0, 8))
				Assert.Equal(3, Colours().Distinct.Count)
				Assert.Equal("Plant (3)", root.Nodes(0).Text)

				' With the Gate door selected and the filter set to Cole, the list holds only Cy's
				' scan, an item tagged with BadgeActivityData rather than a user.
				frm.trvZonesDoors.SelectedNode = root.Nodes(0).Nodes(0)
				frm.txtFilterText.Text = "Cole"
				frm.btnFilterOn.PerformClick()
				Dim act As BadgeActivityData = frm.lsvFilteredAct.Items.Cast(Of ListViewItem).Single.Tag
				Assert.Equal("Cole, Cy", act.user_name)
				Assert.Equal("Plant", act.zone_end_name)
				Scan(srv, w.gate, "1003") ' out and in again: each scan once, not again from the zone change
				Scan(srv, w.gate, "1003")
				' The condition never holds, so this is a wait of 3 that gives any late duplicate
				' time to arrive before the count is checked.
				ClientTests.WaitFor(Function() False, 3)
				' The earlier scan plus two more makes 3 items, one per scan.
				Assert.Equal(3, frm.lsvFilteredAct.Items.Count)
				frm.btnFilterClear.PerformClick() ' back to all zones, with their occupants
				' Occupants are the items tagged with UserData; after going out and back in, Cy is
				' one of three.
				Assert.Equal(3, frm.lsvFilteredAct.Items.Cast(Of ListViewItem).Count(Function(i) TypeOf i.Tag Is UserData))
				ClientTests.WaitFor(Function() False, 2)

				' Files that exist before printing are excluded, so Single picks the report this
				' click wrote even if older ones remain in the temp folder.
				Dim lstBefore As String() = Directory.GetFiles(Path.GetTempPath, "Current Occupany*.pdf")
				frm.btnPrintCurrentOccupancy.PerformClick()
				Dim sReport As String = Directory.GetFiles(Path.GetTempPath, "Current Occupany*.pdf").Except(lstBefore).Single
				' The PDF is read as plain text, so the heading is found only where it is stored
				' as literal text in the file.
				Assert.Contains("(Current Occupancy by Zone)", File.ReadAllText(sReport))
				File.Delete(sReport)

				' A second connection saves a new zone, as another client would, and the open page
				' must show it without being reopened.
				srv.Connect().UpdateOrCreateDataObject(New ZoneData With {.name = "Lab"}, "") ' from another client
				' Lab comes first among the root's children and has no occupants.
				ClientTests.WaitFor(Function() frm.trvZonesDoors.Nodes(0).Nodes.Count = 3)
				Assert.Equal("Lab (0)", frm.trvZonesDoors.Nodes(0).Nodes(0).Text)
			End Sub)
	End Sub

	<Fact>
	Public Sub OccupancyImagesButtonShowsTheOccupantsInTheGridWithTheirHighlight()
		WithClient(Nothing,
			Sub(srv, w)
				Dim frm As frmOccupancy = OpenPage(Of frmOccupancy)("Occupancy")
				' The images button replaces the list view with dgvFilteredAct. Its rows carry the
				' same names and highlights, read from the column named by FilteredDGVColName and
				' from each row's default cell style.
				frm.btnShowImagesFiltered.PerformClick()
				Assert.True(frm.dgvFilteredAct.Visible)
				Assert.Equal({"Able, Ann FFFFFFE0", "Baker, Bob FFFFA500"}, frm.dgvFilteredAct.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(frm.FilteredDGVColName.Name).Value & " " & r.DefaultCellStyle.BackColor.ToArgb.ToString("X")).OrderBy(Function(s) s).ToArray)
			End Sub)
	End Sub
End Class
