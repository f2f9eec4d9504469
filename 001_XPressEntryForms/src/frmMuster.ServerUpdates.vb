' Keeps the muster screen in step with the server: it reloads the missing and scanned lists and
' their header counts from the service, and it reacts to pushed activity batches, settings changes
' and UDF changes. Each public entry point checks whether it is on the UI thread and, if not,
' re-posts itself with BeginInvoke and returns at once, so all control access happens on the UI
' thread. The "_display_muster_filtered_activity_images" setting chooses between image tile list
' views and data grids, and every routine that touches the lists branches on it. Granted badge
' activity is only queued into m_ulzQueue here, while ProcessUserZoneChanged applies a batch of
' such changes to the missing list.
Option Explicit On
Imports Ralvaria.Utilities
Imports Ralvaria.Models
Imports System.Timers
Imports Ralvaria.Forms.modImageProcessing
Imports System.Drawing.Imaging
Imports QRCoder
Imports Ralvaria.Forms
Imports XPressEntry
Imports System.ComponentModel
Imports Humanizer
Imports Ralvaria.Utilities.Logging


Partial Public Class frmMuster
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Fetches the missing and scanned totals for the site in the MusterSiteID setting. A call from
    ''' another thread is re-posted to m_Parent's thread and returns straight away, so the caller
    ''' does not wait for the refresh.
    ''' </summary>
    Public Sub UpdateZoneOccupancies()
        If m_Parent.InvokeRequired Then
            m_Parent.BeginInvoke(New UpdateUIDelegate(AddressOf UpdateZoneOccupancies))
            Return
        End If

        ' bRet starts False, so an exception from the service call falls through to the logging
        ' branch and the -1 placeholder counts are never applied.
        Dim bRet As Boolean = False
        Dim iMissCount As Integer = -1
        Dim iScanCount As Integer = -1
        Dim sErr As String = ""
        Try
            bRet = m_cXPEService.GetMusterCounts(m_MySettings.Item("MusterSiteID"), iMissCount, iScanCount, sErr)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(modGeneral.GetExceptionText(ex, 25))
        End Try
        If bRet = True Then
            'update total number of filters and tags
            lblMusterHeaderUsersMissing.Tag = 0
            lblMusterHeaderUsersScanned.Tag = 0
            ModifyScannedAndMissingCount(iScanCount, iMissCount)
        Else
            DatabaseLogger.AddToDatabaseLog("Failed to update zone occupancies: " & sErr)
        End If

    End Sub

    ''' <summary>
    ''' Reloads both muster lists using the filter box text and the shared max-records setting.
    ''' Nothing happens while m_bLoadingForm is set, so the load does not run before the form has
    ''' finished initialising.
    ''' </summary>
    Public Sub FillFilteredMuster()
        If m_bLoadingForm Then Return
        If m_Parent.InvokeRequired Then
            m_Parent.BeginInvoke(New UpdateUIDelegate(AddressOf FillFilteredMuster))
            Return
        End If

        Dim sText As String = txtFilterMusterUsers.Text
        Dim sErr As String = ""
        Dim lstMissingUsers As List(Of UserData) = Nothing
        Dim lstScannedUsers As List(Of MusterActivityData) = Nothing
        ' If the second call throws, the scanned list stays Nothing. In grid mode FillDataGridView
        ' returns on Nothing without clearing, so that grid keeps its earlier rows.
        Try
            lstMissingUsers = m_cXPEService.GetMissingMusterUsers(m_MySettings.Item("MusterSiteID"), sText, m_MySettings.Item("_muster_filter_activity_max_records"), sErr)
            lstScannedUsers = m_cXPEService.GetScannedMusterUsers(m_MySettings.Item("MusterSiteID"), sText, m_MySettings.Item("_muster_filter_activity_max_records"), sErr)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(modGeneral.GetExceptionText(ex, 25))
        End Try

        ' Image mode fills the tile list views and hides the grids, and grid mode does the
        ' reverse. Only one of the two views is visible after each refill.
        If m_MySettings.Item("_display_muster_filtered_activity_images") Then
            FillSingleListView(lstMissingUsers, lsvMusterMissing)
            FillSingleListView(lstScannedUsers, lsvMusterScanned)
            Dim iTotalMissingUsers As Integer = 0
            If Not lsvMusterMissing Is Nothing Then
                iTotalMissingUsers = lsvMusterMissing.Items.Count
            End If
            dgvMusterScanned.Hide()
            dgvMusterMissing.Hide()
            lsvMusterScanned.Show()
            lsvMusterMissing.Show()
        Else
            ' Turned off so the grids keep only their designer columns. Rows are then added one at
            ' a time by FillDataGridView.
            dgvMusterScanned.AutoGenerateColumns = False
            dgvMusterMissing.AutoGenerateColumns = False
            FillDataGridView(lstMissingUsers, dgvMusterMissing)
            FillDataGridView(lstScannedUsers, dgvMusterScanned)
            Dim iTotalMissingUsers As Integer = 0
            If Not dgvMusterMissing Is Nothing Then
                iTotalMissingUsers = dgvMusterMissing.Rows.Count
            End If
            dgvMusterScanned.Show()
            dgvMusterMissing.Show()
            lsvMusterScanned.Hide()
            lsvMusterMissing.Hide()
        End If
    End Sub


    ''' <summary>
    ''' Replaces the cached UDF list. Unlike the other handlers it marshals through the form itself,
    ''' passing the list as the delegate argument.
    ''' </summary>
    Public Sub HandleUDFsChanged(lUDFs As List(Of UDFData))
        If Me.InvokeRequired() Then
            Me.BeginInvoke(New HandleUDFsChangedDelegate(AddressOf HandleUDFsChanged), lUDFs)
            Return
        End If
        m_UDFs = lUDFs
    End Sub


    ''' <summary>
    ''' Stores the new settings object. The tile images and both lists are rebuilt only when one of
    ''' the three display settings below is among the changed settings; any other change simply
    ''' takes effect the next time that value is read.
    ''' </summary>
    Public Sub HandleSettingsChanged(settings As cSettingsVariables)
        If m_Parent.InvokeRequired Then
            m_Parent.BeginInvoke(New HandleSettingsChangedDelegate(AddressOf HandleSettingsChanged), settings)
            Return
        End If

        m_Settings = settings

        Dim lstSettingsToCheck As String() = {
                "TileImageSize",
                "MusterTileSize",
                "ShowBadgeNumbersInOccupancyAndMuster"
            }

        ' A single match is enough. For example, if only MusterTileSize changed, bNeedsReload
        ' becomes True on the second pass and stays True.
        Dim bNeedsReload As Boolean = False
        For Each s As String In lstSettingsToCheck
            If settings.GetChangedSettings.ContainsKey(s) Then
                bNeedsReload = True
            End If
        Next

        If bNeedsReload Then
            ' SetupImageList runs first so the refilled items are built against the new image list
            ' and tile size.
            SetupImageList()
            FillFilteredMuster()
        End If
    End Sub


    ''' <summary>
    ''' Handles one pushed batch. Each muster record is added to the recent-activity grid and moves
    ''' its user from missing to scanned in whichever view is active. Each granted badge record for
    ''' a positive user id becomes a queued zone change. The counts are refreshed once, after the
    ''' loop.
    ''' </summary>
    Public Sub HandleServerActivity(lstInfo As List(Of ActivityData))
        If m_Parent.InvokeRequired Then
            m_Parent.BeginInvoke(New HandleServerActivityDelegate(AddressOf HandleServerActivity), lstInfo)
            Return
        End If

        Dim iUsersScanned As Integer = 0
        Dim iUsersMissing As Integer = 0

        'handle User Zone changed
        Dim lstUserZoneChanged As New List(Of UserLastZoneData)
        Dim bGotMusterRecordsInArray As Boolean = False
        Dim bGotMuster As Boolean

        ' A non-empty batch that holds any MusterActivityData disables the start-muster button.
        ' For example, three badge records leave the button alone, but one muster record among
        ' them disables it. An empty batch changes nothing.
        If lstInfo.Count > 0 Then
            bGotMuster = True
            If lstInfo.Where(Function(act) TypeOf act Is MusterActivityData).Count > 0 Then bGotMuster = False

            If bGotMuster = False Then
                btnStartMuster.Enabled = False
            End If
        End If

        For Each a As ActivityData In lstInfo

            If TypeOf a Is MusterActivityData Then
                bGotMusterRecordsInArray = True
                AddSingleRecordToMusterActivityGrid(dgvRecentMusterAct, a, True)

                If m_MySettings.Item("_display_muster_filtered_activity_images") Then
                    MoveLISTVIEWUserFromMissingToScanned(a, iUsersMissing, iUsersScanned)
                Else
                    MoveGRIDUserFromMissingToScanned(a, iUsersMissing, iUsersScanned)
                End If

            ElseIf TypeOf a Is BadgeActivityData Then
                ' Denied entries and records with a user id of 0 or less produce no zone change.
                If a.user_id > 0 AndAlso a.entry_granted = True Then
                    Dim ld As New UserLastZoneData(a)
                    lstUserZoneChanged.Add(ld)
                End If
            End If

        Next

        ' Counts are refreshed once per batch rather than once per muster record, which costs one
        ' service call per batch.
        If bGotMusterRecordsInArray Then UpdateZoneOccupancies()

        'update zones
        If lstUserZoneChanged.Count > 0 Then
            ' Zone changes are not applied here. They are only handed on to the queue.
            UserZoneChangedHandler(lstUserZoneChanged)
        End If

    End Sub

    ''' <summary>
    ''' Enqueues the changes in list order on the caller's thread, with no UI marshalling, because
    ''' it touches only m_ulzQueue.
    ''' </summary>
    Public Sub UserZoneChangedHandler(lst As List(Of UserLastZoneData))
        For Each uld In lst
            m_ulzQueue.Enqueue(uld)
        Next
    End Sub

    ''' <summary>
    ''' Finds the oldest scan in the visible scanned list and shows a timed warning if it is more
    ''' than a day old. For example, a scan 26 hours old gives a 26-hour difference, which exceeds
    ''' 24 hours, so the box is shown for 20 seconds with a 10-second warning value. With no scans
    ''' the oldest time stays Now and no warning appears.
    ''' </summary>
    Private Sub CheckForOldMusterScans()
        If m_Parent.InvokeRequired Then
            m_Parent.BeginInvoke(New CheckForOldMusterScansDelegate(AddressOf CheckForOldMusterScans))
            Return
        End If

        Dim dtOldestMusterScan As Date = DateAndTime.Now
        If m_MySettings.Item("_display_muster_filtered_activity_images") Then
            For Each lvi As ListViewItem In lsvMusterScanned.Items
                Dim md As MusterActivityData = lvi.Tag
                ' Scan timestamps are converted to local time because the starting value, Now, is
                ' local. Each item's Tag is expected to hold a MusterActivityData.
                If md.timestamp.ToLocalTime < dtOldestMusterScan Then dtOldestMusterScan = md.timestamp.ToLocalTime
            Next
        Else
            For Each dgvr As DataGridViewRow In dgvMusterScanned.Rows
                Dim md As MusterActivityData = dgvr.Tag
                If md.timestamp.ToLocalTime < dtOldestMusterScan Then dtOldestMusterScan = md.timestamp.ToLocalTime
            Next
        End If

        Dim dtDiff As TimeSpan = (DateAndTime.Now - dtOldestMusterScan)
        If dtDiff > TimeSpan.FromDays(1) Then
            Dim iSeconds As Integer = 20
            Dim iWarningDisplaySeconds As Integer = 10
            Dim msgbox As New frmMsgBox()
            msgbox.MessageBox(GetLocalizedResource("frmMuster_339_old_scans"), MsgBoxStyle.OkOnly, iSeconds, Color.DarkGreen, Color.Yellow, Color.Yellow, Me, iWarningDisplaySeconds)
        End If

    End Sub

    ''' <summary>
    ''' Applies zone changes to the missing list. When the new zone counts as missing, or the change
    ''' carries ignore_occupancy_update, the user's existing entry is updated, or a new entry is
    ''' added for a real move. Otherwise the user is removed from the missing list if present.
    ''' </summary>
    Private Sub ProcessUserZoneChanged(lst As List(Of UserLastZoneData))
        If m_Parent.InvokeRequired Then
            m_Parent.BeginInvoke(New ProcessUserZoneChangedDelegate(AddressOf ProcessUserZoneChanged), lst)
            Return
        End If

        Dim iTotalMusterCount As Integer = 0
        ' Stays True unless an ignore-only update reaches a user while the view is sorted by zone
        ' time. In that case the sorter is not reassigned at the end.
        Dim bResortListview As Boolean = True
        For Each uld As UserLastZoneData In lst

            'do we have a location change in the ListViewItem?
            Dim bIsInMissingList As Boolean = False
            If m_MySettings.Item("_display_muster_filtered_activity_images") Then

                'IT IS IN OUR MISSING LIST?
                If ZoneIsInOurMissingList(uld.current_zone_id) Or uld.ignore_occupancy_update Then
                    For Each lvi As ListViewItem In lsvMusterMissing.Items
                        Dim su As UserData = lvi.Tag
                        If su.id = uld.id Then
                            'do not let an older user zone change event to change newer data entered manually.
                            bIsInMissingList = True
                            ' A change older than the stored data leaves the entry untouched.
                            ' bIsInMissingList is already True, so the user is not re-added below
                            ' either.
                            If IsLastZoneTimeStampNewer(uld, su) = False Then Exit For


                            'if we have a valid zone ID then update the name, not the other way around.
                            If su.user_occupancy.current_zone_id <> uld.current_zone_id Then
                                su.user_occupancy.current_zone_id = uld.current_zone_id
                                su.user_occupancy.current_zone = cSharedClientHelpers.GetCurrentZoneFromID(m_cXPEService, uld.current_zone_id)
                            End If

                            If Not uld.ignore_occupancy_update Then
                                su.user_occupancy.current_zone_timestamp = uld.current_zone_timestamp
                            End If
                            su.user_occupancy.last_seen_timestamp = uld.last_seen_timestamp

                            ' A badge number, when shown, takes a subitem and shifts the later
                            ' ones by one. Zone, reader and time sit at subitems 1, 2 and 3
                            ' without badges, and at 2, 3 and 4 with them.
                            Dim iBadgeSubtractor = 0
                            If m_Settings.ShowBadgeNumbersInOccupancyAndMuster Then iBadgeSubtractor += 1
                            If m_Settings.ShowAndSortByLastReaderScan Then
                                If su.last_seen_reader_id <> uld.last_seen_reader_id Then
                                    su.user_occupancy.last_seen_reader_id = uld.last_seen_reader_id
                                    su.user_occupancy.last_seen_reader_name = cSharedClientHelpers.GetReaderNameFromID(m_cXPEService, uld.last_seen_reader_id)
                                End If
                                If Not uld.ignore_occupancy_update Then
                                    lvi.SubItems(iBadgeSubtractor + 1).Text = GetLocalizedResource("zone_colon") & su.current_zone

                                End If
                                lvi.SubItems(iBadgeSubtractor + 2).Text = GetLocalizedResource("reader_colon") & su.last_seen_reader_name
                                ' The timestamp subitem may not exist yet. With the offset at 1
                                ' and four subitems (indexes 0 to 3), the count 4 is at most 4, so
                                ' the time is appended as index 4.
                                If lvi.SubItems.Count <= (iBadgeSubtractor + 3) Then
                                    lvi.SubItems.Add(uld.GetLastSeenTimestampAsLocalTime(m_Settings.TimestampDisplayFormat))
                                Else
                                    lvi.SubItems(iBadgeSubtractor + 3).Text = uld.GetLastSeenTimestampAsLocalTime(m_Settings.TimestampDisplayFormat)
                                End If
                            Else
                                ' In zone-time mode an ignore-only update changes no displayed
                                ' text, so the resort at the end is suppressed.
                                If uld.ignore_occupancy_update Then
                                    bResortListview = False
                                Else
                                    lvi.SubItems(iBadgeSubtractor + 1).Text = GetLocalizedResource("zone_colon") & su.current_zone
                                    lvi.SubItems(iBadgeSubtractor + 2).Text = uld.GetCurrentZoneTimestampAsLocalTime(m_Settings.TimestampDisplayFormat)
                                End If
                            End If

                            Exit For
                        End If
                    Next

                    ' The user belongs in the missing list but has no entry. One is added only if
                    ' the user is not already scanned and the filter box is empty, so a filtered
                    ' list does not gain users outside the filter.
                    If bIsInMissingList = False AndAlso Not uld.ignore_occupancy_update Then
                        'IT SHOULD BE IN THE MISSING LIST BUT IT IS NOT. ADD IT.

                        'if the user is in the scanned list, dont add it to the missing one.
                        Dim bInTheScanList As Boolean = False
                        For Each lvi As ListViewItem In lsvMusterScanned.Items
                            Dim md As MusterActivityData = lvi.Tag
                            ' Scanned items without a tag are skipped rather than cast.
                            If Not md Is Nothing Then
                                If md.user_id = uld.id Then
                                    bInTheScanList = True
                                    Exit For
                                End If
                            End If
                        Next

                        If bInTheScanList = False AndAlso txtFilterMusterUsers.Text = "" Then
                            AddSingleListViewItem(uld, lsvMusterMissing, True, uld.id)
                            iTotalMusterCount += 1
                        End If
                    End If


                Else
                    'it is not in the missing list. find the user. if it is there, remove. if its not there, do nothing.
                    Dim lviToRemove As ListViewItem = Nothing
                    For Each lvi As ListViewItem In lsvMusterMissing.Items
                        Dim su As UserData = lvi.Tag
                        If su.id = uld.id Then
                            lviToRemove = lvi
                            Exit For
                        End If
                    Next

                    If lviToRemove IsNot Nothing Then
                        'the data to update is fine, just remove it to the other list
                        iTotalMusterCount -= 1

                        ' Only the missing entry is removed. The scanned list is not touched here;
                        ' users reach it through muster records in HandleServerActivity.
                        lsvMusterMissing.Items.Remove(lviToRemove)
                    End If
                End If

            Else

                'IT IS IN OUR MISSING LIST?
                'THIS IS THE GRID CODE
                If ZoneIsInOurMissingList(uld.current_zone_id) Or uld.ignore_occupancy_update Then
                    ' The grid path follows the same rules as the list view path. It writes cell
                    ' values by designer column name and mirrors each value into the row's
                    ' UserData.
                    For Each dgvr As DataGridViewRow In dgvMusterMissing.Rows
                        Dim su As UserData = dgvr.Tag
                        If su.id = uld.id Then
                            'do not let an older user zone change event to change newer data entered manually.
                            bIsInMissingList = True
                            If IsLastZoneTimeStampNewer(uld, su) = False Then Exit For

                            If m_Settings.ShowAndSortByLastReaderScan Then
                                dgvr.Cells(clmMissingLastScannedTime.Name).Value = uld.GetLastSeenTimestampAsLocalTime(m_Settings.TimestampDisplayFormat)
                                su.user_occupancy.last_seen_timestamp = uld.last_seen_timestamp

                                dgvr.Cells(clmMissingLastReader.Name).Value = cSharedClientHelpers.GetReaderNameFromID(m_cXPEService, uld.last_seen_reader_id)
                                su.user_occupancy.last_seen_reader_id = uld.last_seen_reader_id
                                su.user_occupancy.last_seen_reader_name = dgvr.Cells(clmMissingLastReader.Name).Value

                            End If

                            If Not uld.ignore_occupancy_update Then
                                ' The stored zone timestamp is shown in local time, using the
                                ' configured display format.
                                dgvr.Cells(clmMissingTimestamp.Name).Value = Format(CDate(uld.current_zone_timestamp).ToLocalTime, m_Settings.TimestampDisplayFormat)
                                su.user_occupancy.current_zone_timestamp = uld.current_zone_timestamp

                                dgvr.Cells(clmMissingZone.Name).Value = cSharedClientHelpers.GetCurrentZoneFromID(m_cXPEService, uld.current_zone_id)
                                su.user_occupancy.current_zone_id = uld.current_zone_id
                            End If

                            ' Changed cell values do not reorder the rows on their own, so the
                            ' grid's current sort column is reapplied with its direction mapped
                            ' from SortOrder.
                            If dgvMusterMissing.SortedColumn IsNot Nothing Then
                                dgvMusterMissing.Sort(dgvMusterMissing.SortedColumn, IIf(dgvMusterMissing.SortOrder = SortOrder.Ascending, ListSortDirection.Ascending, ListSortDirection.Descending))
                            End If

                            Exit For
                        End If
                    Next

                    If bIsInMissingList = False AndAlso Not uld.ignore_occupancy_update Then
                        'IT SHOULD BE IN THE MISSING LIST BUT IT IS NOT. ADD IT.

                        'if the user is in the scanned list, dont add it to the missing one.
                        Dim bInTheScanList As Boolean = False
                        For Each dgvr As DataGridViewRow In dgvMusterScanned.Rows
                            Dim md As MusterActivityData = dgvr.Tag
                            ' Unlike the list view loop, this check does not stop at a match and
                            ' walks every scanned row.
                            If Not dgvr.Tag Is Nothing AndAlso md.user_id = uld.id Then bInTheScanList = True
                        Next

                        If bInTheScanList = False AndAlso txtFilterMusterUsers.Text = "" Then
                            ' The row is added from the user id alone, with no data object passed.
                            AddSingleDataGridRow(Nothing, dgvMusterMissing, True, uld.id)
                            iTotalMusterCount += 1
                        End If
                    End If


                Else
                    'it is not in the missing list. find the user. if it is there, remove. if its not there, do nothing.
                    Dim dgvrToRemove As DataGridViewRow = Nothing
                    For Each dgvr As DataGridViewRow In dgvMusterMissing.Rows
                        Dim su As UserData = dgvr.Tag
                        If su.id = uld.id Then
                            dgvrToRemove = dgvr
                            Exit For
                        End If
                    Next

                    If Not dgvrToRemove Is Nothing Then
                        'the data to update is fine, just remove it to the other list
                        iTotalMusterCount -= 1

                        ' Only the missing row is removed. The scanned grid is left to the muster
                        ' activity handling.
                        dgvMusterMissing.Rows.Remove(dgvrToRemove)
                    End If
                End If
            End If

        Next

        'resort lisview
        If m_MySettings.Item("_display_muster_filtered_activity_images") AndAlso bResortListview = True Then
            ' Assigning a new comparer makes the list view sort again, ordering by last reader
            ' scan when ShowAndSortByLastReaderScan is on.
            lsvMusterMissing.ListViewItemSorter = New OccupancyListViewItemComparer(GetType(UserData), m_Settings.ShowAndSortByLastReaderScan)
        End If
    End Sub

    ''' <summary>
    ''' Runs when the filter input changes. It refills the lists and then refreshes the counts, and
    ''' both calls marshal themselves to the UI thread if needed.
    ''' </summary>
    Private Sub ProcessMusterFilterInput()
        FillFilteredMuster()
        UpdateZoneOccupancies()
    End Sub

    ''' <summary>
    ''' Rebuilds the shared image list from the current settings, then points both tile views at it
    ''' with the muster tile size. It must run before the lists are refilled after a size change.
    ''' </summary>
    Private Sub SetupImageList()
        cSharedClientHelpers.SetupSharedClientImageList(m_Settings)

        lsvMusterMissing.View = View.Tile
        lsvMusterMissing.LargeImageList = cSharedClientHelpers.GetImageList
        lsvMusterMissing.TileSize = m_Settings.MusterTileSize
        lsvMusterMissing.Refresh()

        lsvMusterScanned.View = View.Tile
        lsvMusterScanned.LargeImageList = cSharedClientHelpers.GetImageList
        lsvMusterScanned.TileSize = m_Settings.MusterTileSize
        lsvMusterScanned.Refresh()
    End Sub

    ''' <summary>
    ''' The tooltip names the action the next click performs, so a checked box reads as hiding
    ''' images. Only the filtered-activity checkbox also changes its caption.
    ''' </summary>
    Private Sub SetCheckboxTooltip(sender As Object)
        Dim cb As CheckBox = sender
        If cb.Checked Then
            ttToolTip.SetToolTip(cb, GetLocalizedResource("frmMain_12259_Hide_Images"))
        Else
            ttToolTip.SetToolTip(cb, GetLocalizedResource("frmMain_12261_Display_Images"))
        End If

        If cb.Name = "chkMusterShowImagesFilteredAct" Then
            If cb.Checked Then
                chkMusterShowImagesFilteredAct.Text = GetLocalizedResource("frmMain_12259_Hide_Images")
            Else
                chkMusterShowImagesFilteredAct.Text = GetLocalizedResource("frmMain_12261_Display_Images")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills and shows the details panel for one user. The user is loaded by id unless the id is
    ''' -1. MISSING_USERS uses the missing panel and every other type uses the scanned panel. A
    ''' blank face stands in when there is no picture. The display time is recorded and the matching
    ''' countdown timer is enabled.
    ''' </summary>
    Private Sub FlashUserDetails(musterType As MUSTER_INFO_TYPE, iUserID As Integer, pic As Bitmap, Optional md As MusterActivityData = Nothing)
        Dim sErr As String = ""
        Dim u As UserData = Nothing
        Try
            ' With an id of -1, u stays Nothing. The name and other labels then keep their
            ' previous text, while the picture and the id box still update.
            If iUserID <> -1 Then u = m_cXPEService.GetDataObject(modXPEModelDataTypes.ApplicationDataTypes.UserData, iUserID, sErr)
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(modGeneral.GetExceptionText(ex, 25))
        End Try

        If musterType = MUSTER_INFO_TYPE.MISSING_USERS Then
            If Not pic Is Nothing Then
                setImageIntoPicRect(pic, picMissingDetails, m_picMissingDetailsRect)
            Else
                setImageIntoPicRect(My.Resources.blank_face, picMissingDetails, m_picMissingDetailsRect)
            End If
            If Not u Is Nothing Then
                Me.lblMissingDetailsUser.Text = GetLocalizedResource("frmMain_11187_Name_") & vbNewLine & u.full_name
                Me.lblMissingDetailsCompany.Text = GetLocalizedResource("frmMain_4290_Company_") & vbNewLine & u.company_name
                Me.lblMissingDetailsLastSeenZone.Text = GetLocalizedResource("frmMain_11189_Last_Seen_Zone_") & vbNewLine & u.current_zone
                Me.lblMissingDetailsCurrentTimestamp.Text = GetLocalizedResource("frmMain_11190_Last_Seen_Time_") & vbNewLine & u.GetCurrentZoneTimestampAsLocalTime(m_Settings.TimestampDisplayFormat)
                Me.lblMissingLastSeenReader.Text = "Last Seen Reader: " & vbNewLine & u.last_seen_reader_name
                Me.lblMissingDetailsCurrentTimestamp.Text = "Last Seen Time: " & vbNewLine & u.GetLastSeenTimestampAsLocalTime(m_Settings.TimestampDisplayFormat)

            End If
            txtEditMissingUserID.Text = iUserID
            picMissingDetails.Show()
            m_dtMissingDetailsFlash = DateAndTime.Now()
            tmrDetailsCountDownMissing.Enabled = True
            cpUserDetailsMissing.BringToFront()
            cpUserDetailsMissing.Show()

        Else
            If Not pic Is Nothing Then
                setImageIntoPicRect(pic, picScannedDetails, m_picScannedDetailsRect)
            Else
                setImageIntoPicRect(My.Resources.blank_face, picScannedDetails, m_picScannedDetailsRect)
            End If
            picScannedDetails.Show()
            If Not u Is Nothing Then
                Me.lblScannedDetailsUser.Text = GetLocalizedResource("frmMain_11187_Name_") & vbNewLine & u.full_name
                Me.lblScannedDetailsBadgeNo.Text = GetLocalizedResource("frmMain_4289_Badge__") & vbNewLine & u.badge_no
            End If

            ' Reader, time and zone details come from the muster record rather than the user. When
            ' md is omitted, those labels keep their earlier text.
            If Not md Is Nothing Then
                Me.lblScannedDetailsReader.Text = GetLocalizedResource("reader_colon") & vbNewLine & md.reader_name
                Me.lblScannedDetailsTime.Text = GetLocalizedResource("frmMain_9498_Time_") & vbNewLine & md.timestamp
                Me.lblScannedDetailsZone.Text = GetLocalizedResource("frmMain_11228_Location_") & vbNewLine & md.zone_end_name
                Me.lblScannedDetailsFromZone.Text = GetLocalizedResource("frmMain_11229_Came_From_") & vbNewLine & md.zone_start_name
            End If
            txtEditScannedUserID.Text = iUserID
            m_dtScannedDetailsFlash = DateAndTime.Now()
            tmrDetailsCountDownScanned.Enabled = True
            cpUserDetailsScanned.BringToFront()
            cpUserDetailsScanned.Show()
        End If

    End Sub

    ''' <summary>
    ''' Clears the grid and adds one row per item, so an empty list leaves it blank. A Nothing list
    ''' returns before the clear, so the grid keeps its existing rows.
    ''' </summary>
    Private Sub FillDataGridView(lst As IEnumerable(Of BaseData), ByRef dgv As DataGridView)
        If lst Is Nothing Then Return

        dgv.Rows.Clear()

        For Each di As BaseData In lst
            AddSingleDataGridRow(di, dgv)
        Next
    End Sub
End Class
