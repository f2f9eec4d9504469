Imports XPressEntry
Imports XPressEntryAPIServiceInterface

''' <summary>
''' The client's connection and the stand-in server: log-in, the record calls with the filters the
''' forms send, and changes reaching the other clients.
''' </summary>
Public Class ServerTests
	<Fact>
	Public Sub LogInNeedsThePasswordARoleThatMayLogInAndTheServerTheCertificateNames()
		' Connect called with only the status argument gives an authenticated connection whose
		' role is an admin; that connection creates the role and user the later log-ins use.
		Using srv As New cTestServer
			Dim status As CONNECTION_STATUS
			Dim admin As cXPressEntryAPIServiceInterface = srv.Connect(status:=status)
			Assert.Equal(CONNECTION_STATUS.CONNECTION_CHECK_AUTHENTICATED, status)
			Assert.True(admin.GetLoggedInRole.role.is_admin)

			Dim sErr As String = ""
			Dim role As New RoleData With {.name = "Staff"}
			admin.UpdateOrCreateDataObject(role, sErr)
			admin.UpdateOrCreateDataObject(New UserData With {.login = "ann", .role_id = role.id, .update_password = True, .new_password = "pw"}, sErr)
			srv.Connect("ann", "pw", status)
			Assert.Equal(CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_NO_RESPONSE, status)
			role.can_login_guard_app = True
			admin.UpdateOrCreateDataObject(role, sErr)
			srv.Connect("ann", "pw", status)
			Assert.Equal(CONNECTION_STATUS.CONNECTION_CHECK_AUTHENTICATED, status)

			' The password check is case-sensitive: "PW" fails where "pw" passed. Connect still
			' returns an object, but its calls return Nothing and put a message starting "Not
			' logged in" into sErr.
			Dim wrong As cXPressEntryAPIServiceInterface = srv.Connect("ann", "PW", status)
			Assert.Equal(CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_NO_RESPONSE, status)
			Assert.Null(wrong.GetDataObject(ApplicationDataTypes.RoleData, role.id, sErr))
			Assert.StartsWith("Not logged in", sErr)

			' With bValidateCert the name in sCertID must equal cTestServer.IDENTITY. A mismatch
			' gives FAILED, which is a different status from a refused log-in.
			srv.Connect(status:=status, bValidateCert:=True, sCertID:="another-server")
			Assert.Equal(CONNECTION_STATUS.FAILED, status)
			srv.Connect(status:=status, bValidateCert:=True, sCertID:=cTestServer.IDENTITY)
			Assert.Equal(CONNECTION_STATUS.CONNECTION_CHECK_AUTHENTICATED, status)
		End Using
	End Sub

	<Fact>
	Public Sub RecordsAreSavedFoundByTheFormsFiltersDeletedAndRestored()
		Using srv As New cTestServer
			Dim api As IXPressEntryAPI = srv.Connect()
			Dim sErr As String = ""
			' The company is saved first so its id is filled in before the user refers to it
			' through company_id.
			Dim company As New CompanyData With {.name = "Acme"}
			api.UpdateOrCreateDataObject(company, sErr)
			Dim user As New UserData With {.first_name = "Ann", .last_name = "Smith", .company_id = company.id}
			Assert.True(api.UpdateOrCreateDataObject(user, sErr))
			Assert.True(user.id > 1)
			api.UpdateOrCreateDataObject(New BadgeData With {.badge_no = "12345", .user_id = user.id}, sErr)
			api.UpdateOrCreateDataObject(New UserData With {.first_name = "Bob", .last_name = "Jones"}, sErr)
			' A person holds one value per user-defined field: a value saved without its id replaces the stored one.
			api.UpdateOrCreateDataObject(New UsersUDFsData With {.user_id = user.id, .udf_id = 1, .value = "old"}, sErr)
			api.UpdateOrCreateDataObject(New UsersUDFsData With {.user_id = user.id, .udf_id = 1, .value = "blue"}, sErr)
			' Only "blue" comes back for this user and field, which shows the second save replaced
			' the first value and did not add a row beside it.
			Assert.Equal({"blue"}, api.FindDataObjects(ApplicationDataTypes.UsersUDFsData, "user_id = " & user.id, -1, -1, "", sErr).Select(Function(v) CType(v, UsersUDFsData).value))

			' frmAddEditInfo's user search: frmUsers' filter fields ORed, then the company, badge and UDF EXISTS.
			Dim Search = Function(s As String) " users.deleted_at IS NULL  AND ( " &
				String.Join(" OR ", {"first_name + ' ' + last_name", "last_name + ', ' + first_name", "employee_no", "last_name", "first_name"}.Select(Function(f) f & " LIKE '%" & s & "%'")) &
				" OR EXISTS(select id from companies where companies.id=users.company_id AND companies.deleted_at IS NULL AND companies.name Like '%" & s & "%') " &
				" OR EXISTS(SELECT id from badges where badges.user_id = users.id AND badges.badge_no LIKE '%" & s & "%'AND badges.deleted_at IS NULL) " &
				" OR EXISTS(SELECT id from users_udfs where users_udfs.user_id = users.id AND users_udfs.value LIKE '%" & s & "%' AND users_udfs.deleted_at IS NULL)  )"
			' Each record's ToString gives "Last, First", which is what the assertions compare
			' against.
			Dim Found = Function(s As String) api.FindDataObjects(ApplicationDataTypes.UserData, Search(s), -1, -1, "", sErr).Select(Function(b) b.ToString).ToArray
			Assert.Equal({"Smith, Ann"}, Found("ann smith"))
			Assert.Equal({"Smith, Ann"}, Found("acm"))
			Assert.Equal({"Smith, Ann"}, Found("234"))
			' The count is 3 although this test adds only Ann and Bob, so the server already holds
			' one user that is not deleted.
			Assert.Equal(3, api.GetDataObjectCount(ApplicationDataTypes.UserData, "id", " users.deleted_at IS NULL ", sErr))
			' The filter may carry its own leading WHERE. Sorted by last name, the users with an
			' id above 1 are Jones and then Smith, and the arguments 1, 1 return Smith alone: the
			' second entry, one record long.
			Assert.Equal({"Smith, Ann"}, api.FindDataObjects(ApplicationDataTypes.UserData, "WHERE id > 1", 1, 1, " last_name ASC ", sErr).Select(Function(b) b.ToString))
			' A filter naming an unknown column makes FindDataObjects return Nothing rather than
			' an empty list, and sErr names the bad column.
			Assert.Null(api.FindDataObjects(ApplicationDataTypes.UserData, "no_such_column = 1", -1, -1, "", sErr))
			Assert.Contains("no_such_column", sErr)

			Dim bd As New BaseData With {.id = user.id}
			' On success the call fills bd.lstDependencies with entries whose data field holds the
			' related records, here Ann's badge.
			Assert.True(api.GetDataObjectAndDepedencies(ApplicationDataTypes.UserData, False, False, bd, sErr))
			Assert.Equal("12345", bd.lstDependencies.Select(Function(d) d.data).OfType(Of BadgeData).Single.badge_no)

			Assert.True(api.DeleteDataObject(ApplicationDataTypes.UserData, user.id, sErr))
			Assert.Empty(Found("ann"))
			Assert.False(String.IsNullOrEmpty(api.GetDataObject(ApplicationDataTypes.UserData, user.id, sErr).deleted_at))
			Assert.False(api.GetDataObjectAndDepedencies(ApplicationDataTypes.UserData, False, False, bd, sErr))
			Assert.True(api.RestoreDataObject(ApplicationDataTypes.UserData, New BaseData With {.id = user.id}, sErr))
			Assert.Equal({"Smith, Ann"}, Found("smith"))
		End Using
	End Sub

	<Fact>
	Public Sub ChangesOfOneConnectionAreRaisedOnAnother()
		Using srv As New cTestServer
			' Both connections log in as admin, so every change that a makes should reach b.
			Dim a As cXPressEntryAPIServiceInterface = srv.Connect(), b As cXPressEntryAPIServiceInterface = srv.Connect()
			Dim lstChanged As New List(Of BaseData), lstDeleted As New List(Of BaseData), lstUDFs As List(Of UDFData) = Nothing
			AddHandler b.DataObjectsChanged, Sub(l) lstChanged.AddRange(l)
			AddHandler b.DataObjectsDeleted, Sub(l) lstDeleted.AddRange(l)
			' The handler replaces lstUDFs on every raise, so after the poll it holds only the
			' list from the last raise.
			AddHandler b.OnUDFsUpdated, Sub(l) lstUDFs = l
			Dim sErr As String = ""
			Dim udf As New UDFData With {.name = "Shoe size", .display_index = 1}
			a.UpdateOrCreateDataObject(udf, sErr)
			a.UpdateOrCreateDataObject(New UserData With {.first_name = "Cy", .login = "cy", .update_password = True, .new_password = "secret"}, sErr)
			a.DeleteDataObject(ApplicationDataTypes.UDFData, udf.id, sErr)
			' PollFeed is what hands b the changes made through a, so the handlers have run by the
			' time the assertions below read the lists.
			b.PollFeed()

			' Changes arrive in the order they were saved: the field first, then the user. The
			' field's deletion arrives separately through DataObjectsDeleted.
			Assert.Equal({"Shoe size", "Cy"}, {CType(lstChanged(0), UDFData).name, CType(lstChanged(1), UserData).first_name})
			' A user raised on another connection carries no new_password, even though one was set
			' when it was saved.
			Assert.Null(CType(lstChanged(1), UserData).new_password)
			Assert.Equal(udf.id, lstDeleted.Single.id)
			Assert.Empty(lstUDFs)

			Dim settings As cSettingsVariables = b.GetSettings(sErr)
			Assert.Equal("Shoe size", settings.lstServerUDFs.Single.name)
			' The settings report a page size of 50.
			Assert.Equal(50, settings.IPagination)
		End Using
	End Sub
End Class
