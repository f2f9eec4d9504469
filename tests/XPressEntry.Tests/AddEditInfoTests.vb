Imports System.Windows.Forms
Imports XPressEntry.modGuardSharedEnums
Imports XPressEntryAPIServiceInterface
Imports XPressEntryClient
Imports XPressEntryForms

''' <summary>
''' The Add/Edit Info page as the program opens it from its View menu after the log-in: the
''' host's list, pages, search, new, save, refusal, cancel, delete, restore and reload of a change
''' made by another client; the users, doors and readers pages.
''' </summary>
Public Class AddEditInfoTests
	''' <summary>Logs in, opens Add/Edit Info from the program, selects the page of adt and runs test on it; logs out.</summary>
	Private Shared Sub OnPage(ByVal srv As cTestServer, ByVal adt As ApplicationDataTypes, ByVal test As Action(Of frmAddEditInfo))
		' The log-in form returned here is the one LogOut gets in the Finally block.
		Dim frmLog As frmLogin = ClientTests.LogIn(srv)
		Try
			XPressEntryClient.modGuard.ShowForm(GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO)
			' ShowForm opens the page, and GetExistingForm hands back that instance. DoEvents then
			' lets it finish loading before the page is selected.
			Dim host As frmAddEditInfo = XPressEntryClient.modGuard.GetExistingForm(GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO)
			Application.DoEvents()
			SelectPage(host, adt)
			test(host)
			Assert.Empty(m_lstWaiting) ' every dialog awaited has shown
		Finally
			' Timers still waiting are disposed so none of them fires into the next test. Clear
			' empties the shared list.
			m_lstWaiting.ForEach(Sub(t) t.Dispose())
			m_lstWaiting.Clear()
			ClientTests.LogOut(frmLog)
		End Try
	End Sub

	''' <summary>The timers of WhenShown still waiting for their dialog.</summary>
	Private Shared ReadOnly m_lstWaiting As New List(Of Timer)

	Private Shared Sub SelectPage(ByVal host As frmAddEditInfo, ByVal adt As ApplicationDataTypes)
		host.tcCrud.SelectedTab = host.tcCrud.TabPages.Cast(Of TabPage).First(Function(p) adt.Equals(p.Tag))
	End Sub

	''' <summary>Does act on the next form of the type named sType once it shows (a modal dialog, run by a timer inside its loop).</summary>
	Private Shared Sub WhenShown(ByVal sType As String, ByVal act As Action(Of Form))
		' A Windows Forms timer ticks on the UI thread, and a modal dialog's own message loop
		' keeps it ticking. This lets the handler act while the PerformClick that opened the
		' dialog is still blocked.
		Dim t As New Timer With {.Interval = 50}
		AddHandler t.Tick, Sub()
							   Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType.Name = sType AndAlso o.Visible)
							   ' Until a visible form of that type name appears, each tick does
							   ' nothing and the timer keeps polling every 50 ms.
							   If f Is Nothing Then Return
							   ' The timer is disposed and removed before act runs, so it cannot
							   ' fire a second time while act pumps messages or opens another
							   ' dialog.
							   t.Dispose()
							   m_lstWaiting.Remove(t)
							   act(f)
						   End Sub
		m_lstWaiting.Add(t)
		t.Start()
	End Sub

	''' <summary>Answers the next message box with its button sButton.</summary>
	Private Shared Sub Answer(ByVal sButton As String)
		' The "&" is stripped so that a mnemonic marker in a button's Text still matches sButton.
		WhenShown("MessageBoxForm", Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = sButton).PerformClick())
	End Sub

	''' <summary>Raises in the pages the server's changes so far, the client's own saves among them.</summary>
	Private Shared Sub Settle()
		g_cXPEAPIService.PollFeed()
		' DoEvents lets the pages handle whatever the poll raised before the test reads them.
		Application.DoEvents()
	End Sub

	Private Shared Function Names(ByVal lb As ListBox) As String
		' Items are joined with commas, so an empty list gives "".
		Return String.Join(",", lb.Items.Cast(Of Object))
	End Function

	<Fact>
	Public Sub PageListsPagesSearchesAndSavesANewRecordRefusingATakenNameAndCancelsAnEdit()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			For Each s As String In {"Lobby", "Dock", "Yard"}
				api.UpdateOrCreateDataObject(New ZoneData With {.name = s}, "")
			Next
			OnPage(srv, ApplicationDataTypes.UserData,
				Sub(host)
					' the page docked by the program shows the first user
					Assert.Equal("System", CType(host.tcCrud.SelectedTab.Controls(0), frmUsers).txtFirstName.Text)
					SelectPage(host, ApplicationDataTypes.ZoneData)
					Dim frm As frmZones = host.tcCrud.SelectedTab.Controls(0)
					' With a page size of 2, the clear reloads the three zones as Dock and Lobby,
					' and the next page holds Yard.
					host.m_settings.IPagination = 2
					host.btnAddEditSearchClr.PerformClick()
					Assert.Equal("Dock,Lobby", Names(host.lbAllRecordsPaginated))
					host.ToolStripNavNext.PerformClick()
					Assert.Equal("Yard", Names(host.lbAllRecordsPaginated))
					' "ob" matches only Lobby. The exact filter then finds nothing, because "ob"
					' is not a whole name.
					host.txtAddEditSearch.Text = "ob"
					host.btnAddEditSearchGo.PerformClick()
					Assert.Equal("Lobby", Names(host.lbAllRecordsPaginated))
					host.btnFilterExact.PerformClick()
					Assert.Equal("", Names(host.lbAllRecordsPaginated))
					host.btnAddEditSearchClr.PerformClick()

					host.btnAddNew.PerformClick()
					frm.txtZoneName.Text = "Lobby"
					host.btnSave.PerformClick()
					' The refusal appears in the MDI host's error box, and WaitFor keeps checking
					' until that box is no longer empty.
					ClientTests.WaitFor(Function() g_frmMDIHost.rtbErrorMessage.Text <> "")
					Assert.Equal("Zone with same name already exists.", g_frmMDIHost.rtbErrorMessage.Text.Trim)
					frm.txtZoneName.Text = "Hall"
					host.btnSave.PerformClick()
					' Settle runs before the selection is read so the client's own save has come
					' back to the page.
					Settle()
					Assert.Equal("Hall", host.lbAllRecordsPaginated.SelectedItem.ToString)
					Assert.Single(api.FindDataObjects(ApplicationDataTypes.ZoneData, "name = 'Hall'", -1, -1, "", ""))

					frm.txtZoneName.Text = "Hall 2"
					' After Yes, the field goes back to the saved "Hall" and Save is disabled
					' again.
					Answer("Yes")
					host.btnCancel.PerformClick()
					Assert.Equal("Hall", frm.txtZoneName.Text)
					Assert.False(host.btnSave.Enabled)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub RecordIsDeletedRestoredAndLoadedAgainWithTheChangeOfAnotherClient()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim hall As New ZoneData With {.name = "Hall"}
			api.UpdateOrCreateDataObject(hall, "")
			OnPage(srv, ApplicationDataTypes.ZoneData,
				Sub(host)
					Dim frm As frmZones = host.tcCrud.SelectedTab.Controls(0)
					' Deleted reads deleted_at fresh from the server on every call. It is
					' non-empty after the delete and empty after the restore.
					Dim Deleted = Function() api.GetDataObject(ApplicationDataTypes.ZoneData, hall.id, "").deleted_at
					Answer("Yes")
					host.btnDelete_Restore.PerformClick()
					Settle()
					Assert.NotEmpty(Deleted())
					Assert.Equal("Deleted Record", host.txtRecordAlert.Text)
					Assert.True(frm.txtZoneName.ReadOnly)
					Answer("Yes")
					host.btnDelete_Restore.PerformClick()
					Settle()
					Assert.True(String.IsNullOrEmpty(Deleted()))
					Assert.Equal("Delete", host.btnDelete_Restore.Text)

					frm.txtZoneDescription.Text = "local"
					hall.description = "remote"
					' A second connection saves "remote" while the form still holds the unsaved
					' "local". The prompt this raises during Settle is the one answered No.
					srv.Connect().UpdateOrCreateDataObject(hall, "")
					Answer("No") ' load the remote changes
					Settle()
					Assert.Equal("remote", frm.txtZoneDescription.Text)
					Assert.False(host.btnSave.Enabled)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub UserPageAddsEditsAndRemovesBadgesAndLinksZoneTimezoneUdfAndWindowsLogin()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim guard As New RoleData With {.name = "Guard", .can_login_guard_app = True}, lobby As New ZoneData With {.name = "Lobby"}, tz As New TimezoneData With {.name = "Days"}
			' The udfText control read on the user-defined-fields tab is the one shown for this
			' field of udf_type 0.
			Dim vehicle As New UDFData With {.name = "Vehicle", .udf_type = 0, .display_index = 1, .show_globally = True}
			For Each bd As BaseData In {guard, lobby, tz, vehicle}
				api.UpdateOrCreateDataObject(bd, "")
			Next
			Dim ann As New UserData With {.first_name = "Ann", .last_name = "Lee", .role_id = guard.id, .login = "ann"}
			api.UpdateOrCreateDataObject(ann, "")
			Dim b1 As New BadgeData With {.badge_no = "4000", .user_id = ann.id}, b2 As New BadgeData With {.badge_no = "4001", .user_id = ann.id}
			api.UpdateOrCreateDataObject(b1, "")
			api.UpdateOrCreateDataObject(b2, "")
			OnPage(srv, ApplicationDataTypes.UserData,
				Sub(host)
					host.lbAllRecordsPaginated.SelectedIndex = host.lbAllRecordsPaginated.Items.Cast(Of Object).ToList.FindIndex(Function(o) o.ToString = "Lee, Ann")
					Dim frm As frmUsers = host.tcCrud.SelectedTab.Controls(0)
					Dim Row = Function(s As String) frm.dgvBadges.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("colBadges").Value) = s)
					' Marking 4000 as "Lost" is saved as that badge's invalid text.
					Row("4000").Cells("colInvalid").Value = "Lost"
					ActivityAlertsEventsChangesTests.ClickCell(frm.dgvBadges, Row("4001").Index, Nothing) ' Mono: selected, not current
					frm.btnRemoveUserBadge.PerformClick()
					' This is registered before the add-badge click, because frmAddBadge is modal.
					WhenShown(NameOf(frmAddBadge), Sub(f)
													   CType(f, frmAddBadge).txtBadge.Text = "5001"
													   CType(f, frmAddBadge).btnOK.PerformClick()
												   End Sub)
					frm.btnAddUserBadge.PerformClick()
					frm.tabUserData.SelectedTab = frm.tabUserPermissions
					frm.cboUserZone.SelectedIndex = 0
					frm.btnAddUserToZone.PerformClick()
					frm.cboUserTimezone.SelectedIndex = 0
					frm.btnAllowUsertoTimezone.PerformClick()
					frm.tabUserData.SelectedTab = frm.tabUserDefinedFields
					CType(frm.flpUDF.Controls(0), udfText).txtUDFValue.Text = "ABC-123"
					frm.tabUserData.SelectedTab = frm.tabNTIDs
					' This adds the current Windows account. Its user name and a SID starting
					' "S-1-5-" are saved.
					frm.btnUserNTIDAddCurrent.PerformClick()
					host.btnSave.PerformClick()
					Settle()
					Assert.Equal(2, frm.dgvBadges.Rows.Count) ' loaded again without the badge removed

					' This local Find appends the live-row filter to each condition.
					Dim Find = Function(adt As ApplicationDataTypes, sWhere As String) api.FindDataObjects(adt, sWhere & " AND deleted_at IS NULL", -1, -1, "", "")
					' "5001 " ends in a space because the new badge has no invalid text. 4001 is
					' missing because it was removed before the save.
					Assert.Equal({"4000 Lost", "5001 "}, Find(ApplicationDataTypes.BadgeData, "user_id = " & ann.id).Cast(Of BadgeData).Select(Function(b) b.badge_no & " " & b.invalid).OrderBy(Function(s) s))
					Assert.Equal(lobby.id, CType(Find(ApplicationDataTypes.UserZoneData, "user_id = " & ann.id).Single, UserZoneData).zone_id)
					Assert.Equal(tz.id, CType(Find(ApplicationDataTypes.TimezonesUserData, "user_id = " & ann.id).Single, TimezonesUserData).timezone_id)
					Assert.Equal("ABC-123", CType(Find(ApplicationDataTypes.UsersUDFsData, "user_id = " & ann.id).Single, UsersUDFsData).value)
					Dim ntid As UsersNTIDsData = Find(ApplicationDataTypes.UsersNTIDsData, "user_id = " & ann.id).Single
					Assert.Equal(Environment.UserName, ntid.ntid)
					Assert.StartsWith("S-1-5-", ntid.sid)

					frm.tabUserData.SelectedTab = frm.tabUserPermissions
					frm.btnRemoveUserFromZone.PerformClick() ' the one zone row, loaded with no row selected
					host.btnSave.PerformClick()
					Assert.Empty(Find(ApplicationDataTypes.UserZoneData, "user_id = " & ann.id))
					' After SetRoleToAdmin, the roles box shows Administrator.
					host.SetRoleToAdmin()
					Assert.Equal("Administrator", frm.cboRoles.Text)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub UserCannotBeHostAndVisitorAndIsDeletedWithItsBadgesAndRestoredWithTheBadgesPicked()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim visitor As New RoleData With {.name = "Visitor"}
			api.UpdateOrCreateDataObject(visitor, "")
			Dim ann As New UserData With {.first_name = "Ann", .last_name = "Lee", .role_id = visitor.id}
			api.UpdateOrCreateDataObject(ann, "")
			Dim b1 As New BadgeData With {.badge_no = "4000", .user_id = ann.id}, b2 As New BadgeData With {.badge_no = "4001", .user_id = ann.id}
			api.UpdateOrCreateDataObject(b1, "")
			api.UpdateOrCreateDataObject(b2, "")
			Dim Deleted = Function(adt As ApplicationDataTypes, id As Integer) Not String.IsNullOrEmpty(api.GetDataObject(adt, id, "").deleted_at)
			OnPage(srv, ApplicationDataTypes.UserData,
				Sub(host)
					Dim SelectAnn = Sub() host.lbAllRecordsPaginated.SelectedIndex = host.lbAllRecordsPaginated.Items.Cast(Of Object).ToList.FindIndex(Function(o) o.ToString = "Lee, Ann")
					SelectAnn()
					Dim frm As frmUsers = host.tcCrud.SelectedTab.Controls(0)
					frm.chkUserIsHost.Checked = True
					frm.chkUserIsVisitor.Checked = True
					' The visitor box does not stay checked while host is checked, and the error
					' line explains why.
					Assert.False(frm.chkUserIsVisitor.Checked)
					ClientTests.WaitFor(Function() g_frmMDIHost.rtbErrorMessage.Text <> "")
					Assert.Equal("A user cannot be a Host and a Visitor at the same time", g_frmMDIHost.rtbErrorMessage.Text.Trim)
					host.btnSave.PerformClick()
					Settle()

					Answer("Yes")
					host.btnDelete_Restore.PerformClick()
					Settle()
					Assert.True(Deleted(ApplicationDataTypes.UserData, ann.id))
					' Deleting the user also soft-deletes both of her badges.
					Assert.True(Deleted(ApplicationDataTypes.BadgeData, b1.id) AndAlso Deleted(ApplicationDataTypes.BadgeData, b2.id))
					SelectAnn()
					Answer("Yes")
					' The dialog lists the deleted badges. Only 4001 is marked for restore, so
					' 4000 stays deleted.
					WhenShown(NameOf(frmShowBadges), Sub(f)
														 Dim dlg As frmShowBadges = f
														 Settle() ' the restored user's change reloads the record while the dialog is open
														 dlg.dgvBadges.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("colBadges").Value) = "4001").Cells("colRestore").Value = True
														 dlg.btnSubmit.PerformClick()
														 If dlg.Visible Then ' refused: keep all deleted, so that the test fails, not waits
															 Answer("Yes")
															 dlg.Close()
														 End If
													 End Sub)
					host.btnDelete_Restore.PerformClick()
					Assert.False(Deleted(ApplicationDataTypes.UserData, ann.id))
					Assert.True(Deleted(ApplicationDataTypes.BadgeData, b1.id))
					Assert.False(Deleted(ApplicationDataTypes.BadgeData, b2.id))
					' The host flag saved before the delete survives the delete and the restore.
					Assert.True(CType(api.GetDataObject(ApplicationDataTypes.UserData, ann.id, ""), UserData).is_host)
				End Sub)
		End Using
	End Sub

	<Fact>
	Public Sub DoorSavesItsTagAsABadgeAndReaderPageKeepsHandheldsApartShowsTheirQRCodeAndNeedsAName()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			api.UpdateOrCreateDataObject(New ZoneData With {.name = "Lobby"}, "")
			api.UpdateOrCreateDataObject(New ZoneData With {.name = "Office"}, "")
			api.UpdateOrCreateDataObject(New ReaderData With {.name = "Gate"}, "")
			OnPage(srv, ApplicationDataTypes.DoorData,
				Sub(host)
					Dim door As frmDoors = host.tcCrud.SelectedTab.Controls(0)
					host.btnAddNew.PerformClick()
					door.txtDoorName.Text = "Front"
					door.cboZone1.SelectedIndex = 0
					door.cboZone2.SelectedIndex = 1
					door.txtDoorTagNo.Text = "T100"
					host.btnSave.PerformClick()
					Dim front As DoorData = api.FindDataObjects(ApplicationDataTypes.DoorData, "name = 'Front'", -1, -1, "", "").Single
					' The door's tag text is stored as a badge, and the door refers to that badge
					' through badge_id.
					Assert.Equal("T100", CType(api.GetDataObject(ApplicationDataTypes.BadgeData, front.badge_id, ""), BadgeData).badge_no)

					SelectPage(host, ApplicationDataTypes.ReaderData)
					Dim frm As frmReaders = host.tcCrud.SelectedTab.Controls(0)
					host.btnAddNew.PerformClick()
					Dim sErr As String = ""
					Assert.False(frm.VerifyGoodData(sErr))
					Assert.Equal("Reader name can not be empty", sErr)
					frm.txtReaderName.Text = "Handheld 1"
					frm.txtReaderGUID.Text = "HH-1"
					frm.cboReaderManway.SelectedIndex = 0
					frm.btnCreateReaderCredential.PerformClick()
					host.btnSave.PerformClick()
					Settle()
					' The new handheld is listed in lbHandhelds, and the main list keeps only
					' Gate.
					Assert.Equal("Gate", Names(host.lbAllRecordsPaginated))
					Assert.Equal("Handheld 1", Names(host.lbHandhelds))
					frm.btnShowReaderQRCode.PerformClick()
					' Using disposes the image form after the check. The width must exceed (21 +
					' 8) * 5 = 145 pixels.
					Using img As frmShowImage = Application.OpenForms.OfType(Of frmShowImage).Single
						' a code of the reader's setup data (its address and credential), not of an empty text
						Assert.True(img.picImage.Image.Width > (21 + 8) * 5)
					End Using
					frm.cboReaderSwitch.SelectedIndex = frm.cboReaderSwitch.Items.Cast(Of Object).ToList.FindIndex(Function(o) o.ToString = "Gate")
					' the switch box shows with the server's setting BAllowGUIDSwitching
					GetType(frmReaders).GetMethod("btnReaderPerformSwitch_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {Nothing, EventArgs.Empty})
					host.btnSave.PerformClick()
					Dim GuidOf = Function(sName As String) CType(api.FindDataObjects(ApplicationDataTypes.ReaderData, "name = '" & sName & "'", -1, -1, "", "").Single, ReaderData).guid
					' After the switch and the save, Gate holds HH-1 and the handheld's guid is
					' empty, so the GUID has moved to Gate.
					Assert.Equal({"HH-1", ""}, {GuidOf("Gate"), GuidOf("Handheld 1")})
				End Sub)
		End Using
	End Sub
End Class
