' Saves the enrollment form through g_cXPEAPIService, captures a photo from a DirectShow camera,
' and shows, hides and rebuilds the user-defined field controls for the chosen role. SaveUser
' checks the input with VerifyGoodData and copies the form into the shared m_uData. It writes the
' user, then the picture and UDF values. In adding mode it also writes a badge, an access group
' and zones; in update mode it applies the queued m_lBadgeDataToEdit and m_liBadgesToRemove. The
' user must be written first, because every later write reads m_uData.id. CaptureImageSetup starts
' frames into picVideoPreview, and SnapPicture moves one frame into picEmp and sets
' m_bImageChanged, which tells SaveUser to store a picture.
Imports XPressEntry
Imports Ralvaria.Models
Imports Ralvaria.Forms
Imports Ralvaria.Utilities.Logging
Imports XPressEntryForms

Imports Newtonsoft.Json
Imports AForge.Video
Imports AForge.Video.DirectShow


Partial Public Class frmEducationEnroll
	Inherits WeifenLuo.WinFormsUI.Docking.DockContent
	Implements IUserDockInterface

	''' <summary>
	''' Returns True only when every step it ran succeeded. Most steps after the user write are
	''' skipped once bGoodData is False, but in update mode the queued badge edits and removals
	''' still run.
	''' </summary>
	Private Function SaveUser() As Boolean
		Dim sErr As String = ""
		' Validation messages are gathered in sErr, and nothing is written when any check fails.
		Dim bGoodData = VerifyGoodData(sErr)
		If Not bGoodData Then
			MsgBox("Failed to Enroll User.  Please correct the following issues: " & sErr)
			Return False
		End If

		' Update mode reuses the loaded m_uData, so its id and any fields not on the form are
		' kept; adding mode always starts from a fresh UserData.
		If m_uiModeCurrent = UI_MODES.UPDATING Then
			If m_uData Is Nothing Then m_uData = New UserData
		ElseIf m_uiModeCurrent = UI_MODES.ADDING Then
			m_uData = New UserData
		End If
		m_uData.first_name = txtFirstName.Text
		m_uData.last_name = txtLastName.Text
		m_uData.mi = txtMI.Text
		' GetComboIDValue yields -1 when nothing is selected, and that -1 then fails the > 0
		' checks below, so the settings keep their previous values.
		m_uData.role_id = CInt(Ralvaria.Forms.ItemWithID.GetComboIDValue(cboRoles, -1))
		m_uData.employee_no = txtEmployeeNo.Text
		m_uData.company_id = CInt(Ralvaria.Forms.ItemWithID.GetComboIDValue(cboCompany, -1))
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

		Try
			' A thrown service error becomes False plus its message, and is logged here; later
			' steps then see bGoodData as False.
			bGoodData = g_cXPEAPIService.UpdateOrCreateDataObject(m_uData, sErr)
		Catch ex As Exception
			bGoodData = False
			sErr = ex.Message
			DatabaseLogger.AddToDatabaseLog(sErr)
		End Try

		' A new user gets the access group with the badge below, once the user has an id.
		If m_uiModeCurrent = UI_MODES.UPDATING AndAlso cboAccessGroup.SelectedIndex > -1 AndAlso bGoodData Then
			bGoodData = AddAsSingleAccessGroup(m_uData, sErr)
		End If

		Dim picData As PictureData = Nothing
		' A picture is written only when the image was changed and the user save succeeded. Its
		' failure shows its own message box here.
		If m_bImageChanged Then
			If bGoodData Then
				bGoodData = AddOrUpdatePicture(m_uData, sErr, picData)
			End If
			If Not bGoodData Then
				MsgBox("Failed to Save picture: " & sErr)
			End If
		End If

		If bGoodData Then
			' UDF values are keyed by m_uData.id, so they can only be written after the user
			' record exists.
			bGoodData = SaveUDFValues(m_uData.id, sErr)
		End If

		If m_uiModeCurrent = UI_MODES.ADDING Then
			' The badge starts with id -1 and is linked to the new user's id. AddBadge writes
			' nothing and returns True when the badge number is blank.
			Dim bData As New BadgeData
			bData.id = -1
			bData.badge_no = txtBadgeNumber.Text
			bData.badge_type_id = CInt(Ralvaria.Forms.ItemWithID.GetComboIDValue(cboBadgeType, -1))
			bData.facility_code = CStr(nudFacilityCode.Value)
			bData.user_id = m_uData.id

			' Activation is the moment of saving; expiration is a fixed date.
			Dim activationDate As New Nullable(Of DateTime)(Date.Now)
			Dim expirationDate As New Nullable(Of DateTime)(New DateTime(2030, 1, 1))

			bData.activation_date = activationDate
			bData.expiration_date = expirationDate
			bData.user_id = m_uData.id

			If bGoodData Then
				bGoodData = AddBadge(bData, sErr)
			End If

			' This runs after AddBadge, so a failed badge write also stops the group assignment.
			If cboAccessGroup.SelectedIndex > -1 AndAlso bGoodData Then
				bGoodData = AddAsSingleAccessGroup(m_uData, sErr)
			End If

			If bGoodData Then
				bGoodData = AddUserZoneDataFromCLB(sErr)
			End If
			' In adding mode a failure is logged but not shown here; the caller only gets False.
			If Not bGoodData Then
				DatabaseLogger.AddToDatabaseLog(sErr)
			Else
				If Not m_Settings Is Nothing Then
					' Printing needs the role's badge_layout_id and the saved badge id to be
					' positive. With a blank badge number AddBadge writes nothing, bData.id stays
					' -1, and no print is attempted.
					If m_Settings.AutoPrintOnEnroll AndAlso cboRoles.SelectedIndex > -1 Then
						Dim rData As RoleData = CType(cboRoles.Items(cboRoles.SelectedIndex), RoleData)
						If rData.badge_layout_id > 0 AndAlso Not bData Is Nothing AndAlso bData.id > 0 AndAlso Not bp.PrepareAndPrintBadge(rData.badge_layout_id, bData.id, m_uData.id, sErr) Then
							MsgBox("Failed to print Badge" & vbCrLf & sErr)
						End If
					End If
				End If
			End If

		Else
			' In update mode any failed badge edit or delete makes the result False, and every
			' failure message is appended to sErr, which is shown when the save failed.
			If m_lBadgeDataToEdit.Count > 0 Then
				Dim sBadgeError = ""
				For Each bEdit As BadgeData In m_lBadgeDataToEdit
					If Not UpdateBadge(bEdit, sBadgeError) Then
						bGoodData = False
						sErr = sErr & "Failed to update badge " & bEdit.badge_no & " " & sBadgeError & vbCrLf
					End If
				Next
				' The queue is cleared whether or not each edit succeeded.
				m_lBadgeDataToEdit.Clear()
			End If
			If m_liBadgesToRemove.Count > 0 Then
				For Each iBadge As Integer In m_liBadgesToRemove
					' DeleteBadge writes the service message into sErr, and the fixed text is
					' appended after it.
					If Not DeleteBadge(iBadge, sErr) Then
						bGoodData = False
						sErr = sErr & "Failed to delete badge."
					End If
				Next
				m_liBadgesToRemove.Clear()
			End If
			If Not bGoodData Then MsgBox("Failed to Save User: " & sErr)
		End If

		Return bGoodData
	End Function

	''' <summary>
	''' Returns False, leaving sErr untouched, when no user is loaded or the user answers No.
	''' </summary>
	Private Function DeleteUser(ByRef sErr As String) As Boolean
		Dim bGoodData As Boolean
		If Not m_uData Is Nothing Then
			If MsgBox("Are you sure you would like to delete this user?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				bGoodData = g_cXPEAPIService.DeleteDataObject(modXPEModelDataTypes.ApplicationDataTypes.UserData, m_uData.id, sErr)
			End If
		End If
		Return bGoodData
	End Function

	Private Function AddBadge(ByRef bData As Ralvaria.Models.BadgeData, ByRef sErr As String) As Boolean
		' A blank badge number counts as success with nothing written.
		If String.IsNullOrEmpty(bData.badge_no) Then Return True
		Try
			If Not g_cXPEAPIService.UpdateOrCreateDataObject(bData, sErr) Then Return False
		Catch ex As Exception
			sErr = ex.Message
			Return False
		End Try
		Return True
	End Function

	Private Function UpdateBadge(ByVal bData As Ralvaria.Models.BadgeData, ByRef sErr As String) As Boolean
		' Unlike AddBadge, this wrapper does not catch exceptions from the service.
		UpdateBadge = g_cXPEAPIService.UpdateOrCreateDataObject(bData, sErr)

	End Function

	Private Function DeleteBadge(ByVal iBadge As Integer, ByRef sErr As String) As Boolean
		DeleteBadge = g_cXPEAPIService.DeleteDataObject(modXPEModelDataTypes.ApplicationDataTypes.BadgeData, iBadge, sErr)

	End Function

	''' <summary>
	''' Returns Nothing when picEmp has no image. An encoded image over 1,000,000 bytes is first
	''' re-encoded through ConvertPictureToThumbnail. The thumbnail and tiny versions are then built
	''' from the possibly reduced bytes, and picture_size records the stored length.
	''' </summary>
	Private Function GetPictureDataFromPicture() As PictureData
		Dim picData As PictureData = Nothing
		If Not Me.picEmp.Image Is Nothing Then

			picData = New PictureData


			Dim bImageBytes() As Byte = modImageProcessing.ConvertImageToByteArray(CType(picEmp.Image, Bitmap))
			picData.id = -1

			If bImageBytes.Length > 1000000 Then
				bImageBytes = modImageProcessing.ConvertPictureToThumbnail(
				bImageBytes, 1024, 85, False)
			End If

			picData.picture = bImageBytes
			picData.picture_size = bImageBytes.Length

			picData.thumbnail = modImageProcessing.ConvertPictureToThumbnail(
			bImageBytes, 200, 50)
			picData.tiny = modImageProcessing.ConvertPictureToThumbnail(
			bImageBytes, 50, 80, True)
		End If
		Return picData
	End Function

	''' <summary>
	''' Makes two writes. The picture goes first so that its id can be copied into uData.picture_id,
	''' and then the user is written again. With no image it returns True, pData is Nothing, and
	''' nothing is written.
	''' </summary>
	Private Function AddOrUpdatePicture(ByVal uData As UserData, ByRef sErr As String, ByRef pData As PictureData) As Boolean
		pData = GetPictureDataFromPicture()
		If pData Is Nothing Then Return True
		Dim bGoodData As Boolean = False
		Try
			bGoodData = g_cXPEAPIService.UpdateOrCreateDataObject(pData, sErr)
		Catch ex As Exception
			sErr = ex.Message
			Return False
		End Try
		If bGoodData Then
			uData.picture_id = pData.id
			Try
				bGoodData = g_cXPEAPIService.UpdateOrCreateDataObject(uData, sErr)
			Catch ex As Exception
				sErr = ex.Message
				Return False
			End Try
		End If
		Return bGoodData
	End Function

	''' <summary>
	''' Leaves the user in the one selected group. It deletes each existing membership for any other
	''' group and then writes a new membership with id -1. No selection, or a -1 group id, returns
	''' True without any writes.
	''' </summary>
	Private Function AddAsSingleAccessGroup(ByVal uData As UserData, ByRef sErr As String) As Boolean
		If cboAccessGroup.SelectedIndex < 0 Then Return True
		Dim guData As New GroupUserData
		guData.group_id = CInt(ItemWithID.GetComboIDValue(cboAccessGroup, -1))
		If guData.group_id = -1 Then
			Return True
		End If

		' The setting is saved before the write, so it keeps the chosen group even when the write
		' fails.
		My.Settings.LastAccessGroupAdded = guData.group_id
		My.Settings.Save()

		guData.user_id = uData.id
		guData.id = -1

		Try
			' The filter is built from the user id; for user 42 it reads "user_id=42".
			Dim lGroups As List(Of BaseData) = g_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.GroupUserData, "user_id=" & uData.id, , , , sErr)
			Dim guCheck As GroupUserData
			For Each bCheck As BaseData In lGroups
				guCheck = CType(bCheck, Ralvaria.Models.GroupUserData)
				If guCheck.group_id <> guData.group_id Then
					g_cXPEAPIService.DeleteDataObject(modXPEModelDataTypes.ApplicationDataTypes.GroupUserData, guCheck.id, sErr)
				End If
			Next


			If Not g_cXPEAPIService.UpdateOrCreateDataObject(guData, sErr) Then Return False
		Catch ex As Exception
			sErr = ex.Message
			Return False
		End Try

		Return True
	End Function

	''' <summary>
	''' Writes one UserZoneData for each checked zone item, linked to m_uData.id. Returns True
	''' without writing when no zone is checked.
	''' </summary>
	Private Function AddUserZoneDataFromCLB(ByRef sErr As String) As Boolean
		Dim liCheckedIds As New List(Of ZoneData)

		If clbZones.Items.Count > 0 Then
			For i As Integer = 0 To clbZones.Items.Count - 1
				If clbZones.GetItemChecked(i) Then
					liCheckedIds.Add(CType(clbZones.Items(i), ZoneData))
				End If
			Next
		End If
		If liCheckedIds.Count < 1 Then Return True

		For Each zDat As ZoneData In liCheckedIds
			Dim uzData As New UserZoneData
			uzData.zone_id = zDat.id
			uzData.user_id = m_uData.id

			' The first failure stops the loop, and zones saved before it are kept.
			Try
				If Not g_cXPEAPIService.UpdateOrCreateDataObject(uzData, sErr) Then Return False
			Catch ex As Exception
				sErr = ex.Message
				Return False
			End Try
		Next

		Return True
	End Function

	''' <summary>
	''' The first-name check always runs. The last-name message and focus are added only if the
	''' first name passed, so focus lands on the first empty field. For example, with both names
	''' empty both labels show, but sErr holds only "First Name Empty". The badge check runs in
	''' every case and appends its own message.
	''' </summary>
	Private Function VerifyGoodData(ByRef sErr As String) As Boolean
		VerifyGoodData = True
		If String.IsNullOrEmpty(txtFirstName.Text) Then
			lblErrFirstName.Visible = True
			SetFocusToTextBox(txtFirstName)
			lblErrFirstName.Visible = True
			sErr = sErr + "First Name Empty" + vbCrLf
			VerifyGoodData = False
		End If

		If String.IsNullOrEmpty(txtLastName.Text) Then
			lblErrLastName.Visible = True
			If VerifyGoodData Then
				SetFocusToTextBox(txtLastName)
				lblErrLastName.Visible = True
				sErr = sErr + "Last Name Empty" + vbCrLf
				VerifyGoodData = False
			End If
		End If

		If Not VerifyGoodBadgeData(txtBadgeNumber.Text, sErr) Then
			VerifyGoodData = False
		End If
	End Function

	''' <summary>
	''' A blank badge number passes. Otherwise the number is matched against badges whose deleted_at
	''' is null.
	''' </summary>
	Private Function VerifyGoodBadgeData(ByVal sBadgeNo As String, ByRef sErr As String) As Boolean
		VerifyGoodBadgeData = True
		If String.IsNullOrEmpty(sBadgeNo) Then Exit Function

		' Single quotes are doubled inside the quoted literal, so O'Neil is searched as 'O''Neil'.
		Dim sQuery As String = "badge_no = '" & sBadgeNo.Replace("'", "''") & "' AND deleted_at IS NULL"
		Dim lData As List(Of BaseData) = g_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.BadgeData, sQuery, 1, -1, , sErr)

		' A Nothing result from the search is treated as "not in use".
		If lData IsNot Nothing AndAlso lData.Count > 0 Then
			' already in use!
			sErr = sErr + "Badge Number in use!"
			VerifyGoodBadgeData = False
		End If
	End Function

#Region "Camera Handling"

	Private Sub VideoSource_NewFrame(sender As Object, eventargs As AForge.Video.NewFrameEventArgs)
		' AForge reuses the frame bitmap once the handler returns, so the preview keeps a clone. The
		' handler runs on the camera's thread, so the clone is shown on the UI thread, where the
		' clone it replaces is disposed.
		Dim frame As Image = CType(eventargs.Frame.Clone(), Image)
		' A frame that arrives after the form is gone has no UI-thread call to take it, so its
		' clone is freed here.
		If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
			frame.Dispose()
			Return
		End If
		' The form's handle can go between the check above and this call.
		Try
			Me.BeginInvoke(New Action(Sub()
										  Dim oldFrame As Image = picVideoPreview.Image
										  picVideoPreview.Image = frame
										  If oldFrame IsNot Nothing Then oldFrame.Dispose()
									  End Sub))
		Catch ex As InvalidOperationException
			frame.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Copies the current preview frame into picEmp through m_picEmpRect, marks the image changed
	''' so SaveUser stores it, and flags the record dirty. Any exception ends the snap silently, and
	''' the steps after the failing line, including StopVideo, do not run.
	''' </summary>
	Private Sub SnapPicture()
		Try
			DisposePicture()
			Dim bmpPic As Bitmap = CType(picVideoPreview.Image.Clone(), Bitmap)
			If picEmp.Image IsNot Nothing Then
				picEmp.Image.Dispose()
			End If
			m_bImageChanged = True
			Me.pnlImageCapture.Hide()
			modImageProcessing.setImageIntoPicRect(bmpPic, picEmp, m_picEmpRect)
			RecordIsDirty(Nothing, Nothing)

			StopVideo()
			picVideoPreview.Image = Nothing
			picVideoPreview.Invalidate()
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' The PictureBox reference is cleared before disposal, so the control never holds a disposed
	''' image.
	''' </summary>
	Private Sub DisposePicture()
		Try
			Dim imgCurrent = picEmp.Image
			picEmp.Image = Nothing
			If Not imgCurrent Is Nothing Then
				imgCurrent.Dispose()
			End If
		Catch ex As Exception

		End Try
	End Sub

	Private Sub CaptureImageSetup()
		' Any running device is stopped before videoSource is replaced with a new device.
		StopVideo()
		If Not String.IsNullOrEmpty(My.Settings.CameraToUse) Then
			Try
				videoSource = New AForge.Video.DirectShow.VideoCaptureDevice(My.Settings.CameraToUse)
			Catch ex As Exception
				MsgBox("Failed to open Camera.  Please check to make sure the camera drivers are up to date, and the device is plugged in: " & ex.Message)
				Exit Sub
			End Try
		Else
			' No camera configured.  Display a popup with instructions and return
			MsgBox("Camera not configured.  Please configure your camera in the settings of the application.")
			Exit Sub
		End If

		RemoveHandler videoSource.NewFrame, eh
		AddHandler videoSource.NewFrame, eh

		Dim lVC As List(Of VideoCapabilities) = videoSource.VideoCapabilities.ToList
		If lVC.Count > 0 Then
			' CameraSettingsToUse is an index into the device's capability list, and -1 selects
			' the first entry. A device that reports no capabilities is never started, but the
			' capture panel is still shown.
			If My.Settings.CameraSettingsToUse > -1 Then
				videoSource.VideoResolution = lVC(My.Settings.CameraSettingsToUse)
			Else
				videoSource.VideoResolution = lVC(0)
			End If
			videoSource.Start()
		End If

		pnlImageCapture.Visible = True
		pnlImageCapture.BringToFront()
		picVideoPreview.Visible = True
		btnCapture.Text = XPressEntry.modGuard.GetLocalizedResource("frmMain_4989_Snap")
	End Sub

	Private Sub StopVideo()
		' Does nothing when no device has been opened or the device is already stopped.
		If CBool(Not videoSource Is Nothing AndAlso videoSource.IsRunning) Then
			videoSource.Stop()
		End If
	End Sub

	''' <summary>
	''' Besides stopping the camera, this also disposes and clears the employee picture currently in
	''' picEmp.
	''' </summary>
	Private Sub CancelSnap()
		StopVideo()
		DisposePicture()

		pnlImageCapture.Hide()
		picEmp.Show()
		picVideoPreview.Hide()
		btnCapture.Text = XPressEntry.modGuard.GetLocalizedResource("frmMain_4984_Capture")
	End Sub

	''' <summary>
	''' Tears down the preview and the employee picture; any exception is ignored.
	''' </summary>
	Private Sub CaptureImageDestroy()
		Try

			StopVideo()
			picVideoPreview.Image = Nothing
			picVideoPreview.Invalidate()
			DisposePicture()
			pnlImageCapture.Visible = False
		Catch ex As Exception

		End Try
	End Sub
#End Region

#Region "Date Picker"
	Private Sub dgvBadges_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvBadges.DataError
		' Do nothing.  Only seeing this when maybe a date is a string value and can not be converted to a date time
	End Sub

	''' <summary>
	''' Reads the location late-bound from sender and places the calendar there. It keeps sender in
	''' m_sender so that DateSelected can write the chosen date into it.
	''' </summary>
	Public Sub ShowUDFDateTimePicker(sender As Object, e As EventArgs)
		monthCalUserUDF.Location = sender.location
		m_sender = sender
		monthCalUserUDF.Show()
	End Sub

	Private Sub monthCalUserUDF_DateSelected(sender As Object, e As DateRangeEventArgs) Handles monthCalUserUDF.DateSelected
		monthCalUserUDF.Hide()
		If Not m_sender Is Nothing Then
			' The date is written as a zero-padded year-month-day string into the sender control's
			' Text.
			m_sender.Text = Format(monthCalUserUDF.SelectionStart, "yyyy-MM-dd")
		End If
	End Sub

	''' <summary>
	''' The calendar closes when the pointer leaves it or on any key release.
	''' </summary>
	Private Sub monthCalUserUDF_MouseLeave(sender As Object, e As EventArgs) Handles monthCalUserUDF.MouseLeave, monthCalUserUDF.KeyUp
		monthCalUserUDF.Hide()
	End Sub

#End Region


	''' <summary>
	''' Controls with no tag or a string tag are templates and are skipped. A UDF with empty
	''' role_ids shows for every role. Otherwise role_ids is a comma list: with "2,5", role 5 shows
	''' the control and role 3 hides it. Layout is suspended so that the visibility changes cause a
	''' single relayout.
	''' </summary>
	Public Sub ShowOrHideUDFControlsByRole(ByVal iRoleID As Integer)


		flpCustomFields.SuspendLayout()
		For i As Integer = flpCustomFields.Controls.Count - 1 To 0 Step -1
			Dim ctl As Control = flpCustomFields.Controls(i)
			If ctl.Tag Is Nothing OrElse TypeOf (ctl.Tag) Is String Then Continue For


			' Check to see if the roles association contains this role ID and display/hide it as necessary
			Dim udReloaded As UDFData = CType(ctl.Tag, Ralvaria.Models.UDFData)
			If String.IsNullOrEmpty(udReloaded.role_ids) Then
				ctl.Visible = True
			Else
				Dim sRoles As String = udReloaded.role_ids
				If Not String.IsNullOrEmpty(sRoles) Then

					Dim sRoleArray As String() = sRoles.Split(","c)

					Dim bFound As Boolean = False
					For Each s As String In sRoleArray
						If CInt(s) = iRoleID Then
							bFound = True
							ctl.Visible = True
							Exit For
						End If
					Next
					If Not bFound Then
						ctl.Visible = False
					End If
				End If
			End If
		Next
		flpCustomFields.ResumeLayout()
	End Sub
	Public Sub AddUDFControlsToFlowLayoutPanel()
		' Walks backwards because RemoveAt shifts the controls that come after it. Every control
		' except the "clone" and "skip" templates is removed, and then one control is recreated
		' for each entry in m_UDFs.
		For i As Integer = flpCustomFields.Controls.Count - 1 To 0 Step -1
			Dim ctl As Control = flpCustomFields.Controls(i)
			If ctl.Tag IsNot Nothing AndAlso TypeOf (ctl.Tag) Is String AndAlso (ctl.Tag = "clone" Or ctl.Tag = "skip") Then
				' Skip first control added for cloning in code
			Else
				flpCustomFields.Controls.RemoveAt(i)
			End If
		Next

		If Not m_UDFs Is Nothing Then
			For Each uDat As UDFData In m_UDFs
				CreateAndAddUDFControl(uDat, -1)
			Next
		End If
	End Sub

	''' <summary>
	''' Finds the control whose tagged UDF has the same id. An empty name hides it. A changed
	''' udf_type removes it and recreates it at the same index. A changed name retitles the
	''' checkbox, which is the first child, or the first label. The tag is then replaced so that
	''' later checks see the new definition.
	''' </summary>
	Private Sub UpdateUDFControl(ByVal UDFwt As UDFData)
		Dim iRemove As Integer = -1
		For j As Integer = 0 To flpCustomFields.Controls.Count - 1
			Dim ctl As Control = flpCustomFields.Controls(j)

			If TypeOf (ctl.Tag) Is String Then
			Else
				Dim udFromControl As UDFData = CType(ctl.Tag, Ralvaria.Models.UDFData)
				If udFromControl.id = UDFwt.id Then
					If Not String.IsNullOrEmpty(UDFwt.name) Then
						ctl.Visible = True
					Else
						ctl.Visible = False
					End If

					If udFromControl.udf_type <> UDFwt.udf_type Then
						iRemove = j
						flpCustomFields.Controls.RemoveAt(j)
					Else

						If udFromControl.name = UDFwt.name Then
							'all ok. 
						Else
							If UDFwt.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then

								Dim cbT As CheckBox = CType(ctl.Controls(0), CheckBox)
								cbT.Text = UDFwt.name
							ElseIf UDFwt.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
								' Loop and find the label
								For Each c As Control In ctl.Controls
									If TypeOf (c) Is Label Then
										Dim lbl As Label = CType(c, Label)
										lbl.Text = UDFwt.name
										Exit For
									End If
								Next
							End If
						End If
					End If
					ctl.Tag = UDFwt
					Exit For
				End If
			End If

		Next
		If iRemove > -1 Then
			CreateAndAddUDFControl(UDFwt, iRemove)
		End If

	End Sub

End Class
