Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Ralvaria.Models.modXPEModelDataTypes
Imports XPressEntry
Imports XPressEntry.modGuardSharedEnums
Imports XPressEntryAPIServiceInterface
Imports XPressEntryClient

''' <summary>
''' The users pages as a guard opens them from the View menu after the log-in: frmHostUsers with
''' frmEnroll and with frmEducationEnroll, against the stand-in server.
''' </summary>
Public Class UsersTests
	''' <summary>The client logged in as admin against srv, its main window shown; Dispose logs out.</summary>
	Private Class cClient
		Implements IDisposable
		''' <summary>
		''' The log-in form is kept so that Dispose can log out through it.
		''' </summary>
		Private ReadOnly m_frmLogin As frmLogin
		''' <summary>Closes a message box no test answers (a broken page then fails its test, not hangs it).</summary>
		Private ReadOnly m_tmrUnanswered As New System.Windows.Forms.Timer With {.Interval = 2000}
		''' <summary>
		''' Boxes seen on the previous tick. A box is closed only when it is visible on two ticks in
		''' a row, which gives a test's own answerer time to press it first.
		''' </summary>
		Private m_lstSeen As New List(Of Form)

		Public Sub New(ByVal srv As cTestServer)
			With XPressEntryClient.My.MySettings.Default
				' These remembered choices live in the shared settings; resetting them to -1 keeps
				' values from earlier tests out of this client.
				.LastRoleAdded = -1
				.LastCompanyAdded = -1
				.LastAccessGroupAdded = -1
			End With
			AddHandler m_tmrUnanswered.Tick, Sub()
												  Dim lstBoxes As List(Of Form) = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.GetType.Name = "MessageBoxForm").ToList
												  For Each f As Form In lstBoxes.Intersect(m_lstSeen).ToList
													  Console.WriteLine("Unanswered message closed")
													  ' The first button of the box is pressed, whatever
													  ' its caption.
													  AllControls(f).OfType(Of Button).First.PerformClick()
												  Next
												  m_lstSeen = lstBoxes
											  End Sub
			m_tmrUnanswered.Start()
			m_frmLogin = ClientTests.LogIn(srv)
		End Sub

		''' <summary>Opens the page of the View menu item sMenu and gives it once its first user is shown.</summary>
		Public Function Page(ByVal sMenu As String, ByVal gp As GUARD_PAGES) As frmHostUsers
			g_frmMDIHost.SwitchViewToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem).First(Function(mi) mi.Text = sMenu).PerformClick()
			Dim host As frmHostUsers = GetExistingForm(gp)
			' Loading the records is asynchronous; a selected index of 0 or more means the first
			' user has been loaded and shown.
			ClientTests.WaitFor(Function() host.lstRecords.SelectedIndex >= 0)
			Return host
		End Function

		Public Sub Dispose() Implements IDisposable.Dispose
			' The timer is stopped before logging out so that it cannot press a button during the
			' log-out.
			m_tmrUnanswered.Dispose()
			ClientTests.LogOut(m_frmLogin)
		End Sub
	End Class

	Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
		' Walks the control tree depth-first, each control before its children, so nested buttons
		' and boxes are found too.
		Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
	End Function

	''' <summary>Clicks the button of frm showing sText (MsgBox's Yes/No, a dialog's OK).</summary>
	Private Shared Sub Press(ByVal frm As Form, ByVal sText As String)
		AllControls(frm).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = sText).PerformClick()
	End Sub

	''' <summary>Does act on the next window of the type named sType (a modal dialog).</summary>
	Private Shared Sub Answer(ByVal sType As String, ByVal act As Action(Of Form))
		' Like the message box answerer, this must be armed before the click that opens the modal
		' window.
		AlarmsReaderStatusCameraTests.WhenShown(sType, act)
	End Sub

	''' <summary>Answers the badge dialog (frmAddBadge) of the next action with badge number sNo.</summary>
	Private Shared Sub AnswerBadge(ByVal sNo As String)
		Answer("frmAddBadge", Sub(d)
								  DirectCast(d, XPressEntryForms.frmAddBadge).txtBadge.Text = sNo
								  DirectCast(d, XPressEntryForms.frmAddBadge).btnOK.PerformClick()
							  End Sub)
	End Sub

	Private Shared Sub SelectByName(ByVal cbo As ComboBox, ByVal sName As String)
		cbo.SelectedItem = cbo.Items.Cast(Of Object).First(Function(o) o.ToString = sName)
	End Sub

	Private Shared Function Find(Of T As BaseData)(ByVal api As cXPressEntryAPIServiceInterface, ByVal sFilter As String) As List(Of T)
		' The data type is the ApplicationDataTypes member named like T, so Find(Of BadgeData)
		' queries BadgeData; Parse throws if no member has that name. The -1, -1 arguments request
		' no paging, and errors are ignored.
		Dim adt As ApplicationDataTypes = [Enum].Parse(GetType(ApplicationDataTypes), GetType(T).Name)
		Return api.FindDataObjects(adt, sFilter, -1, -1, "", "").Cast(Of T).ToList
	End Function

	Private Shared Function Save(Of T As BaseData)(ByVal api As cXPressEntryAPIServiceInterface, ByVal bd As T) As T
		' bd is returned after the save, so the caller gets the id that the save filled in.
		api.UpdateOrCreateDataObject(bd, "")
		Return bd
	End Function

	Private Shared Function PictureWidth(ByVal api As cXPressEntryAPIServiceInterface, ByVal ud As UserData) As Integer
		' The picture is fetched by the user's picture_id and decoded from its stored bytes.
		Using img As Image = Image.FromStream(New MemoryStream(CType(api.GetDataObject(ApplicationDataTypes.PictureData, ud.picture_id, ""), PictureData).picture))
			Return img.Width
		End Using
	End Function

	Private Shared Function Values(ByVal api As cXPressEntryAPIServiceInterface, ByVal ud As UserData) As String
		' Only values not deleted are joined, sorted so the result does not depend on the order
		' the server returns them.
		Return String.Join(";", Find(Of UsersUDFsData)(api, "deleted_at IS NULL AND user_id = " & ud.id).Select(Function(v) v.value).OrderBy(Function(v) v))
	End Function

	''' <summary>Waits for the camera preview's next frame; whether the frame it replaced was disposed.</summary>
	Private Shared Function ReplacedFrameIsDisposed(ByVal pic As PictureBox) As Boolean
		ClientTests.WaitFor(Function() pic.Image IsNot Nothing)
		Dim imgFirst As Image = pic.Image
		' The first frame is held until the preview shows a different image object.
		ClientTests.WaitFor(Function() pic.Image IsNot imgFirst)
		Try
			' A live image never has a negative width, so this returns False when the replaced
			' frame was left undisposed.
			Return imgFirst.Width < 0
		Catch ex As ArgumentException ' GDI+ refuses a disposed image
			Return True
		End Try
	End Function

	Private Shared Function Names(ByVal host As frmHostUsers) As String
		Return String.Join(";", host.lstRecords.Items.Cast(Of Object))
	End Function

	<Fact>
	Public Sub UsersPageEnrollsAPersonWithCompanyAddedInlineEditsBadgesAndPhotoPrintsAndDeletes()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			' The layout prints {first_name}; because the role names this layout, printing a badge
			' for a Staff person uses it.
			Dim layout = Save(api, New BadgeLayoutData With {.name = "Std", .badge_data = "<badge width=""213"" height=""338""><text x=""0"" y=""0"" width=""213"" height=""30"">{first_name}</text></badge>"})
			Dim staff = Save(api, New RoleData With {.name = "Staff", .badge_layout_id = layout.id})
			Save(api, New GroupData With {.name = "Day Shift"})
			Save(api, New ZoneData With {.name = "Lab"})
			Dim lobby = Save(api, New ZoneData With {.name = "Lobby"})
			Dim locker = Save(api, New UDFData With {.name = "Locker", .udf_type = UDFData.UDFDataTypes.CHAR64_TYPE})
			Save(api, New UserData With {.first_name = "Ann", .last_name = "Smith", .role_id = staff.id})
			Save(api, New UserData With {.first_name = "Bob", .last_name = "Jones", .role_id = staff.id})
			XPressEntryClient.My.MySettings.Default.CameraToUse = "@device:standin:camera0"
			XPressEntryClient.My.MySettings.Default.CameraSettingsToUse = 0
			Using client As New cClient(srv)
				Dim host As frmHostUsers = client.Page("Users", GUARD_PAGES.GUARD_PAGE_USERS)
				Dim frm As frmEnroll = host.GetChildForm()
				' Records are listed by last name, and the first one, Bob, is selected and shown
				' in the form.
				Assert.Equal("Jones, Bob;Smith, Ann", Names(host))
				Assert.Equal("Bob", frm.txtFirstName.Text)
				host.txtSearch.Text = "Smi"
				host.btnSearchGo.PerformClick()
				Assert.Equal("Smith, Ann", Names(host))
				host.btnSearchClr.PerformClick()

				frm.btnAdd.PerformClick()
				frm.txtFirstName.Text = "Carl"
				frm.txtLastName.Text = "Diaz"
				' The input box for the company name is armed before the click that opens it, and
				' typing "Globex" adds the company inline.
				Answer("frmInputBox", Sub(d)
						   AllControls(d).OfType(Of TextBox).First.Text = "Globex"
						   Press(d, "OK")
					   End Sub)
				frm.btnAddCompany.PerformClick()
				SelectByName(frm.cboRoles, "Staff")
				SelectByName(frm.cboAccessGroup, "Day Shift")
				frm.clbZones.SetItemChecked(frm.clbZones.Items.IndexOf(frm.clbZones.Items.Cast(Of ZoneData).First(Function(z) z.id = lobby.id)), True)
				' Each field's panel is tagged with its UDFData and its value box with "VALUE", so
				' the locker box is found by the field's id.
				frm.flpUDF.Controls.Cast(Of Control).First(Function(c) locker.id.Equals(TryCast(c.Tag, UDFData)?.id)).Controls.OfType(Of TextBox).First(Function(t) "VALUE".Equals(t.Tag)).Text = "L-12"
				frm.txtBadgeNumber.Text = "2002"
				frm.CaptureNewImageToolStripMenuItem.PerformClick()
				' The live preview must dispose each frame it replaces.
				Assert.True(ReplacedFrameIsDisposed(frm.picVideoPreview))
				frm.btnCapture.PerformClick() ' snap
				frm.btnSave.PerformClick()

				Dim carl As UserData = Find(Of UserData)(api, "last_name = 'Diaz'").Single
				Assert.Equal("Diaz, Carl", host.lstRecords.SelectedItem.ToString)
				Assert.Equal("Globex", api.GetDataObject(ApplicationDataTypes.CompanyData, carl.company_id, "").ToString)
				Assert.Equal(staff.id, carl.role_id)
				Assert.Equal("Day Shift", api.GetDataObject(ApplicationDataTypes.GroupData, Find(Of GroupUserData)(api, "user_id = " & carl.id).Single.group_id, "").ToString)
				Assert.Equal(lobby.id, Find(Of UserZoneData)(api, "user_id = " & carl.id).Single.zone_id)
				Assert.Equal("L-12", Find(Of UsersUDFsData)(api, "user_id = " & carl.id).Single.value)
				Assert.Equal("2002", Find(Of BadgeData)(api, "user_id = " & carl.id).Single.badge_no)
				Assert.Equal(640, PictureWidth(api, carl)) ' the stand-in camera's frame

				' Edit: the last name, two badges added and the first removed, the photo cropped.
				frm.txtLastName.Text = "Diaz-Ruiz"
				' The grid rows are now 2002, 3003 and 3004, in that order; row 2 is given an
				' invalid state while still unsaved, and row 0 (2002) is removed after a "Yes"
				' confirmation.
				AnswerBadge("3003")
				frm.btnAddUserBadge.PerformClick()
				AnswerBadge("3004")
				frm.btnAddUserBadge.PerformClick()
				frm.dgvBadges.Rows(2).Cells("colInvalid").Value = "Spare" ' a new badge edited again before the save
				frm.dgvBadges.ClearSelection()
				frm.dgvBadges.Rows(0).Selected = True
				Answer("MessageBoxForm", Sub(d) Press(d, "Yes"))
				frm.btnRemoveUserBadge.PerformClick()
				Answer("frmCropImage", Sub(d)
						   Dim pic As PictureBox = AllControls(d).OfType(Of PictureBox).First
						   For Each s In {"picImage_MouseDown", "picImage_MouseMove"}
							   ' MouseDown 40 px above and left of the centre, then MouseMove 40
							   ' px below and right, selects an 80 by 80 area. The handlers are
							   ' private, so they are invoked by reflection. The saved width is
							   ' then below the 640 of the full frame.
							   d.GetType.GetMethod(s, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, {pic, New MouseEventArgs(MouseButtons.Left, 1, pic.Width \ 2 + If(s.EndsWith("Down"), -40, 40), pic.Height \ 2 + If(s.EndsWith("Down"), -40, 40), 0)})
						   Next
						   Press(d, "OK")
					   End Sub)
				frm.btnPicCrop.PerformClick()
				frm.btnSave.PerformClick()
				carl = api.GetDataObject(ApplicationDataTypes.UserData, carl.id, "")
				Assert.Equal("Diaz-Ruiz", carl.last_name)
				Assert.Equal("3003;3004", String.Join(";", Find(Of BadgeData)(api, "deleted_at IS NULL AND user_id = " & carl.id).Select(Function(b) b.badge_no).OrderBy(Function(s) s)))
				Assert.InRange(PictureWidth(api, carl), 2, 639)
				Assert.Equal("Diaz-Ruiz", frm.txtLastName.Text)

				' Copy the photo, print a badge (the stand-in printer writes it to a file), delete.
				frm.picEmp.GetType.GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.picEmp, {EventArgs.Empty})
				Assert.True(Clipboard.ContainsImage)
				frm.dgvBadges.ClearSelection()
				frm.dgvBadges.Rows(0).Selected = True
				' The printed file is named from the user id and the grid's row id. It is deleted
				' first, so its existence afterwards proves this print wrote it.
				Dim sBadgeFile As String = Path.Combine(Path.GetTempPath, "badge_user" & carl.id & "_badge" & frm.dgvBadges.Rows(0).Cells("colRowId").Value & ".png")
				File.Delete(sBadgeFile)
				frm.btnPrintBadge.PerformClick()
				Assert.True(File.Exists(sBadgeFile))
				Answer("MessageBoxForm", Sub(d) Press(d, "Yes"))
				frm.btnPicDelete.PerformClick()
				frm.btnSave.PerformClick()
				' A picture_id of -1 means the person has no photo.
				Assert.Equal(-1, CType(api.GetDataObject(ApplicationDataTypes.UserData, carl.id, ""), UserData).picture_id)
				Answer("MessageBoxForm", Sub(d) Press(d, "Yes"))
				frm.btnDelete.PerformClick()
				' Deleting sets deleted_at on the person and on each badge, and the person drops
				' out of the list.
				Assert.False(String.IsNullOrEmpty(CType(api.GetDataObject(ApplicationDataTypes.UserData, carl.id, ""), UserData).deleted_at))
				Assert.Empty(Find(Of BadgeData)(api, "deleted_at IS NULL AND user_id = " & carl.id))
				Assert.Equal("Jones, Bob;Smith, Ann", Names(host))

				' A delete that fails (the server gone) keeps the person shown.
				host.lstRecords.SelectedIndex = 0
				' With the server gone, the delete fails. The inner Answer arms the error box's OK
				' before "Yes" is pressed, because pressing "Yes" leads straight to that error
				' box.
				srv.Dispose()
				Answer("MessageBoxForm", Sub(d)
											 Answer("MessageBoxForm", Sub(d2) Press(d2, "OK"))
											 Press(d, "Yes")
										 End Sub)
				frm.btnDelete.PerformClick()
				' The failed delete leaves Bob shown, and a later save reports "Failed to Save
				' User".
				Assert.Equal("Bob", frm.txtFirstName.Text)
				frm.txtLastName.Text = "Jones-Ray"
				Dim lstTexts As New List(Of String)
				StartShellTests.AnswerMessageBox("OK", lstTexts)
				frm.btnSave.PerformClick()
				Assert.StartsWith("Failed to Save User", lstTexts.Single)

				' The printer settings dialog cancelled stores none.
				XPressEntryClient.My.MySettings.Default.SerializedPrinterSettings = ""
				Answer("DialogForm", Sub(d) Press(d, "Cancel"))
				frm.SetPrinterSettingsToolStripMenuItem.PerformClick()
				Assert.Equal("", XPressEntryClient.My.MySettings.Default.SerializedPrinterSettings)
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub UsersPagePagesThroughTheResultsOfASearch()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim staff = Save(api, New RoleData With {.name = "Staff"})
			Save(api, New UserData With {.first_name = "Ann", .last_name = "Smith", .role_id = staff.id})
			For i As Integer = 1 To 1001 ' a page and one more
				' Together with Ann, this makes 1002 users, 1001 of them matching "Pat".
				Save(api, New UserData With {.first_name = "P" & i, .last_name = "Pat", .role_id = staff.id})
			Next
			Using client As New cClient(srv)
				Dim host As frmHostUsers = client.Page("Users", GUARD_PAGES.GUARD_PAGE_USERS)
				host.txtSearch.Text = "Pat"
				host.btnSearchGo.PerformClick()
				host.ToolStripNavNext.PerformClick()
				Assert.Single(host.lstRecords.Items) ' the one Pat past the first page
				host.ToolStripNavFirst.PerformClick()
				' Going First and then Last ends on the same last page, which again holds one
				' person.
				host.ToolStripNavLast.PerformClick()
				Assert.Single(host.lstRecords.Items)
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub EducationPageGivesANewPersonTheRolesGroupThenOneGroupOnlySavesAnInvalidStateAndKeepsAPersonNotDeleted()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Save(api, New RoleData With {.name = "Staff"})
			Dim student = Save(api, New RoleData With {.name = "Student"})
			Dim staffGroup = Save(api, New GroupData With {.name = "Staff"})
			Save(api, New GroupData With {.name = "Student"})
			Save(api, New BadgeInvalidStatusesData With {.name = "Lost"})
			Dim zed = Save(api, New UserData With {.first_name = "Zed", .last_name = "Zulu", .role_id = student.id})
			Dim locker = Save(api, New UDFData With {.name = "Locker", .udf_type = UDFData.UDFDataTypes.CHAR64_TYPE})
			Dim since = Save(api, New UDFData With {.name = "Since", .udf_type = UDFData.UDFDataTypes.DATE_TYPE})
			Save(api, New UsersUDFsData With {.user_id = zed.id, .udf_id = locker.id, .value = "L-1"})
			Save(api, New UsersUDFsData With {.user_id = zed.id, .udf_id = since.id, .value = "2020-01-02"})
			Dim sPictures As String = Directory.CreateDirectory(Path.Combine(srv.DataDir, "Pictures")).FullName
			Dim sPng As String = Path.Combine(srv.DataDir, "face.png") ' not in the dialog's folder: Mono's thumbnails of it hang a dialog closed at once
			Using bmp As New Bitmap(120, 160)
				bmp.Save(sPng, Imaging.ImageFormat.Png)
			End Using
			Using client As New cClient(srv)
				Dim host As frmHostUsers = client.Page("Advanced User Search", GUARD_PAGES.GUARD_PAGE_ADVANCED_USERSEARCH)
				Dim frm As frmEducationEnroll = host.GetChildForm()
				frm.btnAdd.PerformClick()
				' A new person starts with every custom field box empty.
				Assert.All(frm.flpCustomFields.Controls.Cast(Of Control).Where(Function(c) TypeOf c.Tag Is UDFData).Select(Function(c) c.Controls.OfType(Of TextBox).First), Sub(t) Assert.Equal("", t.Text))
				frm.txtFirstName.Text = "Dan"
				frm.txtLastName.Text = "Evans"
				SelectByName(frm.cboRoles, "Staff")
				' Picking Student after Staff moves the access group to Student, so the group
				' follows the last role chosen.
				SelectByName(frm.cboRoles, "Student")
				Assert.Equal("Student", frm.cboAccessGroup.Text)
				frm.txtBadgeNumber.Text = "5005"
				XPressEntryClient.My.MySettings.Default.CameraToUse = "@device:standin:camera0"
				XPressEntryClient.My.MySettings.Default.CameraSettingsToUse = 0
				frm.CaptureNewImageToolStripMenuItem.PerformClick()
				Assert.True(ReplacedFrameIsDisposed(frm.picVideoPreview))
				frm.btnCapture.PerformClick() ' snap; the file's photo below replaces it
				' The dialog starts in the user's pictures folder, which this variable points at
				' the new folder.
				Environment.SetEnvironmentVariable("XDG_PICTURES_DIR", sPictures) ' the dialog starts in My Pictures, which must exist
				Answer("DialogForm", Sub(d) ' Mono's file dialog: the file name box is the combo box beside "File name:"
						   Dim lbl As Label = AllControls(d).OfType(Of Label).First(Function(c) c.Text = "File name:")
						   ' The dialog's file name box is the combo box within 15 px of the
						   ' height of the "File name:" label.
						   AllControls(d).OfType(Of ComboBox).First(Function(c) Math.Abs(c.Top - lbl.Top) < 15).Text = sPng
						   Press(d, "Open")
					   End Sub)
				frm.SelectExistingImageToolStripMenuItem.PerformClick()
				frm.btnSave.PerformClick()
				Dim dan As UserData = Find(Of UserData)(api, "last_name = 'Evans'").Single
				' Only one group link exists on the server, Dan's to Student, so choosing Staff
				' first left no link behind.
				Dim link As GroupUserData = Find(Of GroupUserData)(api, "").Single
				Assert.Equal(dan.id, link.user_id)
				Assert.Equal("Student", api.GetDataObject(ApplicationDataTypes.GroupData, link.group_id, "").ToString)
				Assert.Equal(120, PictureWidth(api, dan))
				' Saving Dan did not change Zed's values, and Dan was given none.
				Assert.Equal({"2020-01-02", "L-1"}, Find(Of UsersUDFsData)(api, "deleted_at IS NULL AND user_id = " & zed.id).Select(Function(v) v.value).OrderBy(Function(v) v))
				Assert.Empty(Find(Of UsersUDFsData)(api, "deleted_at IS NULL AND user_id = " & dan.id))
				Answer("MessageBoxForm", Sub(d) Press(d, "Yes"))
				frm.btnPicDelete.PerformClick()
				frm.btnSave.PerformClick()
				Assert.Equal(-1, CType(api.GetDataObject(ApplicationDataTypes.UserData, dan.id, ""), UserData).picture_id)

				SelectByName(frm.cboAccessGroup, "Staff")
				frm.btnSave.PerformClick()
				' After the change, exactly one group link is not deleted: the one to Staff.
				Assert.Equal(staffGroup.id, Find(Of GroupUserData)(api, "deleted_at IS NULL AND user_id = " & dan.id).Single.group_id)

				frm.dgvBadges.CurrentCell = frm.dgvBadges.Rows(0).Cells("colInvalid")
				frm.dgvBadges.BeginEdit(True)
				' The invalid state is picked from the cell's combo box while the cell is being
				' edited.
				SelectByName(DirectCast(frm.dgvBadges.EditingControl, ComboBox), "Lost")
				frm.dgvBadges.EndEdit()
				frm.btnSave.PerformClick()
				Assert.Equal("Lost", Find(Of BadgeData)(api, "user_id = " & dan.id).Single.invalid)

				' The list is sorted Evans then Zulu, so index 1 is Zed; answering "No" leaves him
				' shown and not deleted.
				host.lstRecords.SelectedIndex = 1
				Answer("MessageBoxForm", Sub(d) Press(d, "No"))
				frm.btnDelete.PerformClick()
				Assert.Equal("Zed", frm.txtFirstName.Text)
				Assert.True(String.IsNullOrEmpty(CType(api.GetDataObject(ApplicationDataTypes.UserData, zed.id, ""), UserData).deleted_at))

				' Set Invalid whose save fails (the server gone once the state is typed): the row keeps its state.
				host.lstRecords.SelectedIndex = 0
				frm.dgvBadges.Rows(0).Selected = True
				Answer("frmInputBox", Sub(d)
										  ' The server is stopped inside the input box's handler,
										  ' after the menu click but before the state is
										  ' confirmed, so the save of "Stolen" fails and the row
										  ' keeps "Lost".
										  srv.Dispose()
										  Answer("MessageBoxForm", Sub(d2) Press(d2, "OK"))
										  AllControls(d).OfType(Of TextBox).First.Text = "Stolen"
										  Press(d, "OK")
									  End Sub)
				frm.SetInvalidFieldToolStripMenuItem.PerformClick()
				Assert.Equal("Lost", frm.dgvBadges.Rows(0).Cells("colInvalid").Value)
				Dim lstTexts As New List(Of String)
				StartShellTests.AnswerMessageBox("OK", lstTexts)
				frm.btnSave.PerformClick()
				Assert.StartsWith("Failed to Save User", lstTexts.Single)
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub EnrollFormSavesCustomFieldsToTheShownPersonDeletesAClearedOneAndAFailedSaveKeepsTheForm()
		Using srv As New cTestServer
			Dim api As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim staff = Save(api, New RoleData With {.name = "Staff"})
			Dim parking = Save(api, New UDFData With {.name = "Parking", .udf_type = UDFData.UDFDataTypes.BOOL_TYPE})
			Dim locker = Save(api, New UDFData With {.name = "Locker", .udf_type = UDFData.UDFDataTypes.CHAR64_TYPE})
			Dim since = Save(api, New UDFData With {.name = "Since", .udf_type = UDFData.UDFDataTypes.DATE_TYPE})
			Dim ann = Save(api, New UserData With {.first_name = "Ann", .last_name = "Aaa", .role_id = staff.id})
			Dim carl = Save(api, New UserData With {.first_name = "Carl", .last_name = "Bbb", .role_id = staff.id})
			Save(api, New UsersUDFsData With {.user_id = carl.id, .udf_id = parking.id, .value = "TRUE"})
			Save(api, New UsersUDFsData With {.user_id = carl.id, .udf_id = locker.id, .value = "L-1"})
			Save(api, New UsersUDFsData With {.user_id = carl.id, .udf_id = since.id, .value = "2020-01-02"})
			Dim sCarlsValues As String = "2020-01-02;L-1;TRUE"
			Using client As New cClient(srv)
				Dim host As frmHostUsers = client.Page("Users", GUARD_PAGES.GUARD_PAGE_USERS)
				Dim frm As frmEnroll = host.GetChildForm()
				' The check box is the first control in the Parking field's panel.
				Dim chk As CheckBox = frm.flpUDF.Controls.Cast(Of Control).First(Function(c) parking.id.Equals(TryCast(c.Tag, UDFData)?.id)).Controls(0)
				' The list is sorted Aaa then Bbb, so index 1 is Carl, whose Parking value is
				' TRUE.
				host.lstRecords.SelectedIndex = 1
				Assert.True(chk.Checked)
				host.lstRecords.SelectedIndex = 0
				chk.Checked = True
				' With Ann shown, the checked box is saved as Ann's value only; Carl's three
				' values stay as they were.
				frm.btnSave.PerformClick()
				Assert.Equal(sCarlsValues, Values(api, carl))
				Assert.Single(Find(Of UsersUDFsData)(api, "deleted_at IS NULL AND user_id = " & ann.id))
				chk.Checked = False
				' Clearing the box and saving deletes Ann's value instead of saving an empty one.
				frm.btnSave.PerformClick()
				Assert.Empty(Find(Of UsersUDFsData)(api, "deleted_at IS NULL AND user_id = " & ann.id))

				' New after a person with values: empty fields, no role refused, the new person's value only.
				host.lstRecords.SelectedIndex = 1
				frm.btnAdd.PerformClick()
				Dim txtLocker As TextBox = frm.flpUDF.Controls.Cast(Of Control).First(Function(c) locker.id.Equals(TryCast(c.Tag, UDFData)?.id)).Controls.OfType(Of TextBox).First(Function(t) "VALUE".Equals(t.Tag))
				' After Carl, whose locker is L-1, the new person's locker box starts empty.
				Assert.Equal("", txtLocker.Text)
				frm.txtFirstName.Text = "Dee"
				frm.txtLastName.Text = "Ccc"
				frm.cboRoles.SelectedIndex = 0 ' "Not Selected"
				Dim lstTexts As New List(Of String)
				StartShellTests.AnswerMessageBox("OK", lstTexts)
				' Saving with the "Not Selected" role is refused with a message, and nothing is
				' saved.
				frm.btnSave.PerformClick()
				Assert.Contains("Role Not Selected", lstTexts.Single)
				SelectByName(frm.cboRoles, "Staff")
				txtLocker.Text = "L-2"
				frm.btnSave.PerformClick()
				Assert.Equal("L-2", Values(api, Find(Of UserData)(api, "last_name = 'Ccc'").Single))
				Assert.Equal(sCarlsValues, Values(api, carl))

				frm.btnAdd.PerformClick()
				frm.txtFirstName.Text = "Eve"
				frm.txtLastName.Text = "Down"
				SelectByName(frm.cboRoles, "Staff")
				srv.Dispose()
				' With the server stopped, the save fails and the form stays in adding mode with
				' what was typed.
				frm.btnSave.PerformClick()
				Assert.Equal("ADDING USER", frm.lblInstruction.Text)
				Assert.Equal("Eve", frm.txtFirstName.Text)
			End Using
		End Using
	End Sub
End Class
