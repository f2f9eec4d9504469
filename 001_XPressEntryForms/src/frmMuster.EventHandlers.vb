' Handles the muster window's user events: the missing and scanned lists (each shown either as a
' grid or as a list view), their detail-flash countdowns, the settings panels, the site and
' muster-point combos, the context menus and drag-and-drop mustering. The right-click menu stores
' the chosen user in m_bdSelectedUser, and the menu-item handlers act on that user afterwards. A
' drag starts on the missing list and records its source control in m_DragDropSource; the drop
' handler reads that field to decide whether to muster. The two combo handlers share
' m_bLoadingSite so that setting the muster point from code does not save it as a user choice.
Imports System.ComponentModel
Imports Humanizer
Imports Ralvaria.Models
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports Ralvaria.Forms
Imports XPressBadge.Controls

Partial Public Class frmMuster
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Double-click pauses or resumes the scanned-details countdown, with grey meaning paused and
    ''' coral meaning running. Resuming sets the flash time to now, so the countdown restarts from
    ''' the full 10 seconds.
    ''' </summary>
    Private Sub lblScannedDetailsCounter_DoubleClick(sender As Object, e As EventArgs) Handles lblScannedDetailsCounter.DoubleClick
        ' toggle the flash on and off
        If tmrDetailsCountDownScanned.Enabled Then
            tmrDetailsCountDownScanned.Enabled = False
            lblScannedDetailsCounter.ForeColor = Color.DarkGray
        Else
            m_dtScannedDetailsFlash = Now
            tmrDetailsCountDownScanned.Enabled = True
            lblScannedDetailsCounter.ForeColor = Color.Coral
        End If
    End Sub

    Private Sub lblMissingDetailsCounter_Click(sender As Object, e As EventArgs) Handles lblMissingDetailsCounter.Click
        ' A single click restarts the 10-second countdown. Calling the tick handler directly
        ' updates the label at once instead of waiting for the first timer interval.
        m_dtMissingDetailsFlash = Now
        tmrDetailsCountDownMissing_Tick(Nothing, Nothing)
        tmrDetailsCountDownMissing.Enabled = True
        lblMissingDetailsCounter.ForeColor = Color.Coral
    End Sub

    ''' <summary>
    ''' Works the same way as the scanned counter's double-click: it pauses or resumes the
    ''' missing-details countdown and restarts it from now.
    ''' </summary>
    Private Sub lblMissingDetailsCounter_DoubleClick(sender As Object, e As EventArgs) Handles lblMissingDetailsCounter.DoubleClick
        If tmrDetailsCountDownMissing.Enabled Then
            tmrDetailsCountDownMissing.Enabled = False
            lblMissingDetailsCounter.ForeColor = Color.DarkGray
        Else
            m_dtMissingDetailsFlash = Now
            tmrDetailsCountDownMissing.Enabled = True
            lblMissingDetailsCounter.ForeColor = Color.Coral
        End If
    End Sub

    Private Sub dgvMusterMissing_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMusterMissing.CellDoubleClick
        Try
            If e.RowIndex < 0 Then Return
            ' Reads the row Tag's id through late binding, so this works with whatever object the
            ' missing grid stored in the row.
            Dim iZoneID As Integer = dgvMusterMissing.Rows(e.RowIndex).Tag.id
            FlashUserDetails(MUSTER_INFO_TYPE.MISSING_USERS, iZoneID, Nothing, Nothing)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(modGeneral.GetExceptionText(ex, 25))
        End Try
    End Sub

    Private Sub dgvMusterScanned_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMusterScanned.CellDoubleClick
        ' we know the row, now get the user id
        Try
            ' The scanned grid's rows carry MusterActivityData, so the user_id from the activity
            ' is what gets flashed.
            Dim iZoneID As Integer = CType(dgvMusterScanned.Rows(e.RowIndex).Tag, MusterActivityData).user_id
            FlashUserDetails(MUSTER_INFO_TYPE.SCANNED_USERS, iZoneID, Nothing, Nothing)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(modGeneral.GetExceptionText(ex, 25))
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the filtered-settings panel. Closing it saves through SaveAndCloseMusterSettings.
    ''' Opening it refreshes the site and zone lists and loads the stored max-records and
    ''' show-images values into the panel's controls, and the header panel is hidden while the
    ''' settings are open.
    ''' </summary>
    Private Sub btnMusterFilteredSettings_Click(sender As Object, e As EventArgs) Handles btnMusterFilteredSettings.Click
        If grbMusterFilteredSettings.Visible Then
            SaveAndCloseMusterSettings(True)
        Else
            FillMusterSitesAndZones()
            txtMusterFilteredMaxRecords.Text = m_MySettings("_muster_filter_activity_max_records").ToString
            chkMusterShowImagesFilteredAct.Checked = m_MySettings("_display_muster_filtered_activity_images")

            grbMusterFilteredSettings.BringToFront()
            cpnlMusterActivityHeader.Visible = False
            grbMusterFilteredSettings.Visible = True
        End If
    End Sub

    Private Sub tmrDetailsCountDownMissing_Tick(sender As Object, e As EventArgs) Handles tmrDetailsCountDownMissing.Tick
        ' Counts down from the flash time. The Double result is converted implicitly to Integer,
        ' which rounds: after 3.4 seconds, 10 - 3.4 = 6.6 shows as 7. At 0 or below the details
        ' panel hides and the timer stops.
        Dim iSeconds As Integer = 10 - (Now - m_dtMissingDetailsFlash).TotalSeconds
        'set label
        lblMissingDetailsCounter.Text = GetLocalizedResource("frmMain_1815_Return_in_") & CStr(iSeconds) & GetLocalizedResource("frmMain_1815_1_seconds")

        If iSeconds <= 0 Then
            cpUserDetailsMissing.Hide()
            tmrDetailsCountDownMissing.Enabled = False

        End If
    End Sub

    Private Sub tmrDetailsCountDownScanned_Tick(sender As Object, e As EventArgs) Handles tmrDetailsCountDownScanned.Tick
        ' Uses the same 10-second countdown as the missing panel, measured from
        ' m_dtScannedDetailsFlash.
        Dim iSeconds As Integer = 10 - (Now - m_dtScannedDetailsFlash).TotalSeconds
        'set label
        lblScannedDetailsCounter.Text = GetLocalizedResource("frmMain_1815_Return_in_") & CStr(iSeconds) & GetLocalizedResource("frmMain_1815_1_seconds")

        If iSeconds <= 0 Then
            cpUserDetailsScanned.Hide()
            tmrDetailsCountDownScanned.Enabled = False
        End If
    End Sub

    Private Sub btnFinalizeMuster_Click(sender As Object, e As EventArgs) Handles btnFinalizeMuster.Click

        ' The view may be either the list view or the grid, so the check for entries looks at both
        ' of them.
        If lsvMusterScanned.Items.Count = 0 And dgvMusterScanned.RowCount = 0 Then
            MsgBox(GetLocalizedResource("frmMain_10595_This_Evacuation_Has_No_Entries_to_Save"))
            Return
        End If

        ' ok we have users, we get the muster list
        Dim lstMusters As List(Of MusterData) = Nothing
        Dim strErr As String = ""
        Try
            ' If the service call throws, lstMusters stays Nothing and the dialog is still shown.
            lstMusters = CType(m_cXPEService, XPressEntry.IXPressEntryMusterAPI).GetMusters(strErr)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(modGeneral.GetExceptionText(ex, 25))
        End Try

        'bring up the settings dialog and say "ok, go muster those users."
        Dim dfm As New dlgFinishMuster
        Dim mApplyMuster As MusterData = Nothing
        ' The suggested name is the current time as a 12-digit year-month-day-hour-minute stamp
        ' plus a fixed suffix. The header labels' missing and scanned counts are passed along as
        ' the summary text. mApplyMuster is passed in the fourth argument.
        If dfm.ShowFinishMusterDialog(lstMusters, Format(Now, "yyyyMMddHHmm") & " - Evacuation Event", lblMusterHeaderUsersMissing.Text & vbNewLine & lblMusterHeaderUsersScanned.Text, mApplyMuster) = DialogResult.OK Then
            ' OK, muster hte dialog
            Dim strName As String = dfm.txtMusterName.Text
            Dim strDescription As String = dfm.txtMusterDescription.Text


            Dim bAppendToMuster As Boolean = dfm.chkAppendItemsToExistingMuster.Checked

            ' When the user is not appending to an existing muster, -1 is passed as the muster id.
            Dim iMusterID As Integer = -1
            If bAppendToMuster Then
                iMusterID = dfm.cboExistingMusters.SelectedItem.ID
            End If

            ' After the muster is finished, the mass-notification cancel button is disabled and
            ' the settings panel is closed.
            FinishMuster(m_MySettings("MusterSiteID"), strName, strDescription, bAppendToMuster, iMusterID)
            btnCancelMassNotification.Enabled = False

            SaveAndCloseMusterSettings(True)
        End If

    End Sub

    Private Sub btnResetMusterEvent_Click(sender As Object, e As EventArgs) Handles btnResetMusterEvent.Click
        Dim strMessageText As String
        strMessageText = GetLocalizedResource("frmMain_10635_This_will_put_all_people_in_the_current_filtered_list_back_into_the_location_they_were_before_the_muster__You_will_lose_all_current_mustering_data_Are_you_sure")

        Dim dr As MsgBoxResult = MsgBox(strMessageText, MsgBoxStyle.YesNo, GetLocalizedResource("frmMain_6013_1_Please_Confirm"))

        ' Any answer other than No goes ahead with the reset.
        If dr <> MsgBoxResult.No Then
            ResetMuster()
            SaveAndCloseMusterSettings(True)
        End If
    End Sub

    Private Sub btnCancelMusterEvent_Click(sender As Object, e As EventArgs) Handles btnCancelMusterEvent.Click
        Dim strMessageText As String
        strMessageText = GetLocalizedResource("frmMain_10652_This_will_cancel_the_entire_muster_and_leave_all_mustered_people_at_the_muster_location__You_will_lose_all_current_mustering_data_Are_you_sure")

        Dim dr As MsgBoxResult = MsgBox(strMessageText, MsgBoxStyle.YesNo, GetLocalizedResource("frmMain_6013_1_Please_Confirm"))

        ' Any answer other than No cancels the muster, following the same pattern as the reset.
        If dr <> MsgBoxResult.No Then
            CancelMuster()
            SaveAndCloseMusterSettings(True)
        End If

    End Sub

    ''' <summary>
    ''' Builds one row with columns name, badge, image, time and reader, then appends it or inserts
    ''' it at the top. The optional flag lets new activity appear first. It returns False only when
    ''' building the row fails, after showing a message box.
    ''' </summary>
    Private Function AddSingleRecordToMusterActivityGrid(ByRef dgv As DataGridView, ac As MusterActivityData, Optional bInsertAtIndex0 As Boolean = False) As Boolean

        ' dont add the activity if it is for teh wrong muster site
        If m_MySettings("MusterSiteID") > 0 Then
            If ac.muster_site_id <> m_MySettings("MusterSiteID") Then
                Return True
            End If
        End If

        Try

            Dim dgvr As New DataGridViewRow
            dgvr.CreateCells(dgv)

            ' Without a loaded user object, the name and badge come from the activity itself. An
            ' activity whose user_id is 0 or less gets a placeholder name.
            If ac.user Is Nothing Then
                If ac.user_id > 0 Then
                    dgvr.Cells(0).Value = ac.user_name
                Else
                    dgvr.Cells(0).Value = "Unkown User"
                End If
                dgvr.Cells(1).Value = ac.badge_no
            Else
                dgvr.Cells(0).Value = ac.user_name
                dgvr.Cells(1).Value = ac.user.badge_no
            End If

            ' The user's picture comes from the shared image list, keyed by user id. If there is
            ' none, the blank-face resource is used.
            If cSharedClientHelpers.GetImageList.Images.ContainsKey(ac.user_id) = True Then
                Dim cit As Image = cSharedClientHelpers.GetImageList.Images(ac.user_id.ToString)
                dgvr.Cells(2).Value = cit
            Else
                dgvr.Cells(2).Value = My.Resources.blank_face
            End If

            ' Converts the timestamp to local time and shows it in 12-hour form with seconds and
            ' AM/PM.
            dgvr.Cells(3).Value = Format(ac.timestamp.ToLocalTime, "MM/dd hh:mm:ss tt")
            dgvr.Cells(4).Value = ac.reader_name

            If bInsertAtIndex0 Then
                dgv.Rows.Insert(0, dgvr)
            Else
                dgv.Rows.Add(dgvr)
            End If

            dgvr = Nothing

            Return True
        Catch ex As Exception
            MsgBox("Failed to retrieve activity history from database: " & ex.Message)
            Return False
        End Try

    End Function

    Private Sub btnMusterFilteredSettingsClose_Click(sender As Object, e As EventArgs) Handles btnMusterFilteredSettingsClose.Click
        SaveAndCloseMusterSettings(True)
    End Sub

    ''' <summary>
    ''' Toggles the recent-activity settings panel. Closing it through this button does not save,
    ''' while Save and Refresh call the same method with True.
    ''' </summary>
    Private Sub btnRecentMusterSettings_Click(sender As Object, e As EventArgs) Handles btnRecentMusterSettings.Click
        If grbRecentMusterSettings.Visible Then
            SaveAndCloseMusterActivitySettings(False)
        Else
            grbRecentMusterSettings.Visible = True
            grbRecentMusterSettings.BringToFront()
        End If
    End Sub

    Private Sub btnMusterActivityRefresh_Click(sender As Object, e As EventArgs) Handles btnMusterActivityRefresh.Click
        SaveAndCloseMusterActivitySettings(True)
    End Sub

    Private Sub btnRecentMusterSettingsSave_Click(sender As Object, e As EventArgs) Handles btnRecentMusterSettingsSave.Click
        SaveAndCloseMusterActivitySettings(True)
    End Sub

    Private Sub btnRecentMusterSettingsCancel_Click(sender As Object, e As EventArgs) Handles btnRecentMusterSettingsCancel.Click
        SaveAndCloseMusterActivitySettings(False)
    End Sub

    Private Sub cboManualMusterPoint_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboManualMusterPoint.SelectedIndexChanged
        ' Ignores changes made while the form or a site is loading. This stops the site handler
        ' from overwriting the saved zone when it sets this combo from code.
        If m_bLoadingForm Or m_bLoadingSite Then Return
        If cboManualMusterPoint.SelectedItem Is Nothing Then Return

        Dim MusterZoneID As Integer = -1
        ' If the item's ID does not parse, TryParse writes 0, not the initial -1, before the value
        ' is saved.
        Integer.TryParse(cboManualMusterPoint.SelectedItem.ID, MusterZoneID)
        m_MySettings("MusterZoneID") = MusterZoneID
        m_MySettings.Save()
    End Sub


    ''' <summary>
    ''' Switching site stores its id, relabels the header and refills the site and zone lists. It
    ''' then points the muster-point combo at the site's first mapped zone, or at -1 when the site
    ''' has no mapped zones.
    ''' </summary>
    Private Sub cboMusteringGroups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMusteringGroups.SelectedIndexChanged
        If m_bLoadingForm Then Return
        If cboMusteringGroups.SelectedItem Is Nothing Then Return

        If cboMusteringGroups.SelectedItem Is Nothing Then
            lblMusterHeader.Text = GetLocalizedResource("frmMain_16614_Mustering_Site__") & GetLocalizedResource("frmMain_16610_Muster_Users")
            m_MySettings("MusterSiteID") = -1
        Else
            m_MySettings("MusterSiteID") = CInt(cboMusteringGroups.SelectedItem.id)
            lblMusterHeader.Text = GetLocalizedResource("frmMain_16614_Mustering_Site__") & cboMusteringGroups.SelectedItem.Name
        End If

        FillMusterSitesAndZones()

        ' The selected item's data is kept in m_msOurMusterSite for use elsewhere in the form.
        Dim mus As MusterSiteData = CType(cboMusteringGroups.SelectedItem, ItemWithIDAndBaseData).data
        m_msOurMusterSite = mus

        ' set the combo for the zone (eg muster point)
        m_bLoadingSite = True

        ' Without site data, the combo is enabled and restored to the saved MusterZoneID. With
        ' site data, the combo is set to the site's zone, and its Enabled state is left as it was.
        If mus Is Nothing Then
            cboManualMusterPoint.Enabled = True
            Ralvaria.Forms.ItemWithID.SetComboEntry(cboManualMusterPoint, m_MySettings("MusterZoneID"), False)
        Else
            Dim iZoneID As Integer = -1
            If m_msOurMusterSite.lMusterSitesMusterToZones IsNot Nothing AndAlso m_msOurMusterSite.lMusterSitesMusterToZones.Count > 0 Then
                iZoneID = m_msOurMusterSite.lMusterSitesMusterToZones(0).zone_id
            End If
            Ralvaria.Forms.ItemWithID.SetComboEntry(cboManualMusterPoint, iZoneID, False)
        End If

        m_bLoadingSite = False

    End Sub

    ''' <summary>
    ''' Finds which row was right-clicked. The menu's location is in screen coordinates, and it is
    ''' converted into each list's client coordinates; the missing list is tested first, then the
    ''' scanned list. It stores the row's user for the menu-item handlers. The Muster item appears
    ''' only for missing rows (UserData), and the Edit item only when EditSelectedUser has a
    ''' handler. For example, a scanned row with no edit handler cancels the menu.
    ''' </summary>
    Private Sub cmsMusterRecord_Opening(sender As Object, e As CancelEventArgs) Handles cmsMusterRecord.Opening

        m_bdSelectedUser = Nothing



        Dim ctrlOwner As Control = CType(sender, Control)
        Dim strName As String = ""
        Dim bEditMenuHere As Boolean = False
        Dim bIsUserData As Boolean = False


        ' The grid view and the list view are alternate displays, and the grid's visibility
        ' decides which pair is hit-tested.
        If dgvMusterMissing.Visible = True Then

            ' Convert the location to a DataGridView client coordinate.
            Dim localtoMissingGrid As Point = dgvMusterMissing.PointToClient(ctrlOwner.Location)

            ' retrieve which row was clicked on
            Dim hti As DataGridView.HitTestInfo = dgvMusterMissing.HitTest(localtoMissingGrid.X, localtoMissingGrid.Y)

            ' what if they didn't actually hit the row right-clicked on?

            If hti.Type = DataGridViewHitTestType.None Then

                ' they may have been clicking on the scanned grid
                Dim localtoScannedGrid As Point = dgvMusterScanned.PointToClient(ctrlOwner.Location)
                hti = dgvMusterScanned.HitTest(localtoScannedGrid.X, localtoScannedGrid.Y)

                If hti.Type = DataGridViewHitTestType.None Then
                    e.Cancel = True
                    Return
                End If

                ' rowindex = -1 means they clicked on the column header.  Bail.
                If hti.RowIndex < 0 Then
                    e.Cancel = True
                    Return
                End If

                ' Scanned rows hold MusterActivityData, so the selected user is the activity's
                ' user object and may be Nothing.
                Dim ma As MusterActivityData = dgvMusterScanned.Rows(hti.RowIndex).Tag
                m_bdSelectedUser = ma.user
                strName = ma.user_name
                bIsUserData = False
            Else
                ' A header of the missing grid is no row either.
                If hti.RowIndex < 0 Then
                    e.Cancel = True
                    Return
                End If
                Dim ud As UserData = dgvMusterMissing.Rows(hti.RowIndex).Tag
                m_bdSelectedUser = ud
                strName = ud.full_name
                bIsUserData = True
            End If


        Else

            ' retrieve which row was clicked on
            Dim hti As ListViewHitTestInfo = lsvMusterMissing.HitTest(lsvMusterMissing.PointToClient(ctrlOwner.Location))

            ' what if they didn't actually hit the row right-clicked on?

            If hti.Location = ListViewHitTestLocations.None Then

                ' In the list view, a hit outside both lists cancels the menu. There is no header
                ' case here because ListView hit tests return items only.
                hti = lsvMusterScanned.HitTest(lsvMusterScanned.PointToClient(ctrlOwner.Location))
                If hti.Location = ListViewHitTestLocations.None Then
                    e.Cancel = True
                    Return
                End If

                Dim ma As MusterActivityData = hti.Item.Tag
                m_bdSelectedUser = ma.user
                strName = ma.user_name
                bIsUserData = False
            Else
                Dim ud As UserData = hti.Item.Tag
                m_bdSelectedUser = ud
                strName = ud.full_name
                bIsUserData = True
            End If

        End If

        If EditSelectedUser Is Nothing Then
            bEditMenuHere = False
        Else
            EditUserToolStripMenuItem.Text = "Edit: " & strName
            bEditMenuHere = True
        End If


        MusterUserToolStripMenuItem.Text = "Muster: " & strName
        MusterUserToolStripMenuItem.Tag = strName


        ' The menu is suppressed when neither of its items would be shown.
        If bIsUserData = False AndAlso bEditMenuHere = False Then
            e.Cancel = True
            Return
        End If

        MusterUserToolStripMenuItem.Visible = bIsUserData
        EditUserToolStripMenuItem.Visible = bEditMenuHere

    End Sub

    Private Sub EditUserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditUserToolStripMenuItem.Click
        ' Acts on the user stored when the menu opened, not on the current selection.
        If Not EditSelectedUser Is Nothing Then EditSelectedUser.Invoke(m_bdSelectedUser)
    End Sub

    Private Sub btnEditDetails_Click(sender As Object, e As EventArgs) Handles btnEditDetailsMissing.Click, btnEditDetailsScanned.Click
        ' The flash panel keeps the shown user's id in its hidden text box.
        Dim sUserID As String = If(sender Is btnEditDetailsMissing, txtEditMissingUserID.Text, txtEditScannedUserID.Text)
        ' Val gives 0 for empty or non-numeric text, so nothing happens then. For "42", user 42 is
        ' loaded from the service and handed to the edit handler.
        If EditSelectedUser IsNot Nothing AndAlso Val(sUserID) > 0 Then EditSelectedUser.Invoke(cSharedClientHelpers.GetUserDataForMissingList(m_cXPEService, CInt(Val(sUserID))))
    End Sub

    Private Sub MusterUserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MusterUserToolStripMenuItem.Click
        MusterUser(m_bdSelectedUser)
    End Sub

    ''' <summary>
    ''' Polls the queue and calls ProcessUlzQueue only when it has entries.
    ''' </summary>
    Private Sub tmrProcessQueue_Tick(sender As Object, e As EventArgs) Handles tmrProcessQueue.Tick
        If m_ulzQueue.Count > 0 Then
            ProcessUlzQueue()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the menu on every opening so that it lists the mustering sites currently in the
    ''' combo. Each item carries its site ID in Tag and routes its click to cmsMusterHeaderClick.
    ''' </summary>
    Private Sub cmsMusterHeader_Opening(sender As Object, e As CancelEventArgs) Handles cmsMusterHeader.Opening
        cmsMusterHeader.SuspendLayout()
        cmsMusterHeader.Items.Clear()
        For Each ipwi As ItemWithID In cboMusteringGroups.Items
            Dim tsmi As New ToolStripMenuItem
            tsmi.Text = GetLocalizedResource("frmMain_16770_Switch_to__") & ipwi.Name
            tsmi.Tag = ipwi.ID
            AddHandler tsmi.Click, AddressOf cmsMusterHeaderClick
            cmsMusterHeader.Items.Add(tsmi)
        Next
        cmsMusterHeader.ResumeLayout()

    End Sub

    Private Sub cmsMusterHeaderClick(sender As Object, e As EventArgs) Handles cmsMusterHeader.Click
        If m_bLoadingForm Then Return

        ' locate which mustering site they clicked to switch to.
        For i As Integer = 0 To cboMusteringGroups.Items.Count - 1
            ' Compares the clicked item's Tag (the site ID) with each combo entry through late
            ' binding. Selecting the match raises the combo's SelectedIndexChanged, which performs
            ' the site switch.
            If CType(cboMusteringGroups.Items(i), ItemWithID).ID = sender.tag Then
                cboMusteringGroups.SelectedIndex = i
                Exit For
            End If
        Next i

        SaveAndCloseMusterSettings(True)
    End Sub

    Private Sub frmMuster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub dgvMusterMissing_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles dgvMusterMissing.SortCompare
        ' The two time columns compare the underlying DateTime values instead of the formatted
        ' cell text. Setting Handled makes the grid use SortResult; other columns keep the default
        ' comparison.
        If e.Column Is clmMissingLastScannedTime OrElse e.Column Is clmMissingTimestamp Then
            ' handle these manually.

            Dim obj1 As BaseData = dgvMusterMissing.Rows(e.RowIndex1).Tag
            Dim obj2 As BaseData = dgvMusterMissing.Rows(e.RowIndex2).Tag

            If TypeOf obj1 Is UserData Then
                ' A missing timestamp sorts as the oldest.
                If e.Column Is clmMissingTimestamp Then
                    e.SortResult = DateTime.Compare(CType(obj1, UserData).current_zone_timestamp.GetValueOrDefault, CType(obj2, UserData).current_zone_timestamp.GetValueOrDefault)
                Else
                    e.SortResult = DateTime.Compare(CType(obj1, UserData).last_seen_timestamp.GetValueOrDefault, CType(obj2, UserData).last_seen_timestamp.GetValueOrDefault)
                End If

            Else
                ' Rows that do not hold UserData are compared as ActivityData by their timestamp.
                e.SortResult = DateTime.Compare(CType(obj1, ActivityData).timestamp, CType(obj2, ActivityData).timestamp)
            End If

            e.Handled = True

        End If

    End Sub

    Private Sub btnStartMuster_Click(sender As Object, e As EventArgs) Handles btnStartMuster.Click
        StartMuster()
    End Sub


    ''' <summary>
    ''' Opens the site-switch menu where the mouse was last released on the label. Without a
    ''' recorded release, it opens at the label's top-left corner.
    ''' </summary>
    Private Sub lblMusterHeader_DoubleClick(sender As Object, e As EventArgs) Handles lblMusterHeader.DoubleClick
        Dim pntClickPoint As New Point
        If Not m_eMusterHeaderLastMouseUp Is Nothing Then
            pntClickPoint = New Point(m_eMusterHeaderLastMouseUp.X, m_eMusterHeaderLastMouseUp.Y)
        Else
            pntClickPoint = New Point(0, 0)
        End If

        cmsMusterHeader.Show(lblMusterHeader, pntClickPoint)
    End Sub

    Private Sub lblMusterHeader_MouseUp(sender As Object, e As MouseEventArgs) Handles lblMusterHeader.MouseUp
        ' Keeps the latest mouse-up arguments so the double-click handler knows where to place the
        ' menu.
        m_eMusterHeaderLastMouseUp = e
    End Sub

    Private Sub dgvMusterMissing_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvMusterMissing.MouseDown
        ' Get the index of the item the mouse is below.

        Dim rowIndex As Integer = dgvMusterMissing.HitTest(e.X, e.Y).RowIndex

        Try
            ' Only the left button drags: a drag started by the right button would swallow the
            ' click that opens the record menu.
            If rowIndex <> -1 AndAlso e.Button = MouseButtons.Left Then
                ' Builds the drag cursor image from the row's user before the drag starts. The
                ' source control is recorded so the drop handler can check where the drag came
                ' from.
                MakeGraphicalCursorForUD(dgvMusterMissing.Rows(rowIndex).Tag)
                m_DragDropSource = sender
                dgvMusterMissing.Rows(rowIndex).Selected = True
                dgvMusterMissing.Update()

                Dim dgvr As DataGridViewRow = dgvMusterMissing.Rows(rowIndex)
                ' DoDragDrop does not return until the drop or cancel is over, so the drop handler
                ' runs during this call.
                sender.DoDragDrop(New DataObject("UserData", dgvr.Tag), DragDropEffects.Move)
            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(modGeneral.GetExceptionText(ex, 25))
        End Try

    End Sub


    ''' <summary>
    ''' Drags the first selected item and carries its UserData under the same "UserData" format as
    ''' the grid drag.
    ''' </summary>
    Private Sub lsvMusterMissing_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles lsvMusterMissing.ItemDrag
        MakeGraphicalCursor(lsvMusterMissing.SelectedItems(0))
        m_DragDropSource = sender
        sender.DoDragDrop(New DataObject("UserData", lsvMusterMissing.SelectedItems(0).Tag), DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Shows the custom drag cursor when one was built, choosing copy, move or no-drop from the
    ''' effect flags, with copy checked first. Without a custom cursor, the default cursors are
    ''' used.
    ''' </summary>
    Private Sub MusterDrag_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles dgvMusterScanned.GiveFeedback, dgvMusterMissing.GiveFeedback, lsvMusterScanned.GiveFeedback, lsvMusterMissing.GiveFeedback

        If gcurDragDrop Is Nothing Then
            Cursor.Current = Cursors.Default
            e.UseDefaultCursors = True
        Else
            e.UseDefaultCursors = False
            If ((e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy) Then
                gcurDragDrop.gEffect = gCursorLib.gCursor.eEffect.CopyCursor
            ElseIf ((e.Effect And DragDropEffects.Move) = DragDropEffects.Move) Then
                gcurDragDrop.gEffect = gCursorLib.gCursor.eEffect.MoveCursor
            Else
                gcurDragDrop.gEffect = gCursorLib.gCursor.eEffect.NoDropCursor
            End If
            Cursor.Current = gcurDragDrop.gCursor
        End If

    End Sub

    Private Sub Muster_DragEnter(sender As Object, e As DragEventArgs) Handles dgvMusterScanned.DragEnter, dgvMusterMissing.DragEnter, lsvMusterScanned.DragEnter, lsvMusterMissing.DragEnter
        ' Only data in the "UserData" format offered by the two drag sources is accepted as a
        ' move.
        If e.Data.GetDataPresent("UserData") Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    Private Sub MusterScanned_DragDrop(sender As Object, e As DragEventArgs) Handles dgvMusterScanned.DragDrop, dgvMusterMissing.DragDrop, lsvMusterScanned.DragDrop, lsvMusterMissing.DragDrop
        Dim ctrlTarget As Control = CType(sender, Control)

        ' Mustering happens only when dragging from missing to scanned within the same kind of
        ' view, matched by control names. A drop anywhere else does nothing and leaves
        ' m_DragDropSource and gcurDragDrop as they were.
        If (m_DragDropSource.Name = "lsvMusterMissing" And ctrlTarget.Name = "lsvMusterScanned") _
                Or (m_DragDropSource.Name = "dgvMusterMissing" And ctrlTarget.Name = "dgvMusterScanned") Then

            m_DragDropSource = Nothing
            gcurDragDrop = Nothing

            Dim ud As UserData = e.Data.GetData("UserData")
            MusterUser(ud)
        End If
    End Sub


    ''' <summary>
    ''' Sends one activity's fields to the service's single-user muster call. Because bResult stays
    ''' False after an exception, a failed call logs both the exception text and the service's error
    ''' string.
    ''' </summary>
    Private Function MusterUserFromMusterActivity(ma As MusterActivityData) As Boolean
        Dim bResult As Boolean = False
        Dim strError As String = ""

        Try
            bResult = CType(m_cXPEService, XPressEntry.IXPressEntryMusterAPI).MusterUser( _
                      ma.muster_site_id, ma.zone_start_id, ma.zone_end_id, ma.timestamp, ma.user_id, _
                      ma.user_name, ma.badge_id, ma.badge_no, ma.reader_id, strError)

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Failed to Muster User: " & modGeneral.GetExceptionText(ex, 25))
        End Try

        If bResult = False Then
            DatabaseLogger.AddToDatabaseLog("Failed to Muster User: " & strError)
        End If

        Return bResult

    End Function

    ''' <summary>
    ''' Sends the whole batch in one service call. Only exceptions are logged: the service's own
    ''' error text is used when it was set, otherwise the exception text. A False result returned
    ''' without an exception is passed back without a log entry.
    ''' </summary>
    Private Function MusterUsersFromBackgroundThread(lma As List(Of MusterActivityData)) As Boolean
        Dim strError As String = ""
        Dim bResult As Boolean = False

        Try
            bResult = CType(m_cXPEService, XPressEntry.IXPressEntryMusterAPI).MusterUsers(lma, strError)
        Catch ex As Exception
            If String.IsNullOrEmpty(strError) Then strError = modGeneral.GetExceptionText(ex, 25)
            DatabaseLogger.AddToDatabaseLog(strError)
        End Try

        Return bResult
    End Function

End Class
