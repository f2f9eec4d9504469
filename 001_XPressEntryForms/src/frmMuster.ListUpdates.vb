' Keeps the muster form's missing and scanned lists in step with badge scans and queued user zone
' updates. A scan moves a user's row from the missing list view to the scanned one, or refreshes
' an existing scanned row when the scan is later. Queued zone updates are drained in batches of up
' to 100; the users and images they need are fetched, then ProcessUserZoneChanged rebuilds rows
' and occupancies are recounted. LoadListOurZones builds the zone ids that decide which updates
' need a user fetch, and form load calls it before the lists are filled and before the queue timer
' is enabled. AddSingleListViewItem and AddSingleDataGridRow build rows from a scan, a user or a
' zone update, and tag each row with the object it shows so later handlers can cast the tag.
Imports gRalvariaControls2010
Imports Humanizer
Imports System.Math
Imports Newtonsoft.Json
Imports System.Drawing.Drawing2D
Imports Ralvaria.RFID
Imports System.Drawing.Printing
Imports Ralvaria.Models
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports Ralvaria.Controls
Imports gRalvariaControls
Imports Ralvaria.Forms

Partial Public Class frmMuster
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent


    ''' <summary>
    ''' Missing rows are tagged with UserData and scanned rows with MusterActivityData, and the
    ''' matching below relies on that. Both counts are ByRef so the caller's totals move with each
    ''' row removed or added. Any exception is logged and swallowed, so a count may already have
    ''' changed when a later step fails.
    ''' </summary>
    Private Sub MoveLISTVIEWUserFromMissingToScanned(ad As ActivityData, ByRef iscannedCount As Integer, ByRef iMissingCount As Integer, Optional ByVal bYellow As Boolean = False)
        Dim lviMoveThisItemToScanned As ListViewItem = Nothing
        Try

            ' Only a registered user (id above zero) is searched for in the missing list; a scan
            ' of an unregistered badge skips this search.
            If ad.user_id > 0 Then
                For Each lviListMissing As ListViewItem In lsvMusterMissing.Items
                    If CType(lviListMissing.Tag, UserData).id = ad.user_id Then
                        lviMoveThisItemToScanned = lviListMissing
                        Exit For
                    End If
                Next
            End If
            ' The row is removed only after the loop has found it, and the missing count drops by
            ' one only when a row was actually removed.
            If Not lviMoveThisItemToScanned Is Nothing Then
                lsvMusterMissing.Items.Remove(lviMoveThisItemToScanned)
                iMissingCount -= 1
            End If
            Dim bAlreadyInScannedList As Boolean = False
            For Each lviListScanned As ListViewItem In lsvMusterScanned.Items
                Dim mad As MusterActivityData = CType(lviListScanned.Tag, MusterActivityData)
                ' A registered user matches by user_id and an unregistered badge (user_id 0 or
                ' below) matches by badge_no. Example: a scan with user_id 0 and badge "A12"
                ' matches a scanned row whose badge_no is "A12".
                If (ad.user_id > 0 And mad.user_id = ad.user_id) Or (ad.user_id < 1 And mad.badge_no = ad.badge_no) Then
                    ' Any match clears the yellow highlight and counts as already listed, even
                    ' when the scan turns out to be older, so a second row is never added for that
                    ' user.
                    If lviListScanned.BackColor = Color.LightYellow Then
                        lviListScanned.BackColor = Color.White
                    End If
                    bAlreadyInScannedList = True
                    ' An older or same-time scan leaves the row's reader and time as they are.
                    ' Example: a row at 10:05 and a scan at 10:03 exits here with nothing
                    ' rewritten.
                    If mad.timestamp >= ad.timestamp Then
                        Exit For
                    End If

                    ' When badge numbers are shown, AddSingleListViewItem puts the badge in
                    ' sub-item 1. That shifts the reader to sub-item 2 and the time to sub-item 3;
                    ' without the badge column they sit at 1 and 2.
                    If m_Settings.ShowBadgeNumbersInOccupancyAndMuster Then
                        lviListScanned.SubItems.Item(2).Text = GetLocalizedResource("reader_colon") & ad.reader_name
                        ' This rewrite uses a fixed "MM/dd hh:mm:ss tt" format, while a new row's
                        ' time uses m_Settings.TimestampDisplayFormat.
                        lviListScanned.SubItems.Item(3).Text = Strings.Format(ad.timestamp.ToLocalTime, "MM/dd hh:mm:ss tt")
                    Else
                        lviListScanned.SubItems.Item(1).Text = GetLocalizedResource("reader_colon") & ad.reader_name
                        lviListScanned.SubItems.Item(2).Text = Strings.Format(ad.timestamp.ToLocalTime, "MM/dd hh:mm:ss tt")
                    End If


                    Exit For
                End If
            Next

            ' A new row is added only when the scan's muster site is this form's site, or the form
            ' watches every site (-1), and no existing row matched. The row is inserted at the
            ' top, and the scanned count rises only here.
            If (m_MySettings.Item("MusterSiteID") = CType(ad, MusterActivityData).muster_site_id Or m_MySettings.Item("MusterSiteID") = -1) AndAlso Not bAlreadyInScannedList Then


                AddSingleListViewItem(ad, lsvMusterScanned, True, -1, bYellow)
                iscannedCount += 1
            End If
        Catch exInsert As Exception
            DatabaseLogger.AddToDatabaseLog("Error in moving user to scanned : " & exInsert.Message, LOG_TYPE.ERROR, LOG_SOURCE.FORMS)

        End Try


    End Sub

    ''' <summary>
    ''' Decides whether a zone update is newer than the cached user. When sorting by last reader
    ''' scan and both last-seen times exist, those are compared. Otherwise current zone times are
    ''' compared. If the user has no zone time, the update counts as newer. If only the update lacks
    ''' a zone time, the result is False. Example: update 10:05 against user 10:00 gives True; equal
    ''' times give False.
    ''' </summary>
    Private Function IsLastZoneTimeStampNewer(ulz As UserLastZoneData, ud As UserData) As Boolean
        Dim bRet As Boolean = False

        If m_Settings.ShowAndSortByLastReaderScan Then
            If ulz.last_seen_timestamp.HasValue And ud.last_seen_timestamp.HasValue Then
                bRet = ulz.last_seen_timestamp.Value > ud.last_seen_timestamp.Value
                Return bRet
            End If
        End If

        If ulz.current_zone_timestamp.HasValue And ud.current_zone_timestamp.HasValue Then
            bRet = ulz.current_zone_timestamp.Value > ud.current_zone_timestamp.Value
        ElseIf Not ud.current_zone_timestamp.HasValue Then
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Drains the zone update queue one batch at a time. The users and images are fetched before
    ''' ProcessUserZoneChanged runs on the batch. If a fetch fails, the whole batch is put back and
    ''' the method returns without recounting occupancies.
    ''' </summary>
    Private Sub ProcessUlzQueue()
        ' The Static flag keeps its value between calls. It is set before any work and cleared on
        ' every exit path, so a call made while another is still running returns at once and does
        ' nothing.
        Static bInnerAlreadyProcessing As Boolean = False
        Dim sError As String = ""

        If Not bInnerAlreadyProcessing Then
            bInnerAlreadyProcessing = True

            Dim lstUlzs As New List(Of UserLastZoneData)
            Dim ulz As UserLastZoneData = Nothing

            ' At most 100 updates are taken per call. Example: with 250 queued, three calls handle
            ' 100, 100 and then 50.
            While m_ulzQueue.TryDequeue(ulz)
                lstUlzs.Add(ulz)
                If lstUlzs.Count >= 100 Then
                    Exit While
                End If
            End While

            If lstUlzs.Count > 0 Then
                Dim bResult As Boolean = True
                Dim iTheseUserIDs As New List(Of Integer)
                For Each ulzUlz In lstUlzs
                    ' Only users in our hazard zones, or in updates flagged
                    ' ignore_occupancy_update, are fetched. Every update in the batch still goes
                    ' on to ProcessUserZoneChanged.
                    If ZoneIsInOurMissingList(ulzUlz.current_zone_id) Or ulzUlz.ignore_occupancy_update Then
                        ' we need this one
                        iTheseUserIDs.Add(ulzUlz.id)
                    End If
                Next

                bResult = cSharedClientHelpers.GetUserDataFromListOfIDs(m_cXPEService, iTheseUserIDs, sError)
                If bResult AndAlso m_MySettings("_display_muster_filtered_activity_images") Then
                    bResult = cSharedClientHelpers.FillImageListFromAPI(m_cXPEService, iTheseUserIDs, IMAGE_SIZE.SMALL_IMG)
                End If
                If Not bResult Then
                    DatabaseLogger.AddToDatabaseLog("Failed to fill image list from API", LOG_TYPE.ERROR, LOG_SOURCE.FORMS)

                    ' Failed updates are enqueued again at the back of the queue, behind any that
                    ' arrived in the meantime, and are retried on a later call.
                    For Each lstUlz In lstUlzs
                        m_ulzQueue.Enqueue(lstUlz)
                    Next
                    bInnerAlreadyProcessing = False
                    Exit Sub
                End If

                ProcessUserZoneChanged(lstUlzs)

            End If
            ' Occupancies are recounted on every call that is not blocked by the flag, including
            ' when the queue was empty.
            UpdateZoneOccupancies()
            bInnerAlreadyProcessing = False
        End If

    End Sub

    ''' <summary>
    ''' Returns False for every zone until LoadListOurZones has built the list.
    ''' </summary>
    Private Function ZoneIsInOurMissingList(iZoneID As Integer) As Boolean
        If Not IsNothing(m_lstOurZoneIDs) Then
            Return m_lstOurZoneIDs.Contains(iZoneID)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Always replaces the zone id list, and a null zone list leaves it empty. Only hazard zones
    ''' that are not outside are kept. With a chosen muster site, the list is further limited to
    ''' that site's monitored zones. If the site has no monitored zone list, the result stays empty.
    ''' </summary>
    Private Sub LoadListOurZones(lstAllZones As List(Of ZoneData))
        m_lstOurZoneIDs = New List(Of Integer)
        If Not IsNothing(lstAllZones) Then
            ' this is where I have the chance to filter based on first time selection
            If (m_MySettings("MusterSiteID")) <> -1 Then
                'find my Muster site to limit what data gets opulated
                If Not IsNothing(m_msOurMusterSite) Then
                    If Not IsNothing(m_msOurMusterSite.lMusterSitesMonitoredZones) Then
                        For Each zSingleZone In lstAllZones
                            'populate hazard areas only
                            If zSingleZone.is_hazard_area = True AndAlso zSingleZone.zone_outside = False AndAlso m_msOurMusterSite.lMusterSitesMonitoredZones.Where(Function(f) f.zone_id = zSingleZone.id).Count > 0 Then
                                m_lstOurZoneIDs.Add(zSingleZone.id)
                            End If
                        Next
                    End If
                Else
                    ' With no site object loaded, the setting is reset to -1. From then on,
                    ' MoveLISTVIEWUserFromMissingToScanned accepts scans from any site.
                    m_MySettings("MusterSiteID") = (-1)
                    For Each zSingleZone In lstAllZones
                        If zSingleZone.is_hazard_area = True AndAlso zSingleZone.zone_outside = False Then
                            m_lstOurZoneIDs.Add(zSingleZone.id)
                        End If
                    Next
                End If

            Else

                For Each zSingleZone In lstAllZones
                    If zSingleZone.is_hazard_area = True AndAlso zSingleZone.zone_outside = False Then
                        m_lstOurZoneIDs.Add(zSingleZone.id)
                    End If
                Next
            End If

        End If
    End Sub
    ''' <summary>
    ''' Builds one list row from a scan (a VERIFIED row), a zone update or a user (both MISSING
    ''' rows). For a zone update, iUserID must be the user's id, because the update only refreshes
    ''' that user's occupancy. No row is added when no user is found or no image index is returned.
    ''' </summary>
    Private Sub AddSingleListViewItem(ByVal bd As BaseData, ByVal lsv As ListView, bInsert As Boolean, iUserID As Integer, Optional bYellow As Boolean = False)
        Dim ud As UserData = Nothing
        Dim mad As MusterActivityData = Nothing
        Dim ulzData As UserLastZoneData = Nothing
        Dim sfullName As String = ""

        If Not IsNothing(bd) Then



            If TypeOf bd Is MusterActivityData Then
                mad = bd
                ' A scan that comes without its user (an unregistered badge) gets an empty one,
                ' as the server sends for it, so its row is still shown.
                ud = If(mad.user, New UserData)
                sfullName = mad.user_name
                ' A START_MUSTER entry with user id -1 returns here before any row is built.
                If ud.id = -1 AndAlso sfullName = START_MUSTER Then
                    ' this one just gets treated as a blip, no need to insert in table for preexisting items
                    Exit Sub
                End If
            ElseIf TypeOf bd Is UserLastZoneData Then
                ulzData = bd
            Else
                mad = Nothing
                ud = bd
                sfullName = ud.full_name
            End If
        End If
        ' Zone updates and a null bd reach this lookup by iUserID. If the update carries no zone
        ' time, the lifted comparison is not True, so only a user with no zone time takes the
        ' update's occupancy.
        If IsNothing(ud) Then
            ud = cSharedClientHelpers.GetUserDataForMissingList(m_cXPEService, iUserID)
            ' this is the One place we handle the update for activity, anywhere else adds items into the list
            If Not IsNothing(ulzData) Then
                If Not IsNothing(ud) Then
                    If ulzData.current_zone_timestamp > ud.current_zone_timestamp OrElse
                        Not ud.current_zone_timestamp.HasValue _
                        Then
                        ud.user_occupancy = ulzData
                        ud.user_occupancy.current_zone = cSharedClientHelpers.GetCurrentZoneFromID(m_cXPEService, ulzData.current_zone_id)
                        ud.user_occupancy.last_seen_reader_name = cSharedClientHelpers.GetReaderNameFromID(m_cXPEService, ulzData.last_seen_reader_id)
                    End If

                    ' The row is tagged with the user, not the zone update, so
                    ' MoveLISTVIEWUserFromMissingToScanned and the double-click handler can cast
                    ' it to UserData.
                    bd = ud
                End If
            End If

            If IsNothing(bd) Then
                bd = ud
            End If
            ' No user is found for a deleted user or an id of -1; no row is added then.
            If Not IsNothing(ud) Then sfullName = ud.full_name
        End If

        If Not IsNothing(ud) Then
            ' A user whose image index comes back as -1 gets no row, because lviNewItem stays
            ' Nothing.
            Dim iImageIndex As Integer = cSharedClientHelpers.FillImageListFromAPIForSingleUser(m_cXPEService, ud.id, ud.picture_id)
            Dim lviNewItem As ListViewItem = Nothing
            If iImageIndex > -1 Then
                ' The name is cut to its first 35 characters; shorter names pass unchanged.
                lviNewItem = New ListViewItem(Strings.Mid(sfullName, 1, 35), iImageIndex)
            End If
            Dim stimestamp As String = ""
            ' A scan shows its own time. A user shows the last-seen or current-zone time, chosen
            ' by setting. A formatting failure shows "Error Parsing Time" instead of dropping the
            ' row.
            Try
                If Not IsNothing(mad) Then
                    stimestamp = Strings.Format(mad.timestamp.ToLocalTime, m_Settings.TimestampDisplayFormat)
                Else
                    If m_Settings.ShowAndSortByLastReaderScan Then
                        stimestamp = ud.GetLastSeenTimestampAsLocalTime(m_Settings.TimestampDisplayFormat)
                    Else
                        stimestamp = ud.GetCurrentZoneTimestampAsLocalTime(m_Settings.TimestampDisplayFormat)
                    End If
                End If

            Catch ex As Exception
                stimestamp = "Error Parsing Time"
            End Try
            Dim sScanStatus As String = ""
            If Not IsNothing(mad) Then
                sScanStatus = "VERIFIED"
            Else
                sScanStatus = "MISSING"
            End If

            If Not IsNothing(lviNewItem) Then
                ' The badge sub-item comes first when enabled, which shifts every later column by
                ' one.
                If m_Settings.ShowBadgeNumbersInOccupancyAndMuster Then
                    lviNewItem.SubItems.Add(GetLocalizedResource("frmMain_3217_Badge_") & ud.badge_no)
                End If
                If sScanStatus = "VERIFIED" AndAlso Not IsNothing(mad) Then
                    lviNewItem.SubItems.Add(GetLocalizedResource("reader_colon") & mad.reader_name)
                    lviNewItem.SubItems.Add(stimestamp)
                Else
                    If m_Settings.ShowAndSortByLastReaderScan Then
                        lviNewItem.SubItems.Add(GetLocalizedResource("zone_colon") & ud.current_zone) 'current zone
                        lviNewItem.SubItems.Add(GetLocalizedResource("reader_colon") & ud.last_seen_reader_name) 'Last Seen Reader
                        lviNewItem.SubItems.Add(stimestamp)
                    Else
                        lviNewItem.SubItems.Add(GetLocalizedResource("zone_colon") & ud.current_zone) 'current zone
                        lviNewItem.SubItems.Add(stimestamp) 'current zone timestamp
                    End If
                    ' For each of the user's UDF values, the matching definition is found by id
                    ' and must have show_globally set. Example: UDF 7 named "Dept", shown
                    ' globally, with value "Ops" adds "Dept: Ops". Empty values and unmatched ids
                    ' add nothing.
                    If Not IsNothing(ud.lUsersUDFs) AndAlso Not IsNothing(m_UDFs) Then
                        For Each u As UsersUDFsData In ud.lUsersUDFs

                            Dim uxUSerUdf As UDFData = Nothing
                            For Each uxSingleUDF As UDFData In m_UDFs
                                If uxSingleUDF.id = u.udf_id AndAlso uxSingleUDF.show_globally = True Then
                                    uxUSerUdf = uxSingleUDF
                                    Exit For
                                End If
                            Next

                            If Not IsNothing(uxUSerUdf) AndAlso Not String.IsNullOrEmpty(u.value) Then
                                lviNewItem.SubItems.Add(uxUSerUdf.name & ": " & u.value)
                            End If
                        Next
                    End If

                End If

                lviNewItem.Tag = bd
                If bYellow Then
                    lviNewItem.BackColor = Color.LightYellow
                End If
                ' Add this section to preserve the selection
                Try
                    ' The selected index is read before the insert. EnsureVisible only scrolls to
                    ' that position; it does not change the selection.
                    Dim iSelectedItemIndex As Integer = -1
                    If Not IsNothing(lsv.SelectedItems) AndAlso lsv.SelectedItems.Count > 0 Then iSelectedItemIndex = lsv.SelectedItems.Item(0).Index ' Track the selected item if there's one

                    If bInsert Then
                        ' The row goes in at the top, but assigning a new ListViewItemSorter makes
                        ' the list sort. The final position therefore comes from
                        ' OccupancyListViewItemComparer, keyed on the tagged object's type and the
                        ' last-reader setting.
                        lsv.Items.Insert(0, lviNewItem)
                        lsv.Refresh()
                        lsv.ListViewItemSorter = New OccupancyListViewItemComparer(bd.GetType, m_Settings.ShowAndSortByLastReaderScan)
                    Else
                        lsv.Items.Add(lviNewItem)
                    End If

                    'Restore the selected item after inserting
                    If iSelectedItemIndex >= 0 Then lsv.EnsureVisible(iSelectedItemIndex)

                Catch ex As Exception

                End Try

            End If
        End If
    End Sub
    ''' <summary>
    ''' The grid counterpart of AddSingleListViewItem. A scan without a user falls through to the
    ''' iUserID lookup, and the method exits when no user is found. A newer zone update is copied
    ''' field by field into the user's occupancy. Scanned rows are tagged with the scan and missing
    ''' rows with the user.
    ''' </summary>
    Private Sub AddSingleDataGridRow(ByVal bd As BaseData, ByVal dgv As DataGridView, Optional bInsert As Boolean = False, Optional iUserID As Integer = -1, Optional bYellow As Boolean = False)
        Dim ud As UserData = Nothing
        Dim mad As MusterActivityData = Nothing
        Dim ulzData As UserLastZoneData = Nothing


        If Not IsNothing(bd) Then
            If TypeOf bd Is MusterActivityData Then
                mad = bd
                ud = mad.user
            ElseIf TypeOf bd Is UserLastZoneData Then
                ulzData = bd
            Else
                mad = Nothing
                ud = bd
            End If
        End If
        If IsNothing(ud) Then
            ud = cSharedClientHelpers.GetUserDataForMissingList(m_cXPEService, iUserID)
            ' this is the One place we handle the update for activity, anywhere else adds items into the list
            If Not IsNothing(ud) Then
                If Not IsNothing(ulzData) Then
                    If ulzData.current_zone_timestamp > ud.current_zone_timestamp Then
                        ud.user_occupancy.current_zone_id = ulzData.current_zone_id
                        ud.user_occupancy.current_zone = cSharedClientHelpers.GetCurrentZoneFromID(m_cXPEService, ulzData.current_zone_id)
                        ud.user_occupancy.current_zone_timestamp = ulzData.current_zone_timestamp
                        ud.user_occupancy.last_seen_timestamp = ulzData.last_seen_timestamp
                        ud.user_occupancy.last_seen_reader_name = cSharedClientHelpers.GetReaderNameFromID(m_cXPEService, ulzData.last_seen_reader_id)
                        ud.user_occupancy.last_seen_reader_id = ulzData.last_seen_reader_id
                    End If

                    bd = ud
                End If
            Else
                Exit Sub
            End If
        End If



        If Not IsNothing(ud) Then

            Dim stimestamp As String = ""
            Try
                If Not IsNothing(mad) Then
                    stimestamp = Strings.Format(mad.timestamp.ToLocalTime, m_Settings.TimestampDisplayFormat)
                Else
                    ' The time is filled only when the user has a zone time later than
                    ' DateTime.MinValue; otherwise it stays empty.
                    If ud.current_zone_timestamp IsNot Nothing AndAlso ud.current_zone_timestamp > DateTime.MinValue Then
                        stimestamp = ud.GetCurrentZoneTimestampAsLocalTime(m_Settings.TimestampDisplayFormat)
                    End If
                End If

            Catch ex As Exception
                stimestamp = "Error Parsing Time"
            End Try
            Dim sScanStatus As String = ""
            If Not IsNothing(mad) Then
                sScanStatus = "VERIFIED"
            Else
                sScanStatus = "MISSING"
            End If


            Dim dgvr As New DataGridViewRow

            If sScanStatus = "VERIFIED" AndAlso Not IsNothing(mad) Then
                ' Scanned row cells follow dgvMusterScanned's columns: status, name, reader, end
                ' zone and time.
                dgvr.CreateCells(dgvMusterScanned, sScanStatus, ud.full_name(), mad.reader_name, mad.zone_end_name, stimestamp)
                dgvr.Tag = mad


            Else
                ' Missing rows add the last-seen reader and last-seen time columns only when
                ' sorting by last reader scan, matching dgvMusterMissing's layout.
                If m_Settings.ShowAndSortByLastReaderScan Then
                    dgvr.CreateCells(dgvMusterMissing, sScanStatus, ud.full_name(), ud.current_zone, ud.GetCurrentZoneTimestampAsLocalTime(m_Settings.TimestampDisplayFormat), ud.last_seen_reader_name, ud.GetLastSeenTimestampAsLocalTime(m_Settings.TimestampDisplayFormat))
                Else
                    dgvr.CreateCells(dgvMusterMissing, sScanStatus, ud.full_name(), ud.current_zone, ud.GetCurrentZoneTimestampAsLocalTime(m_Settings.TimestampDisplayFormat))
                End If


                dgvr.Tag = ud
            End If
            If bYellow Then
                dgvr.DefaultCellStyle.BackColor = Color.LightYellow
            End If
            ' Inserting puts the row at index 0; no sort is applied here.
            If bInsert Then
                dgv.Rows.Insert(0, dgvr)
            Else
                dgv.Rows.Add(dgvr)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Order matters here. Settings and check boxes are set while m_bLoadingForm is still True, the
    ''' zone list is fetched before LoadListOurZones uses it, and the lists are filled only after
    ''' loading ends. The queue timer is enabled last.
    ''' </summary>
    Public Sub frmMuster_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' The bounds of both detail pictures are kept as they are at load.
        m_picMissingDetailsRect = New Rectangle(picMissingDetails.Left, picMissingDetails.Top, picMissingDetails.Width, picMissingDetails.Height)
        m_picScannedDetailsRect = New Rectangle(picScannedDetails.Left, picScannedDetails.Top, picScannedDetails.Width, picScannedDetails.Height)

        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        lsvMusterMissing.AllowDrop = True
        dgvMusterMissing.AllowDrop = True

        lsvMusterScanned.AllowDrop = True
        dgvMusterScanned.AllowDrop = True

        BuildMusterDataGridViewColumns()
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        If m_Settings.AllowStartMuster Then
            btnStartMuster.Visible = True
        Else
            btnStartMuster.Visible = False
        End If

        'Set the filtered muster image display icon
        If m_MySettings("_display_muster_filtered_activity_images") Then
            chkMusterShowImagesFilteredAct.Text = GetLocalizedResource("frmMain_12259_Hide_Images")
            ttToolTip.SetToolTip(chkMusterShowImagesFilteredAct, GetLocalizedResource("frmMain_12259_Hide_Images"))
        Else
            chkMusterShowImagesFilteredAct.Text = GetLocalizedResource("frmMain_12261_Display_Images")
            ttToolTip.SetToolTip(chkMusterShowImagesFilteredAct, GetLocalizedResource("frmMain_12261_Display_Images"))
        End If

        'Load the recent activity settings
        cboRecentMusterFilterTime.SelectedIndex = CInt(m_MySettings("_recent_muster_activity_time_constant"))
        txtRecentMusterMaxRecords.Text = m_MySettings("_recent_muster_activity_max_records").ToString
        txtMusterFilteredMaxRecords.Text = m_MySettings("_muster_filter_activity_max_records").ToString
        ' m_bLoadingForm is cleared only further down. Any CheckedChanged these raise therefore
        ' updates tooltips without saving settings.
        chkMusterShowImagesFilteredAct.Checked = CType(m_MySettings("_display_muster_filtered_activity_images"), Boolean)
        chkShowImagesMusterRecentAct.Checked = CType(m_MySettings("_display_recent_muster_activity_images"), Boolean)


        'Fill in the muster filters and zones

        Dim lstAllZones As List(Of ZoneData) = FillMusterSitesAndZones()
        cSharedClientHelpers.FillCompaniesList(m_cXPEService)
        If Not IsNothing(m_Settings) Then
            If m_Settings.ShowAndSortByLastReaderScan Then
                ' Reader names are needed only when rows show the last-seen reader.
                cSharedClientHelpers.FillReadersList(m_cXPEService)
            End If
        End If

        ' Until this runs, ZoneIsInOurMissingList is False for every zone.
        LoadListOurZones(lstAllZones)

        'Fill the Recent Muster Activity
        LoadMusterDataGrid(dgvRecentMusterAct, ConvertCboFilterIndexToDate(CInt(m_MySettings("_recent_muster_activity_time_constant"))), "", CInt(m_MySettings("_recent_muster_activity_max_records")), m_MySettings("_display_recent_muster_activity_images"))

        m_bLoadingForm = False

        ' Moved this to the form load so that the form (muster listview) is fully loaded before we try to write to it.
        FillFilteredMuster()
        UpdateZoneOccupancies()

        If Not cboMusteringGroups.SelectedItem Is Nothing Then

            lblMusterHeader.Text = GetLocalizedResource("frmMain_16614_Mustering_Site__") & cboMusteringGroups.SelectedItem.Name
        Else
            lblMusterHeader.Text = GetLocalizedResource("frmMain_16614_Mustering_Site__") & GetLocalizedResource("frmMain_16610_Muster_Users")
        End If


        'clear out any users that haven't been in the muster site lately
        Dim tmrDelayFlash As New Threading.Timer(Sub() CheckForOldMusterScans(), Nothing, 500, Threading.Timeout.Infinite)


        ' Enabled only once the zone list and both lists are in place.
        tmrProcessQueue.Enabled = True
    End Sub

    ''' <summary>
    ''' Refills the filtered lists and recounts occupancies, as the clear button and the filter box
    ''' also do.
    ''' </summary>
    Private Sub btnRefreshMusterActivity_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefreshMusterActivity.Click

        FillFilteredMuster()
        UpdateZoneOccupancies()

    End Sub


    ''' <summary>
    ''' The tooltip always follows the box. The recent activity settings are saved only after the
    ''' form has loaded.
    ''' </summary>
    Private Sub chkShowImagesMusterRecentAct_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowImagesMusterRecentAct.CheckedChanged
        SetCheckboxTooltip(sender)

        If Not m_bLoadingForm Then

            'Save the setting
            SaveAndCloseMusterActivitySettings(True)
        End If
    End Sub
    ''' <summary>
    ''' Same as the recent activity box, but saves the filtered muster settings.
    ''' </summary>
    Private Sub chkMusterShowImagesFilteredAct_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMusterShowImagesFilteredAct.CheckedChanged

        SetCheckboxTooltip(sender)

        If Not m_bLoadingForm Then

            'Save the setting
            SaveAndCloseMusterSettings(True)
        End If
    End Sub
    Private Sub btnFilterMusterProcess_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilterMusterProcess.Click

        ProcessMusterFilterInput()

    End Sub

    Private Sub btnFilterMusterClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilterMusterClear.Click
        txtFilterMusterUsers.Text = ""
        FillFilteredMuster()
        UpdateZoneOccupancies()
    End Sub
    ''' <summary>
    ''' Enter (character 13) applies the filter at once, whatever the text length.
    ''' </summary>
    Private Sub txtFilterMusterUsers_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtFilterMusterUsers.KeyPress
        If e.KeyChar = Chr(13) Then

            ProcessMusterFilterInput()
        End If
    End Sub
    ''' <summary>
    ''' The lists refill when the text is cleared or reaches three characters. Example: "ab" does
    ''' nothing, while "abc" or an empty box refills.
    ''' </summary>
    Private Sub txtFilterMusterUsers_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFilterMusterUsers.TextChanged
        Dim iMinChars As Integer = 3
        If txtFilterMusterUsers.Text.Length >= iMinChars Or txtFilterMusterUsers.Text.Length = 0 Then
            FillFilteredMuster()
            UpdateZoneOccupancies()
        End If
    End Sub
    ''' <summary>
    ''' Finds the row under the cursor and takes the user id from a UserData tag or from a scan's
    ''' user_id; any other tag leaves -1. The image is read by the row's ImageIndex from
    ''' lsvMusterScanned's large image list, whichever list was clicked.
    ''' </summary>
    Private Sub ListView_DoubleClick(sender As Object, e As EventArgs) Handles lsvMusterScanned.DoubleClick, lsvMusterMissing.DoubleClick
        Dim p As New Point
        Dim lviThisItem As ListViewItem = Nothing

        With CType(sender, ListView)
            p = .PointToClient(Cursor.Position)
            If Not IsNothing(p) Then

                lviThisItem = .GetItemAt(p.X, p.Y)
                If Not IsNothing(lviThisItem) Then
                    Dim iUserID As Integer = -1
                    Dim bd As BaseData = CType(lviThisItem.Tag, BaseData)
                    Dim madBase As MusterActivityData = Nothing
                    If Not IsNothing(bd) Then
                        If TypeOf bd Is UserData Then
                            iUserID = CType(bd, UserData).id
                        ElseIf TypeOf bd Is MusterActivityData Then
                            madBase = bd
                            iUserID = madBase.user_id
                        End If
                    End If
                    Dim mitType As MUSTER_INFO_TYPE
                    If CType(sender, ListView) Is lsvMusterMissing Then
                        mitType = MUSTER_INFO_TYPE.MISSING_USERS
                    Else
                        mitType = MUSTER_INFO_TYPE.SCANNED_USERS
                    End If
                    FlashUserDetails(mitType, iUserID, CType(lsvMusterScanned.LargeImageList.Images(lviThisItem.ImageIndex), Bitmap), madBase)
                End If
            End If


        End With
    End Sub
    ''' <summary>
    ''' Hides the scanned details panel and stops its countdown.
    ''' </summary>
    Private Sub btnCloseDetailsScanned_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCloseDetailsScanned.Click
        cpUserDetailsScanned.Hide()
        tmrDetailsCountDownScanned.Enabled = False
    End Sub
    ''' <summary>
    ''' Hides the missing details panel and stops its countdown.
    ''' </summary>
    Private Sub btnCloseDetailsMissing_Click(sender As Object, e As EventArgs) Handles btnCloseDetailsMissing.Click
        cpUserDetailsMissing.Hide()
        tmrDetailsCountDownMissing.Enabled = False
    End Sub
    ''' <summary>
    ''' Restarts the scanned details countdown from now. The tick runs once so the counter updates
    ''' at once, then the timer is re-enabled.
    ''' </summary>
    Private Sub lblScannedDetailsCounter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblScannedDetailsCounter.Click
        m_dtScannedDetailsFlash = Now()
        tmrDetailsCountDownScanned_Tick(Nothing, Nothing)
        tmrDetailsCountDownScanned.Enabled = True
        lblScannedDetailsCounter.ForeColor = Color.Coral
    End Sub

End Class
