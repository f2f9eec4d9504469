Imports System.IO
Imports System.Windows.Forms
Imports XPressEntry.modGuardSharedEnums
Imports XPressEntryAPIServiceInterface
Imports XPressEntryForms

''' <summary>
''' The Add/Edit Info page's timezones, holidays, roles, badge types, badge layouts, watch lists,
''' RFID readers, pre-registrations and muster sites, on the page the program opens after the log-in.
''' </summary>
Public Class AddEditInfoRecordTypesTests
	''' <summary>Logs in, opens the Add/Edit Info page from the program and runs test on it.</summary>
	Private Shared Sub OnAddEditInfo(ByVal srv As cTestServer, ByVal test As Action(Of frmAddEditInfo))
		' Passes frmAddEditInfo as the type argument, so test receives the Add/Edit Info host form
		' itself and can reach its tabs, list and buttons directly.
		AlarmsReaderStatusCameraTests.OnPage(Of frmAddEditInfo)(srv, GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO, test)
	End Sub

	''' <summary>Answers Yes to the next message box (delete, restore, drop the edits).</summary>
	Private Shared Sub AnswerYes()
		' Each test calls this before the click that raises the box, because a modal box keeps
		' PerformClick from returning until the box closes. The "&" is stripped because a button's
		' mnemonic marker can be part of its Text, so "&Yes" still matches "Yes".
		AlarmsReaderStatusCameraTests.WhenShown("MessageBoxForm", Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick())
	End Sub

	''' <summary>Shows the page of adt, which opens its first record, and gives its form.</summary>
	Private Shared Function ShowTab(Of T As Form)(ByVal host As frmAddEditInfo, ByVal adt As ApplicationDataTypes) As T
		' A page is matched by its Tag holding the ApplicationDataTypes value. adt.Equals(p.Tag)
		' returns False when a Tag is Nothing or of another type, so such pages are skipped rather
		' than causing an error. First throws if no page carries adt.
		host.tcCrud.SelectedTab = host.tcCrud.TabPages.Cast(Of TabPage).First(Function(p) adt.Equals(p.Tag))
		' The record form is the first control on the selected page. DirectCast throws
		' InvalidCastException if that control is not a T.
		Return DirectCast(host.tcCrud.SelectedTab.Controls(0), T)
	End Function

	''' <summary>Opens the record listed as sName.</summary>
	Private Shared Sub Open(ByVal host As frmAddEditInfo, ByVal sName As String)
		' Clearing the selection first makes the next assignment a real change even when sName is
		' already selected, so the list raises its selection change again. If sName is not listed,
		' FindIndex gives -1 and nothing stays selected.
		host.lbAllRecordsPaginated.SelectedIndex = -1
		host.lbAllRecordsPaginated.SelectedIndex = host.lbAllRecordsPaginated.Items.Cast(Of Object).ToList.FindIndex(Function(o) o.ToString = sName)
	End Sub

	''' <summary>
	''' The default filter leaves out soft-deleted rows. Cast(Of T) throws if the API returns
	''' objects that are not T.
	''' </summary>
	Private Shared Function Find(Of T As BaseData)(ByVal api As IXPressEntryAPI, ByVal adt As ApplicationDataTypes, Optional ByVal sFilter As String = "deleted_at IS NULL") As List(Of T)
		Return api.FindDataObjects(adt, sFilter, -1, -1, "", "").Cast(Of T).ToList
	End Function

	<Fact>
	Public Sub MusterSitePageOffersFreeReadersRefusesATakenNameDropsAnUncheckedReaderAndIsDeletedAndRestored()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			' Both readers are marked as external muster readers. Only Gate gets linked to Main,
			' on the line with MusterSitesReaderData, so Back is the one reader still free.
			Dim gate As New ReaderData With {.name = "Gate", .is_external_muster_reader = True}, back As New ReaderData With {.name = "Back", .is_external_muster_reader = True}
			Dim site As New MusterSiteData With {.name = "Main"}
			' These saves run before the link row is built because the link reads site.id and
			' gate.id, which must be set by the time that row is created.
			api.UpdateOrCreateDataObject(gate, "")
			api.UpdateOrCreateDataObject(back, "")
			api.UpdateOrCreateDataObject(site, "")
			api.UpdateOrCreateDataObject(New MusterSitesReaderData With {.muster_site_id = site.id, .reader_id = gate.id}, "")
			OnAddEditInfo(srv,
				Sub(host)
					Dim frm As frmMusterSites = RecordFormsTests.NewRecord(Of frmMusterSites)(host, ApplicationDataTypes.MusterSiteData)
					' Gate is missing from a new site's list because it is already linked to Main.
					' A new site is offered only readers that no site has taken yet.
					Assert.Equal({"Back"}, frm.clbMusterReaders.Items.Cast(Of Object).Select(Function(o) o.ToString))
					frm.txtMusterSiteName.Text = "Main"
					Dim sErr As String = ""
					' VerifyGoodData returns False and fills sErr through its ByRef argument. The
					' expected message keeps its trailing space.
					Assert.False(frm.VerifyGoodData(sErr))
					Assert.Equal("Muster Site with same name already exists. ", sErr)
					' The Yes answers the prompt to drop the unsaved new record that the cancel
					' raises.
					AnswerYes()
					host.btnCancel.PerformClick()

					Open(host, "Main")
					' Opening Main refills the same form. Main's own reader Gate is now offered
					' along with the free Back, Back first, and Gate (index 1) is the one checked.
					Assert.Equal({"Back", "Gate"}, frm.clbMusterReaders.Items.Cast(Of Object).Select(Function(o) o.ToString))
					Assert.Equal({1}, frm.clbMusterReaders.CheckedIndices.Cast(Of Integer))
					' Gate is unchecked and Back is checked. The save must replace the link, so
					' Back's id is the only reader_id left among live MusterSitesReaderData rows.
					frm.clbMusterReaders.SetItemChecked(1, False)
					frm.clbMusterReaders.SetItemChecked(0, True)
					host.btnSave.PerformClick()
					Assert.Equal({back.id}, Find(Of MusterSitesReaderData)(api, ApplicationDataTypes.MusterSitesReaderData).Select(Function(l) l.reader_id))

					' The first Yes confirms the delete. The button then reads Restore, and the
					' site is soft-deleted, so the default filter finds no sites.
					AnswerYes()
					host.btnDelete_Restore.PerformClick()
					Assert.Equal("Restore", host.btnDelete_Restore.Text)
					Assert.Empty(Find(Of MusterSiteData)(api, ApplicationDataTypes.MusterSiteData))
					' The second Yes confirms the restore. Single also shows that restoring
					' brought back the one site rather than adding another.
					AnswerYes()
					host.btnDelete_Restore.PerformClick()
					Assert.Equal("Main", Find(Of MusterSiteData)(api, ApplicationDataTypes.MusterSiteData).Single.name)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub TimezonePageShowsANewIntervalsDaysRemovesADeletedIntervalAndSavesEachNewIntervalAndDateRangeOnceNotEmptyNorReversed()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			' The seed is Monday 08–17 and Saturday 09–12 intervals, plus date ranges from day 1
			' to day 2 and from day 3 to day 4 after today.
			Dim tz As New TimezoneData With {.name = "Days"}
			api.UpdateOrCreateDataObject(tz, "")
			api.UpdateOrCreateDataObject(New TimezoneIntervalData With {.timezone_id = tz.id, .monday = True, .start_time = Today.AddHours(8), .end_time = Today.AddHours(17)}, "")
			api.UpdateOrCreateDataObject(New TimezoneIntervalData With {.timezone_id = tz.id, .saturday = True, .start_time = Today.AddHours(9), .end_time = Today.AddHours(12)}, "")
			For Each iDay As Integer In {1, 3}
				api.UpdateOrCreateDataObject(New TimezoneDateData With {.timezone_id = tz.id, .start_date = Today.AddDays(iDay), .end_date = Today.AddDays(iDay + 1)}, "")
			Next
			OnAddEditInfo(srv,
				Sub(host)
					Dim frm As frmTimezones = RecordFormsTests.NewRecord(Of frmTimezones)(host, ApplicationDataTypes.TimezoneData)
					' Item 6 is unchecked before the add. The check that follows shows that adding
					' an interval keeps the day boxes as they were set, and that the first grid
					' row has Mon ticked.
					frm.chklbIntervalDay.SetItemChecked(6, False)
					frm.btnAddInterval.PerformClick()
					Assert.Equal({True, False}, {frm.chklbIntervalDay.GetItemChecked(0), frm.chklbIntervalDay.GetItemChecked(6)})
					Assert.Equal(True, frm.dgvTZInfo.Rows(0).Cells("colMon").FormattedValue)

					host.RecordClean()
					Open(host, "Days")
					' Row 1 is deleted here. The result at the end, with starts 6, 8 and 20 and
					' Monday kept on 8, shows that the Saturday 09:00 interval is the one removed.
					ActivityAlertsEventsChangesTests.ClickCell(frm.dgvTZInfo, 1, Nothing) ' Mono: selected, not current
					frm.btnDeleteInterval.PerformClick()
					For Each iHour As Integer In {6, 20} ' two new intervals, told apart by their start
						' The selection is cleared before each add. The end result, three
						' intervals whose starts are 6, 8 and 20 o'clock, shows that each press
						' added a row.
						frm.dgvTZInfo.ClearSelection()
						frm.dtpIntervalStart.Value = Today.AddHours(iHour)
						frm.btnAddInterval.PerformClick()
					Next
					frm.tcTimezones.SelectedTab = frm.tabTzAdvanced
					Application.DoEvents() ' the date grid laid out
					' Row 1 is the day-3 range, so deleting it leaves only the range starting at
					' day 1. Its colStartDate holds that day as yyyy-MM-dd text.
					ActivityAlertsEventsChangesTests.ClickCell(frm.dgvTzDateList, 1, Nothing)
					frm.btnTzDeleteDate.PerformClick()
					Assert.Equal(Today.AddDays(1).ToString("yyyy-MM-dd"), frm.dgvTzDateList.Rows.Cast(Of DataGridViewRow).Single.Cells("colStartDate").Value)
					' Deleting the last range empties the list, so enabling date ranges must fail
					' validation.
					ActivityAlertsEventsChangesTests.ClickCell(frm.dgvTzDateList, 0, Nothing)
					frm.btnTzDeleteDate.PerformClick()
					frm.chkTzEnableDates.Checked = True
					Dim sErr As String = ""
					Assert.False(frm.VerifyGoodData(sErr))
					Assert.Equal("Date List Cannot Be Empty To Enable Date Ranges.", sErr)
					' The end is set to today before the start is set to today plus 5, so start is
					' later than end and validation refuses it.
					frm.dtpTzEndDate.Value = Today
					frm.dtpTzStartDate.Value = Today.AddDays(5)
					Assert.False(frm.VerifyGoodData(sErr))
					Assert.Equal("The start date cannot be later than the end date.", sErr)
					' Moving the end to day 7 makes the range 5 to 7 valid, and it is added.
					frm.dtpTzEndDate.Value = Today.AddDays(7)
					frm.btnTzAddDate.PerformClick()
					frm.dgvTzDateList.ClearSelection()
					' The end goes to day 12 before the start goes to day 10, so the pickers never
					' hold a start later than the end while the second range is set up.
					frm.dtpTzEndDate.Value = Today.AddDays(12)
					frm.dtpTzStartDate.Value = Today.AddDays(10)
					frm.btnTzAddDate.PerformClick()
					frm.txtTZName.Text = ""
					host.btnSave.PerformClick() ' refused: the name is empty
					frm.txtTZName.Text = "Days"
					host.btnSave.PerformClick()
					frm.txtTZDescription.Text = "Again"
					host.btnSave.PerformClick() ' the reloaded record, saved once more

					' No timezone filter is needed here, because "Days" is the only timezone, as
					' the Single at the end confirms.
					Dim lstIntervals = Find(Of TimezoneIntervalData)(api, ApplicationDataTypes.TimezoneIntervalData)
					' 8 is the seeded Monday interval that was kept, 9 was deleted, and 6 and 20
					' are the added ones. Exactly three rows after two saves means each new
					' interval was stored once.
					Assert.Equal({6, 8, 20}, lstIntervals.Select(Function(i) i.start_time.Hour).OrderBy(Function(h) h))
					Assert.True(lstIntervals.Single(Function(i) i.start_time.Hour = 8).monday)
					Dim lstDates = Find(Of TimezoneDateData)(api, ApplicationDataTypes.TimezoneDateData, "deleted_at IS NULL AND timezone_id = " & tz.id)
					' Four dates (5, 7, 10, 12) mean only the two new ranges are live. The seeded
					' ranges were deleted, and the second save did not duplicate anything.
					Assert.Equal({Today.AddDays(5), Today.AddDays(7), Today.AddDays(10), Today.AddDays(12)}, lstDates.OrderBy(Function(d) d.start_date).SelectMany(Function(d) {d.start_date.Date, d.end_date.Date}))
					Assert.True(Find(Of TimezoneData)(api, ApplicationDataTypes.TimezoneData).Single.enable_date_ranges)
				End Sub)
		End Using
	End Sub

	''' <summary>
	''' The count line and the interval grid's headers read the client's texts: its resources are
	''' given to the lookup as when the client is the program that runs (here the test runner is).
	''' </summary>
	<Fact>
	Public Sub CountLineAndTimezoneHeadersReadTheClientsTexts()
		' s_lstResources is a private shared field of frmRTLBase, so it is reached by reflection.
		' The Finally block sets it to Nothing so later tests do not read the client's texts.
		Dim fiResources As Reflection.FieldInfo = GetType(Ralvaria.Forms.frmRTLBase).GetField("s_lstResources", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
		' This ResourceManager reads the base name "XPressEntryClient.Global" from the client
		' assembly, which is located through frmLogin's type.
		fiResources.SetValue(Nothing, New List(Of Resources.ResourceManager) From {New Resources.ResourceManager("XPressEntryClient.Global", GetType(XPressEntryClient.frmLogin).Assembly)})
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim tz As New TimezoneData With {.name = "Days"}
			api.UpdateOrCreateDataObject(tz, "")
			api.UpdateOrCreateDataObject(New TimezoneIntervalData With {.timezone_id = tz.id, .monday = True, .start_time = Today.AddHours(8), .end_time = Today.AddHours(17)}, "")
			Try
				OnAddEditInfo(srv,
					Sub(host)
						Dim frm As frmTimezones = ShowTab(Of frmTimezones)(host, ApplicationDataTypes.TimezoneData)
						' The count line must read one record followed by an elapsed time written
						' as one digit, a point and four decimals.
						Assert.Matches("^Time to Read 1 Records \d\.\d{4} seconds$", host.lblRecordCount.Text)
						' Skip(1) drops the first column, whose header is not checked.
						Assert.Equal("Start End Mon Tue Wed Thu Fri Sat Sun", String.Join(" ", frm.dgvTZInfo.Columns.Cast(Of DataGridViewColumn).Skip(1).Select(Function(c) c.HeaderText)))
					End Sub)
			Finally
				fiResources.SetValue(Nothing, Nothing)
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub RolePageRefusesATakenNameSavesTheRightsAnAdministratorImpliesAndLocksTheAdministratorRole()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			OnAddEditInfo(srv,
				Sub(host)
					Dim frm As frmRoles = RecordFormsTests.NewRecord(Of frmRoles)(host, ApplicationDataTypes.RoleData)
					' "Administrator" is taken even though this test never creates it, so the
					' server already has a role of that name.
					frm.txtRoleName.Text = "Administrator"
					Dim sErr As String = ""
					Assert.False(frm.VerifyGoodData(sErr))
					Assert.Equal("Role with same name already exists. ", sErr)
					frm.txtRoleName.Text = "Chiefs"
					frm.chkRoleIsAdmin.Checked = True
					host.btnSave.PerformClick()
					Dim chiefs As RoleData = Find(Of RoleData)(api, ApplicationDataTypes.RoleData, "name = 'Chiefs'").Single
					' Only is_admin was checked on the form, yet the saved role also carries the
					' edit, view, print and guard log-in rights.
					Assert.True(chiefs.is_admin AndAlso chiefs.can_edit_records AndAlso chiefs.can_view_records AndAlso chiefs.can_print_badges AndAlso chiefs.can_login_guard_app)

					Open(host, "Administrator")
					' Opening the Administrator role disables both its admin box and the delete
					' button.
					Assert.False(frm.chkRoleIsAdmin.Enabled)
					Assert.False(host.btnDelete_Restore.Enabled)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub BadgeTypePageOffersTheWiegandFormatsOfTheSettingsAndSavesTheDefaultFacilityCode()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			OnAddEditInfo(srv,
				Sub(host)
					Dim frm As frmBadgeTypes = RecordFormsTests.NewRecord(Of frmBadgeTypes)(host, ApplicationDataTypes.BadgeTypeData)
					' The first item is the empty string, which means no format. Index 2, chosen
					' below, is "H10306 34-bit".
					Assert.Equal({"", "H10301 26-bit", "H10306 34-bit", "Corporate 1000 35-bit", "H10304 37-bit"}, frm.cboWiegandFormat.Items.Cast(Of String))
					frm.txtBadgeTypeName.Text = "Staff card"
					frm.cboWiegandFormat.SelectedIndex = 2
					frm.chkUsesDefaultFacilityCode.Checked = True
					frm.nudBadgeTypeFacilityCode.Value = 12
					host.btnSave.PerformClick()
					Dim bt As BadgeTypeData = Find(Of BadgeTypeData)(api, ApplicationDataTypes.BadgeTypeData).Single
					' The three fields are compared as strings in one array, so a single assertion
					' covers all of them.
					Assert.Equal({"H10306 34-bit", "True", "12"}, {bt.wiegand_format_name, bt.uses_default_facility_code.ToString, bt.default_facility_code.ToString})
					' ClearFields runs before Open, so the checked box read afterwards must come
					' from the reloaded record and not from what was left over.
					frm.ClearFields()
					Open(host, "Staff card")
					Assert.True(frm.chkUsesDefaultFacilityCode.Checked)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub BadgeLayoutPageNeedsALayoutOpensABadgeFileShowsItAndSavesIt()
		' The Guid in "N" form gives each run its own file name in the shared temp folder.
		Dim sFile As String = Path.Combine(Path.GetTempPath, "visitor-" & Guid.NewGuid.ToString("N") & ".badge")
		' The file describes a badge 200 wide and 300 high. After reload the image is 600 by 900,
		' which is three times each side.
		File.WriteAllText(sFile, "<badge width=""200"" height=""300""><text x=""0"" y=""100"" width=""200"" height=""40"" size=""20"">VISITOR</text></badge>")
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			OnAddEditInfo(srv,
				Sub(host)
					Dim frm As frmBadgeLayouts = RecordFormsTests.NewRecord(Of frmBadgeLayouts)(host, ApplicationDataTypes.BadgeLayoutData)
					frm.txtBadgeLayoutName.Text = "Visitor"
					Dim sErr As String = ""
					Assert.False(frm.VerifyGoodData(sErr))
					Assert.Equal("Select a badge layout to save the record.", sErr)
					' This is registered before the browse click because the file dialog is modal.
					' The GetType Is check matches only a plain, editable ComboBox and skips any
					' subclass; it gets sFile, and then Open is pressed.
					AlarmsReaderStatusCameraTests.WhenShown("DialogForm",
						Sub(dlg)
							dlg.Controls.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
							dlg.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
						End Sub)
					' Mono's file dialog stops on a message box when the desktop folder is missing.
					Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop, Environment.SpecialFolderOption.DoNotVerify))
					frm.btnBrowseBadgeLayout.PerformClick()
					Assert.NotNull(frm.pb.Image)
					host.btnSave.PerformClick()
					Assert.Contains(">VISITOR</text>", Find(Of BadgeLayoutData)(api, ApplicationDataTypes.BadgeLayoutData).Single.badge_data)
					frm.ClearFields()
					Open(host, "Visitor")
					Assert.Equal(New Drawing.Size(600, 900), frm.pb.Image.Size)
				End Sub)
		End Using
		File.Delete(sFile)
	End Sub

	<Fact>
	Public Sub WatchListAndHolidayPagesSaveTheirFieldsAndFindARecordBySearchExactOrNot()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			OnAddEditInfo(srv,
				Sub(host)
					Dim frm As frmWatchLists = RecordFormsTests.NewRecord(Of frmWatchLists)(host, ApplicationDataTypes.WatchListData)
					frm.txtWatchListName.Text = "Banned"
					frm.chkWatchListAlwaysDeny.Checked = True
					host.btnSave.PerformClick()
					Assert.True(Find(Of WatchListData)(api, ApplicationDataTypes.WatchListData).Single.always_deny)
					' "ann" is found inside "Banned" by the ordinary search. The exact filter then
					' lists nothing, because "ann" is not the whole name.
					host.txtAddEditSearch.Text = "ann"
					host.btnAddEditSearchGo.PerformClick()
					Assert.Equal("Banned", host.lbAllRecordsPaginated.Items.Cast(Of Object).Single.ToString)
					' Selecting the single search result loads it, so the always-deny box shows
					' the saved value.
					Assert.True(frm.chkWatchListAlwaysDeny.Checked)
					host.btnFilterExact.PerformClick()
					Assert.Empty(host.lbAllRecordsPaginated.Items)

					Dim holiday As frmHolidays = RecordFormsTests.NewRecord(Of frmHolidays)(host, ApplicationDataTypes.HolidayData)
					holiday.txtHldName.Text = "New Year"
					holiday.dtHldStartDate.Value = New Date(2027, 1, 1)
					holiday.dtHldEndDate.Value = New Date(2027, 1, 2)
					holiday.chkHldRepeat.Checked = True
					host.btnSave.PerformClick()
					Dim hd As HolidayData = Find(Of HolidayData)(api, ApplicationDataTypes.HolidayData).Single
					Assert.Equal({"New Year", "2027-01-01", "2027-01-02", "True"}, {hd.name, hd.start_date.ToString("yyyy-MM-dd"), hd.end_date.ToString("yyyy-MM-dd"), hd.repeat_yearly.ToString})
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub RfidReaderPageRefusesAPortNotANumberSavesItsTypesSettingsAndDisablesAndEnablesTheReader()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			OnAddEditInfo(srv,
				Sub(host)
					Dim frm As frmRFIDReaders = RecordFormsTests.NewRecord(Of frmRFIDReaders)(host, ApplicationDataTypes.RFIDReaderData)
					frm.txtRFIDName.Text = "Dock"
					frm.cboRFIDReaderTypes.SelectedIndex = 2 ' Impinj
					frm.cboReaderInterface.SelectedIndex = 1 ' RS232: the port counts
					frm.txtRFIDReaderIP.Text = "COM1"
					frm.txtRFIDReaderPort.Text = "fast"
					frm.txtTagCollectionIntervalMS.Text = "500"
					frm.txtRFIDWaitToSendAlert.Text = "45000"
					Dim sErr As String = ""
					Assert.False(frm.VerifyGoodData(sErr))
					' All other fields are valid here, so the only complaint is the non-numeric
					' port "fast".
					Assert.Equal("RFID Reader Port must be an Integer", sErr)
					frm.txtRFIDReaderPort.Text = "9600"
					frm.nudPower.Value = 30
					frm.nuSession.Value = 2
					frm.chkAntenna2.Checked = True
					host.btnSave.PerformClick()
					Dim rr As RFIDReaderData = Find(Of RFIDReaderData)(api, ApplicationDataTypes.RFIDReaderData).Single
					' Power, session and antenna ports are read back from other_settings with the
					' form's own parser. "2" for antenna_ports comes from checking chkAntenna2
					' alone.
					Assert.Equal({"9600", "500", "30", "2", "2"}, {rr.port.ToString, rr.tag_collection_interval_ms.ToString, frm.GetSettingsFromOtherSetting(rr.other_settings, "power"),
								 frm.GetSettingsFromOtherSetting(rr.other_settings, "session"), frm.GetSettingsFromOtherSetting(rr.other_settings, "antenna_ports")})

					' Each press of btnConnect flips enabled on the stored record. The first press
					' disables it and the second enables it again, and each state is read back
					' from the server.
					frm.btnConnect.PerformClick()
					Assert.False(CType(api.GetDataObject(ApplicationDataTypes.RFIDReaderData, rr.id, sErr), RFIDReaderData).enabled)
					Assert.Equal("RFID Reader is Disabled", frm.lblRFIDStatus.Text)
					frm.btnConnect.PerformClick()
					Assert.True(CType(api.GetDataObject(ApplicationDataTypes.RFIDReaderData, rr.id, sErr), RFIDReaderData).enabled)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub PreRegistrationPageNeedsANameOffersTheHostsAsSponsorsSavesTheVisitAndIsFoundByItsSponsor()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			' Sam is the only user marked is_host, so he is the only sponsor offered, listed as
			' "Host, Sam". Ned is not a host and is left out.
			Dim sam As New UserData With {.first_name = "Sam", .last_name = "Host", .is_host = True}
			api.UpdateOrCreateDataObject(sam, "")
			api.UpdateOrCreateDataObject(New UserData With {.first_name = "Ned", .last_name = "Guest"}, "")
			' A sponsor_id of -1 is kept through the later edit, and the sponsor box then shows no
			' selection.
			Dim will As New PreRegistrationData With {.visitor_first_name = "Will", .visitor_last_name = "Walk", .sponsor_id = -1}
			api.UpdateOrCreateDataObject(will, "")
			OnAddEditInfo(srv,
				Sub(host)
					Dim frm As frmPreRegistration = RecordFormsTests.NewRecord(Of frmPreRegistration)(host, ApplicationDataTypes.PreRegistrationData)
					frm.txtPreLast.Text = "Visitor"
					Dim sErr As String = ""
					Assert.False(frm.VerifyGoodData(sErr))
					Assert.Equal("First Name: cannot be empty", sErr)
					frm.txtPreFirst.Text = "Vera"
					Assert.Equal({"Host, Sam"}, frm.cboPreSponsor.Items.Cast(Of Object).Select(Function(o) o.ToString))
					frm.cboPreSponsor.SelectedIndex = 0
					frm.dtpPreArrivalDate.Value = New Date(2027, 3, 1)
					frm.nudPreDays.Value = 3
					host.btnSave.PerformClick()
					Dim pr As PreRegistrationData = Find(Of PreRegistrationData)(api, ApplicationDataTypes.PreRegistrationData, "visitor_first_name = 'Vera'").Single
					Assert.Equal({sam.id.ToString, "2027-03-01", "3"}, {pr.sponsor_id.ToString, pr.arrival_date.ToString("yyyy-MM-dd"), pr.number_of_days.ToString})
					Open(host, "Walk, Will") ' after Vera, with her sponsor
					Assert.Equal(-1, frm.cboPreSponsor.SelectedIndex)
					frm.nudPreDays.Value = 2
					host.btnSave.PerformClick()
					Dim willSaved As PreRegistrationData = api.GetDataObject(ApplicationDataTypes.PreRegistrationData, will.id, "")
					Assert.Equal({"-1", ""}, {willSaved.sponsor_id.ToString, willSaved.visitor_email}) ' no sponsor and no e-mail, as created

					frm.ClearFields()
					' Vera's name does not contain "sam", so the match comes from her sponsor.
					' Because the result is the only one, selecting it reloads her 3 days into the
					' cleared form.
					host.txtAddEditSearch.Text = "sam"
					host.btnAddEditSearchGo.PerformClick()
					Assert.Equal("Visitor, Vera", host.lbAllRecordsPaginated.Items.Cast(Of Object).Single.ToString)
					Assert.Equal(3, frm.nudPreDays.Value)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub CopyResxButtonOpensItsDialogWhichCopiesAFormsResourcesForEachCulture()
		' Both thread cultures are saved so the Finally block can put them back whatever the copy
		' did to them. The check after the copy shows the UI culture is already back.
		Dim ciCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture, ciUICulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
		Dim sPath As String = Path.Combine(Path.GetTempPath, "copyresx-" & Guid.NewGuid.ToString("N"))
		Dim lstTexts As New List(Of String)
		' Unlike WhenShown, this timer keeps running after an answer, so it handles every message
		' box the copy raises. It records each box's private msgbox_text by reflection and clicks
		' the box's first button.
		Dim tmr As New Timer With {.Interval = 50}
		AddHandler tmr.Tick, Sub()
								 Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType.Name = "MessageBoxForm" AndAlso o.Visible)
								 If f Is Nothing Then Return
								 lstTexts.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
								 f.Controls.OfType(Of Button).First.PerformClick()
							 End Sub
		Using srv As New cTestServer
			Try
				OnAddEditInfo(srv,
					Sub(host)
						host.btnCopyResx.PerformClick()
						Dim dlg As frmCopyResx = Application.OpenForms.OfType(Of frmCopyResx).Single
						Assert.True(dlg.Visible)
						dlg.txtResxToCopy.Text = "dlgFinishMuster"
						dlg.txtFrmName.Text = "dlgFinishMuster"
						dlg.txtFilePath.Text = sPath
						tmr.Start()
						dlg.btnCopyRsx.PerformClick()
						Assert.Equal(ciUICulture.Name, Threading.Thread.CurrentThread.CurrentUICulture.Name)
						dlg.Close()
					End Sub)
			Finally
				tmr.Dispose()
				Threading.Thread.CurrentThread.CurrentCulture = ciCulture
				Threading.Thread.CurrentThread.CurrentUICulture = ciUICulture
			End Try
		End Using
		' Nine message boxes were answered, and the first one reports en-US.
		Assert.Equal(9, lstTexts.Count)
		Assert.Equal("Resx file copied for en-US", lstTexts(0))
		' The French copy sits next to sPath with ".fr.resx" appended and holds the form's
		' Label1.Text entry.
		Dim sResx As String = File.ReadAllText(sPath & ".fr.resx")
		Assert.Contains("Label1.Text", sResx)
		' Every culture copy made from sPath matches this pattern and is deleted.
		For Each s As String In Directory.GetFiles(Path.GetTempPath, Path.GetFileName(sPath) & ".*.resx")
			File.Delete(s)
		Next
	End Sub
End Class
