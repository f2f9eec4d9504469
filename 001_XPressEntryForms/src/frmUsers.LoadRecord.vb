' Loads one user record into the user editing form and its child grids. LoadRecord first sorts the
' record's attached dependency objects into member lists and fields through
' FillListsFromDependencies. It then copies the user's fields into the controls and sets which
' controls may be edited, based on the logged-in user, the selected role, the deleted and external
' state, and the settings. It ends by rebuilding the badge, zone, timezone, group, UDF and NTID
' views from those lists. The fill routines read the lists and flags that LoadRecord sets just
' before, so they must run after it.
Imports Ralvaria.Controls
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.RFID
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports XPressEntry

Partial Public Class frmUsers
    Inherits frmBase

    ''' <summary>
    ''' Returns True when bd is Nothing, without touching the form. Otherwise it returns False if an
    ''' exception stops the load or if the database and drawing viewer check fails; in that second
    ''' case the form is still populated. sErr carries the last error text, and a start date problem
    ''' can set it while the result stays True.
    ''' </summary>
    Public Overrides Function LoadRecord(bd As BaseData, ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True

        If bd IsNot Nothing Then 'Must check if data was canceled before loading.
            Try
                ' Runs before the dependency lists are refilled, because FillListsFromDependencies
                ' only appends to them and never resets them.
                ClearUserDependencies()
                m_SelectedUserData = bd
                m_ID = bd.ID
                If m_SelectedUserData.lstDependencies IsNot Nothing AndAlso m_SelectedUserData.lstDependencies.Count > 0 Then
                    'Get the badges, badge type, zones, timezones, etc. and populate dependency lists.
                    FillListsFromDependencies(m_SelectedUserData.lstDependencies)
                End If

                ' The last-zone object comes from the dependencies just sorted, and it replaces
                ' the record's own occupancy data.
                If m_userLastZone IsNot Nothing Then
                    m_SelectedUserData.user_occupancy = m_userLastZone
                End If

                ' When a reader ID is known but its name came back empty, the name is looked up
                ' through the API service by ID.
                If m_SelectedUserData.last_seen_reader_id > 0 AndAlso String.IsNullOrEmpty(m_SelectedUserData.last_seen_reader_name) Then
                    m_SelectedUserData.user_occupancy.last_seen_reader_name = cSharedClientHelpers.GetReaderNameFromID(m_cXPEAPIService, m_SelectedUserData.last_seen_reader_id)
                End If

                ' A failed check is only logged here; loading goes on, but bRet stays False and is
                ' returned at the end.
                bRet = bp.CheckDbAndDrawingViewer(sErr)
                If Not bRet Then
                    DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_LOG_TYPE)
                End If

                m_bImageChanged = False

                'THEN CONTINUE AS NORMAL.
                btnViewEmpHistory.Show()
                ' Resets the new-badge entry panel to its empty state, with the facility code back
                ' at 1, so nothing typed for the previous record carries over.
                pnlNewUserBadge.Hide()
                pnlUserBadges.Show()
                txtNewUserBadgeNo.Text = ""
                nudNewBadgeFacilityCode.Value = 1
                If m_Settings IsNot Nothing Then
                    grbUserWatchList.Visible = m_Settings.BWatchLists
                End If

                CancelSnap()

                txtFirstName.Text = m_SelectedUserData.first_name
                txtLastName.Text = m_SelectedUserData.last_name
                txtMI.Text = m_SelectedUserData.mi
                ItemWithID.SetComboEntry(cboCompanies, m_SelectedUserData.company_id)
                ItemWithID.SetComboEntry(cboUserClientSettings, m_SelectedUserData.client_settings_id)

                ' Rebuilds the picture bounds from the stored left, top, width and height before
                ' the picture is loaded further down.
                m_picEmpRect = New Drawing.Rectangle(m_picLeft, m_picTop, m_picWidth, m_picHeight)

                ' If the parent form's own parent type name contains mainref, badge updates are
                ' allowed outright; otherwise the logged-in user's permission decides.
                ' fillBadgeGrid reads this flag to enable the badge grid, so it must be set before
                ' that call.
                If m_parentForm.m_Parent IsNot Nothing AndAlso m_parentForm.m_Parent.GetType().ToString().Contains(mainref) Then
                    m_bAllowUpdateBadge = True
                Else
                    m_bAllowUpdateBadge = LoggedInUser.GetAllowUpdateBadge()
                End If

                ItemWithID.SetComboEntry(cboCurrentZone, m_SelectedUserData.current_zone_id)

                ' Settings may rename the name labels; an empty setting falls back to the fixed
                ' English text.
                If m_Settings IsNot Nothing AndAlso m_Settings.NCFirstName <> "" Then
                    lblFirstName.Text = m_Settings.NCFirstName
                Else
                    lblFirstName.Text = "First Name"
                End If

                If m_Settings IsNot Nothing AndAlso m_Settings.NCLastName <> "" Then
                    lblLastName.Text = m_Settings.NCLastName
                Else
                    lblLastName.Text = "Last Name"
                End If

                lblUserCurrentZoneTimestamp.Text = m_Settings.NCZone & " Entry: " & m_SelectedUserData.GetCurrentZoneTimestampAsLocalTime(m_Settings.TimestampDisplayFormat)
                lblUserLastSeenReader.Text = "Last Reader: " & m_SelectedUserData.last_seen_reader_name

                ' Builds the date that stands for "no value", so that a response holding that date
                ' is hidden just like a missing one.
                Dim dtNothing As Date? = modGeneral.NullableToDate(Nothing)
                If m_SelectedUserData.last_form_field_response IsNot Nothing AndAlso m_SelectedUserData.last_form_field_response.Value <> dtNothing Then
                    lblUserLastFormFieldResponse.Visible = True
                    lblUserLastFormFieldResponse.Text = "Last Form Field Response: " & m_SelectedUserData.last_form_field_response.Value.ToLocalTime().ToString()
                Else
                    lblUserLastFormFieldResponse.Visible = False
                End If

                chkUserIsVisitor.Checked = m_SelectedUserData.is_visitor
                chkUserIsHost.Checked = m_SelectedUserData.is_host

                ' The host name fields only appear for visitors. The name comes from the UserData
                ' dependency, and it is written only when the record has a positive host_id.
                lblEmpHostName.Visible = chkUserIsVisitor.Checked
                txtEmpHostName.Visible = chkUserIsVisitor.Checked
                If m_SelectedUserData.host_id > 0 Then
                    If m_hostData IsNot Nothing Then
                        m_SelectedUserData.host_name = m_hostData.full_name
                    Else
                        m_SelectedUserData.host_name = ""
                    End If
                    txtEmpHostName.Text = m_SelectedUserData.host_name
                End If

                'Select the roles combo.
                Dim iSelRole As Integer = 0
                ' Walks the role combo by index. An exact role_id match selects that item and
                ' stops the loop. A default-role match selects its item but keeps looking, so a
                ' later exact match still wins. For example, with item IDs 3, 5 and 7, default 5
                ' and role 7, index 1 is chosen first and index 2 in the end; with role 9 the
                ' index stays 1. If neither ID is found, nothing is selected.
                Dim bFound As Boolean = False
                For Each ciRole As ItemWithID In cboRoles.Items
                    If ciRole.ID = m_SelectedUserData.role_id Then
                        cboRoles.SelectedIndex = iSelRole
                        bFound = True
                        Exit For
                    ElseIf ciRole.ID = iDefaultRoleID Then
                        'Select the default role for now.
                        cboRoles.SelectedIndex = iSelRole
                        bFound = True
                    End If
                    iSelRole += 1
                Next
                If Not bFound Then
                    cboRoles.SelectedIndex = -1
                End If

                'Populate the object.
                Dim ciRoleSelected As ItemWithIDAndObject = cboRoles.SelectedItem
                ' The login tab for NTIDs is shown only when the selected role needs a login. It
                ' is removed when no role is selected or the role needs no login, and the Contains
                ' checks keep it from being added twice.
                If ciRoleSelected IsNot Nothing Then
                    m_SelectedUserRoleData = ciRoleSelected.oObject
                    If m_SelectedUserRoleData IsNot Nothing AndAlso SelectedRoleNeedsLogin(m_SelectedUserRoleData) Then
                        If Not tabUserData.TabPages.Contains(tabNTIDs) Then
                            tabUserData.TabPages.Add(tabNTIDs)
                        End If
                    Else
                        If tabUserData.TabPages.Contains(tabNTIDs) Then
                            tabUserData.TabPages.Remove(tabNTIDs)
                        End If
                    End If
                Else
                    If tabUserData.TabPages.Contains(tabNTIDs) Then
                        tabUserData.TabPages.Remove(tabNTIDs)
                    End If
                End If

                txtEmpEmail.Text = m_SelectedUserData.email
                txtEmpPhone.Text = m_SelectedUserData.telephone
                txtEmployeeID.Text = m_SelectedUserData.employee_no
                txtEmpAddress1.Text = m_SelectedUserData.address_line_1
                txtEmpAddress2.Text = m_SelectedUserData.address_line_2
                txtEmpCellPhone.Text = m_SelectedUserData.telephone_cell
                txtEmpCity.Text = m_SelectedUserData.address_city
                txtEmpZipcode.Text = m_SelectedUserData.address_zip
                txtEmpState.Text = m_SelectedUserData.state

                txtLogin.Text = m_SelectedUserData.login
                ' Passwords are never loaded into the form. Both boxes start blank and disabled.
                txtPassword.Text = ""
                txtPassword2.Text = ""

                txtPassword.Enabled = False
                txtPassword2.Enabled = False

                Try
                    ' A start date is shown only if it is after 1 Feb 1970 and lies strictly
                    ' between the picker's MinDate and MaxDate. Otherwise the picker is unchecked
                    ' and its format is set to a single space so that it displays blank.
                    If m_SelectedUserData.start_date IsNot Nothing AndAlso m_SelectedUserData.start_date > New Date(1970, 2, 1) Then
                        Dim checkDateTP As Date = m_SelectedUserData.start_date
                        If checkDateTP > dtpUserStartDate.MinDate AndAlso checkDateTP < dtpUserStartDate.MaxDate Then
                            dtpUserStartDate.Checked = True
                            dtpUserStartDate.Value = m_SelectedUserData.start_date
                            dtpUserStartDate.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
                        Else
                            dtpUserStartDate.Checked = False
                            dtpUserStartDate.CustomFormat = " "
                        End If
                    Else
                        dtpUserStartDate.Checked = False
                        dtpUserStartDate.CustomFormat = " "
                    End If
                Catch ex As Exception
                    ' A start date failure is recorded in sErr, but bRet is left unchanged and
                    ' loading continues.
                    sErr = "Error In user start_date" & ex.Message
                End Try

                Try
                    ' The same rules apply as for the start date. Here an exception is swallowed
                    ' silently, leaving the picker in whatever state it reached.
                    If m_SelectedUserData.end_date IsNot Nothing AndAlso m_SelectedUserData.end_date > New Date(1970, 2, 1) Then
                        Dim checkDateTP As Date = m_SelectedUserData.end_date
                        If checkDateTP > dtpUserEndDate.MinDate AndAlso checkDateTP < dtpUserEndDate.MaxDate Then
                            dtpUserEndDate.Value = m_SelectedUserData.end_date
                            dtpUserEndDate.Checked = True
                            dtpUserEndDate.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
                        Else
                            dtpUserEndDate.Checked = False
                            dtpUserEndDate.CustomFormat = " "
                        End If
                    Else
                        dtpUserEndDate.Checked = False
                        dtpUserEndDate.CustomFormat = " "
                    End If
                Catch ex As Exception 'Handle tmp end dates that have been saved already.
                End Try

                ' Takes the role data again from whatever the role combo now holds, which matches
                ' the earlier pick whenever an item is selected.
                If cboRoles.SelectedItem IsNot Nothing Then
                    m_SelectedUserRoleData = CType(cboRoles.SelectedItem, ItemWithIDAndObject).oObject
                End If

                ItemWithID.SetComboEntry(cboUserWatchList, m_SelectedUserData.watch_list_id)

                ' Admins see the login in clear text, and can edit it only when it is not empty.
                ' Other users see it masked and cannot edit it.
                If LoggedInUser.IsAdmin Then
                    txtLogin.PasswordChar = ""
                    txtLogin.Enabled = m_SelectedUserData.login <> ""
                Else
                    txtLogin.Enabled = False
                    txtLogin.PasswordChar = "*"
                End If

                ' Externally sourced users keep their picture locked unless the settings allow
                ' editing external data. The button is not re-enabled anywhere in this method.
                If Not String.IsNullOrEmpty(bd.external_id) AndAlso Not m_Settings.BAllowEditingExternalData Then
                    btnPicChange.Enabled = False
                End If

                ' The login controls can be edited only for a live, non-deleted user with a
                ' positive role_id and role data, and only when that role needs a login. The
                ' Enabled state of the change-password button then drives the visibility and
                ' read-only state of the login panel, the password boxes and the client settings
                ' combo.
                If m_SelectedUserData.role_id > 0 AndAlso m_SelectedUserRoleData IsNot Nothing AndAlso String.IsNullOrEmpty(m_SelectedUserData.deleted_at) Then
                    Dim bIsLoginRole As Boolean = SelectedRoleNeedsLogin(m_SelectedUserRoleData)
                    pnlUserLogin.Enabled = bIsLoginRole
                    btnChangePassword.Enabled = bIsLoginRole
                    m_parentForm.EnableTabControls(tabNTIDs)
                Else
                    btnChangePassword.Enabled = False
                End If
                pnlUserLogin.Visible = btnChangePassword.Enabled
                txtLogin.ReadOnly = Not btnChangePassword.Enabled
                txtPassword.ReadOnly = Not btnChangePassword.Enabled
                txtPassword2.ReadOnly = Not btnChangePassword.Enabled
                cboUserClientSettings.Enabled = btnChangePassword.Enabled
                ' A deleted user's role cannot be changed.
                cboRoles.Enabled = String.IsNullOrEmpty(m_SelectedUserData.deleted_at)

                chkUserAlertsOnDataManager.Checked = m_SelectedUserData.alerts_on_data_manager
                chkUserAlertsOnMuster.Checked = m_SelectedUserData.alerts_on_muster
                chkUserAlertsOnRFID.Checked = m_SelectedUserData.alerts_on_rfid
                chkUserAlertsOnPanic.Checked = m_SelectedUserData.alerts_on_panic

                ' A non-admin viewing a user whose role is admin gets the current tab locked and
                ' Add New disabled. For a non-deleted user, the tab is unlocked when there is no
                ' external ID or when external data may be edited.
                If Not LoggedInUser.IsAdmin AndAlso m_SelectedUserRoleData IsNot Nothing AndAlso m_SelectedUserRoleData.is_admin Then
                    m_parentForm.DisableTabControls(m_parentForm.tcCrud.SelectedTab)
                    m_parentForm.btnAddNew.Enabled = False
                Else
                    If String.IsNullOrEmpty(m_SelectedUserData.deleted_at) Then
                        If (Not String.IsNullOrEmpty(m_SelectedUserData.external_id) AndAlso m_Settings.BAllowEditingExternalData) OrElse
                        String.IsNullOrEmpty(m_SelectedUserData.external_id) Then
                            m_parentForm.EnableTabControls(m_parentForm.tcCrud.SelectedTab)
                        End If

                        If Not m_parentForm.btnAddNew.Enabled Then
                            m_parentForm.btnAddNew.Enabled = True
                        End If
                    End If
                End If

                ' Users cannot change their own role, even if the rules above enabled the combo.
                If LoggedInUser.UserID = m_SelectedUserData.ID Then
                    cboRoles.Enabled = False
                End If

                PopulatePictureFromServer()

                ' These calls come last because they read the lists filled from the dependencies
                ' and the m_bAllowUpdateBadge flag set above.
                fillBadgeGrid()
                fillZoneUsersSelected()
                fillTimezoneUsersSelected(bd)
                fillGroupUsersSelected(bd)
                fillUsersUDFs(bd)
                fillUserNTIDs(bd)
            Catch ex As Exception
                sErr = ex.Message
                bRet = False
                DatabaseLogger.AddToDatabaseLog("Error Loading User Record : " & ex.Message, LOG_TYPE.ERROR_LOG_TYPE)
            End Try
        End If

        Return bRet
    End Function
    ''' <summary>
    ''' Sorts each dependency by comparing its exact runtime type with the type registered for each
    ''' application data type; a type that matches none is ignored. Badges, zone, group, timezone,
    ''' UDF and NTID links are appended to lists. Picture, host UserData and last-zone objects are
    ''' single fields, so a later dependency of the same type overwrites an earlier one.
    ''' </summary>
    Private Sub FillListsFromDependencies(lstDependencies As List(Of BaseDataDependency))
        For Each tDependency As BaseDataDependency In lstDependencies
            Dim tDataType As Type = tDependency.data.GetType()
            If tDataType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.BadgeData) Then
                m_lstBadges.Add(tDependency.data)
            ElseIf tDataType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.UserZoneData) Then
                m_lstZonesUsers.Add(tDependency.data)
            ElseIf tDataType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.GroupUserData) Then
                m_lstGroupUsers.Add(tDependency.data)
            ElseIf tDataType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.TimezonesUserData) Then
                m_lstTimezoneUsers.Add(tDependency.data)
            ElseIf tDataType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.UsersUDFsData) Then
                m_lstUserUDFs.Add(tDependency.data)
            ElseIf tDataType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.UsersNTIDsData) Then
                m_lstUserNTIDs.Add(tDependency.data)
            ElseIf tDataType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.PictureData) Then
                m_picture = CType(tDependency.data, PictureData)
            ElseIf tDataType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.UserData) Then
                m_hostData = CType(tDependency.data, UserData)
            ElseIf tDataType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.UserLastZoneData) Then
                m_userLastZone = CType(tDependency.data, UserLastZoneData)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the badge grid from m_lstBadges. It first refills the badge type combo column from
    ''' m_lstBadgeTypes, and then the settings and the badge-permission flag decide which columns
    ''' are visible and whether the grid can be edited.
    ''' </summary>
    Private Sub fillBadgeGrid()
        dgvBadges.Rows.Clear()

        Dim col As DataGridViewComboBoxColumn = dgvBadges.Columns("colBadgeType")
        col.Items.Clear()
        If m_lstBadgeTypes IsNot Nothing Then
            For Each bt As BadgeTypeData In m_lstBadgeTypes
                col.Items.Add(New ItemWithID(bt.name, bt.ID))
            Next
        End If
        ' The column binds its items by their ID and NAME members.
        col.ValueMember = "ID"
        col.DisplayMember = "NAME"
        Dim BatteryNeeded As Boolean = False
        If m_lstBadges IsNot Nothing AndAlso m_lstBadges.Count > 0 Then
            For Each tBadge As BadgeData In m_lstBadges
                Dim badgeType As BadgeTypeData = m_lstBadgeTypes.Find(Function(x) x.ID = tBadge.badge_type_id)
                Dim strBatteryCharge As String = ""
                If badgeType IsNot Nothing AndAlso badgeType.badges_contain_battery Then
                    ' The battery column is shown only if at least one badge's type contains a
                    ' battery.
                    BatteryNeeded = True
                    Dim tmpBatteryLevel As Integer = 0 ' Battery values range from 0-255; PERCENTAGE= 255-batlvl/255*100
                    If tBadge.battery >= 0 Then
                        tmpBatteryLevel = tBadge.battery
                    End If
                    ' The percentage is (255 - level) / 255 * 100, so the scale is inverted. A
                    ' level of 0 gives 100%, 255 gives 0%, and 51 gives 204 / 255 * 100, about
                    ' 80%. A negative stored value is treated as 0, which shows as 100%. The
                    ' division yields a Double, so the text may carry many decimals.
                    Dim tmpPercentage As Double = ((255 - tmpBatteryLevel) / 255) * 100
                    strBatteryCharge = tmpPercentage.ToString & "%"
                Else ' ITEM 12428
                    strBatteryCharge = MyBase.GetLocalizedResource("frmMain_12428_No_Battery")
                End If

                Dim sActivatedDate As String = ""
                ' Date.MinValue marks an unset date and leaves the cell text empty.
                If tBadge.activation_date <> Date.MinValue Then
                    sActivatedDate = NullToString(tBadge.activation_date)
                End If
                Dim sExpirationDate As String = ""
                If tBadge.expiration_date <> Date.MinValue Then
                    sExpirationDate = NullToString(tBadge.expiration_date)
                End If

                Dim dActivatedDate As DateTime = DateTime.MinValue
                Dim dExpirationDate As DateTime = DateTime.MinValue
                ' The date text is parsed back and converted to local time, and only its date part
                ' is kept for display. If parsing fails, the original text stays and the parsed
                ' date remains MinValue, so no Tag is set on the cell.
                If sActivatedDate IsNot Nothing AndAlso sActivatedDate <> "" Then
                    Try
                        dActivatedDate = DateTime.Parse(sActivatedDate)
                        Dim dLocalTime As DateTime = dActivatedDate.ToLocalTime
                        sActivatedDate = dLocalTime.Date
                    Catch FormatEx As FormatException
                        'Don't worry abbout it. Error parsing Date, means Date is Invalid.
                    End Try
                End If
                If sExpirationDate IsNot Nothing AndAlso sExpirationDate <> "" Then
                    Try
                        dExpirationDate = DateTime.Parse(sExpirationDate)
                        Dim dLocalTime As DateTime = dExpirationDate.ToLocalTime
                        sExpirationDate = dLocalTime.Date
                    Catch FormatEx As FormatException
                        'Don't worry abbout it. Error parsing Date, means Date is Invalid.
                    End Try
                End If

                Dim iBadgeTypeID As Integer = tBadge.badge_type_id
                ' The order of the values must match the grid's column order. Non-string fields
                ' become text through implicit conversion, and the last entry is the badge type
                ' ID.
                Dim aRowData() As String = {tBadge.external_id, tBadge.ID, tBadge.badge_no, tBadge.badge_field_data_1, tBadge.badge_field_data_2, tBadge.badge_field_data_3,
                                  sActivatedDate, sExpirationDate, tBadge.pin_exempt, tBadge.pin,
                                  tBadge.invalid, strBatteryCharge, tBadge.facility_code, iBadgeTypeID.ToString()}
                dgvBadges.Rows.Add(aRowData)
                ' Takes the newly added row as the grid's last row.
                Dim iNewRowIndex As Integer = dgvBadges.Rows.Count - 1

                ' The parsed DateTime is stored in the cell Tag alongside the displayed date-only
                ' text.
                If dExpirationDate <> DateTime.MinValue Then
                    dgvBadges.Rows(iNewRowIndex).Cells("colExpiredDate").Tag = dExpirationDate
                End If

                If dActivatedDate <> DateTime.MinValue Then
                    dgvBadges.Rows(iNewRowIndex).Cells("colActivatedDate").Tag = dActivatedDate
                End If

            Next
        End If
        dgvBadges.Columns("colBattery").Visible = BatteryNeeded
        If m_Settings.BShowBadgeExternalIdInGrid Then
            dgvBadges.Columns("colExternalID").Visible = True
        Else
            dgvBadges.Columns("colExternalID").Visible = False
        End If
        If m_Settings.BShowBadgePINInGrid Then
            dgvBadges.Columns("colPIN").Visible = True
            dgvBadges.Columns("colPinExempt").Visible = True
        Else
            dgvBadges.Columns("colPIN").Visible = False
            dgvBadges.Columns("colPinExempt").Visible = False
        End If
        dgvBadges.Columns("colFacilityCode").Visible = m_Settings.BShowFacilityCodeInGrid
        dgvBadges.Columns("colBDF1").Visible = m_Settings.BShowBDF1
        ' When a badge data field is shown, its header takes the name from that field's UDF
        ' definition in the settings.
        If m_Settings.BShowBDF1 Then dgvBadges.Columns("colBDF1").HeaderText = New UDFWithType(m_Settings.BDFWithType1).sName
        dgvBadges.Columns("colBDF2").Visible = m_Settings.BShowBDF2
        If m_Settings.BShowBDF2 Then dgvBadges.Columns("colBDF2").HeaderText = New UDFWithType(m_Settings.BDFWithType2).sName
        dgvBadges.Columns("colBDF3").Visible = m_Settings.BShowBDF3
        If m_Settings.BShowBDF3 Then dgvBadges.Columns("colBDF3").HeaderText = New UDFWithType(m_Settings.BDFWithType3).sName

        btnPrintBadge.Visible = LoggedInUser.CanPrintBadges
        ' Uses the flag that LoadRecord sets before calling this method.
        dgvBadges.Enabled = m_bAllowUpdateBadge

        UpdateUserBadgeCountLabel()
    End Sub

    ''' <summary>
    ''' Clears the group list and adds one entry per group link whose group_id matches a group in
    ''' m_lstGroups, skipping links with no match. Each entry keeps the GroupUserData link together
    ''' with the group's name and ID.
    ''' </summary>
    Private Sub fillGroupUsersSelected(bd As BaseData)
        lstUserGroups.Items.Clear() 'Fill in the Admin Groups List View
        If m_lstGroupUsers IsNot Nothing AndAlso m_lstGroupUsers.Count > 0 Then
            For Each baseGU As BaseData In m_lstGroupUsers
                Dim GUData As GroupUserData = baseGU
                Dim GroupSelected As GroupData = m_lstGroups.Find(Function(x) x.ID = GUData.group_id)
                If GroupSelected IsNot Nothing Then
                    lstUserGroups.Items.Add(New ItemWithIDAndBaseData(GroupSelected.name, GroupSelected.ID, GUData))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds a read-only row per zone link whose zone exists in m_lstZones. The cells hold the zone
    ''' name, the zone ID and the link record's ID, in that order.
    ''' </summary>
    Private Sub fillZoneUsersSelected()
        dgvUsersZones.Rows.Clear()
        If m_lstZonesUsers IsNot Nothing AndAlso m_lstZonesUsers.Count > 0 Then

            For Each baseZU As BaseData In m_lstZonesUsers
                Dim ZUData As UserZoneData = baseZU
                Dim ZoneSelected As ZoneData = m_lstZones.Find(Function(x) x.ID = ZUData.zone_id)
                'populate DataGridView with found Zone Data
                If ZoneSelected IsNot Nothing Then
                    Dim row As New DataGridViewRow()
                    row.CreateCells(dgvUsersZones)
                    row.Cells(0).Value = ZoneSelected.name
                    row.Cells(1).Value = ZoneSelected.ID
                    row.Cells(2).Value = ZUData.ID
                    row.ReadOnly = True
                    dgvUsersZones.Rows.Add(row)
                End If
            Next
            ' Clears the grid's selection after filling, so no zone row starts out selected.
            dgvUsersZones.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Clears the timezone grid, then passes each timezone that matches a link to
    ''' fillTimezoneIntervals, together with that link record's ID. Links whose timezone_id is not
    ''' found in m_lstTimezones are skipped.
    ''' </summary>
    Private Sub fillTimezoneUsersSelected(bd As BaseData)
        dgvUsersTimezones.Rows.Clear() 'Fill in the Admin Timezones List View
        If m_lstTimezoneUsers IsNot Nothing AndAlso m_lstTimezoneUsers.Count > 0 Then
            For Each baseTU As BaseData In m_lstTimezoneUsers
                Dim TUData As TimezonesUserData = baseTU
                Dim TimezoneSelected As TimezoneData = m_lstTimezones.Find(Function(x) x.ID = TUData.timezone_id)
                If TimezoneSelected IsNot Nothing Then
                    fillTimezoneIntervals(TimezoneSelected, TUData.ID)
                End If
            Next
        End If
    End Sub

End Class
