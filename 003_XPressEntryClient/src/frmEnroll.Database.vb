' Manages the user enrollment form's save path, its camera capture and its user-defined field
' (UDF) controls, all against the shared `g_cXPEAPIService`. `SaveUser` first validates the form
' and copies the fields into `m_uData`. It then runs each save step only while the shared flag
' `bRes` is still True, with every step adding to one error string `sErr`. After the user record,
' the steps save the UDF values and picture; in add mode they then save a badge, an access group
' and zones, and in update mode they apply the queued badge edits and removals. The camera methods
' feed AForge frames into a preview box and copy a snapshot into `picEmp`, setting
' `m_bImageChanged` so the next save uploads it. The UDF methods clone template panels into
' `flpUDF` and tag each clone with its `UDFData`, which is how later updates and visibility
' changes find the clone.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports Ralvaria.Forms
Imports Ralvaria.Forms.modImageProcessing
Imports Ralvaria.Models
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Utilities.Logging
Imports WeifenLuo.WinFormsUI.Docking
Imports XPressEntry
Imports XPressEntryAPIServiceInterface
Imports XPressEntryForms

Partial Public Class frmEnroll
    Inherits DockContent
    Implements IUserDockInterface

#Region "DATABASE"
    ''' <summary>
    ''' Each step after validation runs only if every earlier step succeeded, so one failure skips
    ''' the rest. The later steps read `m_uData.id`, so they depend on the first save leaving the
    ''' stored id on `m_uData`.
    ''' </summary>
    Private Function SaveUser() As Boolean

        Dim sErr As String = ""

        ' `VerifyGoodData` appends its messages to `sErr`, so the box below lists every problem it
        ' collected.
        Dim bRes As Boolean = VerifyGoodData(sErr)

        If Not bRes Then
            MsgBox("Failed to Enroll User.  Please correct the following issues: " & sErr)
            Return False
        End If


        ' Update mode keeps the loaded record so its id targets the existing row, creating an
        ' empty one only if none was loaded; add mode always starts from a fresh object.
        If m_uiModeCurrent = UI_MODES.UPDATING Then

            If m_uData Is Nothing Then m_uData = New UserData
        ElseIf m_uiModeCurrent = UI_MODES.ADDING Then
            'ADDING NEW!
            m_uData = New UserData
        End If

        m_uData.first_name = txtFirstName.Text
        m_uData.last_name = txtLastName.Text
        m_uData.mi = txtMI.Text
        m_uData.company_id = ItemWithID.GetComboIDValue(cboCompany, -1)
        m_uData.role_id = ItemWithID.GetComboIDValue(cboRoles, -1)
        m_uData.employee_no = txtEmployeeNo.Text
        ' Only positive ids are saved as the last company and role used; the -1 fallback from an
        ' empty combo leaves the stored setting unchanged.
        If m_uData.company_id > 0 Then
            My.Settings.LastCompanyAdded = m_uData.company_id
            My.Settings.Save()
        End If
        If m_uData.role_id > 0 Then
            My.Settings.LastRoleAdded = m_uData.role_id
            My.Settings.Save()
        End If
        m_uData.telephone = txtPhone.Text
        m_uData.telephone_cell = txtPhoneCell.Text
        m_uData.email = txtEmail.Text
        m_uData.address_line_1 = txtAddress.Text
        m_uData.address_line_2 = txtAddressContd.Text
        m_uData.address_city = txtAddressCity.Text
        m_uData.state = txtAddressState.Text
        m_uData.address_zip = txtAddressZip.Text

        'STEP 1
        'ADD USER!
        Try
            ' An exception also marks the service connection as failed. A failure reported by the
            ' service only sets `bRes` and `sErr`, and the connection status is left unchanged.
            bRes = g_cXPEAPIService.UpdateOrCreateDataObject(m_uData, sErr)
        Catch ex As Exception
            bRes = False
            sErr = ex.Message
            UpdateServiceStatus(False, CONNECTION_STATUS.FAILED, sErr)
        End Try


        'UPDATE USER UDF DATA!
        If bRes Then bRes = SaveUDFValues(m_uData.id, sErr)


        ' The picture is saved only when the image changed and all earlier steps succeeded. A
        ' picture failure shows its own message and also leaves `bRes` False, which blocks the
        ' badge, group and zone steps below.
        Dim pData As PictureData = Nothing
        If m_bImageChanged Then
            If bRes Then bRes = AddOrUpdatePicture(m_uData, sErr, pData)

            If Not bRes Then
                MsgBox("Failed to Save picture: " & sErr)
            End If
        End If
        ' Badge, access group and zones are created only for new users; update mode instead
        ' applies the badge edits and removals queued in `m_lBadgeDataToEdit` and
        ' `m_liBadgesToRemove`.
        If m_uiModeCurrent = UI_MODES.ADDING Then
            'SAVE BADGEDATA!
            'NEED TO ADD BADGE FIRST!
            Dim bData As New BadgeData
            bData.id = -1 'add a new one please.  database will autonumber.
            bData.badge_no = txtBadgeNumber.Text
            bData.badge_type_id = ItemWithID.GetComboIDValue(cboBadgeType, -1)
            bData.facility_code = nudFacilityCode.Value
            bData.user_id = m_uData.id
            Dim dtAct As New Date?(Date.Now)
            ' New badges become active now and expire at the fixed date 2030-01-01.
            Dim dtExp As New Date?(New Date(2030, 1, 1))

            bData.activation_date = dtAct
            bData.expiration_date = dtExp
            bData.user_id = m_uData.id


            ' `AddBadge` returns True without saving when the badge number is empty, so a user can
            ' be enrolled with no badge.
            If bRes Then bRes = AddBadge(bData, sErr)

            'ADD USER ACCESS GROUP? (NOT REQUIRED)
            If cboAccessGroup.SelectedIndex > -1 Then
                If bRes Then bRes = AddAccessGroup(m_uData, sErr)
            End If

            'ADD ZONES!
            If bRes Then bRes = AddUserZoneDataFromCLB(sErr)

            ' In add mode a failure is only written to the database log here; no message box
            ' reports it, apart from the picture one above.
            If Not bRes Then
                DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_LOG, LOG_SOURCE.UNKNOWN)
            Else
                'PRINT BADGE?
                If m_Settings.AutoPrintOnEnroll AndAlso cboRoles.SelectedIndex > -1 Then

                    Dim role As RoleData = cboRoles.Items(cboRoles.SelectedIndex)
                    If role.badge_layout_id > 0 Then

                        Dim company As CompanyData = Nothing
                        If cboCompany.SelectedItem IsNot Nothing Then company = cboCompany.SelectedItem

                        If bData IsNot Nothing AndAlso bData.id > 0 Then

                            If Not bp.PrepareAndPrintBadge(role.badge_layout_id, bData.id, m_uData.id, sErr) Then

                                MsgBox("Failed to print Badge" & vbCrLf & sErr)
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' Any failed badge operation makes the returned value False. Individual failures are
            ' gathered in sErr, which is shown when the save failed.
            If m_lBadgeDataToEdit.Count > 0 Then
                Dim sError As String = ""
                For Each bData In m_lBadgeDataToEdit
                    If Not UpdateBadge(bData, sError) Then
                        bRes = False
                        sErr = sErr & "Failed to update badge " & bData.badge_no & " " & sError & vbCrLf
                    End If
                Next
                ' The queue is cleared whether or not the updates succeeded, so a failed edit is
                ' not retried on the next save.
                m_lBadgeDataToEdit.Clear()
            End If


            If m_liBadgesToRemove.Count > 0 Then
                'REMOVE BADGES!
                For Each iBadge In m_liBadgesToRemove
                    If Not DeleteBadge(iBadge, sErr) Then
                        bRes = False
                        sErr = sErr & "Failed to delete badge."
                    End If
                Next
                m_liBadgesToRemove.Clear()
            End If
            ' Update-mode failures, whether from the user, UDF or picture save or from a badge
            ' edit or removal, are reported together in this one box.
            If Not bRes Then MsgBox("Failed to Save User: " & sErr)

        End If
        Return bRes
    End Function

    ''' <summary>
    ''' Returns the service result. When no user is loaded, nothing is deleted and the function
    ''' falls through to the default value False.
    ''' </summary>
    Private Function DeleteUser(ByRef sErr As String) As Boolean
        If m_uData IsNot Nothing Then
            Return g_cXPEAPIService.DeleteDataObject(ApplicationDataTypes.USERDATA, m_uData.id, sErr)
        End If
    End Function

    ''' <summary>
    ''' Add new badge
    ''' </summary>
    ''' <returns></returns>
    Private Function AddBadge(ByRef bData As BadgeData, ByRef sErr As String) As Boolean

        ' An empty badge number counts as success with nothing saved.
        If String.IsNullOrEmpty(bData.badge_no) Then
            Return True
        End If

        Try

            ' A False from the service keeps the message the service put in `sErr`; an exception
            ' replaces `sErr` with the exception text.
            If Not g_cXPEAPIService.UpdateOrCreateDataObject(bData, sErr) Then Return False
        Catch ex As Exception
            sErr = ex.Message
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Thin wrapper; any exception from the service propagates to the caller, unlike in `AddBadge`.
    ''' </summary>
    Private Function UpdateBadge(ByVal bData As BadgeData, ByRef sErr As String) As Boolean
        Return g_cXPEAPIService.UpdateOrCreateDataObject(bData, sErr)
    End Function
    Private Function DeleteBadge(ByVal iBadge As Integer, ByRef sErr As String) As Boolean

        Return g_cXPEAPIService.DeleteDataObject(ApplicationDataTypes.BADGEDATA, iBadge, sErr)
    End Function

    ''' <summary>
    ''' Returns Nothing when `picEmp` has no image; otherwise builds the full picture plus two
    ''' smaller versions for the same record.
    ''' </summary>
    Private Function GetPictureDataFromPicture() As PictureData
        Dim pData As PictureData = Nothing

        If picEmp.Image Is Nothing Then Return pData

        pData = New PictureData

        Dim bmp As Byte() = ConvertImageToByteArray(picEmp.Image)
        pData.id = -1 'add a new one please.  database will autonumber.

        ' Images over 1,000,000 bytes are passed through `ConvertPictureToThumbnail` with 1024 and
        ' 85 first. The thumbnail and tiny versions are then made from those reduced bytes, and
        ' `picture_size` records the final length, not the original one.
        If bmp.Length > 1000000 Then
            bmp = ConvertPictureToThumbnail(bmp, 1024, 85, False, Nothing, Nothing)
        End If

        pData.picture = bmp
        pData.picture_size = bmp.Length

        pData.thumbnail = ConvertPictureToThumbnail(bmp, 200, 50, False, Nothing, Nothing)

        pData.tiny = ConvertPictureToThumbnail(bmp, 50, 80, True, Nothing, Nothing)

        Return pData

    End Function
    '''<summary>
    ''' Updates the picture information if the picture exists.  adds it if it doesn't exist
    ''' </summary>
    ''' <param name="uData"></param>
    ''' <param name="sErr"></param>
    ''' <param name="pData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddOrUpdatePicture(ByVal uData As UserData, ByRef sErr As String, ByRef pData As PictureData) As Boolean
        ' With no image, nothing is saved and True is returned. The picture is saved first so its
        ' id can be set as `picture_id`, and the user is then saved a second time to store that
        ' link.
        pData = GetPictureDataFromPicture()
        If pData Is Nothing Then Return True

        Dim bResults As Boolean = False

        Try
            bResults = g_cXPEAPIService.UpdateOrCreateDataObject(pData, sErr)

        Catch ex As Exception
            sErr = ex.Message
            Return False
        End Try

        If bResults Then
            uData.picture_id = pData.id
            'UPDATE USER
            Try
                bResults = g_cXPEAPIService.UpdateOrCreateDataObject(uData, sErr)

            Catch ex As Exception
                sErr = ex.Message
                Return False
            End Try
        End If

        Return bResults
    End Function


    ''' <summary>
    ''' Connects User to Group
    ''' </summary>
    ''' <param name="uData"></param>
    ''' <param name="sErr"></param>
    Private Function AddAccessGroup(ByVal uData As UserData, ByRef sErr As String) As Boolean

        ' No selection, or an item whose id resolves to -1, counts as success with no group link
        ' made.
        If cboAccessGroup.SelectedIndex < 0 Then
            Return True
        End If

        Dim gud As New GroupUserData
        gud.group_id = ItemWithID.GetComboIDValue(cboAccessGroup, -1)

        If gud.group_id = -1 Then Return True


        'update settings
        My.Settings.LastAccessGroupAdded = gud.group_id
        ' The remembered group is saved to settings before the service call, so it changes even if
        ' the link below fails.
        My.Settings.Save()

        gud.user_id = uData.id
        gud.id = -1 'add new user please

        Try
            If Not g_cXPEAPIService.UpdateOrCreateDataObject(gud, sErr) Then Return False
        Catch ex As Exception
            sErr = ex.Message
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Creates one user-zone record for each checked zone, using `m_uData.id` rather than a
    ''' parameter. The first failure returns at once, so zones saved before it stay saved.
    ''' </summary>
    Private Function AddUserZoneDataFromCLB(ByRef sErr As String) As Boolean
        'add the check list box data
        Dim CheckedItems As New List(Of ZoneData)

        If clbZones.Items.Count > 0 Then

            'Go through the check list box, adding all of the 
            'checked items to the list CheckedItems

            For nIndex As Integer = 0 To clbZones.Items.Count - 1
                If clbZones.GetItemChecked(nIndex) = True Then
                    CheckedItems.Add(clbZones.Items(nIndex))
                End If
            Next

        End If

        ' No zones checked is a success with nothing saved.
        If CheckedItems.Count < 1 Then
            Return True
        End If


        For Each zoneData As ZoneData In CheckedItems

            Dim udData As New UserZoneData
            udData.zone_id = zoneData.id
            udData.user_id = m_uData.id

            'add zone for this user!

            Try
                If Not g_cXPEAPIService.UpdateOrCreateDataObject(udData, sErr) Then Return False

            Catch ex As Exception
                sErr = ex.Message
                Return False
            End Try

        Next

        Return True
    End Function
#End Region

#Region "HELPER FUNCTIONS"
    ''' <summary>
    ''' Every missing field shows its error label. Only the first failure moves focus and adds a
    ''' message, because the later checks add text only while `bRes` is still True. For example, if
    ''' both names are empty, both labels show but `sErr` holds only "First Name Empty". The badge
    ''' check always runs and can append its message too.
    ''' </summary>
    Private Function VerifyGoodData(ByRef sErr As String) As Boolean
        Dim bRes As Boolean = True

        If String.IsNullOrEmpty(txtFirstName.Text) Then
            lblErrFirstName.Visible = True
            SetFocusToTextBox(txtFirstName)
            lblErrFirstName.Visible = True
            sErr = sErr & "First Name Empty" & vbCrLf
            bRes = False

        End If
        If String.IsNullOrEmpty(txtLastName.Text) Then
            lblErrLastName.Visible = True
            If bRes Then
                SetFocusToTextBox(txtLastName)
                sErr = sErr & "Last Name Empty" & vbCrLf
                bRes = False
            End If

        End If

        If ItemWithID.GetComboIDValue(cboRoles, -1) = -1 Then
            lblErrRole.Visible = True
            If bRes Then
                cboRoles.Focus()
                sErr = sErr & "Role Not Selected" & vbCrLf
                bRes = False
            End If
        End If
        If Not VerifyGoodBadgeData(txtBadgeNumber.Text, sErr) Then bRes = False

        Return bRes
    End Function

    ''' <summary>
    ''' checks to see if this badge is taken, as its a unique value!
    ''' </summary>
    ''' <param name="sBadgeNo"></param>
    ''' <param name="sErr"></param>
    ''' <returns></returns>
    Private Function VerifyGoodBadgeData(ByVal sBadgeNo As String, ByRef sErr As String) As Boolean
        Dim bRes As Boolean = True

        ' An empty badge number skips the lookup and passes. Single quotes are doubled before the
        ' number is embedded in the where clause, and only rows that are not soft-deleted count as
        ' taken.
        If Not String.IsNullOrEmpty(sBadgeNo) Then
            Dim sWhere As String = "badge_no = '" & sBadgeNo.Replace("'", "''") & "'" & " AND deleted_at IS NULL" 'not an update, as it only tells us if we have a match.
            Dim lFound = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.BADGEDATA, sWhere, 1, -1, "", sErr)
            ' A Nothing result, such as when the lookup fails, is treated as no match, so the
            ' badge number passes.
            If lFound IsNot Nothing AndAlso lFound.Count > 0 Then
                bRes = False
                sErr = sErr & "Badge Number in use!"
            End If
        End If

        Return bRes
    End Function
#End Region

#Region "Camera"
    Private Sub VideoSource_NewFrame(ByVal sender As Object, ByVal eventargs As NewFrameEventArgs)

        ' AForge reuses the frame bitmap after the handler returns, so the preview keeps its own
        ' copy. The handler runs on the camera's thread, so the copy is shown on the UI thread,
        ' where the copy it replaces is disposed.
        Dim frame As Image = DirectCast(eventargs.Frame.Clone(), Bitmap)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            frame.Dispose()
            Return
        End If
        ' The form's handle can go between the check above and this call.
        Try
            Me.BeginInvoke(New Action(Sub()
                                          Dim oldFrame As Image = Me.picVideoPreview.Image
                                          Me.picVideoPreview.Image = frame
                                          ' The old frame is disposed only after the new one is
                                          ' assigned, so the picture box never refers to a
                                          ' disposed image.
                                          If oldFrame IsNot Nothing Then oldFrame.Dispose()
                                      End Sub))
        Catch ex As InvalidOperationException
            frame.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current preview frame into `picEmp` and marks the record changed. Any exception
    ''' is swallowed, for example when no frame has arrived yet, and then no snapshot is taken.
    ''' </summary>
    Private Sub SnapPicture()
        Try

            DisposePicture()

            Dim tempImage As Bitmap = DirectCast(picVideoPreview.Image.Clone(), Bitmap)

            If Me.picEmp.Image IsNot Nothing Then
                Me.picEmp.Image.Dispose()
            End If
            ' This flag is what makes `SaveUser` upload the picture.
            m_bImageChanged = True

            pnlImageCapture.Hide()

            setImageIntoPicRect(tempImage, picEmp, m_picEmpRect)

            RecordIsDirty()

            ' Video is stopped only after the frame has been copied, and the preview is then
            ' cleared so the last live frame is not left on screen.
            StopVideo()

            Me.picVideoPreview.Image = Nothing
            Me.picVideoPreview.Invalidate()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The image is detached before it is disposed, so `picEmp` never holds a disposed image while
    ''' it repaints.
    ''' </summary>
    Private Sub DisposePicture()
        Try
            Dim OrigImage As Image = Me.picEmp.Image
            Me.picEmp.Image = Nothing
            If OrigImage IsNot Nothing Then OrigImage.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub CaptureImageSetup()

        ' Any running source is stopped first, so two cameras never feed the preview at once.
        StopVideo()

        If Not String.IsNullOrEmpty(My.Settings.CameraToUse) Then
            Try
                videoSource = New VideoCaptureDevice(My.Settings.CameraToUse)
            Catch ex As Exception
                MsgBox("Failed to open Camera.  Please check to make sure the camera drivers are up to date, and the device is plugged in: " & ex.Message)
                Exit Sub
            End Try
        Else
            MsgBox("Camera not configured.  Please configure your camera in the settings of the application.")
            Exit Sub
        End If

        RemoveHandler videoSource.NewFrame, AddressOf VideoSource_NewFrame
        ' Removing the handler before adding it leaves `VideoSource_NewFrame` attached exactly
        ' once.
        AddHandler videoSource.NewFrame, AddressOf VideoSource_NewFrame

        Dim LoCaps As List(Of VideoCapabilities) = (videoSource.VideoCapabilities.ToList)
        If LoCaps.Count > 0 Then

            ' The saved setting is used as an index into the camera's capability list, and any
            ' value below 0 falls back to the first entry. For example, 2 picks the third
            ' capability.
            If My.Settings.CameraSettingsToUse > -1 Then
                videoSource.VideoResolution = LoCaps(My.Settings.CameraSettingsToUse)
            Else
                videoSource.VideoResolution = LoCaps(0)
            End If


            ' A camera that reports no capabilities is never started, yet the capture panel below
            ' is still shown.
            videoSource.Start()
        End If

        pnlImageCapture.Visible = True
        pnlImageCapture.BringToFront()
        picVideoPreview.Visible = True

        btnCapture.Text = GetLocalizedResource("frmMain_4989_Snap")
    End Sub

    Private Sub StopVideo()
        If videoSource IsNot Nothing Then


            ' Does nothing when no source exists or it is already stopped, so callers can invoke
            ' it freely.
            If videoSource.IsRunning Then videoSource.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Cancelling also discards the image in `picEmp`, not only the live preview.
    ''' </summary>
    Private Sub CancelSnap()

        StopVideo()

        DisposePicture()

        pnlImageCapture.Hide()
        picEmp.Show()

        picVideoPreview.Hide()
        btnCapture.Text = GetLocalizedResource("frmMain_4984_Capture")
    End Sub
    ''' <summary>
    ''' Tears down the capture UI; any exception here is ignored.
    ''' </summary>
    Private Sub CaptureImageDestroy()
        Try
            StopVideo()

            Me.picVideoPreview.Image = Nothing
            Me.picVideoPreview.Invalidate()

            DisposePicture()

            pnlImageCapture.Visible = False


        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "BADGE DATAGRIDVIEW ERRORS"

    ''' <summary>
    ''' Handling this event, even with an empty body, stops the `DataGridView` from showing its
    ''' default data-error dialog.
    ''' </summary>
    Private Sub dgvBadges_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvBadges.DataError

    End Sub
#End Region

#Region "USERDEFINED FIELDS"

    ''' <summary>
    ''' Updates the controls on the screen that have Data which has a role_ids that dont match the passed iRoleID to be shown or hidden
    ''' </summary>
    ''' <param name="iRoleID"></param>
    Public Sub ShowOrHideUDFControlsByRole(iRoleID As Integer)

        ' Layout is suspended so the visibility changes are applied in one pass. Controls tagged
        ' with a string are templates and are skipped.
        flpUDF.SuspendLayout()

        For iCount As Integer = flpUDF.Controls.Count - 1 To 0 Step -1
            Dim cUDFControl As Control = flpUDF.Controls(iCount)
            If cUDFControl.Tag Is Nothing Then Continue For
            If TypeOf cUDFControl.Tag Is String Then Continue For

            'at this point, we have a control that has a udfdata object in it
            Dim udf As UDFData = CType(cUDFControl.Tag, UDFData)
            ' Empty `role_ids` makes a field visible for every role. Otherwise it is a comma list:
            ' "3,7" shows the field for role 7 and hides it for role 5.
            If String.IsNullOrEmpty(udf.role_ids) Then
                cUDFControl.Visible = True
            Else
                Dim sRoles As String = udf.role_ids
                If Not String.IsNullOrEmpty(sRoles) Then

                    Dim saRoles() = sRoles.Split(",")
                    Dim bFound As Boolean = False
                    For Each sSingleID As String In saRoles
                        ' `CInt` throws on an entry that is not a number.
                        If CInt(sSingleID) = iRoleID Then
                            bFound = True
                            cUDFControl.Visible = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then
                        'hide the control!
                        cUDFControl.Visible = False
                    End If


                End If
            End If
        Next


        flpUDF.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Takes all of the controls in the Flow Layout Panel, and removes the ones that are not clone templates.
    ''' It then goes through the list of all of the UDF's, creating a control for each one.
    ''' </summary>
    Public Sub AddUDFControlsToFlowLayoutPanel()

        'Go Backwards  & remove all of the controls that are not tagged as "clone".
        For iCount As Integer = flpUDF.Controls.Count - 1 To 0 Step -1
            ' The loop runs backwards because `RemoveAt` shifts later indexes. Only controls whose
            ' tag is the string "clone" (the templates) survive, and a new control is then
            ' appended for each UDF in `m_UDFs`.
            Dim theControl As Control = flpUDF.Controls(iCount)
            If theControl.Tag Is Nothing OrElse TypeOf theControl.Tag IsNot String OrElse Not theControl.Tag = "clone" Then
                flpUDF.Controls.RemoveAt(iCount)
            End If

        Next

        If m_UDFs IsNot Nothing Then

            For Each UDF In m_UDFs
                CreateAndAddUDFControl(UDF, -1)
            Next

        End If

    End Sub
    ''' <summary>
    ''' Takes a udf data object, finds the control that has the same id, then takes the data and updates that control.
    ''' if the udf type in the control differs from the one being passed in, then replace the control with the new control type for that data.
    ''' </summary>
    ''' <param name="udf"></param>
    Private Sub UpdateUDFControl(ByVal udf As UDFData)

        ' Finds the control whose tagged UDF has the same id. A type change removes it and
        ' rebuilds it at the same index. With the same type, only the `BOOLEAN` checkbox or
        ' `TEXT_BOX` label is renamed. The tag is replaced with the new data either way.
        Dim iLocationToReplace As Integer = -1

        For iCount As Integer = 0 To flpUDF.Controls.Count - 1

            Dim theControl As Control = flpUDF.Controls(iCount)
            'get the UDF Data!
            If TypeOf theControl.Tag Is String Then Continue For
            Dim theUDFData As UDFData = theControl.Tag

            'is this the guy?
            If theUDFData.id = udf.id Then
                'at this point, we want to update it accordingly.

                If Not String.IsNullOrEmpty(udf.name) Then
                    theControl.Visible = True
                Else
                    theControl.Visible = False
                End If

                'IF TYPE IS THE SAME, UPDATE THE DATA WITHOUT RECREATING IT.
                'IF TYPE IS DIFFERENT, DELETE IT AND THEN ADD IT BACK
                If theUDFData.udf_type <> udf.udf_type Then
                    'DIFFERENT TYPE - REMOVE & ADD BACK
                    iLocationToReplace = iCount
                    ' `Exit For` follows this match, so removing an item does not disturb the
                    ' loop; the rebuild happens after the loop ends.
                    flpUDF.Controls.RemoveAt(iCount)
                Else
                    'IF NAME DIFFERENT, UPDATE NAME

                    If theUDFData.name <> udf.name Then
                        If udf.udf_type = UDF_TYPE.BOOLEAN Then
                            CType(theControl.Controls(0), CheckBox).Text = udf.name
                        ElseIf udf.udf_type = UDF_TYPE.TEXT_BOX Then
                            'Text box
                            For Each subControl As Control In theControl.Controls
                                If TypeOf subControl Is Label Then
                                    subControl.Text = udf.name
                                    Exit For
                                End If

                            Next

                        End If
                    End If
                End If
                theControl.Tag = udf
                Exit For
            End If
        Next

        If iLocationToReplace > -1 Then
            CreateAndAddUDFControl(udf, iLocationToReplace)
        End If

    End Sub

    ''' <summary>
    ''' Creates a UDF Control based on the data passed in, and adds it to the flow layout panel.
    ''' </summary>
    ''' <param name="UDF"></param>
    ''' <param name="iLocationToReplace"></param>
    Private Sub CreateAndAddUDFControl(UDF As UDFData, Optional iLocationToReplace As Integer = -1)
        ' Clones the template panel that matches the UDF type. A type with no template produces
        ' nothing and the method exits without adding anything.
        Dim conTempControl As Panel = Nothing

        'CHECKBOX
        If UDF.udf_type = UDF_TYPE.BOOLEAN Then
            conTempControl = CloneControlAndSubControls(pnlCloneCheckBox)
            ' The checkbox is assumed to be the first child of the cloned checkbox panel.
            Dim chkBox As CheckBox = CType(conTempControl.Controls(0), CheckBox)
            AddHandler chkBox.CheckedChanged, Sub() RecordIsDirty()
            chkBox.Text = UDF.name
            chkBox.Visible = True
            chkBox.Enabled = True

            'TEXTBOX
        ElseIf UDF.udf_type = UDF_TYPE.TEXT_BOX Then
            conTempControl = CloneControlAndSubControls(pnlCloneTextBox)
            For Each subControl As Control In conTempControl.Controls
                ' The label named `lblTextBoxClone` gets the field name; any other label becomes
                ' "Status" and is shown only when `show_status` is set.
                If TypeOf subControl Is Label AndAlso subControl.Name = "lblTextBoxClone" Then
                    subControl.Text = UDF.name
                    subControl.Visible = True
                ElseIf TypeOf subControl Is Label Then
                    subControl.Text = "Status"
                    subControl.Visible = UDF.show_status
                ElseIf TypeOf subControl Is TextBox Then
                    If subControl.Name = "txtUDFValue" Then
                        subControl.Visible = True
                        If Not UDF.show_status Then
                            ' Without a status box, the value box takes the status box's width
                            ' plus 6. For example, widths of 100 and 60 give 166.
                            subControl.Width = txtUDFValue.Width + txtUDFStatus.Width + 6
                        End If
                    Else
                        subControl.Visible = UDF.show_status
                    End If
                    AddHandler subControl.TextChanged, Sub() RecordIsDirty()
                End If
                subControl.Enabled = True
            Next

            'DATETIMEPICKER
        ElseIf UDF.udf_type = UDF_TYPE.DATETIME Then
            conTempControl = CloneControlAndSubControls(pnlCloneDTP)
            For Each subControl As Control In conTempControl.Controls
                If TypeOf subControl Is Label Then
                    subControl.Text = UDF.name
                ElseIf TypeOf subControl Is TextBox Then
                    ' Clicking the date text box opens the shared date picker instead of accepting
                    ' typed input.
                    AddHandler subControl.Click, AddressOf ShowUDFDateTimePicker
                    AddHandler subControl.TextChanged, Sub() RecordIsDirty()
                End If
                subControl.Enabled = True
                subControl.Visible = True
            Next

        End If
        If conTempControl Is Nothing Then
            Exit Sub
        End If

        conTempControl.Enabled = True

        ' A UDF with an empty name is still added, but hidden.
        If Not String.IsNullOrEmpty(UDF.name) Then
            conTempControl.Visible = True
        Else
            conTempControl.Visible = False
        End If
        ' The tag is how `UpdateUDFControl` and `ShowOrHideUDFControlsByRole` later find this
        ' control.
        conTempControl.Tag = UDF
        flpUDF.Controls.Add(conTempControl)

        ' A replacement is moved back to the index of the control it replaces; otherwise it stays
        ' at the end.
        If iLocationToReplace > -1 Then
            flpUDF.Controls.SetChildIndex(conTempControl, iLocationToReplace)
        End If

    End Sub
#End Region


End Class
