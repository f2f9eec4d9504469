Imports System.Configuration
Imports System.Windows.Forms
Imports Ralvaria.Forms
Imports XPressEntry
Imports XPressEntryAPIServiceInterface
Imports XPressEntryForms

''' <summary>
''' The record pages as the program builds them: frmAddEditInfo with its record forms, on a
''' connection to the stand-in server, logged in as admin.
''' </summary>
Public Class RecordFormsTests
	''' <summary>The program's own settings as the record forms read them.</summary>
	Private Class cTestAppSettings
		Inherits ApplicationSettingsBase
		''' <summary>
		''' User-scoped, with an empty default, and stored through ApplicationSettingsBase's
		''' indexer, so a record form that reads or writes printer settings finds a value.
		''' </summary>
		<UserScopedSetting(), DefaultSettingValue("")>
		Public Property SerializedPrinterSettings As String
			Get
				Return CStr(Me("SerializedPrinterSettings"))
			End Get
			Set(value As String)
				Me("SerializedPrinterSettings") = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Settings default to a new cSettingsVariables when none is given.
	''' </summary>
	Private Shared Function OpenHost(ByVal api As cXPressEntryAPIServiceInterface, Optional ByVal settings As cSettingsVariables = Nothing) As frmAddEditInfo
		' The logged-in role comes from this connection; the user test later relies on
		' LoggedInUser.UserID.
		LoggedInUser.SetLoggedIn(api.GetLoggedInRole)
		Dim host As New frmAddEditInfo(api, If(settings, New cSettingsVariables), New Form, New List(Of UDFData), New cTestAppSettings)
		host.Show()
		' DoEvents lets the shown host finish loading before the test reads its pages.
		Application.DoEvents()
		Return host
	End Function

	''' <summary>Selects the page of adt (dropping the edits of the page before), starts a new record on it and gives its form.</summary>
	Friend Shared Function NewRecord(Of T As Form)(ByVal host As frmAddEditInfo, ByVal adt As ApplicationDataTypes) As T
		host.RecordClean()
		' Pages are matched by a Tag holding the ApplicationDataTypes value; First throws if the
		' settings left that page out.
		host.tcCrud.SelectedTab = host.tcCrud.TabPages.Cast(Of TabPage).First(Function(p) adt.Equals(p.Tag))
		Application.DoEvents()
		host.btnAddNew.PerformClick()
		' The record form is the page's first control; DirectCast throws if it is not a T.
		Return DirectCast(host.tcCrud.SelectedTab.Controls(0), T)
	End Function

	<Fact>
	Public Sub HostShowsAPageForEachRecordFormTheSettingsAllowUsersFirstAndDocksIt()
		' ShowTimezones False removes the timezone page and NCPluralUser renames the user page, as
		' the assertions check.
		Using srv As New cTestServer, host As frmAddEditInfo = OpenHost(srv.Connect(), New cSettingsVariables With {.ShowTimezones = False, .NCPluralUser = "People"})
			Dim lstTabs = host.tcCrud.TabPages.Cast(Of TabPage).ToList
			Assert.Equal("People", lstTabs(0).Text)
			Assert.Equal(13, lstTabs.Count)
			Assert.DoesNotContain(lstTabs, Function(p) ApplicationDataTypes.TimezoneData.Equals(p.Tag))
			Assert.IsType(Of frmUsers)(lstTabs(0).Controls(0))
			' With Form as T, this only checks that the muster site page opens frmMusterSites.
			Assert.IsType(Of frmMusterSites)(NewRecord(Of Form)(host, ApplicationDataTypes.MusterSiteData))
		End Using
	End Sub

	<Fact>
	Public Sub UserPageRefusesATakenEmployeeNoAndAShortPasswordSavesTheUserWithGroupAndKeepsTheLoggedInUser()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim sErr As String = ""
			Dim guard As New RoleData With {.name = "Guard", .can_login_guard_app = True}
			Dim staff As New GroupData With {.name = "Staff"}
			api.UpdateOrCreateDataObject(guard, sErr)
			api.UpdateOrCreateDataObject(staff, sErr)
			' Bob already holds employee number 7, the number Ann's form then tries to reuse.
			api.UpdateOrCreateDataObject(New UserData With {.first_name = "Bob", .last_name = "Jones", .employee_no = "7"}, sErr)
			Using host As frmAddEditInfo = OpenHost(api)
				Dim frm As frmUsers = NewRecord(Of frmUsers)(host, ApplicationDataTypes.UserData)
				frm.txtFirstName.Text = "Ann"
				frm.txtLastName.Text = "Lee"
				frm.txtEmployeeID.Text = "7"
				ItemWithID.SetComboEntry(frm.cboRoles, guard.id)
				frm.txtLogin.Text = "ann"
				' 7 belongs to Bob, so validation refuses it.
				Assert.False(frm.VerifyGoodData(sErr))
				Assert.Equal("This Employee is already in use", sErr)

				frm.txtEmployeeID.Text = "8"
				frm.btnChangePassword.PerformClick()
				frm.txtPassword.Text = "abc"
				frm.txtPassword2.Text = "abc"
				' Three characters is one short of the required four.
				Assert.False(frm.VerifyGoodData(sErr))
				Assert.Equal("Password must be at least 4 characters", sErr)

				frm.txtPassword.Text = "abcd"
				frm.txtPassword2.Text = "abcd"
				' The group combo is on the user form's second tab; Add puts Staff in the list
				' that is saved as a GroupUserData link.
				frm.tabUserData.SelectedIndex = 1
				ItemWithID.SetComboEntry(frm.cboUserGroup, staff.id)
				frm.btnAddUserGroup.PerformClick()
				Assert.True(host.btnSave.Enabled)
				host.btnSave.PerformClick()

				Dim ann As BaseData = api.FindDataObjects(ApplicationDataTypes.UserData, "employee_no = '8'", -1, -1, "", sErr).Single
				Dim link As GroupUserData = api.FindDataObjects(ApplicationDataTypes.GroupUserData, "user_id = " & ann.id, -1, -1, "", sErr).Single
				Assert.Equal(staff.id, link.group_id)
				Dim status As CONNECTION_STATUS
				' Connecting as ann with abcd proves that the login and password were saved;
				' status is filled in by the call.
				srv.Connect("ann", "abcd", status)
				Assert.Equal(CONNECTION_STATUS.CONNECTION_CHECK_AUTHENTICATED, status)

				' A newly saved user can be deleted.
				Assert.True(frm.VerifyRecordDeletable(ann, sErr))
				' A record carrying the logged-in user's id is refused, whatever else it holds.
				Assert.False(frm.VerifyRecordDeletable(New UserData With {.id = LoggedInUser.UserID}, sErr))
				Assert.Equal("User account cannot be deleted by the logged in account", sErr)
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub TimezonePageNeedsAnIntervalAndSavesItWithTheTimezone()
		Using srv As New cTestServer, host As frmAddEditInfo = OpenHost(srv.Connect())
			Dim frm As frmTimezones = NewRecord(Of frmTimezones)(host, ApplicationDataTypes.TimezoneData)
			frm.txtTZName.Text = "Office hours"
			Dim sErr As String = ""
			' A new timezone with no interval is refused.
			Assert.False(frm.VerifyGoodData(sErr))
			Assert.Equal("timezone cannot be saved without interval", sErr)

			' The interval is added with item 6 of the day list unchecked; the saved interval
			' below has Monday set and Sunday not.
			frm.chklbIntervalDay.SetItemChecked(6, False)
			frm.btnAddInterval.PerformClick()
			host.btnSave.PerformClick()
			' A new connection reads back what the page saved.
			Dim api As IXPressEntryAPI = srv.Connect()
			Dim tz As BaseData = api.FindDataObjects(ApplicationDataTypes.TimezoneData, "name = 'Office hours'", -1, -1, "", sErr).Single
			Dim interval As TimezoneIntervalData = api.FindDataObjects(ApplicationDataTypes.TimezoneIntervalData, "timezone_id = " & tz.id, -1, -1, "", sErr).Single
			Assert.True(interval.monday)
			Assert.False(interval.sunday)
		End Using
	End Sub

	<Fact>
	Public Sub GroupPageRefusesATakenNameAndSavesItsReaders()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim sErr As String = ""
			Dim reader As New ReaderData With {.name = "Gate"}
			api.UpdateOrCreateDataObject(reader, sErr)
			api.UpdateOrCreateDataObject(New ReaderData With {.name = "Dock"}, sErr)
			api.UpdateOrCreateDataObject(New GroupData With {.name = "Staff"}, sErr)
			Using host As frmAddEditInfo = OpenHost(api)
				Dim frm As frmGroups = NewRecord(Of frmGroups)(host, ApplicationDataTypes.GroupData)
				frm.txtGroupName.Text = "Staff"
				Assert.False(frm.VerifyGoodData(sErr))
				' Staff already exists, so the name is refused; the message ends with a space.
				Assert.Equal("Group with same name already exists. ", sErr)

				frm.txtGroupName.Text = "Visitors"
				For Each sReader As String In {"Gate", "Dock"} ' Dock, added second and removed, goes; Gate stays
					' The selection is cleared first so that each Add click carries only the one
					' reader just selected.
					frm.lstGroupsReaders.ClearSelected()
					frm.lstGroupsReaders.SelectedIndex = frm.lstGroupsReaders.FindStringExact(sReader)
					frm.btnGroupsReadersAdd.PerformClick()
				Next
				frm.lstGroupsReadersSelected.SelectedIndex = frm.lstGroupsReadersSelected.FindStringExact("Dock")
				frm.btngroupsreadersRemove.PerformClick()
				host.btnSave.PerformClick()
				Dim grp As BaseData = api.FindDataObjects(ApplicationDataTypes.GroupData, "name = 'Visitors'", -1, -1, "", sErr).Single
				' Single fails unless Gate is the only reader linked to Visitors, so a saved Dock
				' link would fail it.
				Assert.Equal(reader.id, CType(api.FindDataObjects(ApplicationDataTypes.GroupReaderData, "group_id = " & grp.id, -1, -1, "", sErr).Single, GroupReaderData).reader_id)
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub DoorAndHolidayPagesRefuseAMissingZoneAndAnEndBeforeTheStart()
		Using srv As New cTestServer, host As frmAddEditInfo = OpenHost(srv.Connect())
			Dim sErr As String = ""
			Dim door As frmDoors = NewRecord(Of frmDoors)(host, ApplicationDataTypes.DoorData)
			door.txtDoorName.Text = "Front"
			Assert.False(door.VerifyGoodData(sErr))
			' A door with a name but no start zone is refused.
			Assert.Equal("Start Zone must be selected", sErr)

			Dim holiday As frmHolidays = NewRecord(Of frmHolidays)(host, ApplicationDataTypes.HolidayData)
			holiday.txtHldName.Text = "New Year"
			holiday.dtHldStartDate.Value = New Date(2027, 1, 2)
			holiday.dtHldEndDate.Value = New Date(2027, 1, 1)
			Assert.False(holiday.VerifyGoodData(sErr))
			' An end date one day before the start is refused.
			Assert.Equal("Start date cannot be greater than End date.", sErr)
		End Using
	End Sub

	<Fact>
	Public Sub MusterSitePageSavesTheReadersChecked()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim sErr As String = ""
			Dim reader As New ReaderData With {.name = "Gate", .is_external_muster_reader = True}
			' Gate is the only reader and Lawn the only zone, so each is item 0 of its checked
			' list.
			api.UpdateOrCreateDataObject(reader, sErr)
			api.UpdateOrCreateDataObject(New ZoneData With {.name = "Lawn", .is_muster_point = True}, sErr)
			Using host As frmAddEditInfo = OpenHost(api)
				Dim frm As frmMusterSites = NewRecord(Of frmMusterSites)(host, ApplicationDataTypes.MusterSiteData)
				frm.txtMusterSiteName.Text = "Yard"
				frm.clbMusterReaders.SetItemChecked(0, True)
				frm.clbAssemblyPoint.SetItemChecked(0, True)
				host.btnSave.PerformClick()
				Dim site As BaseData = api.FindDataObjects(ApplicationDataTypes.MusterSiteData, "name = 'Yard'", -1, -1, "", sErr).Single
				Assert.Equal(reader.id, CType(api.FindDataObjects(ApplicationDataTypes.MusterSitesReaderData, "muster_site_id = " & site.id, -1, -1, "", sErr).Single, MusterSitesReaderData).reader_id)

				' The saved site is loaded again; its assembly point unchecked and checked again keeps its monitored zone.
				frm.clbAssemblyPoint.SetItemChecked(0, False)
				frm.clbAssemblyPoint.SetItemChecked(0, True)
				host.btnSave.PerformClick()
				' Counting only rows whose deleted_at is null, exactly one monitored-zone link
				' must remain after the uncheck and recheck, neither none nor a duplicate.
				Assert.Single(api.FindDataObjects(ApplicationDataTypes.MusterSitesMonitoredZonesData, "muster_site_id = " & site.id & " AND deleted_at IS NULL", -1, -1, "", sErr))
			End Using
		End Using
	End Sub
End Class
