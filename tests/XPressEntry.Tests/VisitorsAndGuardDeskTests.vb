Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports XPressEntryClient
Imports XPressEntryAPIServiceInterface
Imports XPressEntry.modGuardSharedEnums
Imports Ralvaria.Forms

''' <summary>
''' The visitors page (frmHostUsers with frmVisitor) and the guard desk (frmGuard, add-user and
''' issue-badge modes), opened from the View menu after the log-in against the stand-in server.
''' </summary>
Public Class VisitorsAndGuardDeskTests
	''' <summary>The answers to the next modal dialogs, in turn; each returns True once it has answered.</summary>
	Private ReadOnly m_qAnswers As New Queue(Of Func(Of Form, Boolean))
	''' <summary>Dialogs that came with no answer queued (closed with Cancel), and the errors of the form events.</summary>
	Private ReadOnly m_lstUnexpected As New List(Of String)
	''' <summary>
	''' The handler is kept in a field so StopClient removes the same delegate instance that
	''' StartClient added; a second lambda written there would not match, and the handler would stay
	''' attached for later tests.
	''' </summary>
	Private ReadOnly m_ehErrors As New ThreadExceptionEventHandler(Sub(s, e) m_lstUnexpected.Add(e.Exception.ToString))
	''' <summary>
	''' A Windows Forms timer ticks on the UI thread, and the message loop that ShowDialog runs
	''' keeps it ticking, so a dialog opened inside PerformClick is answered while that click is
	''' still blocked.
	''' </summary>
	Private WithEvents m_tmr As Windows.Forms.Timer
	Private m_api As cXPressEntryAPIServiceInterface

	''' <summary>
	''' Each tick handles at most one dialog: the first visible modal form. The head answer is
	''' dequeued only when it returns True, so one that returned False would run again on the next
	''' tick.
	''' </summary>
	Private Sub m_tmr_Tick(sender As Object, e As EventArgs) Handles m_tmr.Tick
		Dim dlg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
		If dlg Is Nothing Then Return
		If m_qAnswers.Count = 0 Then
			' The title and the texts of the top-level controls are kept, so a failing test shows
			' which unexpected prompt appeared.
			m_lstUnexpected.Add(dlg.Text & ": " & String.Join(" ", dlg.Controls.OfType(Of Control).Select(Function(c) c.Text)))
			' Setting DialogResult on a modal form closes it, and its ShowDialog returns Cancel to
			' the code under test.
			dlg.DialogResult = DialogResult.Cancel
		ElseIf m_qAnswers.Peek()(dlg) Then
			m_qAnswers.Dequeue()
		End If
	End Sub

	''' <summary>
	''' For example, Answer(DialogResult.Yes) confirms the next question, such as whether to remove
	''' a badge.
	''' </summary>
	Private Sub Answer(ByVal dr As DialogResult)
		m_qAnswers.Enqueue(Function(f)
							   f.DialogResult = dr
							   Return True
						   End Function)
	End Sub

	''' <summary>Answers the input box with sText.</summary>
	Private Sub Type(ByVal sText As String)
		m_qAnswers.Enqueue(Function(f)
							   ' Single needs exactly one TextBox among the form's top-level
							   ' controls, and throws on zero or several.
							   f.Controls.OfType(Of TextBox).Single.Text = sText
							   f.DialogResult = DialogResult.OK
							   Return True
						   End Function)
	End Sub

	''' <summary>Picks the temp badge sNo in frmSelectTempBadge as a scanner would (its number, Enter), for the guest sFirst sLast when given.</summary>
	Private Sub PickTempBadge(ByVal sNo As String, Optional ByVal sFirst As String = "", Optional ByVal sLast As String = "")
		m_qAnswers.Enqueue(Function(f)
							   ' The implicit narrowing relies on Option Strict Off; if this
							   ' answer reaches a dialog of another type, it throws
							   ' InvalidCastException.
							   Dim dlg As frmSelectTempBadge = f
							   dlg.txtFirstName.Text = sFirst
							   dlg.txtLastName.Text = sLast
							   dlg.txtFilter.Text = sNo
							   ' The private key handler is called by reflection after the name
							   ' fields are filled, so it sees the guest's names along with the
							   ' badge number.
							   Invoke(dlg, "txtFilter_KeyUp", dlg.txtFilter, New KeyEventArgs(Keys.Enter))
							   Return True
						   End Function)
	End Sub

	Private Shared Sub Invoke(ByVal o As Object, ByVal sMethod As String, ParamArray args() As Object)
		' GetMethod returns Nothing for an unknown name, so a renamed handler fails here with
		' NullReferenceException.
		o.GetType.GetMethod(sMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
	End Sub

	Private Shared Function Names(ByVal lst As ListBox) As String()
		Return lst.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
	End Function

	Private Shared Function Badges(ByVal dgv As DataGridView) As String()
		' Sorting makes the result independent of the grid's row order; for example, rows T1 then
		' 1001 give {"1001", "T1"}.
		Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colBadges").Value)).OrderBy(Function(s) s).ToArray
	End Function

	Private Shared Sub SelectBadge(ByVal dgv As DataGridView, ByVal sNo As String)
		' Clearing first leaves only the wanted row selected; Single throws if no row, or more
		' than one row, has that number.
		dgv.ClearSelection()
		dgv.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("colBadges").Value) = sNo).Selected = True
	End Sub

	''' <summary>
	''' Staff who may not log in, the permanent badge type (id 1) and a temporary one, the field
	''' Department; Alice Host (Engineering, badge 1001 with no dates), Bob Smith (Sales, and a value
	''' of no known field), Carol Jones with only a deleted badge; free temp badges T1 and T2. Then
	''' the log-in as admin.
	''' </summary>
	Private Function StartClient(ByVal srv As cTestServer) As frmLogin
		m_api = srv.Connect()
		Dim sErr As String = ""
		' The ids of these objects are read back after the calls below, so the creates must come
		' before the users and badges that refer to them; sErr is never checked.
		Dim role As New RoleData With {.name = "Staff"}, udf As New UDFData With {.name = "Department"}
		Dim perm As New BadgeTypeData With {.name = "Permanent"}, temp As New BadgeTypeData With {.name = "Temporary", .temporary = True}
		For Each bd As BaseData In {role, udf, perm, temp}
			m_api.UpdateOrCreateDataObject(bd, sErr)
		Next
		' Each entry splits into first name, last name, and an optional department and badge
		' number. "Alice Host Engineering 1001" gets a field value and badge 1001, "Bob Smith
		' Sales" gets Sales plus a value under an id with no field, and "Carol Jones" gets badge
		' 999, which is then deleted.
		For Each s In {"Alice Host Engineering 1001", "Bob Smith Sales", "Carol Jones"}
			Dim a() As String = s.Split(" "c)
			Dim u As New UserData With {.first_name = a(0), .last_name = a(1), .role_id = role.id}
			m_api.UpdateOrCreateDataObject(u, sErr)
			If a.Length > 2 Then m_api.UpdateOrCreateDataObject(New UsersUDFsData With {.user_id = u.id, .udf_id = udf.id, .value = a(2)}, sErr)
			' udf.id + 10 names no field created here, so this value has no known field to show
			' under.
			If a.Length = 3 Then m_api.UpdateOrCreateDataObject(New UsersUDFsData With {.user_id = u.id, .udf_id = udf.id + 10, .value = "of no known field"}, sErr)
			If a.Length > 3 Then m_api.UpdateOrCreateDataObject(New BadgeData With {.user_id = u.id, .badge_no = a(3), .badge_type_id = perm.id}, sErr)
			If a.Length = 2 Then
				Dim b As New BadgeData With {.user_id = u.id, .badge_no = "999", .badge_type_id = perm.id}
				m_api.UpdateOrCreateDataObject(b, sErr)
				m_api.DeleteDataObject(ApplicationDataTypes.BadgeData, b.id, sErr)
			End If
		Next
		For Each sNo In {"T1", "T2"}
			' A user_id of -1 marks a temp badge lent to no one, which is the same test
			' FreeTempBadges applies.
			m_api.UpdateOrCreateDataObject(New BadgeData With {.user_id = -1, .badge_no = sNo, .badge_type_id = temp.id}, sErr)
		Next

		m_tmr = New Windows.Forms.Timer With {.Interval = 50}
		m_tmr.Start()
		AddHandler Application.ThreadException, m_ehErrors
		XPressEntryClient.My.MySettings.Default.FormLocations = "" ' no pages docked again from an earlier layout
		' The timer and the error handler are in place before the log-in, so any dialog it raises
		' is answered or recorded.
		Return ClientTests.LogIn(srv)
	End Function

	Private Sub StopClient(ByVal frm As frmLogin)
		m_tmr.Dispose()
		RemoveHandler Application.ThreadException, m_ehErrors
		' The second test changes this setting through nudUserLimit, so it is reset here even when
		' that test fails before restoring it.
		XPressEntryClient.My.MySettings.Default.UserLimit = 1000
		ClientTests.LogOut(frm)
	End Sub

	Private Shared Function OpenPage(ByVal gp As GUARD_PAGES, ByVal sMenuText As String) As Form
		' The View menu item must match the text exactly; Single throws if it is missing.
		g_frmMDIHost.SwitchViewToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(mi) mi.Text = sMenuText).PerformClick()
		Return XPressEntryClient.modGuard.GetExistingForm(gp)
	End Function

	''' <summary>The live temp badges not lent to anyone.</summary>
	Private Function FreeTempBadges() As String()
		Return m_api.GetTempBadges("").Rows.Cast(Of DataRow).Where(Function(dr) CInt(dr("user_id")) = -1).Select(Function(dr) CStr(dr("badge_no"))).ToArray
	End Function

	<Fact>
	Public Sub VisitorsPageLendsAndTakesBackATempBadgeAndChecksAGuestInUnderItsHostAndOut()
		Using srv As New cTestServer
			Dim frmL As frmLogin = StartClient(srv)
			Try
				Dim host As frmHostUsers = OpenPage(GUARD_PAGES.GUARD_PAGE_VISITORS, "Visitors")
				Dim v As frmVisitor = host.GetChildForm
				Assert.Equal({"Host, Alice", "Jones, Carol", "Smith, Bob"}, Names(host.lstRecords))
				' Selecting a record loads that person into the child frmVisitor; index 0 is
				' Alice, because the list is sorted by "Last, First".
				host.lstRecords.SelectedIndex = 0
				Assert.Equal({"1001"}, Badges(v.dgvBadges))
				Assert.Contains("Department: Engineering", v.txtOtherInfo.Text)

				' The answer is queued before the click, because the click blocks until the timer
				' closes the picker.
				PickTempBadge("T1")
				v.btnAssignTempBadge.PerformClick()
				Assert.Equal({"1001", "T1"}, Badges(v.dgvBadges))
				SelectBadge(v.dgvBadges, "T1")
				Answer(DialogResult.Yes)
				v.btnRemoveTempBadge.PerformClick()
				Assert.Equal({"1001"}, Badges(v.dgvBadges))
				Assert.Equal({"T1", "T2"}, FreeTempBadges)

				' Given names make the picker check in a new guest, Vera Guest, under the selected
				' host, Alice.
				PickTempBadge("T2", "Vera", "Guest")
				v.btnCheckInVisitor.PerformClick()
				Assert.Equal({"Guest, Vera", "Host, Alice", "Jones, Carol", "Smith, Bob"}, Names(host.lstRecords))
				Assert.Equal("Host, Alice", host.lstRecords.SelectedItem.ToString)
				host.lstRecords.SelectedIndex = 0
				Assert.Contains("Host:Host, Alice", v.txtOtherInfo.Text)
				Assert.Equal({"T2"}, Badges(v.dgvBadges))
				Answer(DialogResult.Yes)
				v.btnCheckOutVisitor.PerformClick()
				Assert.Equal({"Host, Alice", "Jones, Carol", "Smith, Bob"}, Names(host.lstRecords))
				Assert.Equal({"T1", "T2"}, FreeTempBadges)
				Assert.Empty(m_lstUnexpected)
			Finally
				StopClient(frmL)
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub GuardDeskFindsPeopleByNameFieldOrBadgeLendsAndIssuesBadgesAndPagesByTheUserLimit()
		Using srv As New cTestServer
			Dim frmL As frmLogin = StartClient(srv)
			Try
				Dim g As frmGuard = OpenPage(GUARD_PAGES.ADD_USER, "Guard Desk")
				' Bob has no badge and Carol's only badge was deleted, so, with the checkbox off,
				' only Alice is listed.
				Assert.Equal({"Host, Alice"}, Names(g.lstRecords)) ' the only one with a live badge
				g.chkShowUsersWOBadge.Checked = True
				For Each s In {"smi:Smith, Bob", "engin:Host, Alice", "1001:Host, Alice"} ' name, field value, badge number
					g.txtInput.Text = s.Split(":"c)(0)
					Assert.Equal({s.Split(":"c)(1)}, Names(g.lstRecords))
				Next

				g.txtInput.Text = "Bob"
				PickTempBadge("T1")
				g.btnAssignTempBadge.PerformClick()
				Assert.Equal({"T1"}, Badges(g.dgvBadges))
				SelectBadge(g.dgvBadges, "T1")
				Answer(DialogResult.Yes)
				g.btnRemoveTempBadge.PerformClick()
				Assert.Empty(Badges(g.dgvBadges))
				PickTempBadge("T2", "Vera", "Guest")
				g.btnCheckInVisitor.PerformClick()
				g.txtInput.Text = "Vera"
				' Bob was the selected record when Vera was checked in, so he is recorded as her
				' host.
				Assert.Contains("Host:Smith, Bob", g.txtOtherInfo.Text)
				Answer(DialogResult.Yes)
				g.btnCheckOutVisitor.PerformClick()
				g.txtInput.Text = ""
				' An empty filter lists everyone, including the admin account used to log in.
				Assert.Equal({"Administrator, System", "Host, Alice", "Jones, Carol", "Smith, Bob"}, Names(g.lstRecords))
				Assert.Equal({"T1", "T2"}, FreeTempBadges)

				' With a limit of 2, the four users fill two pages: the admin and Alice, then
				' Carol and Bob.
				g.nudUserLimit.Value = 2
				Assert.Equal(2, XPressEntryClient.My.MySettings.Default.UserLimit)
				g.btnRefresh.PerformClick()
				Assert.Equal({"Administrator, System", "Host, Alice"}, Names(g.lstRecords))
				Invoke(g, "ToolStripNavNext_Click", Nothing, EventArgs.Empty)
				Assert.Equal({"Jones, Carol", "Smith, Bob"}, Names(g.lstRecords))
				Invoke(g, "ToolStripNavFirst_Click", Nothing, EventArgs.Empty)
				Assert.Equal({"Administrator, System", "Host, Alice"}, Names(g.lstRecords))
				' Record 3 is the first one on the second page, so jumping to it shows Carol and
				' Bob.
				g.ToolStripTextBoxCurrentRecord.Text = "3"
				Invoke(g, "ToolStripTextBoxCurrentRecord_KeyUp", Nothing, New KeyEventArgs(Keys.Enter))
				Assert.Equal({"Jones, Carol", "Smith, Bob"}, Names(g.lstRecords))
				g.nudUserLimit.Value = 1000

				Dim ib As frmGuard = OpenPage(GUARD_PAGES.ISSUE_BADGE, "Issue Badge")
				ib.chkShowUsersWOBadge.Checked = True
				ib.txtInput.Text = "Carol"
				Dim iCarol As Integer = CType(ib.lstRecords.SelectedItem, ItemWithID).ID
				Type("1001")
				' The first answer types 1001 and the second dismisses the notice that the number
				' is taken; 5005 is then added as a new badge.
				Answer(DialogResult.OK) ' that number is in use
				ib.btnAddBadge.PerformClick()
				Type("5005")
				ib.btnAddBadge.PerformClick()
				Dim b As BadgeData = m_api.GetBadges(-1, -1, iCarol, "").Single
				' Type id 1 is the permanent badge type, and no expiration date was set.
				Assert.Equal({"5005", "1", "False"}, {b.badge_no, CStr(b.badge_type_id), CStr(b.expiration_date.HasValue)})
				ib.dgvBadges.ClearSelection()
				ib.btnDeleteBadge.PerformClick() ' none selected: nothing asked
				SelectBadge(ib.dgvBadges, "5005")
				Answer(DialogResult.Yes)
				ib.btnDeleteBadge.PerformClick()
				Assert.Empty(m_api.GetBadges(-1, -1, iCarol, ""))
				Assert.Empty(m_lstUnexpected)
			Finally
				StopClient(frmL)
			End Try
		End Using
	End Sub
End Class
