' Backs the user edit form's load, clear, save and settings steps. LoadFormData fills the lookup
' combo boxes and records the default role. ClearFields then resets the form to a blank new record
' and selects that default role. Before saving, getDependencyList stamps the parent user id onto
' each pending child record and gathers them into one list. After saving, PostSave tells the RFID
' readers which badges the user still has and which were removed. ClearUserDependencies and
' ClearFields also empty the shared child-record lists and DependenciesRemoved, so one record's
' pending changes cannot carry into the next.
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports XPressEntry

Partial Public Class frmUsers
  Inherits frmBase

  ''' <summary>
  ''' Returns m_lstUserDependencies with every pending child record appended after its user_id is
  ''' set to parentId. Example: parentId 42 with two badges and one zone row sets all three to
  ''' user_id 42 and grows the list by three.
  ''' </summary>
  Public Overrides Function getDependencyList(parentId As Integer) As List(Of BaseData)
    Try

      ' When the aggregate list is Nothing, nothing is stamped and Nothing is returned.
      If (m_lstUserDependencies IsNot Nothing) Then

        If (m_lstBadges IsNot Nothing) Then
          ' Each child type follows the same pattern: skip a Nothing list, stamp every item, then
          ' append the whole list.
          For Each lstitem As BadgeData In m_lstBadges
            lstitem.user_id = parentId
          Next
          m_lstUserDependencies.AddRange(m_lstBadges)
        End If

        If (m_lstGroupUsers IsNot Nothing) Then
          For Each lstitem As GroupUserData In m_lstGroupUsers
            lstitem.user_id = parentId
          Next
          m_lstUserDependencies.AddRange(m_lstGroupUsers)
        End If

        If (m_lstZonesUsers IsNot Nothing) Then
          For Each lstitem As UserZoneData In m_lstZonesUsers
            lstitem.user_id = parentId
          Next
          m_lstUserDependencies.AddRange(m_lstZonesUsers)
        End If

        If (m_lstTimezoneUsers IsNot Nothing) Then
          For Each lstitem As TimezonesUserData In m_lstTimezoneUsers
            lstitem.user_id = parentId
          Next
          m_lstUserDependencies.AddRange(m_lstTimezoneUsers)
        End If

        If (m_lstUserUDFs IsNot Nothing) Then
          For Each lstitem As UsersUDFsData In m_lstUserUDFs
            lstitem.user_id = parentId
          Next
          m_lstUserDependencies.AddRange(m_lstUserUDFs)
        End If

        If (m_lstUserNTIDs IsNot Nothing) Then
          For Each lstitem As UsersNTIDsData In m_lstUserNTIDs
            lstitem.user_id = parentId
          Next
          m_lstUserDependencies.AddRange(m_lstUserNTIDs)
        End If

        ' The picture is a single record, so it is appended with Add instead of AddRange.
        If (m_picture IsNot Nothing) Then
          m_picture.user_id = parentId
          m_lstUserDependencies.Add(m_picture)
        End If

      End If

    Catch ex As Exception
      ' The exception is logged and swallowed. The caller still receives the list as built up to
      ' the failing step.
      DatabaseLogger.AddToDatabaseLog("Error in assigning parent_id to dependencies " + ex.Message, LOG_TYPE.Error, LOG_SOURCE.Script)
    End Try
    Return m_lstUserDependencies
  End Function

  ''' <summary>
  ''' Stores the new settings and refreshes only the labels whose keys appear in the
  ''' changed-settings table. A Nothing table leaves every label as it was.
  ''' </summary>
  Public Overrides Sub UpdateSettings(settings As cSettingsVariables)
    m_Settings = settings

    Dim pChangedSettings As Hashtable

    pChangedSettings = m_Settings.GetChangedSettings
    If pChangedSettings IsNot Nothing Then
      If pChangedSettings.ContainsKey("NCZone") Then
        lblUserCurrentZoneTimestamp.Text = m_Settings.NCZone + GetLocalizedResource("frmMain_6548__Entry_NA")
      End If
      If pChangedSettings.ContainsKey("NCFirstName") Then
        ' An empty custom name falls back to the fixed English label text.
        If m_Settings.NCFirstName <> "" Then
          lblFirstName.Text = m_Settings.NCFirstName
        Else
          lblFirstName.Text = "First Name"
        End If
      End If
      If pChangedSettings.ContainsKey("NCLastName") Then
        If m_Settings.NCLastName <> "" Then
          lblLastName.Text = m_Settings.NCLastName
        Else
          lblLastName.Text = "Last Name"
        End If
      End If
    End If
  End Sub

    ''' <summary>
    ''' Rebuilds every lookup combo box from fresh query results. It returns False with the
    ''' exception message in sErr if loading throws.
    ''' </summary>
    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True

        Try

            Dim lstPhones As List(Of BaseData)
            Dim lstEmails As List(Of BaseData)

            ' The combo boxes are cleared first so that repeated loads do not duplicate items.
            cboUserGroup.Items.Clear()
            cboUserTimezone.Items.Clear()

            cboUserZone.Items.Clear()
            cboCurrentZone.Items.Clear()
            cboRoles.Items.Clear()
            cboCompanies.Items.Clear()
            cboUserWatchList.Items.Clear()
            cboUserClientSettings.Items.Clear()

            m_UDFs = GetList(ApplicationDataTypes.UDFData, "", sErr)
            m_lstGroups = GetList(ApplicationDataTypes.GroupData, "", sErr)
            m_lstTimezones = GetList(ApplicationDataTypes.TimezoneData, "", sErr)
            m_lstZones = GetList(ApplicationDataTypes.ZoneData, "", sErr)
            m_lstRoles = GetList(ApplicationDataTypes.RoleData, "", sErr)
            m_lstBadgeTypes = GetList(ApplicationDataTypes.BadgeTypeData, "", sErr)
            ' Unlike the other queries, this one passes an explicit filter for non-deleted groups
            ' flagged as default.
            m_lstGrpDefault = GetList(ApplicationDataTypes.GroupData, " WHERE deleted_at IS NULL AND is_default = 1", "", sErr)
            m_lstClientSettings = GetList(ApplicationDataTypes.ClientSettingsData, "", sErr)

            lstPhones = GetList(ApplicationDataTypes.CompanyData, "", sErr)
            lstEmails = GetList(ApplicationDataTypes.WatchListData, "", sErr)

            ' Each lookup item pairs a display name with its record id. A Nothing or empty result
            ' simply leaves that combo box empty.
            If m_lstGroups IsNot Nothing AndAlso m_lstGroups.Count > 0 Then
                For Each pGroup As GroupData In m_lstGroups
                    cboUserGroup.Items.Add(New ItemWithID(pGroup.name, pGroup.id))
                Next
            End If

            If m_lstTimezones IsNot Nothing AndAlso m_lstTimezones.Count > 0 Then
                For Each pTimezone As TimezoneData In m_lstTimezones
                    cboUserTimezone.Items.Add(New ItemWithID(pTimezone.name, pTimezone.id))
                Next
            End If

            If m_lstZones IsNot Nothing AndAlso m_lstZones.Count > 0 Then
                For Each pZone As ZoneData In m_lstZones
                    cboUserZone.Items.Add(New ItemWithID(pZone.name, pZone.id))
                    ' The same zone list feeds both the assigned-zone and the current-zone
                    ' selectors.
                    cboCurrentZone.Items.Add(New ItemWithID(pZone.name, pZone.id))
                Next
            End If

            If m_lstRoles IsNot Nothing AndAlso m_lstRoles.Count > 0 Then
                For Each pRole As RoleData In m_lstRoles
                    ' Role items also carry the RoleData object, which ClearFields reads back to
                    ' find the default role. If several roles are flagged as default,
                    ' iDefaultRoleID keeps the last one in list order.
                    cboRoles.Items.Add(New ItemWithIDAndObject(pRole.name, pRole.id, pRole))
                    If pRole.is_default = True Then
                        iDefaultRoleID = pRole.id
                    End If
                Next
            End If

            If lstPhones IsNot Nothing AndAlso lstPhones.Count > 0 Then
                For Each pPhone As CompanyData In lstPhones
                    cboCompanies.Items.Add(New ItemWithID(pPhone.name, pPhone.id))
                Next
            End If

            If lstEmails IsNot Nothing AndAlso lstEmails.Count > 0 Then
                For Each pEmail As WatchListData In lstEmails
                    cboUserWatchList.Items.Add(New ItemWithID(pEmail.name, pEmail.id))
                Next
            End If

            ' A blank entry with id -1 is always added first, so a user can be left without any
            ' client settings profile.
            cboUserClientSettings.Items.Add(New ItemWithID("", -1))
            If m_lstClientSettings IsNot Nothing AndAlso m_lstClientSettings.Count > 0 Then
                For Each oPref As ClientSettingsData In m_lstClientSettings
                    cboUserClientSettings.Items.Add(New ItemWithID(oPref.name, oPref.id))
                Next
            End If


            tabUserEdit.Text = m_Settings.NCUser

        Catch ex As Exception
            bRet = False
            sErr = ex.Message
        End Try

        ' Each pair links an input control to its label for validation. These lines sit after the
        ' Try block, so they run even when loading failed.
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtFirstName, lblFirstName))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtLastName, lblLastName))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(cboRoles, lblUserRole))

        Return bRet
    End Function

    ''' <summary>
    ''' Resets the form to a blank new record; m_ID -1 marks that no saved user is loaded.
    ''' m_bRecordLoading stays True for the whole reset and is set back to False only at the end.
    ''' </summary>
    Public Overrides Sub ClearFields()

        m_ID = -1

        ClearDataFields(Me)
        'Reset any persisted info in the deps, but don't reset the ones passed in to the form
        ClearUserDependencies()

        'hide the image capture screens and revert screen to the picture screen
        If pnlImageCapture.Visible = True Then
            ' Any live image capture is torn down before the blank-face picture is shown.
            CaptureImageDestroy()
        End If

        'reset the picture to the blank face
        setImageIntoPicRect(My.Resources.blank_face, picEmp, m_picEmpRect)

        MonthCalendarSelector.Hide()

        dgvBadges.Rows.Clear()
        UpdateUserBadgeCountLabel()

        m_bImageChanged = False
        m_bRecordLoading = True

        lblUserCurrentZoneTimestamp.Text = m_Settings.NCZone + GetLocalizedResource("frmMain_6548__Entry_NA")
        txtPassword.Enabled = False
        txtPassword2.Enabled = False
        txtLogin.Enabled = False

        If cboCompanies.Items.Count = 1 Then
            cboCompanies.SelectedIndex = 0
        End If
        cboCurrentZone.SelectedIndex = -1
        cboUserZone.SelectedIndex = -1
        cboUserTimezone.SelectedIndex = -1
        cboUserClientSettings.SelectedIndex = -1

        'clear the fp tab
        'set focus on the image tab.
        tabUserImageAndFP.SelectedIndex = 0
        tabUserFinger.Text = "FP"
        ' The previous fingerprint image is disposed before being dropped, so its resources are
        ' released.
        If Not (picFP1.Image Is Nothing) Then
            picFP1.Image.Dispose()
            picFP1.Image = Nothing
        End If
        txtFp1ID.Text = ""

        btnDeleteFp.Enabled = False
        btnEnroll.Enabled = False
        btnNextFP.Enabled = False
        btnPrevFP.Enabled = False
        btnVerify.Enabled = False

        'clear the device tab
        txtEmpHostName.Text = ""
        cboUserWatchList.SelectedIndex = -1
        ' Company selection is cleared and then set again when exactly one company exists. A
        ' single-company list therefore always starts with that company chosen.
        cboCompanies.SelectedIndex = -1
        If cboCompanies.Items.Count = 1 Then
            cboCompanies.SelectedIndex = 0
        End If

        lstUserGroups.Items.Clear()

        Dim bFound As Boolean
        bFound = False

        cboRoles.SelectedIndex = -1

        ' Selects the item whose role id matches iDefaultRoleID from LoadFormData. bFound records
        ' whether any match was found.
        For Each item As ItemWithIDAndObject In cboRoles.Items
            Dim role As RoleData = item.oObject
            If (role IsNot Nothing) Then
                If (role.id = iDefaultRoleID) Then
                    cboRoles.SelectedItem = item
                    bFound = True
                End If
            Else
                cboRoles.SelectedIndex = -1
            End If
        Next

        ' A single-space custom format makes the date pickers show blank while they are unchecked.
        dtpUserStartDate.CustomFormat = " "
        dtpUserEndDate.CustomFormat = " "

        dtpUserStartDate.Checked = False
        dtpUserEndDate.Checked = False

        ' -1 means no fingerprint is selected, and the fingerprint list is replaced with a new
        ' empty one.
        m_iSelectedFingerprint = -1
        lstUserFingerprints = New List(Of FingerprintData)

        chkUserAlertsOnDataManager.Checked = False
        chkUserAlertsOnMuster.Checked = False
        chkUserAlertsOnRFID.Checked = False
        chkUserAlertsOnPanic.Checked = False

        dgvBadges.Rows.Clear()

        lstUserGroups.Items.Clear()
        dgvUsersZones.Rows.Clear()
        dgvUsersTimezones.Rows.Clear()

        dgvUserNTIDs.Rows.Clear()

        If pnlImageCapture.Visible = True Then
            CaptureImageDestroy()
        End If

        If picEmp.Image IsNot Nothing Then
            picEmp.Image.Dispose()
            picEmp.Image = Nothing
        End If

        ' When no role matched the default id, the role selection is left empty.
        If Not bFound Then
            cboRoles.SelectedIndex = -1
        End If

        m_bRecordLoading = False
    End Sub

    Public Overrides Sub SetFocus()
        txtFirstName.Focus()
    End Sub

    ''' <summary>
    ''' Reloads the saved user's non-deleted badges and collects the badge numbers of removed badge
    ''' dependencies. It sends both lists to the RFID readers. Example: user 42 keeps badge A and
    ''' had badge B removed, so the readers receive badge A and the number of B.
    ''' </summary>
    Public Overrides Sub PostSave()
        Dim lstBadges As New List(Of BadgeData)
        ' m_ID must hold the saved user's id by now, because it is placed directly into the badge
        ' filter.
        Dim sWhereClause As String = " deleted_at IS NULL AND user_id=" + m_ID.ToString
        Dim sQueryMessage As String = ""

        Dim lstBadgeBaseData As List(Of BaseData) = m_cXPEAPIService.FindDataObjects(ApplicationDataTypes.BadgeData, sWhereClause, -1, -1, "", sQueryMessage)
        ' Every returned record is treated as BadgeData when it is copied into the typed list.
        For Each baseBadgeData As BadgeData In lstBadgeBaseData
            lstBadges.Add(baseBadgeData)
        Next
        'tell the Readers to update their personnel cache
        Dim NoRFID_RemovedWhichBelongToThisPerson As New List(Of String)
        If DependenciesRemoved.Count > 0 Then
            For Each pDependency As BaseData In DependenciesRemoved
                ' Only BadgeData entries among the removed dependencies contribute badge numbers;
                ' other dependency types are ignored.
                If TypeOf pDependency Is BadgeData Then
                    NoRFID_RemovedWhichBelongToThisPerson.Add(CType(pDependency, BadgeData).badge_no)
                End If
            Next
        End If

        ' The list NoRFID_RemovedWhichBelongToThisPerson can be empty (ie: no dependencies were deleted ) - this is OK
        CType(m_cXPEAPIService, IRalvariaRFIDReaders).RFID_NotifyReadersToUpdatePersonel(lstBadges, NoRFID_RemovedWhichBelongToThisPerson)

    End Sub

    ''' <summary>
    ''' Empties the pending child lists in place, keeping the same list objects, and sets the
    ''' single-object state to Nothing. This ensures a newly cleared form carries no pending changes
    ''' from the previous record.
    ''' </summary>
    Private Sub ClearUserDependencies()
        If m_lstBadges IsNot Nothing Then
            m_lstBadges.Clear()
        End If

        If m_lstGroupUsers IsNot Nothing Then
            m_lstGroupUsers.Clear()
        End If

        If m_lstTimezoneUsers IsNot Nothing Then
            m_lstTimezoneUsers.Clear()
        End If

        If m_lstZonesUsers IsNot Nothing Then
            m_lstZonesUsers.Clear()
        End If

        If m_lstUserNTIDs IsNot Nothing Then
            m_lstUserNTIDs.Clear()
        End If

        If m_lstUserUDFs IsNot Nothing Then
            m_lstUserUDFs.Clear()
        End If

        If m_lstUserDependencies IsNot Nothing Then
            m_lstUserDependencies.Clear()
        End If

        ' DependenciesRemoved is cleared without a Nothing check, so it must already exist
        ' whenever this runs.
        DependenciesRemoved.Clear()
        m_SelectedUserData = Nothing
        m_SelectedUserRoleData = Nothing

        m_userLastZone = Nothing
        m_bChangingPassword = False

        m_hostData = Nothing

        m_picture = Nothing
    End Sub

End Class
