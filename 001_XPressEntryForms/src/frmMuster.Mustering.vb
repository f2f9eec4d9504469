' Keeps the docked muster form in step with the server's muster API. It loads zones and muster
' sites into the combo boxes, fills the scanned, missing and recent-activity grids and list views,
' and sends start, finish, reset and cancel calls. Most calls read the site and zone IDs from
' m_MySettings("MusterSiteID") and m_MySettings("MusterZoneID"), so those settings must be saved
' before any reload that depends on them. FillMusterSitesAndZones fills cboManualMusterPoint with
' every muster-point zone first, and only then does LoadMusteringSitesComboAndMusterPoint trim it
' to the zones of the configured site. The scanned and missing totals are kept as running numbers
' in the header labels' Tag properties.
Imports System.ComponentModel
Imports XPressEntry
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports Ralvaria.Models
Imports Ralvaria.Forms
Imports Ralvaria.RFID
Imports Ralvaria.Controls
Imports XPressEntryForms.cSharedClientHelpers

Partial Public Class frmMuster
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Passed as the description text of the activity record that StartMuster posts through
    ''' MusterUser.
    ''' </summary>
    Private Const START_MUSTER As String = "MUSTER, START"

    ''' <summary>
    ''' Display text of the combo entry with ID -1, the entry that stands for no single muster site.
    ''' </summary>
    Private Const ALL_ZONES As String = "All Zones"

    ''' <summary>
    ''' Err.Number value that makes FillSingleListView's handler show the corrupt-picture message
    ''' instead of the generic load error.
    ''' </summary>
    Private Const ERR_PICTURE_CORRUPT As Integer = 52
    Private Const DGV_IMAGE_COL_WIDTH As Integer = 50

#Region "Mustering"
    ''' <summary>
    ''' Works in two passes. The first pass collects user IDs for a single thumbnail fetch: the user
    ''' of each MusterActivityData (when it has one) and the ID of each UserData; other BaseData
    ''' types add no ID. The second pass rebuilds the items. A Nothing list leaves the list view
    ''' untouched.
    ''' </summary>
    Private Sub FillSingleListView(ByVal lst As IEnumerable(Of BaseData), ByRef lsv As ListView)
        If lst IsNot Nothing Then
            Dim lIDs As New List(Of Integer) ' For the image imagelist
            For Each bas As BaseData In lst
                If TypeOf bas Is MusterActivityData Then
                    Dim fsdt As MusterActivityData = bas
                    If fsdt.user IsNot Nothing Then
                        lIDs.Add(fsdt.user.id)
                    End If
                ElseIf TypeOf bas Is UserData Then
                    lIDs.Add(bas.id)
                End If
            Next
            ' All thumbnails are requested in one batch before any item is added.
            FillImageListFromAPI(m_cXPEService, lIDs, cSharedClientHelpers.IMAGE_TYPES.THUMBNAIL)
            Try
                lsv.BeginUpdate()
                lsv.Items.Clear()
                ' A ListView with a sorter re-sorts on each insert, so the sorter is dropped
                ' before the items are re-added.
                lsv.ListViewItemSorter = Nothing
                For Each bas As BaseData In lst
                    AddSingleListViewItem(bas, lsv, False, -1, False)
                Next
            Catch ex As Exception
                If (Err.Number = ERR_PICTURE_CORRUPT) Then
                    MsgBox(GetLocalizedResource("frmMain_3243_Database_picture_field_is_corruptImages_can_not_display_For_support_contactRalvaria_at_wwwRalvariacom"))
                Else
                    MsgBox(GetLocalizedResource("frmMain_3141_Error_Loading_Records_") + ex.Message + vbCrLf + GetLocalizedResource("frmMain_3142_For_support_contact_Ralvaria_at_wwwRalvariacom"))
                End If
            Finally
                ' EndUpdate sits in Finally so the list view resumes painting even when adding
                ' items throws.
                lsv.EndUpdate()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' m_bLoadingForm is forced to True for the duration of the load and then restored to its
    ''' earlier value, so a caller that was already loading keeps its state. The function returns
    ''' the sorted zone list, or Nothing when the service returned none.
    ''' </summary>
    Private Function FillMusterSitesAndZones() As List(Of ZoneData)
        Dim tpZones As List(Of ZoneData) = Nothing
        Dim bLoading As Boolean = m_bLoadingForm
        m_bLoadingForm = True
        ' Load zones (NOTE - need to populate the "shared" zones list so any muster filters, will for example know the zones in which they can be filtered by)
        tpZones = m_cXPEService.GetZones()
        If tpZones IsNot Nothing Then
            ' Zones are ordered by name using VB string comparison, so for example "Dock" comes
            ' before "Gate".
            tpZones.Sort(Function(z1, z2) If(z1.name > z2.name, 1, If(z1.name < z2.name, -1, 0))) ' Sort the zones
            ' Fill muster zone combobox
            cboManualMusterPoint.Items.Clear()
            For Each z In tpZones
                ' Only zones flagged as muster points enter the combo; this full list may later be
                ' pruned to the configured site's zones.
                If z.is_muster_point Then
                    cboManualMusterPoint.Items.Add(New ItemWithID(z.name, z.id))
                End If
            Next
        End If

        ' Cannot load muster sites entirely from a list of zones, we MUST call the API
        LoadMusteringSitesComboAndMusterPoint()
        m_bLoadingForm = bLoading
        Return tpZones
    End Function

    ''' <summary>
    ''' Rebuilds the site combo from the API, records the configured site in m_msOurMusterSite, and
    ''' picks the muster-point zone to select.
    ''' </summary>
    Private Sub LoadMusteringSitesComboAndMusterPoint()
        Dim bl As New BindingList(Of ItemWithIDAndBaseData)
        Dim lstMusterSites As List(Of MusterSiteData) = Nothing
        Dim sMsg As String = ""
        Try
            lstMusterSites = DirectCast(m_cXPEService, IXPressEntryMusterAPI).GetMusterSites(sMsg)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(GetExceptionText(ex, 25), LOG_TYPE.ERROR, LOG_SOURCE.CLIENT)
            ' If fetching the sites throws, the error is logged and both combos keep their
            ' previous contents.
            Exit Sub
        End Try
        ' Always load "All Zones" item
        bl.Add(New ItemWithIDAndBaseData(ALL_ZONES, -1, Nothing))
        ' A value of -1 means no site-specific zone was found, so the muster-point list is not
        ' filtered.
        Dim iZone As Integer = -1
        If lstMusterSites IsNot Nothing Then
            ' Load the comboboxes which are filled through an API call
            m_msOurMusterSite = Nothing
            For Each ms As MusterSiteData In lstMusterSites
                bl.Add(New ItemWithIDAndBaseData(ms.name, ms.id, ms))
                ' Load the first zone ID of this muster site, because the server sorts them by sort_order, so first is best
                If ms.id = m_MySettings("MusterSiteID") Then
                    m_msOurMusterSite = ms
                    ' Find corresponding zone, which will be the FIRST one not necessarily actual Muster Zone ID
                    If m_msOurMusterSite.lMusterSitesMusterToZones IsNot Nothing AndAlso m_msOurMusterSite.lMusterSitesMusterToZones.Count > 0 Then
                        Dim iZoneID As Integer = m_MySettings("MusterZoneID")
                        Dim iPos As Integer = m_msOurMusterSite.lMusterSitesMusterToZones.FindIndex(Function(n) n.zone_id = iZoneID)
                        ' The saved zone is used when it belongs to the site; otherwise the first
                        ' zone is used. For site zones [7, 9, 12]: a saved 9 gives iPos 1 and
                        ' selects 9, while a saved 4 gives -1 and selects 7. A match at index 0
                        ' also ends up at 7 through the Else branch.
                        If iPos > 0 Then
                            iZone = m_msOurMusterSite.lMusterSitesMusterToZones(iPos).zone_id
                        Else
                            iZone = m_msOurMusterSite.lMusterSitesMusterToZones(0).zone_id
                        End If
                    Else
                        iZone = -1
                    End If
                End If
            Next
        End If

        ' The "All Zones" entry (ID -1) is always at index 0 of the bound list.
        cboMusteringGroups.DataSource = bl
        cboMusteringGroups.DisplayMember = "Name"
        cboMusteringGroups.ValueMember = "ID"
        ' set SELECTED index
        If m_MySettings("MusterSiteID") <> -1 Then ' The client is NOT configured for All Zones on muster
            Dim iSelItem As Integer = -1
            For i As Integer = 0 To cboMusteringGroups.Items.Count - 1
                ' If no bound item has the saved ID, iSelItem stays -1 and the combo selection is
                ' cleared.
                If CType(cboMusteringGroups.Items(i), Ralvaria.Forms.ItemWithID).ID = m_MySettings("MusterSiteID") Then
                    iSelItem = i
                    Exit For
                End If
            Next
            cboMusteringGroups.SelectedIndex = iSelItem
        End If
        ' Re-filter the muster point list based on muster site
        If iZone > 0 Then ' If iZone=-1 then either the user hasn't selected a zone OR no muster site had a first option maybe because there is no muster site 0 in the DB
            ' Items to remove are gathered first, because removing them while enumerating Items
            ' would break the loop.
            Dim colItemsToRemove As New List(Of ItemWithID)
            For Each i As ItemWithID In cboManualMusterPoint.Items
                If m_msOurMusterSite.lMusterSitesMusterToZones.Find(Function(n) n.zone_id = i.ID) Is Nothing Then
                    colItemsToRemove.Add(i)
                End If
            Next
            For Each i As ItemWithID In colItemsToRemove
                cboManualMusterPoint.Items.Remove(i)
            Next
            ItemWithID.SetComboEntry(cboManualMusterPoint, iZone, False) ' Triggers the load of the zone filters and another API call
        Else
            ' In this branch the full muster-point list stays, and the saved zone is selected if
            ' present.
            cboManualMusterPoint.Enabled = True
            ItemWithID.SetComboEntry(cboManualMusterPoint, CInt(m_MySettings("MusterZoneID")), False)
            ' If no zone is selected then pick the first item in the zone list
            If cboManualMusterPoint.Items.Count > 0 AndAlso cboManualMusterPoint.SelectedIndex < 0 Then
                cboManualMusterPoint.SelectedIndex = 0
                Dim iMusterPointID As Integer = -1
                ' Integer.TryParse yields 0 when the ID cannot be parsed. The chosen ID is saved
                ' so the next load selects the same point.
                Integer.TryParse(cboManualMusterPoint.Items(0).ID, iMusterPointID)
                m_MySettings("MusterZoneID") = iMusterPointID
                m_MySettings.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The panel is hidden first. When bSaveSettings is False nothing else happens, so the edits
    ''' are discarded.
    ''' </summary>
    Private Sub SaveAndCloseMusterActivitySettings(ByVal bSaveSettings As Boolean)
        grbRecentMusterSettings.Visible = False
        If bSaveSettings Then
            Dim iNumberOfRecords As Integer
            Integer.TryParse(txtRecentMusterMaxRecords.Text, iNumberOfRecords)
            ' Integer.TryParse leaves 0 for text that is not a number, so "abc", "0" and "-5" are
            ' all rejected. The text box then goes back to the stored value, and nothing is saved.
            If (iNumberOfRecords = 0 OrElse iNumberOfRecords <= 0) Then
                m_cXPEService.ShowErrorMessage(GetLocalizedResource("frmMusterMaxRecordError"))
                txtRecentMusterMaxRecords.Text = m_MySettings("_recent_muster_activity_max_records").ToString()
                Exit Sub
            End If
            m_MySettings("_recent_muster_activity_time_constant") = cboRecentMusterFilterTime.SelectedIndex
            m_MySettings("_recent_muster_activity_max_records") = iNumberOfRecords
            m_MySettings("_display_recent_muster_activity_images") = chkShowImagesMusterRecentAct.Checked
            m_MySettings.Save()
            ' The grid is reloaded from the newly saved values. The time-filter index is converted
            ' to a cutoff date for the query.
            LoadMusterDataGrid(dgvRecentMusterAct, ConvertCboFilterIndexToDate(m_MySettings("_recent_muster_activity_time_constant")), "", m_MySettings("_recent_muster_activity_max_records"), m_MySettings("_display_recent_muster_activity_images"))
            ' update group box header
            lblRecentMusterAct.Text = GetLocalizedResource("frmMain_4633_Muster_Activity_in_Last_") + GetNameFromCboFilterIndex(m_MySettings("_recent_muster_activity_time_constant"))
        End If
    End Sub

    ''' <summary>
    ''' Hides the filter panel and shows the activity header. When saving, it stores the record
    ''' limit, the image flag and the selected site, then reloads zones, filtered grids and
    ''' occupancies in that order.
    ''' </summary>
    Private Sub SaveAndCloseMusterSettings(Optional ByVal bSaveSettings As Boolean = True)
        grbMusterFilteredSettings.Visible = False
        cpnlMusterActivityHeader.Visible = True
        If bSaveSettings Then
            Dim iNumberOfRecordsFilteredMuster As Integer
            Integer.TryParse(txtMusterFilteredMaxRecords.Text, iNumberOfRecordsFilteredMuster)
            ' An invalid count returns before anything is saved. The panel stays hidden and,
            ' unlike the activity settings, the text box is not reset.
            If (iNumberOfRecordsFilteredMuster = 0 OrElse iNumberOfRecordsFilteredMuster <= 0) Then
                m_cXPEService.ShowErrorMessage(GetLocalizedResource("frmMusterMaxRecordError"))
                Exit Sub
            End If
            dgvRecentMusterAct.Visible = chkShowImagesMusterRecentAct.Checked
            m_MySettings("_muster_filter_activity_max_records") = iNumberOfRecordsFilteredMuster
            m_MySettings("_display_muster_filtered_activity_images") = chkMusterShowImagesFilteredAct.Checked
            If cboMusteringGroups.SelectedItem IsNot Nothing Then
                ' With no site selected, -1 is stored and the header shows the muster-users text.
                m_MySettings("MusterSiteID") = CInt(cboMusteringGroups.SelectedItem.id)
                lblMusterHeader.Text = GetLocalizedResource("frmMain_16614_Mustering_Site__") & cboMusteringGroups.SelectedItem.Name
            Else
                lblMusterHeader.Text = GetLocalizedResource("frmMain_16614_Mustering_Site__") + GetLocalizedResource("frmMain_16610_Muster_Users")
                m_MySettings("MusterSiteID") = -1
            End If
            ' The site ID is saved before the reloads below, which run after it changes.
            m_MySettings.Save()
            ' Force reload of zones, because muster site ID has changed!
            LoadListOurZones(GetZonesList(m_cXPEService, False))
            FillFilteredMuster() ' Fill filtered muster grids
            UpdateZoneOccupancies()
            ' Close the activity settings as well
            SaveAndCloseMusterActivitySettings(bSaveSettings)
        End If
    End Sub

    ''' <summary>
    ''' Queries muster activity for the saved site that is newer than dMoreRecentThan, up to
    ''' iRecordLimit rows, then rebuilds the grid rows while keeping the scroll position.
    ''' </summary>
    Private Sub LoadMusterDataGrid(ByVal dgv As DataGridView, ByVal dMoreRecentThan As System.DateTime, Optional ByVal sWhere As String = "", Optional ByVal iRecordLimit As Integer = 200, Optional bShowImages As Boolean = False)
        Dim sMsg As String = ""
        Try
            Dim iOldScannedCount As Integer = 0
            ' Taking the old row count lets the scroll position move by the number of rows gained.
            ' For example, 20 rows before and 25 after restores with an offset of 5.
            If dgv.Rows IsNot Nothing Then iOldScannedCount = dgv.Rows.Count

            ' Grab data to show in grid.
            Dim lScans As List(Of MusterActivityData) = Nothing
            Try
                ' The cutoff time is converted to UTC for the API. A failure is logged and the
                ' method returns with the old rows still in place, though Finally still shows the
                ' grid.
                lScans = DirectCast(m_cXPEService, IXPressEntryMusterAPI).GetMusterActivities(m_MySettings("MusterSiteID"), dMoreRecentThan.ToUniversalTime(), iRecordLimit, sMsg)
            Catch ex As Exception
                DatabaseLogger.AddToDatabaseLog(GetExceptionText(ex, 25), LOG_TYPE.ERROR, LOG_SOURCE.CLIENT)
                Exit Sub
            End Try
            StoreDataGridScrollPosition(dgv)
            dgv.Rows.Clear()

            Dim objEventItem(4) As Object
            ' Set column headers
            dgv.Columns(0).HeaderText = m_Settings.NCUser
            dgv.Columns(1).HeaderText = GetLocalizedResource("frmMain_2994_Badge_")
            DataGridViewImageColumn1.Visible = bShowImages
            DataGridViewImageColumn1.HeaderText = m_Settings.NCUser + GetLocalizedResource("frmMain_3890__Image")
            DataGridViewImageColumn1.Width = DGV_IMAGE_COL_WIDTH
            DataGridViewImageColumn1.ImageLayout = DataGridViewImageCellLayout.Zoom
            dgv.Columns(3).HeaderText = GetLocalizedResource("frmMain_3892_Time_Stamp")
            dgv.Columns(4).HeaderText = GetLocalizedResource("frmMain_3004_Reader")

            If lScans IsNot Nothing Then
                ' The Start button is enabled only when the query returns an empty list; a Nothing
                ' result leaves it as it was.
                If lScans.Count > 0 Then
                    btnStartMuster.Enabled = False
                Else
                    btnStartMuster.Enabled = True
                End If
                For Each bas As MusterActivityData In lScans
                    ' Adding stops at the first record that AddSingleRecordToMusterActivityGrid
                    ' reports as failed.
                    If Not AddSingleRecordToMusterActivityGrid(dgv, bas, False) Then Exit For
                Next
            End If
            If dgv.Visible() Then
                dgv.Refresh()
                ReStoreDataGridScrollPosition(dgv, dgv.Rows.Count - iOldScannedCount)
            End If
        Catch ex As Exception
            MsgBox(GetLocalizedResource("frmMain_3928_Failed_to_retrieve_activity_history_from_database_") & ex.Message)
        Finally
            ' The grid is made visible on every path, including after an error.
            dgv.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Each label's Tag holds a running total that the deltas adjust, and the deltas may be
    ''' negative. For example, a Tag of 10 and a delta of 2 gives 12, shown as the localized
    ''' "Scanned" text followed by "(12)".
    ''' </summary>
    Private Sub ModifyScannedAndMissingCount(ByVal iScannedCount As Integer, ByVal iMissingCount As Integer)
        lblMusterHeaderUsersScanned.Tag = lblMusterHeaderUsersScanned.Tag + iScannedCount
        lblMusterHeaderUsersMissing.Tag = lblMusterHeaderUsersMissing.Tag + iMissingCount
        lblMusterHeaderUsersScanned.Text = GetLocalizedResource("frmMain_2619_Scanned_") + "(" & lblMusterHeaderUsersScanned.Tag & ")"
        lblMusterHeaderUsersMissing.Text = GetLocalizedResource("frmMain_2620_Missing_") + "(" & lblMusterHeaderUsersMissing.Tag & ")"
    End Sub

    Private Sub FixGridOrListViewForMusterFailed(ByVal ma As MusterActivityData)
        ' The same image setting decides whether missing users are shown in the grid or in the
        ' list view, so it also decides which control gets highlighted.
        If Not m_MySettings("_display_muster_filtered_activity_images") Then
            NotifyMissingUserNotSentGrid(ma)
        Else
            NotifyMissingUserNotSentListView(ma)
        End If
    End Sub

    ' Notify that client could not send this user. Highlight the missing user in pink.
    Private Sub NotifyMissingUserNotSentGrid(ByVal ma As MusterActivityData)
        For Each dgvr As DataGridViewRow In dgvMusterMissing.Rows
            ' Each row's Tag must hold a UserData; only the first row with a matching ID is
            ' colored.
            Dim fsdr As UserData = dgvr.Tag
            If fsdr.id = ma.user_id Then
                dgvr.DefaultCellStyle.BackColor = Color.Pink
                Exit Sub
            End If
        Next
    End Sub

    Private Sub NotifyMissingUserNotSentListView(ByVal ma As MusterActivityData)
        For Each lsvi As ListViewItem In lsvMusterMissing.Items
            Dim fsdr As UserData = lsvi.Tag
            If fsdr.id = ma.user_id Then
                lsvi.BackColor = Color.Pink
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Errors are only logged, so the caller gets no indication that the finish failed.
    ''' </summary>
    Private Sub FinishMuster(ByVal sFilteredMusterList As String, ByVal sName As String, ByVal sDesc As String, ByVal bExisting As Boolean, ByRef iExistingMusterID As Integer)
        Dim msg As String = ""
        Try
            DirectCast(m_cXPEService, IXPressEntryMusterAPI).FinishMuster(m_MySettings("MusterSiteID"), iExistingMusterID, sName, sDesc, bExisting, msg)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(GetExceptionText(ex, 25), LOG_TYPE.ERROR, LOG_SOURCE.CLIENT)
        End Try
    End Sub

    Private Sub ResetMuster()
        Dim sMsg As String = ""
        Try
            ' A False result shows the server's message. An exception is both logged and shown.
            If Not DirectCast(m_cXPEService, IXPressEntryMusterAPI).ResetMuster(m_MySettings("MusterSiteID"), sMsg) Then
                MsgBox(sMsg)
            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(GetExceptionText(ex, 25), LOG_TYPE.ERROR, LOG_SOURCE.CLIENT)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub CancelMuster()
        Dim sMsg As String = ""
        Try
            ' Same pattern as ResetMuster: a False result shows the server's message, and an
            ' exception is logged and shown.
            If Not DirectCast(m_cXPEService, IXPressEntryMusterAPI).CancelMuster(m_MySettings("MusterSiteID"), sMsg) Then
                MsgBox(sMsg)
            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(GetExceptionText(ex, 25), LOG_TYPE.ERROR, LOG_SOURCE.CLIENT)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Posts a start record for the saved site and zone, stamped with the current UTC time. A
    ''' failure writes the service message to the log, and the Boolean result is returned to the
    ''' caller.
    ''' </summary>
    Private Function StartMuster()
        Dim sMsg As String = ""
        Dim bResult As Boolean = False

        bResult = DirectCast(m_cXPEService, IXPressEntryMusterAPI).MusterUser(m_MySettings("MusterSiteID"), 1, m_MySettings("MusterZoneID"), DateTime.UtcNow, -1, START_MUSTER, -1, "", -1, sMsg)
        If Not bResult Then
            DatabaseLogger.AddToDatabaseLog(sMsg, LOG_TYPE.ERROR, LOG_SOURCE.CLIENT)
        End If
        Return bResult
    End Function

    Private Sub MoveGRIDUserFromMissingToScanned(ByVal ad As ActivityData, ByRef iscannedCount As Integer, ByRef iMissingCount As Integer, Optional ByVal bYellow As Boolean = False)
        ' Remove from Missing
        Dim dgrFound As DataGridViewRow = Nothing
        For Each dgr As DataGridViewRow In dgvMusterMissing.Rows
            Dim usr As UserData = dgr.Tag
            If usr.id = ad.user_id Then
                dgrFound = dgr
                Exit For
            End If
        Next
        ' The missing counter drops only when a row was actually removed.
        If dgrFound IsNot Nothing Then
            dgvMusterMissing.Rows.Remove(dgrFound)
            iMissingCount -= 1
        End If
        ' NOW, Scan the scann list in case they scanned on 2 or more legs.
        Dim bGridViewAddition As Boolean = True
        ' A user who already appears in Scanned, for example after scanning on another leg, is not
        ' added again, and any yellow highlight on that row is cleared.
        For Each dgr As DataGridViewRow In dgvMusterScanned.Rows
            Dim maExisting As MusterActivityData = dgr.Tag
            If maExisting.user_id = ad.user_id Then
                If dgr.DefaultCellStyle.BackColor = Color.LightYellow Then
                    dgr.DefaultCellStyle.BackColor = Color.White
                End If
                bGridViewAddition = False
                ' Only a newer activity replaces the reader, area and time. An existing 10:05 row
                ' stays unchanged when the new activity is from 10:02.
                If maExisting.timestamp >= ad.timestamp Then Exit For
                dgr.Cells(clmnReader.Name).Value = ad.reader_name
                dgr.Cells(clmnArea.Name).Value = ad.zone_end_name
                dgr.Cells(clmnTimestamp.Name).Value = Format(ad.timestamp.ToLocalTime(), m_Settings.TimestampDisplayFormat)
                Exit For
            End If
        Next
        If Not bGridViewAddition Then Exit Sub
        ' New users get a row, colored yellow when bYellow is set. The totals are passed back
        ' through the ByRef counters, and this method does not update the labels.
        AddSingleDataGridRow(ad, dgvMusterScanned, True, -1, bYellow)
        iscannedCount += 1
    End Sub

#End Region

End Class
