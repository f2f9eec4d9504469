' Handles the user editing form's events for badges, the user picture, Windows account IDs
' (NTIDs), the host and visitor flags and roles. The grids and controls mirror in-memory lists
' such as m_lstBadges and m_lstUserNTIDs, and the handlers change both together. Each edit calls
' RecordIsDirtySub to flag unsaved changes, and stored items that are removed are queued in
' DependenciesRemoved rather than deleted at once. m_bRecordLoading is shared state: code that
' refills a grid or resets the role combo raises it first and clears it afterwards, and the change
' handlers check it so that programmatic changes are not taken as user edits. Accounts reach the
' NTID list either from the current Windows identity or from a directory lookup, and both paths go
' through InsertWindowsIdentity, which rejects SIDs already stored.
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Drawing.Image
Imports System.Security.Principal
Imports Ralvaria.Controls
Imports Ralvaria.Forms
Imports Ralvaria.Forms.modImageProcessing
Imports Ralvaria.Models
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Utilities.Logging
Imports XPressBadge.Controls
Imports XPressEntry.modLoggedInUser
Imports XPressEntry.modXPEAccessLevels

Partial Public Class frmUsers

    ''' <summary>
    ''' Keeps the in-memory badge list in step with the grid after a user edit. The row is read back
    ''' into a BadgeData, and a changed badge number is checked against existing badges. An expiry
    ''' before activation is rejected. Only then is the list entry with the same id swapped for the
    ''' new object.
    ''' </summary>
    Private Sub dgvBadges_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBadges.CellValueChanged
        ' Edits are ignored when badge updates are not allowed or while a record is loading, so
        ' programmatic grid fills never reach the steps below.
        If m_bAllowUpdateBadge = False OrElse m_bRecordLoading = True Then Exit Sub

        ' The record is marked dirty before any validation, so even a rejected edit leaves the
        ' record flagged as changed.
        RecordIsDirtySub()
        Try
            ' Header-cell changes arrive with a row index of -1 and carry no badge data.
            If e.RowIndex <> -1 Then
                Dim bData = GetBadgeDataFromRow(e.RowIndex)
                ' Only a change in the badge-number column runs the duplicate check; when
                ' checkBadgeExists returns True, the list is left as it was.
                If dgvBadges.Columns(e.ColumnIndex).Name = "colBadges" Then
                    Dim sErr = ""
                    If checkBadgeExists(bData, sErr) Then Exit Sub
                End If
                ' The check runs only when both dates are set. An expiry one day before activation
                ' is refused, and leaving either date empty skips the check.
                If bData.expiration_date.HasValue AndAlso bData.activation_date.HasValue AndAlso bData.expiration_date < bData.activation_date Then
                    DatabaseLogger.AddToDatabaseLog("Badge expiry date cannot be lesser than activation date", LOG_TYPE.ERROR_LOG)
                    m_cXPEAPIService.ShowErrorMessage("Badge expiry date cannot be lesser than activation date")
                    Exit Sub
                End If

                If bData IsNot Nothing Then
                    ' With no user selected, the badge is tied to a user id of -1.
                    If m_SelectedUserData Is Nothing Then
                        bData.user_id = -1
                    Else
                        bData.user_id = m_SelectedUserData.id
                        ' The entry is matched by badge id and replaced by the freshly read
                        ' object; a badge whose id is not already in the list is not added here.
                        Dim bDataToRemove As BadgeData = m_lstBadges.Find(Function(b) (b.id = bData.id))
                        If bDataToRemove IsNot Nothing Then
                            m_lstBadges.Remove(bDataToRemove)
                            bDataToRemove = bData
                            m_lstBadges.Add(bDataToRemove)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Failures are only logged, so the grid keeps whatever value the user typed.
            DatabaseLogger.AddToDatabaseLog("Exception in editing badge data : " & ex.Message, LOG_TYPE.ERROR_LOG)
        End Try
    End Sub

    Private Sub CaptureNewImageToolStripMenuItem_Click(sender As Object, e As EventArgs)
        CaptureImageSetup()
    End Sub

    Private Sub SetUpCameraToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' The camera setup dialog receives the form's settings object and is disposed after it
        ' closes, because a form shown with ShowDialog is not disposed on close.
        Dim frmCamSetup As New frmCameraSetup(m_Mysettings)
        frmCamSetup.ShowDialog()
        frmCamSetup.Dispose()
    End Sub
    Private Sub SelectExistingImageToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim OpenDlg As System.Windows.Forms.OpenFileDialog

        OpenDlg = New System.Windows.Forms.OpenFileDialog()
        OpenDlg.InitialDirectory = CStr(39)
        ' Nothing changes unless the user confirms a file.
        If (OpenDlg.ShowDialog() = DialogResult.OK) Then

            Dim basePathToImages = OpenDlg.FileName.ToString()
            Try
                ' The old image is cleared first, so if loading the file throws, the picture box
                ' stays empty and only a localized error is logged.
                picEmp.Image = Nothing
                setImageIntoPicRect(Image.FromFile(basePathToImages), picEmp, m_picEmpRect)
                ' The image-changed flag and the dirty state are set only after the new image has
                ' been placed.
                m_bImageChanged = True
                RecordIsDirtySub()
            Catch ex As Exception
                DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("frmMain_6005_Error_Loading_Image_") & ex.Message, LOG_TYPE.ERROR_LOG)
            End Try
        End If
    End Sub

    Private Sub btnPicCrop_Click(sender As Object, e As EventArgs) Handles btnPicCrop.Click
        If picEmp.Image Is Nothing Then
            Exit Sub
        End If
        Dim frmCrop = New frmCropImage()
        ' The crop dialog gets the current picture as a Bitmap; a result of Nothing, or the very
        ' same image object, counts as no crop, so nothing is marked changed.
        Dim img = frmCrop.GetCroppedImage(CType(picEmp.Image, Bitmap), False)

        If img Is Nothing OrElse img Is picEmp.Image Then
            Exit Sub
        End If
        ' The box is cleared before the cropped image goes in; if placing it fails, the empty box
        ' is only repainted.
        ClearPictureBox(picEmp)
        Try
            setImageIntoPicRect(img, picEmp, m_picEmpRect)
            m_bImageChanged = True
            RecordIsDirtySub()
        Catch ex As Exception
            picEmp.Invalidate()
        End Try
    End Sub
    Private Sub btnPicDelete_Click(sender As Object, e As EventArgs) Handles btnPicDelete.Click
        ' Deleting a picture needs edit rights on the logged-in user.
        If LoggedInUser.CanEdit = False Then
            MsgBox("Only administrators can delete pictures")
            Exit Sub
        End If
        Dim sPrompt = GetLocalizedResource("frmMain_5958_Delete_this_image")
        If MsgBox(sPrompt, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        ' The current picture object is queued in DependenciesRemoved instead of being removed at
        ' once, and the blank-face resource is shown in its place.
        DependenciesRemoved.Add(m_picture)
        setImageIntoPicRect(My.Resources.blank_face, picEmp, m_picEmpRect)
        RecordIsDirtySub()
    End Sub

    ''' <summary>
    ''' Builds a new PictureData from whatever the picture box shows, or returns Nothing when the
    ''' box is empty. The id is always -1 here, and picture_size is the byte count after any
    ''' reduction.
    ''' </summary>
    Private Function GetPictureDataFromPicture() As PictureData

        Dim pData As PictureData = Nothing
        If picEmp.Image IsNot Nothing Then
            pData = New PictureData
            Dim imageBytes = ConvertImageToByteArray(CType(picEmp.Image, Bitmap))
            pData.id = -1
            ' Only byte arrays above 1,000,000 bytes are re-encoded through
            ' ConvertPictureToThumbnail with the arguments 1024 and 85. An image of exactly
            ' 1,000,000 bytes is stored as it is.
            If imageBytes.Length > 1000000 Then
                imageBytes = ConvertPictureToThumbnail(imageBytes, 1024, 85)
            End If
            pData.picture = imageBytes
            pData.picture_size = imageBytes.Length
            ' Thumbnail and tiny are both derived from the possibly reduced bytes, not from the
            ' original bitmap.
            pData.thumbnail = ConvertPictureToThumbnail(imageBytes, 200, 50)
            pData.tiny = ConvertPictureToThumbnail(imageBytes, 50, 80, True)
            pData.thumbnails_created = True
        End If
        Return pData
    End Function

    ''' <summary>
    ''' Prints every selected badge row with the badge layout of the user's role. Nothing happens
    ''' without a selected row, and no print is tried unless the role has a layout id of 1 or more.
    ''' </summary>
    Private Sub btnPrintBadge_Click(sender As Object, e As EventArgs) Handles btnPrintBadge.Click
        If dgvBadges.SelectedRows.Count = 0 Then Exit Sub

        Dim layout_id As Integer = -1
        Try

            If m_SelectedUserRoleData IsNot Nothing Then
                layout_id = m_SelectedUserRoleData.badge_layout_id
            End If
            If layout_id < 1 Then
                MsgBox("No badge layout is assigned to this role.  Please set layout to role on server.")
            Else
                Dim badge_count As Integer = dgvBadges.Rows.Count
                ' Rows are walked from last to first. Only selected rows that yield badge data are
                ' printed, and each failure shows its own message while the loop carries on.
                For i As Integer = badge_count - 1 To 0 Step -1
                    If dgvBadges.Rows(i).Selected = True Then
                        Dim msgerr = ""
                        Dim bData = GetBadgeDataFromRow(i)

                        If (bData IsNot Nothing AndAlso bp.PrepareAndPrintBadge(layout_id, bData.id, m_SelectedUserData.id, msgerr) = False) Then
                            MsgBox("Failed to print Badge" & vbCrLf & msgerr)
                        End If

                    End If
                Next
            End If

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in badge printing : " & ex.Message, LOG_TYPE.ERROR_LOG)
        End Try
    End Sub

    Public Sub SetRole()
        ' FindString matches the first entry whose text begins with Admin. When none matches it
        ' returns -1, which leaves the combo with no selection.
        cboRoles.SelectedIndex = cboRoles.FindString("Admin")
    End Sub

    ''' <summary>
    ''' Rebuilds the NTID grid from m_lstUserNTIDs inside SuspendLayout and ResumeLayout.
    ''' </summary>
    Private Sub fillUserNTIDs(bd As BaseData)
        Try
            dgvUserNTIDs.SuspendLayout()
            dgvUserNTIDs.Rows.Clear()

            ' With a missing or empty list, the grid stays cleared and the header texts are not
            ' set.
            If (m_lstUserNTIDs IsNot Nothing AndAlso m_lstUserNTIDs.Count > 0) Then
                For Each ntid_data As UsersNTIDsData In m_lstUserNTIDs
                    ' Each row holds name, SID, application id and record id in the grid's column
                    ' order; the id column is hidden and is read back by the delete handler.
                    Dim row() As String = {ntid_data.ntid, ntid_data.sid, ntid_data.application_id, ntid_data.id}
                    dgvUserNTIDs.Rows.Add(row)
                Next

                dgvUserNTIDs.Columns(0).HeaderText = "Name"
                dgvUserNTIDs.Columns(1).HeaderText = "S_ID"
                dgvUserNTIDs.Columns(2).HeaderText = "Application ID"
                dgvUserNTIDs.Columns(3).Visible = False
            End If
            dgvUserNTIDs.ResumeLayout()
            ' The selection is cleared so no row looks chosen for deletion after a refill.
            dgvUserNTIDs.ClearSelection()

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.ERROR_LOG)
        End Try
    End Sub

    Private Sub btnUserNTIDAddCurrent_Click(sender As Object, e As EventArgs) Handles btnUserNTIDAddCurrent.Click
        ' Adds the Windows account running the application as an NTID of this user.
        Dim windowsUserIdentity As WindowsIdentity = WindowsIdentity.GetCurrent()
        Dim sSID As String
        Try
            sSID = windowsUserIdentity.User.Value
        Catch ex As NotImplementedException
            ' Mono gives no SID here: the directory gives the account's, as for btnUserNTIDLookupUser.
            sSID = UserPrincipal.FindByIdentity(New PrincipalContext(ContextType.Domain), windowsUserIdentity.Name).Sid.Value
        End Try
        InsertWindowsIdentity(windowsUserIdentity.Name, sSID)

    End Sub

    ''' <summary>
    ''' Adds an account to the user's NTIDs unless a non-deleted NTID record already holds the same
    ''' SID. The SID check spans all stored records, not only this user's, and a duplicate is only
    ''' logged, with no message to the user.
    ''' </summary>
    Private Sub InsertWindowsIdentity(sName As String, sSID As String)
        ' Single quotes in the SID are doubled so the value stays inside the quoted literal of the
        ' condition.
        Dim condition As String = " deleted_at IS NULL And sid = '" & Replace(sSID, "'", "''") & "'"
        Dim sErr = ""
        Dim itemsList As List(Of BaseData) = GetList(ApplicationDataTypes.UsersNTIDsData, condition, "", sErr)
        If itemsList IsNot Nothing AndAlso itemsList.Count > 0 Then
            DatabaseLogger.AddToDatabaseLog("This SID already exists.", LOG_TYPE.ERROR_LOG)
            Exit Sub
        Else
            dgvUserNTIDs.SuspendLayout()
            Dim ntid_data As New UsersNTIDsData
            ' The new entry takes m_ID as its user id and gets no id of its own here; its grid row
            ' carries -1 in the hidden id column.
            ntid_data.user_id = m_ID
            ntid_data.ntid = sName
            ntid_data.sid = sSID
            'Update grid view
            Dim row() As String = {ntid_data.ntid, ntid_data.sid, ntid_data.application_id, -1}
            dgvUserNTIDs.Rows.Add(row)
            ' Grid and list are appended together so the two stay aligned.
            m_lstUserNTIDs.Add(ntid_data)
            dgvUserNTIDs.ResumeLayout()
            RecordIsDirtySub()
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected NTID row from the grid. Only entries with an id above 0 are looked up,
    ''' taken out of m_lstUserNTIDs and queued in DependenciesRemoved, while the grid row is removed
    ''' in every case.
    ''' </summary>
    Private Sub btnUserNTIDDelete_Click(sender As Object, e As EventArgs) Handles btnUserNTIDDelete.Click
        Try
            If dgvUserNTIDs.SelectedRows.Count > 0 Then
                Dim userNTID_id As Integer = CInt(dgvUserNTIDs.SelectedRows(0).Cells("colNTIDid").Value)

                If userNTID_id > 0 Then
                    Dim ntids_to_remove As UsersNTIDsData = m_lstUserNTIDs.Find(Function(n) n.id = userNTID_id)
                    If ntids_to_remove IsNot Nothing Then
                        m_lstUserNTIDs.Remove(ntids_to_remove)
                        DependenciesRemoved.Add(ntids_to_remove)
                    End If
                End If
                dgvUserNTIDs.Rows.Remove(dgvUserNTIDs.SelectedRows(0))
                RecordIsDirtySub()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole row of the current cell, so the print handler, which checks each row's
    ''' Selected state, sees the row the user clicked.
    ''' </summary>
    Private Sub dgvBadges_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgvBadges.CurrentCellChanged
        If dgvBadges.CurrentRow Is Nothing Then Exit Sub

        Dim nRow As Integer = dgvBadges.CurrentRow.Index
        If nRow > -1 And nRow < dgvBadges.Rows.Count Then
            dgvBadges.Rows(nRow).Selected = True
        End If
    End Sub


    ''' <summary>
    ''' Host and visitor exclude each other. Ticking visitor while host is ticked unticks visitor
    ''' again with a warning; otherwise the host box is disabled until visitor is cleared. During a
    ''' load the stored flags are shown as they are.
    ''' </summary>
    Private Sub chkUserIsVisitor_CheckedChanged(sender As Object, e As EventArgs) Handles chkUserIsVisitor.CheckedChanged
        If Not m_bRecordLoading Then
            If chkUserIsVisitor.Checked = True Then
                If chkUserIsHost.Checked = True Then
                    ' Setting Checked here runs this handler again with Checked False, and that
                    ' second pass re-enables the host box.
                    chkUserIsVisitor.Checked = False
                    DatabaseLogger.AddToDatabaseLog("A user cannot be a Host and a Visitor at the same time", LOG_TYPE.WARNING_LOG)
                    m_cXPEAPIService.ShowErrorMessage("A user cannot be a Host and a Visitor at the same time")
                    Return
                Else
                    chkUserIsHost.Enabled = False
                End If
            Else
                chkUserIsHost.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the visitor handler with the two boxes swapped, including the re-entry when Checked
    ''' is reset.
    ''' </summary>
    Private Sub chkUserIsHost_CheckedChanged(sender As Object, e As EventArgs) Handles chkUserIsHost.CheckedChanged
        If Not m_bRecordLoading Then
            If chkUserIsHost.Checked = True Then
                If chkUserIsVisitor.Checked = True Then
                    chkUserIsHost.Checked = False
                    DatabaseLogger.AddToDatabaseLog("A user cannot be a Host and a Visitor at the same time", LOG_TYPE.WARNING_LOG)
                    m_cXPEAPIService.ShowErrorMessage("A user cannot be a Host and a Visitor at the same time")
                    Return
                Else
                    chkUserIsVisitor.Enabled = False
                End If
            Else
                chkUserIsVisitor.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the user start and end pickers. A start-date change is copied to the
    ''' badge activation picker, and a change from any other sender copies the end date to the
    ''' expiry picker.
    ''' </summary>
    Private Sub dtpUserStartDate_ValueChanged(sender As Object, e As EventArgs)
        If m_bRecordLoading Then
            Exit Sub
        End If
        RecordIsDirtySub()
        ' The short date pattern is set here, then changeDtFormat sets it again and blanks it if
        ' the picker is unchecked.
        sender.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        If sender Is dtpUserStartDate Then
            dtpActDate.Value = dtpUserStartDate.Value
        Else
            dtpExpDate.Value = dtpUserEndDate.Value
        End If
        changeDtFormat(CType(sender, DateTimePicker))
    End Sub

    ''' <summary>
    ''' An unchecked picker gets a single space as its custom format, so it looks empty instead of
    ''' showing a stale date. Format must be Custom for CustomFormat to take effect.
    ''' </summary>
    Private Sub changeDtFormat(ByRef dtp As DateTimePicker)
        If dtp.Checked Then
            dtp.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        Else
            dtp.CustomFormat = " "
        End If
        dtp.Format = DateTimePickerFormat.Custom
    End Sub

    ''' <summary>
    ''' With this handler in place, even an empty one, the grid does not show its default error
    ''' dialog for invalid cell values.
    ''' </summary>
    Private Sub dgvBadges_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvBadges.DataError

    End Sub

    ''' <summary>
    ''' Builds an LDAP path for the current domain from the defaultNamingContext of RootDSE; it
    ''' throws when no directory can be reached, and the lookup handler's outer catch then logs the
    ''' error.
    ''' </summary>
    Private Function GetCurrentDomainPath() As String
        Dim de As New DirectoryEntry("LDAP://RootDSE")
        Return "LDAP://" & de.Properties("defaultNamingContext")(0).ToString()
    End Function


    ''' <summary>
    ''' Finds a domain account by sAMAccountName and reads its userPrincipalName. It then loads the
    ''' UserPrincipal by that name and adds its name and SID through InsertWindowsIdentity.
    ''' </summary>
    Private Sub btnUserNTIDLookupUser_Click(sender As Object, e As EventArgs) Handles btnUserNTIDLookupUser.Click
        Try
            Dim sName As String = InputBox(GetLocalizedResource("frmMain_16234_Enter_Qualified_User_Name_USER_or_USERDOMAIN"))
            ' Cancel or an empty entry gives an empty string and ends the lookup.
            If String.IsNullOrEmpty(sName) Then
                Exit Sub
            End If

            Dim domainAndUsername As String = GetCurrentDomainPath()
            Dim oResults As SearchResultCollection = Nothing
            ' Passing Nothing for user and password binds with the current Windows credentials.
            Using entry As New DirectoryEntry(domainAndUsername, Nothing, Nothing, AuthenticationTypes.Secure)
                Using ds As New DirectorySearcher(entry)
                    ds.Filter = String.Format("(&(objectCategory=person)(objectClass=user)(sAMAccountName={0}))", sName)
                    Try
                        ' A search failure is shown but not rethrown, which leaves the results
                        ' Nothing so the steps below are skipped.
                        oResults = ds.FindAll()
                    Catch ex As Exception
                        MsgBox("Failed to lookup user: " & ex.Message)
                    End Try
                End Using
            End Using
            Dim userPrincipalName As String = ""
            ' Only exactly one match goes on; no match or several matches end the lookup without a
            ' message.
            If oResults IsNot Nothing AndAlso oResults.Count = 1 Then
                Dim result = oResults(0)
                Dim oChild As DirectoryEntry = result.GetDirectoryEntry()
                ' Every property of the found entry and each of its values is written to the
                ' console before the principal name is read.
                For Each pvName As PropertyValueCollection In oChild.Properties
                    Console.WriteLine(pvName.PropertyName & ":")
                    For Each pv As Object In pvName
                        Console.WriteLine(pv)
                    Next
                Next
                If oChild.Properties.Contains("userPrincipalName") Then
                    userPrincipalName = oChild.Properties("userPrincipalName").Value
                End If


                Dim ctx As PrincipalContext = Nothing
                Try
                    ctx = New PrincipalContext(ContextType.Domain)
                Catch ex As Exception
                    MsgBox("Error: " & ex.Message)
                    Exit Sub
                End Try

                Dim u As UserPrincipal = Nothing
                Try
                    ' The principal is looked up by userPrincipalName, not by the account name the
                    ' user typed.
                    u = UserPrincipal.FindByIdentity(ctx, userPrincipalName)
                Catch ex As Exception
                    MsgBox(GetLocalizedResource("frmMain_16259_Could_not_find_") & sName & vbCrLf & ex.Message)
                    Exit Sub
                End Try
                If u Is Nothing Then
                    MsgBox(GetLocalizedResource("frmMain_16267_User_") & sName & GetLocalizedResource("frmMain_16267_1__Not_Found"))
                Else
                    InsertWindowsIdentity(u.Name, u.Sid.Value)
                End If
            End If
            If oResults IsNot Nothing Then
                oResults.Dispose()
            End If

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Exception in User Lookup : " & ex.Message, LOG_TYPE.ERROR_LOG)
        End Try
    End Sub



    ''' <summary>
    ''' Opens the selected user's history through the API service. If the parent form has unsaved
    ''' edits, the user is asked first, and answering Yes clears the parent's dirty flag before
    ''' switching.
    ''' </summary>
    Private Sub btnViewEmpHistory_Click(sender As Object, e As EventArgs) Handles btnViewEmpHistory.Click
        If m_SelectedUserData Is Nothing Then
            Exit Sub
        End If
        If m_parentForm.m_bRecordDirty = True Then
            Dim ntmp = MsgBox(GetLocalizedResource("frmMain_1668_Cancel_current_edits"), MsgBoxStyle.YesNo)
            If ntmp = MsgBoxResult.No Then
                Exit Sub
            End If
            m_parentForm.m_bRecordDirty = False
        End If

        m_cXPEAPIService.UsersHistoryClicked(m_SelectedUserData.id.ToString)
        Dim filter_str = "user_id = " & m_SelectedUserData.id
    End Sub

    ''' <summary>
    ''' Applies a newly chosen role. Non-admins cannot pick an admin role, and the login fields open
    ''' or close depending on whether the role needs a login. A change to the logged-in user's own
    ''' role is reverted.
    ''' </summary>
    Private Sub cboRoles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRoles.SelectedIndexChanged
        If RecordLoading Then Exit Sub

        Dim selRole = CType(cboRoles.SelectedItem, ItemWithIDAndObject)
        If selRole Is Nothing Then Exit Sub

        Dim role As RoleData = CType(selRole.oObject, RoleData)
        If LoggedInUser.IsAdmin = False AndAlso role.is_admin = True Then
            DatabaseLogger.AddToDatabaseLog(GetLocalizedResource("frmMain_5726_Only_administrators_can_change_this_field"), LOG_TYPE.ERROR_LOG)
            RevertRoleToSelected()
            Exit Sub
        End If

        Dim bPasswordExists As Boolean
        ' If the user already has a login, the password boxes become read-only and only the
        ' change-password button stays usable. A user without a login, or with no user selected,
        ' must type a password now, so m_bChangingPassword is set.
        If SelectedRoleNeedsLogin(role) Then
            If m_SelectedUserData IsNot Nothing Then
                bPasswordExists = Not String.IsNullOrEmpty(m_SelectedUserData.login)
            End If

            m_bChangingPassword = bPasswordExists = False
            txtPassword.Enabled = (bPasswordExists = False)
            txtPassword2.Enabled = (bPasswordExists = False)
            txtPassword.ReadOnly = (bPasswordExists = True)
            txtPassword2.ReadOnly = (bPasswordExists = True)
            btnChangePassword.Enabled = (bPasswordExists = True)
            cboUserClientSettings.Enabled = (bPasswordExists = False)
            pnlUserLogin.Enabled = True

            pnlUserLogin.Visible = True

            txtLogin.Enabled = True
            txtLogin.ReadOnly = False
        Else    'No login or password  -  delete user's existing login and password if a role was chosen that has both field available values of "hidden".
            ' A role without login asks for confirmation only when the current role needs one.
            ' Declining reverts the combo; otherwise the login and both password fields are
            ' emptied and disabled.
            Dim bNeedsLoginAndPassword = False 'assume
            If m_SelectedUserRoleData IsNot Nothing Then
                bNeedsLoginAndPassword = SelectedRoleNeedsLogin(m_SelectedUserRoleData)
            End If

            If bNeedsLoginAndPassword AndAlso
               (MsgBox(GetLocalizedResource("frmMain_5746_Delete_this_users_login_and_password"), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes) Then
                RevertRoleToSelected()
            Else
                pnlUserLogin.Visible = False
                m_bChangingPassword = False
                txtLogin.Enabled = False
                txtLogin.Text = ""
                txtPassword.Text = ""
                txtPassword2.Text = ""
                txtPassword.Enabled = False
                txtPassword2.Enabled = False
                btnChangePassword.Enabled = False
            End If
        End If

        ' With no user selected, the change is neither marked dirty nor checked against the
        ' logged-in user.
        If m_SelectedUserData Is Nothing Then Exit Sub

        ' Comparing the logged-in UserID with the selected id blocks users from changing their own
        ' role.
        Dim bIsLoggedUser As Boolean = LoggedInUser.UserID.Equals(m_SelectedUserData.id)

        If bIsLoggedUser Then
            DatabaseLogger.AddToDatabaseLog("You can not change your own role", LOG_TYPE.ERROR_LOG)
            RevertRoleToSelected()
        Else
            RecordIsDirtySub()
        End If

    End Sub

    ''' <summary>
    ''' Puts the combo back on the stored role. m_bRecordLoading is raised around the change, the
    ''' same flag the handlers in this class check to skip load-time changes.
    ''' </summary>
    Private Sub RevertRoleToSelected()
        If m_SelectedUserRoleData Is Nothing Then Exit Sub

        'Return dialog to previous state
        m_bRecordLoading = True
        ItemWithID.SetComboEntry(cboRoles, m_SelectedUserRoleData.id, False)
        m_bRecordLoading = False
    End Sub


    ''' <summary>
    ''' Callback handed to frmShowBadges. It rebuilds the badge list from the server copies of the
    ''' given badges, and the whole restore is refused if any of them has a number already used by
    ''' another badge; sErr carries the reason back.
    ''' </summary>
    Public Function RestoreBadges(badgelist As List(Of BaseData), ByRef sErr As String) As Boolean
        Dim badgeDataToRemove As New List(Of BaseData)
        Dim retsuccess As Boolean = True
        Dim badgeExists As Boolean = False
        Try
            'always get the latest badge data from server (the deleted badges too: the record may have been loaded again since the dialog was filled)
            Dim lstServerBadges As List(Of BaseData) = GetList(ApplicationDataTypes.BadgeData, "", "", sErr)
            Dim badgesDataOnDisplay = New List(Of BaseData)
            For Each badge In badgelist
                ' Badges that are not on the server are left out of the new list.
                Dim foundBadge As BadgeData = lstServerBadges.Find(Function(b) (b.id = badge.id))
                badgeExists = checkBadgeExists(foundBadge, sErr)
                ' For three badges where one is gone from the server and two are free, the new
                ' list holds those two. If any one clashes, retsuccess turns False and m_lstBadges
                ' is left untouched.
                If foundBadge IsNot Nothing AndAlso badgeExists = False Then 'to ensure no duplicate badge numbers
                    badgesDataOnDisplay.Add(foundBadge)
                ElseIf badgeExists = True Then
                    retsuccess = False
                    sErr = "Cannot restore badge since another badge already exists with badge number " & foundBadge.badge_no
                End If
            Next
            If retsuccess = True Then
                m_lstBadges = badgesDataOnDisplay
                ' The grid is refilled as a record load: the rows it adds are no edits of badges.
                m_bRecordLoading = True
                fillBadgeGrid()
                m_bRecordLoading = False
            End If
        Catch ex As Exception
            retsuccess = False
            sErr = "Error in restore badges: " & ex.Message
        End Try

        Return retsuccess
    End Function

    Public Sub ShowDeletedBadges()
        If frmShowBadgesUsers Is Nothing Then
            ' The deleted-badges dialog is created once with RestoreBadges as its callback and
            ' reused afterwards.
            frmShowBadgesUsers = New frmShowBadges(AddressOf RestoreBadges)
        End If

        ' It is refilled with the current badge types and badge list each time, before being shown
        ' modally.
        frmShowBadgesUsers.fillBadgeGrid(m_lstBadgeTypes, m_lstBadges, m_Settings, m_bAllowUpdateBadge)

        frmShowBadgesUsers.ShowDialog()
    End Sub

#Disable Warning IDE0052 ' Remove unread private members
#Enable Warning IDE0052 ' Remove unread private members
#Disable Warning IDE0044 ' Add readonly modifier
    Private bp As BadgePrinter = Nothing
#Enable Warning IDE0044 ' Add readonly modifier
End Class
