' Shows a tree of zones, their subzones, doors and readers with live occupancy counts. Beside it,
' the panel shows either the current occupants of the selected zone or recent badge activity for
' the selected zone, door or reader, drawn as image tiles in a ListView or as rows in a
' DataGridView depending on a stored setting. All data is fetched through the API object handed to
' the constructor: LoadActivityTreeView builds the tree, and FillFilteredActivity is the common
' refresh path that relabels zone counts, picks the occupancy or activity loader and sets the
' header. The selected node is recognized by its MenuHighlight back color, painted in the
' AfterSelect handler and found again by FindHighlightedMainNode, so most refreshes work from that
' color rather than from SelectedNode. Handlers called from other threads marshal onto the UI
' thread, zone changes are queued and applied by a timer in batches, and both timers start only at
' the end of Load, after the tree and list are first filled.
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Collections.Generic

Imports System.Threading
Imports System.Configuration

Imports Humanizer
Imports QRCoder

Imports System.Collections.Concurrent

Imports XPressEntry
Imports Ralvaria.Utilities.modGeneral
Imports Ralvaria.Utilities.Logging
Imports Ralvaria.Utilities.Logging.DatabaseLogger
Imports Ralvaria.Forms.modFormFunctions
Imports Ralvaria.Controls
Imports Ralvaria.Controls.ListViewX
Imports Ralvaria.Models
Imports Ralvaria.Models.modXPEModelDataTypes

''' <summary>
''' Node kind, view mode and the active filter are all read back from the controls themselves (node
''' ImageIndex, highlight color, filter label text), so the fields below hold little beyond the API,
''' the settings and the tree root.
''' </summary>
Public Class frmOccupancy

    ' Local enumerations...
    Public Enum CBO_FILTER
        CF_OCCUPANTS
        CF_ACTIVITY
    End Enum

    '-----------------------------------------------------------------------------------------------------------------
    ' Shared delegates for the ListViews...
    '-----------------------------------------------------------------------------------------------------------------
    Public Enum LIST_LOAD As Integer
        ''' <summary>
        ''' Result of LoadFilteredActivityListView: LL_ACTIVITIES_EXIST when the list ends with at
        ''' least one item, LL_NO_ACTIVITIES_EXIST when it is empty or loading failed.
        ''' </summary>
        LL_ACTIVITIES_EXIST = 1
        LL_NO_ACTIVITIES_EXIST = -100
    End Enum
    ''' <summary>
    ''' Each value is also the image index given to tree nodes of that kind, and every method tells
    ''' a node's kind by comparing its ImageIndex with these values, so renumbering them changes
    ''' both the icons and the logic.
    ''' </summary>
    Public Enum TREEVIEW_NODE
        ZONE
        DOOR
        READER
        USER
        GROUP
    End Enum

    ''' <summary>
    ''' Delegate types used to re-post the public handlers onto the UI thread when they are called
    ''' from another thread.
    ''' </summary>
    Public Delegate Sub HandleSettingsChangedDelegate(settings As cSettingsVariables)
    Public Delegate Sub HandleUDFsChangedDelegate(lUDFs As List(Of UDFData))
    Public Delegate Sub UnbindImageListDelegate()

    ' Form private variables...
    Private m_bLoadingForm As Boolean = True
    Private m_bFillingFields As Boolean = False
    ''' <summary>
    ''' While True, the AfterSelect handler only repaints the highlight and does not refill the
    ''' list; it is raised around programmatic selection changes.
    ''' </summary>
    Private m_bReloadingTreeView As Boolean = False
    ''' <summary>
    ''' Synthetic All Zones root, replaced on every LoadActivityTreeView. Its Tag is a ZoneData with
    ''' id -1, which RecurseUpdateZoneOccupancies treats specially. It is Nothing until the first
    ''' build, which makes FindHighlightedMainNode return Nothing.
    ''' </summary>
    Private m_tnAllZonesRoot As TreeNode
    Private NodeToolTip As ToolTip
    Private sOldNodeIndex As String = "-1"
    Private m_iClickedTrvZoneID As Integer = -1

    ''' <summary>
    ''' Display settings: noun texts for zones, doors and users, tile size, timestamp format and the
    ''' occupant highlight thresholds. Replaced wholesale by HandleSettingsChanged.
    ''' </summary>
    Private m_Settings As cSettingsVariables = Nothing
    ''' <summary>
    ''' User-defined field definitions; only those with show_globally set add a line to occupant
    ''' tiles.
    ''' </summary>
    Private m_UDFs As List(Of UDFData) = Nothing
    ''' <summary>
    ''' Source of every zone, door, reader, user and activity list shown on this form.
    ''' </summary>
    Private cAPI As IXPressEntryAPI = Nothing

    ''' <summary>
    ''' Application settings read by string key and converted late-bound:
    ''' _display_filtered_activity_images picks the ListView (True) or the grid (False),
    ''' _filter_activity_time_constant is the time combo index, and _filter_activity_max_records is
    ''' the record limit.
    ''' </summary>
    Private m_MySettings As ApplicationSettingsBase = Nothing

    ''' <summary>
    ''' Re-posts itself with BeginInvoke when called off the UI thread, so the caller returns before
    ''' the settings are applied. The new object is always stored. Only a change to TileImageSize or
    ''' OccupancyTileSize rebuilds the image list and reloads the list here; other changes take
    ''' effect at the next fill, when items are rebuilt from m_Settings.
    ''' </summary>
    Public Sub HandleSettingsChanged(settings As cSettingsVariables)
        If InvokeRequired Then
            BeginInvoke(New HandleSettingsChangedDelegate(AddressOf HandleSettingsChanged), settings)
            Exit Sub
        End If
        m_Settings = settings
        ' Example: if GetChangedSettings holds only a timestamp format change, neither key
        ' matches, bRefreshImageList stays False and nothing is redrawn here.
        Dim sSettings As String() = {"TileImageSize", "OccupancyTileSize"}
        Dim bRefreshImageList As Boolean = False
        For Each sSetting In sSettings
            If settings.GetChangedSettings.ContainsKey(sSetting) Then
                bRefreshImageList = True
            End If
        Next
        If bRefreshImageList Then
            SetupImageList()
            ' A Nothing selection makes FillFilteredActivity do nothing, so this is harmless
            ' before the tree exists.
            FillFilteredActivity(trvZonesDoors.SelectedNode, IsOccupancyView, m_MySettings("_filter_activity_max_records"))
        End If
    End Sub

    ''' <summary>
    ''' Stores the new list only; tiles already shown keep their user-field lines until
    ''' UpdateUserSingleListViewItem rebuilds them.
    ''' </summary>
    Public Sub HandleUDFsChanged(lUDFs As List(Of UDFData))
        If InvokeRequired Then
            BeginInvoke(New HandleUDFsChangedDelegate(AddressOf HandleUDFsChanged), lUDFs)
            Exit Sub
        End If
        m_UDFs = lUDFs
    End Sub

    Protected Overrides Function GetPersistString() As String
        ' Add extra information into the persist string for this dock content
        ' Separate each piece of information with a comma.
        Return MyBase.GetPersistString() + "," + txtFilterText.Text
    End Function

    ''' <summary>
    ''' Fields are assigned before SetupImageList because it reads m_Settings; Load calls
    ''' SetupImageList again once the controls are live.
    ''' </summary>
    Public Sub New(api As IXPressEntryAPI, settings As cSettingsVariables, udfs As List(Of UDFData), appSettings As System.Configuration.ApplicationSettingsBase)
        MyBase.New()

        InitializeComponent()

        cAPI = api
        m_Settings = settings
        m_UDFs = udfs
        m_MySettings = appSettings
        SetupImageList()
    End Sub

    ''' <summary>
    ''' Raised with a report name when the print button is clicked; producing the report is left to
    ''' subscribers.
    ''' </summary>
    Public Event GenerateLocalReport(sReport As String)

    ''' <summary>
    ''' Uses the synchronous Invoke rather than BeginInvoke, so when this returns the ListView has
    ''' already dropped its reference to the shared image list.
    ''' </summary>
    Public Sub UnbindImageList()
        If InvokeRequired Then
            Invoke(New UnbindImageListDelegate(AddressOf UnbindImageList))
            Exit Sub
        End If
        lsvFilteredAct.LargeImageList = Nothing
    End Sub

    ''' <summary>
    ''' The image list is built and owned by the shared helper from the current settings. The
    ''' ListView only borrows it, which is why UnbindImageList detaches it.
    ''' </summary>
    Private Sub SetupImageList()
        cSharedClientHelpers.SetupSharedClientImageList(m_Settings)
        lsvFilteredAct.LargeImageList = cSharedClientHelpers.GetImageList()
        lsvFilteredAct.TileSize = m_Settings.OccupancyTileSize
    End Sub

    ''' <summary>
    ''' Order matters. The tree is built while m_bLoadingForm is still True, so its programmatic
    ''' selection does not fill the list. The flag is then cleared and the list filled for the
    ''' selected node. Only then are the timers started, since the timestamp timer reads the list
    ''' and the queue timer works on the tree and list.
    ''' </summary>
    Private Sub frmOccupancy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        ttToolTip.SetToolTip(btnFilteredSettings, GetLocalizedResource("frmOccupancy_settings_tooltip"))
        ttToolTip.SetToolTip(btnShowImagesFiltered, GetLocalizedResource("frmOccupancy_hideImage_tooltip"))
        ttToolTip.SetToolTip(btnPrintCurrentOccupancy, GetLocalizedResource("frmOccupancy_printCurrentOccupancy_tooltip"))
        ttToolTip.SetToolTip(btnRefreshEntryExit, GetLocalizedResource("frmOccupancy_refresh_tooltip"))

        SetupImageList()

        ' Load up the initial zone and door data (the zones fresh: the shared list is kept
        ' between pages and only reloaded on request)...
        LoadActivityTreeView(True)

        ' Exactly one of the two views is visible at a time; the same stored flag later decides
        ' which loader FillFilteredActivity uses.
        lsvFilteredAct.Visible = m_MySettings("_display_filtered_activity_images")
        dgvFilteredAct.Visible = Not m_MySettings("_display_filtered_activity_images")
        ' The settings box starts with the saved values: the images button saves it unopened.
        cboFilteredTimeFilter.SelectedIndex = CInt(m_MySettings("_filter_activity_time_constant"))
        txtFilteredMaxRecords.Text = m_MySettings("_filter_activity_max_records").ToString

        m_bLoadingForm = False

        ' The selection is still empty only after a build that stopped early or failed; selecting
        ' the root still gives FillFilteredActivity a node to work with.
        If trvZonesDoors.SelectedNode Is Nothing Then
            trvZonesDoors.SelectedNode = m_tnAllZonesRoot
        End If
        FillFilteredActivity(trvZonesDoors.SelectedNode, IsOccupancyView(), m_MySettings("_filter_activity_max_records"))

        ' tmrRefreshTimestamps updates time-in-zone text and tmrProcessQueue drains queued zone
        ' changes; neither runs before this point.
        tmrRefreshTimestamps.Enabled = True
        tmrProcessQueue.Enabled = True
    End Sub

    '---------------------------------------------------------------------------------------------------- 
    ' TreeNode Events
    '----------------------------------------------------------------------------------------------------
    Private Sub btnRefreshTreeView_Click(sender As Object, e As EventArgs) Handles btnRefreshTreeView.Click
        ' Rebuilds without asking the helper for a fresh zone list, then hides the button until
        ' something shows it again.
        LoadActivityTreeView()
        btnRefreshTreeView.Hide()
    End Sub

    Private Sub btnFilterOn_Click(sender As Object, e As EventArgs) Handles btnFilterOn.Click
        Call TurnFilterOn()
    End Sub

    ''' <summary>
    ''' Clears the filter, then rebuilds the tree from a freshly requested zone list; the rebuild
    ''' moves the selection back to All Zones.
    ''' </summary>
    Private Sub btnFilterClear_Click(sender As Object, e As EventArgs) Handles btnFilterClear.Click
        Call TurnFilterOff()
        LoadActivityTreeView(True)
    End Sub

    Private Sub txtFilterText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFilterText.KeyPress
        ' Enter applies the filter; marking the key handled keeps the text box from processing the
        ' Enter character itself.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Call TurnFilterOn()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the panel's time filter and record limit and reloads the list with them.
    ''' </summary>
    Private Sub btnFilteredSettingsSave_Click(sender As Object, e As EventArgs) Handles btnFilteredSettingsSave.Click
        CloseFilteredActivitySettings(True, True)
    End Sub

    Private Sub cboFilteredTimeFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFilteredTimeFilter.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Hides the panel without saving or reloading; the controls are refilled from the stored
    ''' values the next time the panel opens.
    ''' </summary>
    Private Sub btnFilteredSettingsCancel_Click(sender As Object, e As EventArgs) Handles btnFilteredSettingsCancel.Click
        CloseFilteredActivitySettings(False, False)
    End Sub

    ''' <summary>
    ''' Recursively applies both colors to a node and its whole subtree.
    ''' </summary>
    Private Sub ChangeNodesColor(tn As TreeNode, cBackColor As Color, ctext As Color)
        tn.BackColor = cBackColor
        tn.ForeColor = ctext
        For Each n As TreeNode In tn.Nodes
            ChangeNodesColor(n, cBackColor, ctext)
        Next
    End Sub

    ''' <summary>
    ''' Repaints the whole tree to window colors and then gives only the selected node
    ''' MenuHighlight. That color is the marker FindHighlightedMainNode searches for, so it must
    ''' stay unique to the selected node. Zones open the occupancy view; doors and readers always
    ''' get the activity view.
    ''' </summary>
    Private Sub ShowFilteredResultsOfChosenNode(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles trvZonesDoors.AfterSelect
        ChangeNodesColor(m_tnAllZonesRoot, Color.FromKnownColor(KnownColor.Window), Color.FromKnownColor(KnownColor.WindowText))
        trvZonesDoors.SelectedNode.BackColor = Color.FromKnownColor(KnownColor.MenuHighlight)
        trvZonesDoors.SelectedNode.ForeColor = Color.White
        If m_bReloadingTreeView = False Then
            If trvZonesDoors.SelectedNode.ImageIndex = TREEVIEW_NODE.ZONE Then
                FillFilteredActivity(trvZonesDoors.SelectedNode, IsOccupancyView(), m_MySettings("_filter_activity_max_records"))
            Else
                FillFilteredActivity(trvZonesDoors.SelectedNode, False, m_MySettings("_filter_activity_max_records"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' True only when a zone node is selected. With no selection the function reaches End Function
    ''' and returns the default, False, so the activity view is used.
    ''' </summary>
    Private Function IsOccupancyView() As Boolean
        If trvZonesDoors.SelectedNode IsNot Nothing Then
            Return trvZonesDoors.SelectedNode.ImageIndex = TREEVIEW_NODE.ZONE
        End If
    End Function

    ''' <summary>
    ''' Closes the settings panel without saving it and reloads the list with the stored settings.
    ''' </summary>
    Private Sub btnRefreshEntryExit_Click(sender As Object, e As EventArgs) Handles btnRefreshEntryExit.Click
        Call CloseFilteredActivitySettings(False, True)
    End Sub

    ''' <summary>
    ''' Ignored during Load. Flips and saves the stored view flag, then closes the panel with saving
    ''' on, which also stores the time combo and record limit. Load and opening the panel fill those
    ''' controls from the stored values.
    ''' </summary>
    Private Sub btnShowImagesFiltered_Click(sender As Object, e As EventArgs) Handles btnShowImagesFiltered.Click
        If Not m_bLoadingForm Then
            m_MySettings("_display_filtered_activity_images") = Not m_MySettings("_display_filtered_activity_images")
            m_MySettings.Save()
            CloseFilteredActivitySettings(True, True)
        End If
    End Sub

    ''' <summary>
    ''' Toggles the settings panel. Closing it this way saves and reloads; opening it first refills
    ''' the controls from the stored values.
    ''' </summary>
    Private Sub btnFilteredSettings_Click(sender As Object, e As EventArgs) Handles btnFilteredSettings.Click
        If grbFilteredSettings.Visible Then
            Call CloseFilteredActivitySettings(True, True)
        Else
            ' Fill the time constant control
            cboFilteredTimeFilter.SelectedIndex = CInt(m_MySettings("_filter_activity_time_constant"))
            txtFilteredMaxRecords.Text = m_MySettings("_filter_activity_max_records").ToString
            grbFilteredSettings.BringToFront()
            grbFilteredSettings.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Acts only when a filter is active or text was typed. The label is reset to the plain
    ''' resource because FillFilteredActivity reads the filter back out of this label, not from the
    ''' text box.
    ''' </summary>
    Private Sub TurnFilterOff()
        If txtFilterText.Text <> "" Or lblFilterOn.Visible Then
            lblFilterOn.Visible = False
            txtFilterText.Text = ""
            lblFilterOn.Text = GetLocalizedResource("frmMain_4666_Filtered_on")
            Dim tnHighlightedFilterNode As TreeNode = FindHighlightedMainNode()
            FillFilteredActivity(tnHighlightedFilterNode, IsOccupancyView(), m_MySettings("_filter_activity_max_records"))
        End If
    End Sub

    Private Sub TurnFilterOn()
        ' Empty text behaves like clearing the filter. Text with a single or double quote is
        ' refused and the list is left as it is.
        If txtFilterText.Text = "" Then
            Call TurnFilterOff()
        ElseIf (InStr(txtFilterText.Text, "'") > 0) OrElse (InStr(txtFilterText.Text, Chr(34)) > 0) Then
            MsgBox(GetLocalizedResource("frmMain_4678_Filter_contains_invalid_characters"))
            SetFocusToTextBox(txtFilterText)
            Exit Sub
        Else
            ' FillFilteredActivity takes the filter as characters 14 to 43 of this label, so the
            ' typed text is recovered only when the localized prefix is exactly 13 characters
            ' long. Example: a 13-character prefix plus Smith gives length 18, and Mid from 14
            ' returns Smith. Typed text beyond 30 characters is cut off.
            lblFilterOn.Text = GetLocalizedResource("frmMain_4681_Filtered_on_") & txtFilterText.Text
            lblFilterOn.Visible = True

            Dim tnHighlightedFilterNode As TreeNode = FindHighlightedMainNode()

            FillFilteredActivity(tnHighlightedFilterNode, IsOccupancyView(), m_MySettings("_filter_activity_max_records"))
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the whole tree. Zones with parent_zone_id above zero are subzones. Every other zone
    ''' not marked outside becomes a child of the root, holding its doors and the subzones whose
    ''' parent is that zone, each subzone with its own doors. Only one subzone level is attached,
    ''' because subzones are matched against top-level zone ids only. Outside zones, and with them
    ''' their subzones, are left out of the tree and the totals. Any failed fetch logs and stops,
    ''' leaving just the empty root.
    ''' </summary>
    Public Sub LoadActivityTreeView(Optional bReloadZonesAndDoors As Boolean = False)
        Dim iAllZonesOccupancy As Integer
        Dim sError As String = ""
        Try
            trvZonesDoors.Nodes.Clear()

            m_tnAllZonesRoot = New TreeNode("", TREEVIEW_NODE.ZONE, TREEVIEW_NODE.ZONE)

            trvZonesDoors.Nodes.Add(m_tnAllZonesRoot)

            ' Get the zone and door data...
            Dim lstZones As List(Of ZoneData) = cSharedClientHelpers.GetZonesList(cAPI, bReloadZonesAndDoors)
            If lstZones Is Nothing Then
                ' Leaves the tree holding only the untagged root; the selection is not changed.
                Exit Try
            Else
                Dim lstParentZones As New List(Of ZoneData)
                Dim lstSubZones As New List(Of ZoneData)
                For Each zoneData In lstZones
                    If zoneData.parent_zone_id > 0 Then
                        lstSubZones.Add(zoneData)
                    Else
                        lstParentZones.Add(zoneData)
                    End If
                Next

                Dim lstDoors As List(Of DoorData) = cAPI.GetAllDoors(sError)

                ' Doors and readers share sError, so the logged text belongs to the call that just
                ' failed.
                If lstDoors Is Nothing Then
                    AddToDatabaseLog("Failed to get Doors From Server:" & " " & sError)
                    Exit Try
                End If

                Dim lstReader As List(Of ReaderData) = cAPI.GetReadersForTreeview(sError)

                If lstReader Is Nothing Then
                    AddToDatabaseLog("Failed to get Readers From Server:" & " " & sError)
                    Exit Try
                End If

                ' Add each Zone to the zone node and assign the zone to its tag
                If lstParentZones Is Nothing OrElse lstParentZones.Count <= 0 Then
                    ' With no top-level zones the root stays untagged and unlabeled.
                    Exit Try
                End If

                For Each zone In lstParentZones
                    If Not zone.zone_outside Then
                        ' zoneOccupancy starts as this zone's own count and grows with each
                        ' attached subzone. Example: zone A with 3 and subzones B with 2 and C
                        ' with 1 give the labels A (6), B (2) and C (1), and add 6 to the root
                        ' total. Another zone D with 4 makes the root All Zones (10).
                        Dim zoneOccupancy As Integer = zone.zone_occupancy
                        iAllZonesOccupancy += zoneOccupancy
                        Dim n As New TreeNode("", TREEVIEW_NODE.ZONE, TREEVIEW_NODE.ZONE)
                        n.Tag = zone

                        AddDoorNodesToZoneNode(lstDoors, lstReader, n, zone.id)

                        For Each subZone In lstSubZones
                            Dim subZoneOccupancy As Integer = subZone.zone_occupancy
                            If Not subZone.zone_outside Then
                                If subZone.parent_zone_id = zone.id Then
                                    zoneOccupancy += subZoneOccupancy
                                    iAllZonesOccupancy += subZoneOccupancy
                                    Dim k As New TreeNode(NullToString(subZone.name, "") & " (" & subZoneOccupancy & ")", TREEVIEW_NODE.ZONE, TREEVIEW_NODE.ZONE)
                                    k.Tag = subZone
                                    n.Nodes.Add(k)
                                    AddDoorNodesToZoneNode(lstDoors, lstReader, k, subZone.id)
                                End If
                            End If
                        Next

                        ' Text is set only after the subzone loop, so the parent's count includes
                        ' its subzones.
                        n.Text = NullToString(zone.name, "") & " (" & zoneOccupancy & ")"

                        m_tnAllZonesRoot.Nodes.Add(n)
                    End If
                Next

                m_tnAllZonesRoot.Text = "All Zones" & " (" & iAllZonesOccupancy & ")"
                ' The root carries a ZoneData with id -1 so later code can treat it like a zone;
                ' GetListOfSubZones puts -1 into id lists when All Zones is selected.
                Dim allZonesZone As New ZoneData
                allZonesZone.id = -1
                allZonesZone.name = "All Zones"
                allZonesZone.zone_occupancy = iAllZonesOccupancy
                m_tnAllZonesRoot.Tag = allZonesZone
                ' Expands three levels: the root, each top-level zone and each of their children,
                ' so readers under top-level doors are visible.
                m_tnAllZonesRoot.Expand()
                For Each childZoneNode As TreeNode In m_tnAllZonesRoot.Nodes
                    childZoneNode.Expand()
                    For Each childDoorNode As TreeNode In childZoneNode.Nodes
                        childDoorNode.Expand()
                    Next
                Next

                ' Rare situations may occur where an existing node is renamed, but the change
                ' is not reflected in the node itself (weird caching?). This only seems to affect
                ' the ListView. However, refreshing the treeview whole-sale automatically picks
                ' up any missed changes.
                m_bReloadingTreeView = m_bLoadingForm
                ' Every node is new, so none carries MenuHighlight and FindHighlightedMainNode
                ' returns the root. A successful rebuild therefore always moves the selection to
                ' All Zones, and AfterSelect reloads the list for it (except while the form loads,
                ' whose Load fills the list), so the list never shows another node's records.
                trvZonesDoors.SelectedNode = FindHighlightedMainNode()
                m_bReloadingTreeView = False
            End If

        Catch ex As Exception
            ' A failure part way through leaves whatever nodes were already added.
            AddToDatabaseLog("Error Loading Zones/Doors" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A door is added under every zone it borders, matching zone_1_id or zone_2_id, so a door
    ''' between two shown zones appears under both. Readers go under the door whose id equals their
    ''' door_id, skipping any whose current_user_id is negative.
    ''' </summary>
    Private Sub AddDoorNodesToZoneNode(doorRows As List(Of DoorData), readerRows As List(Of ReaderData), ByRef tnZoneNode As TreeNode, iZoneID As Integer)
        For Each currentDoor In doorRows
            If currentDoor.zone_1_id = iZoneID OrElse currentDoor.zone_2_id = iZoneID Then
                Dim tnDoorNode As New TreeNode(NullToString(currentDoor.name, ""), TREEVIEW_NODE.DOOR, TREEVIEW_NODE.DOOR)
                tnDoorNode.Tag = currentDoor
                tnZoneNode.Nodes.Add(tnDoorNode)

                If readerRows IsNot Nothing AndAlso readerRows.Count > 0 Then
                    For Each currentReader In readerRows
                        Dim dTempid As Double = currentDoor.id.ToString
                        If currentReader.door_id = dTempid Then
                            If currentReader.current_user_id >= 0 Then
                                Dim tnReaderNode As New TreeNode(NullToString(currentReader.name, ""), TREEVIEW_NODE.READER, TREEVIEW_NODE.READER)
                                tnReaderNode.Tag = currentReader

                                ' Change the color of the node to red if needed...
                                Dim iTableInactivityTime As Integer = currentReader.inactivity_time
                                ' An inactivity time of 0 or no check-in time disables the red
                                ' marking. Minutes are whole hours plus minutes of the elapsed
                                ' span, with seconds dropped: 1 day 2 h 5 min 40 s gives (2 + 24)
                                ' * 60 + 5 = 1565, which turns the node red for any
                                ' inactivity_time up to 1565.
                                If currentReader.last_checked_in_at <> "" And iTableInactivityTime <> 0 Then
                                    Dim t As TimeSpan = UtcNowForDBInsert.Subtract(currentReader.last_checked_in_at)
                                    Dim iRecordInactivityTime As Integer = ((t.Hours + (t.Days * 24)) * 60) + t.Minutes

                                    If iRecordInactivityTime >= iTableInactivityTime Then
                                        tnReaderNode.ForeColor = Color.Red
                                    End If
                                End If

                                Dim sUserName As String = currentReader.logged_in_user_name
                                Dim sLoggedInUser As String

                                sLoggedInUser = ""
                                ' The tooltip names the logged-in user, or is empty when no name
                                ' is set.
                                If Not String.IsNullOrEmpty(sUserName) Then
                                    sLoggedInUser = GetLocalizedResource("frmMain_2078_Logged_In_") + sUserName
                                End If
                                tnReaderNode.ToolTipText = sLoggedInUser

                                tnDoorNode.Nodes.Add(tnReaderNode)
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    '----------------------------------------------------------------------------------------------------
    ' TreeNode Functions
    '----------------------------------------------------------------------------------------------------
    Dim rootRecurseTN As TreeNode = Nothing
    ''' <summary>
    ''' Finds the selection by the highlight color AfterSelect paints, rather than by SelectedNode.
    ''' rootRecurseTN must be set before the recursion, since it is both the not-found result and
    ''' the reference for its text comparison.
    ''' </summary>
    Public Function FindHighlightedMainNode() As TreeNode
        Try
            ' Set the root node explicitly to the equipment treenode. Otherwise we compare node names which fails if a zone
            ' and a door/reader have the same name.
            rootRecurseTN = m_tnAllZonesRoot
            Return FindHighlightedNodeRecurse(m_tnAllZonesRoot)

        Catch ex As Exception
            ' Also reached before the tree is built, because a Nothing m_tnAllZonesRoot throws
            ' inside the recursion.
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Depth-first search. A highlighted node returns itself; otherwise the first child subtree
    ''' whose result differs in Text from the root wins, and with none the root is returned.
    ''' Example: root, A, B with B highlighted: the call on A gets B, whose text differs from the
    ''' root's, so B comes back up. A highlighted node whose text equals the root's text is passed
    ''' over.
    ''' </summary>
    Public Function FindHighlightedNodeRecurse(ParentNode As TreeNode) As TreeNode
        Dim tmp As TreeNode = Nothing
        If ParentNode.BackColor = Color.FromKnownColor(KnownColor.MenuHighlight) Then
            Return ParentNode
        Else
            For Each ChildNode As TreeNode In ParentNode.Nodes
                tmp = FindHighlightedNodeRecurse(ChildNode)
                If tmp.Text <> rootRecurseTN.Text Then Return tmp
            Next
            Return rootRecurseTN
        End If
    End Function

    '----------------------------------------------------------------------------------------------------
    ' Filtered Activity Functions
    '----------------------------------------------------------------------------------------------------
    Private Sub CloseFilteredActivitySettings(bSaveSettings As Boolean, bUpdateDisplay As Boolean)
        Dim tnFilteredActivityNode As TreeNode

        grbFilteredSettings.Visible = False
        ' Visibility is reapplied here because the images button changes the stored flag and then
        ' calls this method to switch views.
        If bSaveSettings Then
            lsvFilteredAct.Visible = m_MySettings("_display_filtered_activity_images")
            dgvFilteredAct.Visible = Not m_MySettings("_display_filtered_activity_images")
            m_MySettings("_filter_activity_time_constant") = cboFilteredTimeFilter.SelectedIndex
            m_MySettings("_filter_activity_max_records") = CInt(txtFilteredMaxRecords.Text)
            m_MySettings.Save()
        End If
        If bUpdateDisplay Then
            tnFilteredActivityNode = FindHighlightedMainNode()
            FillFilteredActivity(tnFilteredActivityNode, IsOccupancyView(), m_MySettings("_filter_activity_max_records"))
        End If
    End Sub

    ''' <summary>
    ''' Shared refresh path for the panel; a Nothing node does nothing. Zone counts in the tree are
    ''' refreshed first, which also rewrites the header. Next the time cutoff and filter are taken
    ''' from settings and the filter label. Occupancy or activity is then loaded into the ListView
    ''' or grid chosen by the stored flag, and finally the header is set for this node.
    ''' </summary>
    Private Sub FillFilteredActivity(tnSelectedNode As TreeNode, bShowOccupancy As Boolean, iRecordLimit As Integer)
        Dim tnHighlightedNode As TreeNode = tnSelectedNode
        Dim iComputedHighlightedNodeParentID As Integer
        Dim iNodeID As Integer
        Dim sFilter As String
        Dim iNodeType As Integer
        Dim dMoreRecentThan As Date

        If tnHighlightedNode IsNot Nothing Then
            UpdateZoneOccupancies()
            ' The stored combo index is turned into the date passed to the activity queries as
            ' their dMoreRecentThan bound; the occupancy loader does not use it.
            dMoreRecentThan = ConvertCboFilterIndexToDate(m_MySettings("_filter_activity_time_constant"))
            ' The filter is recovered from the label text: nothing when the label has 13
            ' characters or fewer, otherwise up to 30 characters starting at the 14th.
            sFilter = IIf(Len(lblFilterOn.Text) > 13, Mid(lblFilterOn.Text, 14, 30), "")
            If bShowOccupancy Then
                ' Fill the list or datagrid with the current occupant information...
                LoadOccupancyView(m_MySettings("_display_filtered_activity_images"), tnHighlightedNode, tnHighlightedNode.ImageIndex, sFilter, iRecordLimit)
            Else
                If m_MySettings("_display_filtered_activity_images") Then
                    LoadFilteredActivityListView(tnHighlightedNode, lsvFilteredAct, dMoreRecentThan, sFilter, iRecordLimit)
                Else
                    LoadDataGrid(tnHighlightedNode, dgvFilteredAct, dMoreRecentThan, sFilter, iRecordLimit, m_MySettings("_display_filtered_activity_images"))
                End If
            End If

            UpdateHeaderTextToCurrentNode(tnHighlightedNode)
        End If
    End Sub

    ''' <summary>
    ''' Sets the header above the list, cut to 50 characters. For a zone in activity view it is the
    ''' Recent Activity resource; in occupancy view the occupancy resource is inserted before the
    ''' count in brackets. Example: Lobby (12) has its last ( at position 7, Substring(7) gives 12),
    ''' and TrimEnd leaves 12, so the header becomes Lobby ( + resource + 12). Doors and readers get
    ''' a prefix before their name. The view is judged from the selected node, not from N.
    ''' </summary>
    Private Sub UpdateHeaderTextToCurrentNode(N As TreeNode)
        Dim sHeader As String

        sHeader = N.Text
        If N.ImageIndex = TREEVIEW_NODE.ZONE Then
            Dim indexOfBracket As Integer = InStrRev(sHeader, "(", -1, Microsoft.VisualBasic.CompareMethod.Text)
            If Not IsOccupancyView() Then
                sHeader = GetLocalizedResource("frmMain_3294_Recent_Activity")
            ElseIf Not String.IsNullOrEmpty(sHeader) Then
                Dim occupancyString As String = sHeader.Substring(indexOfBracket).TrimEnd(")")
                sHeader = Mid(sHeader, 1, indexOfBracket) & GetLocalizedResource("frmMain_3296_Occupancy_") & occupancyString & ")"
            End If
        ElseIf N.ImageIndex = TREEVIEW_NODE.DOOR Then
            sHeader = m_Settings.NCPluralDoor & GetLocalizedResource("frmMain_3299__Activity_") & sHeader
        ElseIf N.ImageIndex = TREEVIEW_NODE.READER Then
            sHeader = GetLocalizedResource("frmMain_3301_Reader_Activity_") & sHeader
        End If
        sHeader = Mid(sHeader, 1, 50)

        lblFilteredAct.Text = sHeader
    End Sub

    '----------------------------------------------------------------------------------------------------
    ' Updates the display every once in awhile
    '----------------------------------------------------------------------------------------------------
    Public Delegate Sub UpdateDisplayDelegate(bForceUpdate As Boolean)
    ''' <summary>
    ''' Called from the service's thread when zone occupancies change; runs on the UI thread.
    ''' </summary>
    Public Sub UpdateDisplay(Optional bForceUpdate As Boolean = False)
        ' Refresh requested from another thread; it re-posts itself with BeginInvoke and then runs
        ' on the UI thread. It recolors reader nodes from a fresh reader list and reloads the
        ' panel for the highlighted node. Errors are swallowed, so bBusy is always reset.
        If InvokeRequired Then
            BeginInvoke(New UpdateDisplayDelegate(AddressOf UpdateDisplay), bForceUpdate)
            Exit Sub
        End If
        ' Static locals keep their values between calls, separately for each form instance.
        Static bBusy As Boolean = False
        Static sOldSelectedNode As String = ""

        ' A guard to ensure that multiple instances of this code are not running concurrently.
        If bBusy Or m_bLoadingForm Then Exit Sub
        ' Nothing runs while Load is still in progress.
        bBusy = True

        Dim zdActiveZone As ZoneData = Nothing
        Dim bDisplayUpdated As Boolean = False

        Try
            Dim tnHighlightedZoneNode As TreeNode = FindHighlightedMainNode()
            Dim sError As String = ""

            ' Update the tree view node colors.
            Dim lReaders As List(Of ReaderData) = cAPI.GetReadersForTreeview(sError)
            ' Reader nodes can only turn red here; a tree rebuild creates them in the default
            ' color again.
            UpdateColorOfReaderNodes(lReaders, m_tnAllZonesRoot)

            If bForceUpdate Then
                bDisplayUpdated = False
            ElseIf (sOldSelectedNode <> tnHighlightedZoneNode.Text) Then
                bDisplayUpdated = False
            Else
                ' Selected node has not changed.
            End If

            ' Update the filtered activity display.
            Dim bIsOccupancyView As Boolean = IsOccupancyView()
            If bDisplayUpdated = False Then
                FillFilteredActivity(tnHighlightedZoneNode, bIsOccupancyView, m_MySettings("_filter_activity_max_records"))
            Else
                If bIsOccupancyView Then
                    UpdateUsersTimeInside()
                End If
            End If
            ' Stored after the refresh so the next call compares against the node just shown.
            sOldSelectedNode = tnHighlightedZoneNode.Text

        Catch ex As Exception

        End Try
        bBusy = False

    End Sub


    ''' <summary>
    ''' Relabels every zone node from a fresh zone list. Each zone's count is the sum over itself
    ''' and all zone nodes below it, found by GetListOfSubZones; the name comes from the list, or is
    ''' All Zones for the id -1 root. Tags are read late-bound, so every zone node must carry a tag
    ''' with an id. Example: zones 1 (3), 2 under 1 (2) and 5 (4) give node 1 a count of 5 and the
    ''' root, summing -1, 1, 2 and 5, a count of 9.
    ''' </summary>
    Private Sub RecurseUpdateZoneOccupancies(ByRef lstZones As List(Of ZoneData), ByRef tn As TreeNode, ByRef iAllZonesOccupancy As Integer)
        Dim iOccupancy As Integer = 0
        If tn.ImageIndex = TREEVIEW_NODE.ZONE Then
            Dim lstSubZones As New List(Of Integer)
            ' Collect all the sub-zones including parent zone...
            GetListOfSubZones(tn, lstSubZones)

            Dim sName As String = ""
            For Each row In lstZones
                If lstSubZones.Contains(row.id) Then
                    iOccupancy += CInt(row.zone_occupancy)
                End If
                If row.id = tn.Tag.id Then
                    sName = row.name
                End If
            Next
            ' A zone missing from the fresh list gets an empty name in its label.
            If tn.Tag.id = -1 Then
                sName = "All Zones"
            End If

            tn.Text = sName & " (" & iOccupancy & ")"
        End If

        For Each tn2 As TreeNode In tn.Nodes
            RecurseUpdateZoneOccupancies(lstZones, tn2, iAllZonesOccupancy)
        Next

        ' After the children are done, the root's tag and the caller's total get the root's sum,
        ' which already covers every zone in the tree.
        If tn.ImageIndex = TREEVIEW_NODE.ZONE Then
            ' Special case for the all zones node...
            If tn.Tag.id = -1 Then
                tn.Tag.zone_occupancy = iOccupancy
                iAllZonesOccupancy = iOccupancy
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds the value stored under each zone id in ht to that zone tag's zone_occupancy across the
    ''' whole subtree; node texts are not changed. Example: an entry of -1 under key 5 lowers zone
    ''' 5's stored count by one.
    ''' </summary>
    Private Sub RecurseModifyZoneOccupancies(ht As Hashtable, ByRef tn As TreeNode)
        If tn.ImageIndex = TREEVIEW_NODE.ZONE Then
            Dim zd As ZoneData = tn.Tag
            If zd IsNot Nothing AndAlso ht.ContainsKey(zd.id) Then
                zd.zone_occupancy += ht.Item(zd.id)
            End If
        End If

        For Each tn2 As TreeNode In tn.Nodes
            RecurseModifyZoneOccupancies(ht, tn2)
        Next
    End Sub

    ''' <summary>
    ''' Does nothing before the tree exists. BeginUpdate and EndUpdate bracket the relabeling so the
    ''' tree repaints once. Errors are logged, and EndUpdate still runs because the catch handles
    ''' them. The header is then refreshed from the selected node.
    ''' </summary>
    Private Sub UpdateZoneOccupancies()
        Dim sError As String = ""
        Dim lstZoneData As List(Of ZoneData) = Nothing

        If m_tnAllZonesRoot IsNot Nothing Then
            trvZonesDoors.BeginUpdate()
            Try
                lstZoneData = cAPI.GetZones(sError)
                If lstZoneData IsNot Nothing Then
                    Dim iAllZonesOccupancy As Integer = 0
                    RecurseUpdateZoneOccupancies(lstZoneData, m_tnAllZonesRoot, iAllZonesOccupancy)
                Else
                    AddToDatabaseLog("Failed to load Zones: " & sError)
                End If

            Catch ex As Exception
                AddToDatabaseLog("Failed to Load Zones: " & ex.Message)
            End Try
            trvZonesDoors.EndUpdate()
            UpdateHeaderTextToCurrentNode(trvZonesDoors.SelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' Walks the tree. For each reader node it finds the row by id, parses last_checked_in_at and
    ''' turns the node red when the whole minutes since then reach inactivity_time. A reader missing
    ''' from the list keeps inactivity 0 and is left unchanged. Nodes are never set back to their
    ''' default color here.
    ''' </summary>
    Private Sub UpdateColorOfReaderNodes(lstReaders As List(Of ReaderData), ByRef tnParentNode As TreeNode)

        ' If the node has reached a reader node, then get its date and inactivity time...
        If tnParentNode.ImageIndex = TREEVIEW_NODE.READER Then
            Dim dLastSeen As Date
            Dim iInactivity As Integer = 0
            Dim readerRow As ReaderData = Nothing

            For Each row In lstReaders
                If row.id = tnParentNode.Tag.id Then
                    readerRow = row
                    Exit For
                End If
            Next

            If readerRow IsNot Nothing Then
                Try
                    ' A check-in time that fails to parse leaves dLastSeen at its default value.
                    dLastSeen = Date.Parse(readerRow.last_checked_in_at)
                Catch
                End Try
                iInactivity = readerRow.inactivity_time
            End If

            If dLastSeen.ToString <> "" And iInactivity <> 0 Then
                Dim t As TimeSpan = UtcNowForDBInsert.Subtract(dLastSeen)
                Dim iMinutesSinceSeen As Integer = ((t.Hours + (t.Days * 24)) * 60) + t.Minutes
                If iMinutesSinceSeen >= iInactivity Then
                    tnParentNode.ForeColor = Color.Red
                End If
            End If

        Else
            For Each tn2 As TreeNode In tnParentNode.Nodes
                UpdateColorOfReaderNodes(lstReaders, tn2)
            Next
        End If
        ' At the end of every call, at each recursion level, the highlighted node is reselected
        ' with the reload flag raised, so AfterSelect only repaints colors and the list is not
        ' reloaded.
        m_bReloadingTreeView = True
        trvZonesDoors.SelectedNode = FindHighlightedMainNode()
        m_bReloadingTreeView = False

    End Sub

    ''' <summary>
    ''' Refreshes only the view the stored flag selects. The timer tick instead calls both, and each
    ''' returns early when its control is hidden.
    ''' </summary>
    Private Sub UpdateUsersTimeInside()
        ' Function calculates the time in the zone, color changes triggered by occupancy times etc.
        If m_MySettings("_display_filtered_activity_images") Then
            UpdateUsersTimeInside_ListView()
        Else
            UpdateUsersTimeInside_DataGridView()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the time-in-zone text of each tile in place. Subitem positions follow
    ''' UpdateUserSingleListViewItem: name, Entered, optional Last Seen, then Time In at index 3
    ''' when last-seen display is on or 2 when it is off, so changing that order needs the same
    ''' change here. Every item's Tag must be UserData, which holds in occupancy view, the only view
    ''' this is called for. BackColor is passed to a ByRef parameter, so the chosen highlight color
    ''' is written back to the item.
    ''' </summary>
    Private Sub UpdateUsersTimeInside_ListView(Optional bAddingTimeInZoneForFirstTime As Boolean = False)
        'CASE where "time in zone" needs to be added for first time to ListView items
        'then the LV needs be rebuilt because we don't know how many LVItem sub items...
        If (Not lsvFilteredAct.Visible) Then Exit Sub
        lsvFilteredAct.SuspendLayout()
        For Each lvItemOcc As ListViewItem In lsvFilteredAct.Items
            Dim u As UserData = lvItemOcc.Tag
            Dim sTemp As String
            If m_Settings.BDisplayTimeSinceLastSeenTimeStamp Then
                lvItemOcc.SubItems(2).Text = Mid(GetLocalizedResource("frmMain_4297_Last_Seen_") + u.GetLastSeenTimestampAsLocalTime(m_Settings.TimestampDisplayFormat), 1, 35)
            End If
            ' Tiles with no zone timestamp keep their previous time text.
            If u.current_zone_timestamp IsNot Nothing Then
                sTemp = GetLocalizedResource("frmMain_4154_Time_In_") & m_Settings.NCZone & ": " & BuildTimeInZoneAndColor(u.current_zone_timestamp, lvItemOcc.BackColor)
                If m_Settings.BDisplayTimeSinceLastSeenTimeStamp Then
                    lvItemOcc.SubItems(3).Text = sTemp
                Else
                    lvItemOcc.SubItems(2).Text = sTemp
                End If
            End If

        Next
        lsvFilteredAct.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Returns the elapsed time since dtime as total hours, minutes and seconds, with at least two
    ''' digits each: 1 day 2 h 3 min 4 s gives 26:03:04, and 5 min 7 s gives 00:05:07. With
    ''' highlighting on, thresholds are checked in the order _3, _2, _1 and the first one reached
    ''' sets the color; none reached leaves the color as it was. With highlighting off the color
    ''' becomes Transparent. Example: thresholds of 1, 4 and 8 hours with 5.5 hours elapsed pick
    ''' color _2. A Nothing date returns an empty string and leaves the color alone.
    ''' </summary>
    Private Function BuildTimeInZoneAndColor(dtime As Date?, ByRef cBackColor As Color) As String
        ' This function create the time in zone string and fills in the BackColor where necessary...
        BuildTimeInZoneAndColor = ""
        If dtime IsNot Nothing Then
            ' The stored time is converted to local time and compared with the local current time.
            Dim t As TimeSpan = DateTime.Now.Subtract(CDate(dtime).ToLocalTime)

            BuildTimeInZoneAndColor = (t.Hours + (t.Days * 24)).ToString("00") & ":" & t.Minutes.ToString("0#") & ":" & t.Seconds.ToString("0#")

            If m_Settings.HighlightOccupants Then
                If t.TotalHours >= m_Settings.OccupantHighlightDuration_3 Then
                    cBackColor = m_Settings.OccupantHighlightColor_3
                ElseIf t.TotalHours >= m_Settings.OccupantHighlightDuration_2 Then
                    cBackColor = m_Settings.OccupantHighlightColor_2
                ElseIf t.TotalHours >= m_Settings.OccupantHighlightDuration_1 Then
                    cBackColor = m_Settings.OccupantHighlightColor_1
                End If
            Else
                cBackColor = Color.Transparent
            End If
        Else
            ' Do nothing...not a valid date, so leave the initial string empty.
        End If
    End Function

    ''' <summary>
    ''' Rewrites the time-in-zone cell of each row while the grid is visible. The row's
    ''' DefaultCellStyle.BackColor is passed ByRef, so the chosen highlight color lands on the row.
    ''' Every row Tag must be UserData.
    ''' </summary>
    Private Sub UpdateUsersTimeInside_DataGridView()
        ' Function calculates the time in the zone, color changes triggered by occupancy times etc.
        If dgvFilteredAct.Visible Then
            If dgvFilteredAct.RowCount > 0 Then
                For Each dgvr As DataGridViewRow In dgvFilteredAct.Rows
                    Dim u As UserData = dgvr.Tag
                    dgvr.Cells(FilteredDGVColTimeInZone.Name).Value = BuildTimeInZoneAndColor(u.current_zone_timestamp, dgvr.DefaultCellStyle.BackColor)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends the id of this zone node and of every zone node below it to lst, without clearing
    ''' it; door and reader nodes add nothing. Example: root (-1) with zone 1 holding subzone 2
    ''' gives -1, 1, 2.
    ''' </summary>
    Private Sub GetListOfSubZones(tn As TreeNode, ByRef lst As List(Of Integer))
        If tn.ImageIndex = TREEVIEW_NODE.ZONE AndAlso tn.Tag IsNot Nothing Then
            lst.Add(tn.Tag.id)
        End If
        For Each tn2 As TreeNode In tn.Nodes
            GetListOfSubZones(tn2, lst)
        Next
    End Sub

    ''' <summary>
    ''' Loads the occupants of the selected zone and all zones below it. Errors from the query are
    ''' swallowed, and if no list comes back the panel is left as it was. Thumbnails for all
    ''' returned users are fetched before any tile or row is created. The ListView path rebuilds the
    ''' items; the grid path rebuilds the rows, sorts by entry time descending and restores the
    ''' earlier scroll position and selection.
    ''' </summary>
    Public Sub LoadOccupancyView(bListView As Boolean, tnSelectedNode As TreeNode, iNodeImgIndex As Integer, sFilter As String, iLimit As Integer)
        Dim userRows As List(Of UserData) = Nothing
        Dim sError As String = ""
        Try
            Dim lstSubZones As New List(Of Integer)

            ' Get a list of zones and all subzones.
            GetListOfSubZones(tnSelectedNode, lstSubZones)

            userRows = cAPI.GetZoneOccupants(lstSubZones, "", m_MySettings("_filter_activity_max_records"), sError)
            cSharedClientHelpers.UpdateUserInfo(cAPI, userRows)
        Catch ex As Exception

        End Try

        If userRows Is Nothing Then Exit Sub

        Dim lstUserIDs As New List(Of Integer)

        If userRows IsNot Nothing Then
            For Each usrData In userRows
                lstUserIDs.Add(usrData.id)
            Next
        End If

        cSharedClientHelpers.FillImageListFromAPI(cAPI, lstUserIDs, cSharedClientHelpers.IMAGE_TYPES.THUMBNAIL)

        ' Loop through all the records and add them to the listview. As they are added, the listview fills out
        ' pretty quickly. As soon as it fills the box to the initial limit set by the user preference 3 below,
        ' the listview disables the scroll bar. Turning off the listview and turning it back on causes the scroll bar to
        ' appear.
        If bListView Then
            Try
                lsvFilteredAct.BeginUpdate()
                lsvFilteredAct.Items.Clear()
                ' Any comparer left from an earlier view is dropped before the items are added.
                lsvFilteredAct.ListViewItemSorter = Nothing

                Try
                    For x = 0 To userRows.Count - 1
                        ' AddSingleListViewItem skips users whose current_zone_id is negative. An
                        ' exception stops the loop but keeps the tiles already added.
                        AddSingleListViewItem(userRows(x), lsvFilteredAct)
                    Next
                Catch ex As Exception
                    AddToDatabaseLog(GetLocalizedResource("frmMain_4318_Error_Loading_ListView_") & ex.Message, LOG_TYPE.ERR_OR_WARNING)
                End Try

                'Does the listview need a time in zone column?
                If lsvFilteredAct.Items.Count > 0 Then
                    UpdateUsersTimeInside_ListView(True)
                End If

            Catch ex As Exception
                ' Error number 52 gets the picture-field message; any other error logs the
                ' exception text. Finally still ends the update and shows the list after the Exit
                ' Sub.
                If Err.Number = 52 Then
                    AddToDatabaseLog(GetLocalizedResource("frmMain_3243_Database_picture_field_is_corruptImages_can_not_display_For_support_contactRalvaria_at_wwwRalvariacom"), LOG_TYPE.ERR_OR_WARNING)
                Else
                    AddToDatabaseLog(GetLocalizedResource("frmMain_3141_Error_Loading_Records_") & ex.Message & vbCrLf & GetLocalizedResource("frmMain_3142_For_support_contact_Ralvaria_at_wwwRalvariacom"), LOG_TYPE.ERR_OR_WARNING)
                End If
                Exit Sub
            Finally
                lsvFilteredAct.EndUpdate()
                lsvFilteredAct.Show()
            End Try
        Else
            Try
                ' Row count before the reload; the difference after it is the offset for restoring
                ' scroll and selection. Example: with 40 rows before and 43 after, a first visible
                ' row of 10 and a selected row of 5 come back as 13 and 8.
                Dim lastRowCount As Integer = dgvFilteredAct.Rows.Count
                StoreDataGridScrollPosition(dgvFilteredAct)

                dgvFilteredAct.SuspendLayout()
                dgvFilteredAct.Rows.Clear()

                ' Dynamically change the display of the columns depending on what kind of data we are showing...
                SetFilteredDGVColumnsForOccupancy(True)

                For loopCounter = 0 To userRows.Count - 1
                    Dim bDGVR As New DataGridViewRow
                    bDGVR.CreateCells(dgvFilteredAct)
                    AddSingleDataGridRow(userRows(loopCounter), dgvFilteredAct)
                Next

                ' Sorted through dgvFilteredAct_SortCompare, which compares the users' zone
                ' timestamps instead of the formatted text.
                dgvFilteredAct.Sort(FilteredDGVColTimeStamp, System.ComponentModel.ListSortDirection.Descending)
                ' And calculate how long they have been in the zone, mark those that are past their inactivity time...
                UpdateUsersTimeInside_DataGridView()

                ' The restore runs after the sort, so the shifted indexes are applied to the
                ' sorted row positions.
                ReStoreDataGridScrollPosition(dgvFilteredAct, dgvFilteredAct.Rows.Count - lastRowCount)
                dgvFilteredAct.Refresh()
                dgvFilteredAct.ResumeLayout()
            Catch ex As Exception
                AddToDatabaseLog(GetLocalizedResource("frmMain_4401_Failed_to_retrieve_occupancy_records_") & ex.Message, LOG_TYPE.ERR_OR_WARNING)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The same grid columns serve both views with their headers swapped. In occupancy view EndZone
    ''' is labeled as the zone and TimeStamp as Time Entered; in activity view they become End zone
    ''' and Time Stamp. Visibility below is set for both cases, and ID and Company are always
    ''' hidden.
    ''' </summary>
    Private Sub SetFilteredDGVColumnsForOccupancy(bOccupancy As Boolean)
        If bOccupancy Then
            ' Turn on all the columns that we need to see...
            FilteredDGVColName.HeaderText = m_Settings.NCUser
            FilteredDGVColBadgeNo.HeaderText = GetLocalizedResource("frmMain_4346_Badge")
            FilteredDGVColCompany.HeaderText = GetLocalizedResource("frmMain_1274_Company")
            FilteredDGVColEndZone.HeaderText = m_Settings.NCZone
            FilteredDGVColTimeStamp.HeaderText = GetLocalizedResource("frmMain_4185_Time_Entered")
            FilteredDGVColTimeInZone.HeaderText = GetLocalizedResource("frmMain_4351_Time_in_Zone")
        Else
            ' Turn on all the columns that we need to see...
            FilteredDGVColName.HeaderText = m_Settings.NCUser
            FilteredDGVColTimeStamp.HeaderText = GetLocalizedResource("frmMain_3892_Time_Stamp")
            FilteredDGVColStartZone.HeaderText = GetLocalizedResource("frmMain_4041_Start_") & m_Settings.NCZone & ""
            FilteredDGVColEndZone.HeaderText = GetLocalizedResource("frmMain_4042_End_") & m_Settings.NCZone & ""
            FilteredDGVColDoor.HeaderText = m_Settings.NCDoor
            FilteredDGVColReader.HeaderText = GetLocalizedResource("frmMain_3004_Reader")
            FilteredDGVColEntryGranted.HeaderText = GetLocalizedResource("frmMain_4046_Entry_Granted")
        End If

        ' Always show the following columns
        FilteredDGVColID.Visible = False
        FilteredDGVColBadgeNo.Visible = True
        FilteredDGVColCompany.Visible = False
        FilteredDGVColDoor.Visible = Not bOccupancy
        FilteredDGVColEndZone.Visible = True
        FilteredDGVColEntryGranted.Visible = Not bOccupancy
        FilteredDGVColName.Visible = True
        FilteredDGVColReader.Visible = Not bOccupancy
        FilteredDGVColStartZone.Visible = Not bOccupancy
        FilteredDGVColTimeInZone.Visible = bOccupancy
        FilteredDGVColTimeStamp.Visible = True
    End Sub


    ''' <summary>
    ''' Snapshot of a grid's first visible row and selected row indexes, taken before a reload and
    ''' applied afterwards; a Nothing selection gives an empty list.
    ''' </summary>
    Private Class ScrollingInfo
        Private m_iFirstDisplayedScrollingIndex As Integer
        Private m_SelectedRows As New List(Of Integer)()

        Public Sub New(iFirstDisplayedScrollingIndex As Integer, rSelectedRows As DataGridViewSelectedRowCollection)
            m_iFirstDisplayedScrollingIndex = iFirstDisplayedScrollingIndex
            If rSelectedRows IsNot Nothing Then
                For Each r As DataGridViewRow In rSelectedRows
                    m_SelectedRows.Add(r.Index)
                Next
            End If
        End Sub

        Public ReadOnly Property FirstDisplayedScrollingIndex() As Integer
            Get
                Return m_iFirstDisplayedScrollingIndex
            End Get
        End Property
        Public ReadOnly Property SelectedRows() As List(Of Integer)
            Get
                Return m_SelectedRows
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds one ScrollingInfo per grid, keyed by grid Name and overwritten on each store; access
    ''' is locked on the table's SyncRoot.
    ''' </summary>
    Private m_htScrollingIndexes As New System.Collections.Hashtable()

    Private Sub StoreDataGridScrollPosition(dgv As DataGridView)
        Dim sInfo As New ScrollingInfo(dgv.FirstDisplayedScrollingRowIndex, dgv.SelectedRows)
        SyncLock m_htScrollingIndexes.SyncRoot
            m_htScrollingIndexes(dgv.Name) = sInfo
        End SyncLock

    End Sub

    ''' <summary>
    ''' Shifts the stored indexes by iNumInserted. A shifted first row below zero, such as -1 saved
    ''' from an empty grid, is not applied. Selected rows are restored only when the shifted index
    ''' lies between 1 and Rows.Count - 1, so row 0 is never reselected. With no stored selection,
    ''' the selection is cleared.
    ''' </summary>
    Private Sub ReStoreDataGridScrollPosition(dgv As DataGridView, iNumInserted As Integer)
        Dim sInfo As ScrollingInfo = Nothing

        SyncLock m_htScrollingIndexes.SyncRoot
            If m_htScrollingIndexes.ContainsKey(dgv.Name) Then
                sInfo = m_htScrollingIndexes(dgv.Name)
            End If
        End SyncLock

        If sInfo IsNot Nothing Then
            If sInfo.FirstDisplayedScrollingIndex + iNumInserted >= 0 Then
                dgv.FirstDisplayedScrollingRowIndex = sInfo.FirstDisplayedScrollingIndex + iNumInserted
            End If

            If sInfo.SelectedRows.Count > 0 Then
                dgv.ClearSelection()

                For Each r As Integer In sInfo.SelectedRows
                    If (r + iNumInserted) < dgv.Rows.Count And (r + iNumInserted) > 0 Then
                        dgv.Rows(r + iNumInserted).Selected = True
                    End If
                Next
            Else
                dgv.ClearSelection()
            End If
        End If
    End Sub

    '-----------------------------------------------------------------------------------------------------------------
    ' Function: LoadFilteredActivityListView
    ' Purpose: This function loads the filtered activity ListView with data.
    ' Called By: FillFilteredActivity
    '-----------------------------------------------------------------------------------------------------------------
    Public Function LoadFilteredActivityListView(tnSelectedNode As TreeNode, ByRef lsv As ListView, dMoreRecentThan As Date, sFilterText As String, iRecordLimit As Integer) As LIST_LOAD
        ' Loads recent activity for the selected node: a zone queries itself and all zones below
        ' it, and a door or reader queries its own id. The list is cleared even when the query
        ' returns Nothing, leaving it empty with LL_NO_ACTIVITIES_EXIST. Thumbnails for each
        ' distinct user are fetched before rows are added.
        Dim bRetVal As LIST_LOAD = LIST_LOAD.LL_NO_ACTIVITIES_EXIST
        Dim sError As String = ""

        Try
            Dim alLst As New List(Of Integer)
            Dim eTreeNodeType As ApplicationDataTypes = ApplicationDataTypes.ZoneData
            Dim iNodeID As Integer

            If tnSelectedNode.ImageIndex = TREEVIEW_NODE.ZONE Then
                eTreeNodeType = ApplicationDataTypes.ZoneData
                GetListOfSubZones(tnSelectedNode, alLst)
            ElseIf tnSelectedNode.ImageIndex = TREEVIEW_NODE.DOOR Then
                eTreeNodeType = ApplicationDataTypes.DoorData
                alLst.Add(tnSelectedNode.Tag.id)
            ElseIf tnSelectedNode.ImageIndex = TREEVIEW_NODE.READER Then
                eTreeNodeType = ApplicationDataTypes.ReaderData
                alLst.Add(tnSelectedNode.Tag.id)
            End If

            ' Get the list of activity
            Dim ActivityList = cAPI.GetBadgeActivity(eTreeNodeType, alLst, sFilterText, dMoreRecentThan, iRecordLimit, 0, sError)

            lsv.Items.Clear()
            If ActivityList IsNot Nothing Then
                lsv.BeginUpdate()
                lsv.SuspendLayout()
                lsv.ListViewItemSorter = Nothing

                ' First add the users in this list to the image list. 
                Dim userIDs = New List(Of Integer)()
                ' Collects each user id once. Example: activities for users 4, 7 and 4 give 4 and
                ' 7.
                For Each activity In ActivityList
                    If Not userIDs.Contains(CInt(activity.user_id)) Then
                        userIDs.Add(CInt(activity.user_id))
                    End If
                Next
                cSharedClientHelpers.FillImageListFromAPI(cAPI, userIDs, cSharedClientHelpers.IMAGE_TYPES.THUMBNAIL)

                ' Then add in the activity data.
                For Each activity In ActivityList
                    ' Send the activity to the listview.
                    AddSingleActivityRowToListView(activity, lsv, False)
                Next

                lsv.EndUpdate()
                lsv.ResumeLayout()
            End If

            If lsv.Items.Count > 0 Then
                bRetVal = LIST_LOAD.LL_ACTIVITIES_EXIST
            Else
                bRetVal = LIST_LOAD.LL_NO_ACTIVITIES_EXIST
            End If

        Catch ex As Exception
            If Err.Number = 52 Then
                AddToDatabaseLog(GetLocalizedResource("frmMain_3243_Database_picture_field_is_corruptImages_can_not_display_For_support_contactRalvaria_at_wwwRalvariacom"), LOG_TYPE.ERR_OR_WARNING)
            Else
                AddToDatabaseLog(GetLocalizedResource("frmMain_4506_Error_Loading_Activity_Records_") & ex.Message & vbCrLf & GetLocalizedResource("frmMain_3142_For_support_contact_Ralvaria_at_wwwRalvariacom"), LOG_TYPE.ERR_OR_WARNING)
            End If
        End Try

        Return bRetVal
    End Function

    ''' <summary>
    ''' Builds one activity tile: the name cut to 35 characters, the timestamp in a fixed MM/dd
    ''' hh:mm:ss tt format, and door and reader lines. Start and end zone lines follow only when
    ''' those names are non-empty, so a tile has between four and six subitems. The image index
    ''' comes from the helper for the user with picture id -1, and the ActivityData goes into Tag.
    ''' </summary>
    Private Sub AddSingleActivityRowToListView(ByVal bd As ActivityData, lsv As ListView, bInsert As Boolean)

        ' Update the image list...
        Dim idx As Integer = cSharedClientHelpers.FillImageListFromAPIForSingleUser(cAPI, bd.user_id, -1)

        ' Create the listview item with the badge name...

        ' Here we need to get all the data in the correct format so that we can ignore null values.
        Dim str_badge_name As String = Mid(NullToString(bd.user_name, ""), 1, 35)
        Dim str_timestamp As String = Format((bd.timestamp).ToLocalTime, "MM/dd hh:mm:ss tt")
        Dim str_door As String = m_Settings.NCDoor & ": " & NullToString(bd.door_name, "")
        Dim str_reader As String = GetLocalizedResource("reader_colon") & NullToString(bd.reader_name, "")
        Dim str_zone_start As String = GetLocalizedResource("frmMain_4041_Start_") & m_Settings.NCZone & ": " & NullToString(bd.zone_start_name, "")
        Dim str_zone_end As String = GetLocalizedResource("frmMain_4042_End_") & m_Settings.NCZone & ": " & NullToString(bd.zone_end_name, "")

        ' Create the listviewitem
        Dim lvitm As New ListViewItem(str_badge_name, idx)
        lvitm.SubItems.Add(str_timestamp)
        lvitm.SubItems.Add(str_door)
        lvitm.SubItems.Add(str_reader)
        If Not String.IsNullOrEmpty(bd.zone_start_name) Then
            lvitm.SubItems.Add(str_zone_start)
        End If
        If Not String.IsNullOrEmpty(bd.zone_end_name) Then
            lvitm.SubItems.Add(str_zone_end)
        End If
        lvitm.Tag = bd

        ' Add the item to the listbox
        lsv.Items.Add(lvitm)

    End Sub

    '-----------------------------------------------------------------------------------------------------------------
    ' Function: LoadDataGrid
    ' Purpose: This function clears and reloads the data grid with activity records.
    ' Called By: FillFilteredActivity
    '-----------------------------------------------------------------------------------------------------------------
    Public Sub LoadDataGrid(tnSelectedNode As TreeNode, dgv As DataGridView, dMoreRecentThan As Date, sFilter As String, iRecordLimit As Integer, bShowImages As Boolean)
        Dim bd As ActivityData
        Dim sError As String
        Dim iDGVCount As Integer
        Dim dgvr As DataGridViewRow
        Try

            sError = ""

            ' Log the current row count...
            iDGVCount = dgv.Rows.Count
            ' Save the current scroll state
            StoreDataGridScrollPosition(dgv)


            Dim alLst As New List(Of Integer)
            Dim eTreeNodeType As ApplicationDataTypes = ApplicationDataTypes.ZoneData
            Dim iNodeID As Integer
            Dim bFoundZoneForInvisibleRoot As Boolean

            If tnSelectedNode.ImageIndex = TREEVIEW_NODE.ZONE Then
                eTreeNodeType = ApplicationDataTypes.ZoneData
                GetListOfSubZones(tnSelectedNode, alLst)
            ElseIf tnSelectedNode.ImageIndex = TREEVIEW_NODE.DOOR Then
                eTreeNodeType = ApplicationDataTypes.DoorData
                alLst.Add(tnSelectedNode.Tag.id)
            ElseIf tnSelectedNode.ImageIndex = TREEVIEW_NODE.READER Then
                eTreeNodeType = ApplicationDataTypes.ReaderData
                alLst.Add(tnSelectedNode.Tag.id)
            End If

            ' Get the list of activity
            Dim ActivityList = cAPI.GetBadgeActivity(eTreeNodeType, alLst, sFilter, dMoreRecentThan, iRecordLimit, 0, sError)

            ' Rows are cleared only after the query returns, so an exception from the query leaves
            ' the previous rows on screen.
            dgv.Rows.Clear()

            ' Dynamically change the display of the columns depending on what kind of data we are showing...
            SetFilteredDGVColumnsForOccupancy(False)

            If ActivityList IsNot Nothing Then
                For Each bd In ActivityList

                    If Not AddSingleActivityRecordToGrid(dgv, bd, False) Then
                        Exit For
                    End If

                Next

                ' Restore the previous scroll position...
                ReStoreDataGridScrollPosition(dgv, dgv.Rows.Count - iDGVCount)

                ' The sort goes through dgvFilteredAct_SortCompare, comparing the ActivityData
                ' timestamps held in the row tags.
                dgvFilteredAct.Sort(FilteredDGVColTimeStamp, System.ComponentModel.ListSortDirection.Descending)
                dgv.Refresh()
            End If

        Catch ex As Exception
            AddToDatabaseLog(GetLocalizedResource("frmMain_3928_Failed_to_retrieve_activity_history_from_database_") & ex.Message)
        Finally
            dgv.Visible = True
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------------------------
    ' Function: AddSingleActivityRecordToGrid
    ' Purpose: This function adds a single activity record as a new datagrid row.
    ' Called By: LoadDataGrid, HandleBadgeActivity
    '-----------------------------------------------------------------------------------------------------------------
    Public Function AddSingleActivityRecordToGrid(ByRef dgv As DataGridView, bdActivity As ActivityData, bSort As Boolean) As Boolean
        Dim bRetVal As Boolean
        Try
            ' The following calls return the index of the newly added row.
            Dim iRowIndex As Integer = dgv.Rows.Add
            Dim dgvr As DataGridViewRow = dgv.Rows(iRowIndex)
            Dim str_badge_no As String = bdActivity.badge_no
            If String.IsNullOrEmpty(bdActivity.user_name) OrElse bdActivity.user_name = "Unknown User" Then
                dgvr.Cells(FilteredDGVColName.Name).Value = "Unknown Badge: " & bdActivity.badge_no
                If Not bdActivity.entry_granted Then
                    For Each c As DataGridViewCell In dgvr.Cells
                        c.Style.BackColor = Color.Yellow
                    Next
                End If
            Else
                dgvr.Cells(FilteredDGVColName.Name).Value = bdActivity.user_name
                If Not bdActivity.entry_granted Then
                    For Each c As DataGridViewCell In dgvr.Cells
                        c.Style.BackColor = Color.Orange
                    Next
                End If
            End If
            dgvr.Cells(FilteredDGVColBadgeNo.Name).Value = str_badge_no
            dgvr.Cells(FilteredDGVColTimeStamp.Name).Value = Format((bdActivity.timestamp).ToLocalTime, m_Settings.TimestampDisplayFormat)

            ' Here we need to screen out Login/Logout activity and present it differently...
            Dim bdr As ReaderActivityData = TryCast(bdActivity, ReaderActivityData)
            If bdr IsNot Nothing Then
                If bdr.logged_out_at Is Nothing Then
                    ' Login activity
                    dgvr.Cells(FilteredDGVColStartZone.Name).Value = "Login"
                    dgvr.Cells(FilteredDGVColEndZone.Name).Value = ""
                Else
                    ' Logout activity
                    dgvr.Cells(FilteredDGVColStartZone.Name).Value = "Logout"
                    dgvr.Cells(FilteredDGVColEndZone.Name).Value = ""
                End If
            Else
                dgvr.Cells(FilteredDGVColStartZone.Name).Value = bdActivity.zone_start_name
                dgvr.Cells(FilteredDGVColEndZone.Name).Value = bdActivity.zone_end_name
            End If

            dgvr.Cells(FilteredDGVColDoor.Name).Value = bdActivity.door_name
            dgvr.Cells(FilteredDGVColReader.Name).Value = bdActivity.reader_name

            If Not bdActivity.entry_granted Then
                dgvr.Cells(FilteredDGVColEntryGranted.Name).Value = bdActivity.notes
            Else
                dgvr.Cells(FilteredDGVColEntryGranted.Name).Value = True
            End If

            ' It is convenient to have the ID number available...
            dgvr.Tag = bdActivity

            bRetVal = True

        Catch ex As Exception
            AddToDatabaseLog(GetLocalizedResource("frmMain_3928_Failed_to_retrieve_activity_history_from_database_") & vbCrLf & GetExceptionText(ex, 25))
            bRetVal = False
        End Try
        Return bRetVal
    End Function

    Public Delegate Sub HandleBadgeActivityDelegate(lstInfo As List(Of ActivityData))
    ''' <summary>
    ''' Receives new activity from another thread; a Nothing list is dropped before re-posting with
    ''' BeginInvoke. Muster records with a user and end zone, and badge records that were also
    ''' granted, become zone changes that are queued for the timer rather than applied here. In
    ''' activity view each record is also appended to the visible grid, or else to the ListView.
    ''' Afterwards a sorted grid is re-sorted in its current order, or in activity view the ListView
    ''' is given a comparer for ActivityData, and assigning it sorts the list.
    ''' </summary>
    Public Sub HandleBadgeActivity(lstInfo As List(Of ActivityData))
        If lstInfo Is Nothing Then
            Exit Sub
        End If

        ' We want to call the method on the same thread that the underlying control was
        ' created on (see this thread for more info)...
        '   http://stackoverflow.com/questions/1874728/avoid-calling-invoke-when-the-control-is-disposed

        If InvokeRequired Then
            BeginInvoke(New HandleBadgeActivityDelegate(AddressOf HandleBadgeActivity), lstInfo)
        Else
            Try
                Dim lstChangedZoneUsers As New List(Of UserLastZoneData)

                ' Check to see if one of the activities is a user zone change...
                For Each ad As ActivityData In lstInfo
                    If ad IsNot Nothing Then
                        ' For any other activity type both casts give Nothing, so the record
                        ' produces no zone change and is only displayed.
                        Dim mad As MusterActivityData = TryCast(ad, MusterActivityData)
                        Dim bad As BadgeActivityData = TryCast(ad, BadgeActivityData)

                        If mad IsNot Nothing Then
                            If ad.user_id > 0 AndAlso ad.zone_end_id > 0 Then
                                Dim ulz As New UserLastZoneData
                                ulz.id = ad.user_id
                                ulz.current_zone_id = ad.zone_end_id
                                ulz.current_zone_timestamp = ad.timestamp
                                ulz.external_data = ad.badge_no
                                lstChangedZoneUsers.Add(ulz)
                            End If
                        ElseIf bad IsNot Nothing Then
                            If ad.user_id > 0 AndAlso ad.zone_end_id > 0 AndAlso ad.entry_granted Then
                                Dim ulz As New UserLastZoneData
                                ulz.id = ad.user_id
                                ulz.current_zone_id = ad.zone_end_id
                                ulz.current_zone_timestamp = ad.timestamp
                                ulz.external_data = ad.badge_no
                                lstChangedZoneUsers.Add(ulz)
                            End If
                        End If

                        ' Add the activity to the display...

                        ' First check to see if we are displaying occupancy or activity...
                        If Not IsOccupancyView() Then
                            If dgvFilteredAct.Visible Then
                                ' If the datagrid is showing, then add the item to the grid.
                                AddSingleActivityRecordToGrid(dgvFilteredAct, ad, True)
                            Else
                                AddSingleActivityRowToListView(ad, lsvFilteredAct, False)
                            End If
                        End If
                    End If

                Next

                If lstChangedZoneUsers.Count > 0 Then
                    UserZoneChangedHandler(lstChangedZoneUsers)
                End If

                If dgvFilteredAct.Visible AndAlso dgvFilteredAct.SortedColumn IsNot Nothing Then
                    ' if the datagrid is showing and is sorted, re-apply the current sort
                    Dim so As System.ComponentModel.ListSortDirection = System.ComponentModel.ListSortDirection.Ascending
                    If dgvFilteredAct.SortOrder = SortOrder.Descending Then
                        so = System.ComponentModel.ListSortDirection.Descending
                    End If
                    dgvFilteredAct.Sort(dgvFilteredAct.SortedColumn, so)
                ElseIf Not IsOccupancyView() Then
                    lsvFilteredAct.ListViewItemSorter = New OccupancyListViewItemComparer(GetType(ActivityData), False)
                End If

            Catch ex As Exception
                AddToDatabaseLog("Error in HandleBadgeActivity: " & GetExceptionText(ex, 25))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' bd must be UserData, since DirectCast throws for any other type. Users with a negative
    ''' current_zone_id get no tile.
    ''' </summary>
    Private Sub AddSingleListViewItem(bd As BaseData, lsv As ListView)
        Dim ud As UserData

        ud = DirectCast(bd, UserData)
        If ud.current_zone_id >= 0 Then
            Dim idx As Integer = cSharedClientHelpers.FillImageListFromAPIForSingleUser(cAPI, ud.id, ud.picture_id)
            Dim lvitm As New ListViewItem(Mid(ud.full_name, 1, 35), idx)

            UpdateUserSingleListViewItem(lvitm, ud)
            lsv.Items.Add(lvitm)
        Else
            ' It is possible for this row to be invalid
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds all subitems of a tile in a fixed order: Entered, Last Seen when enabled, and Time
    ''' In. Badge, company and zone follow when non-empty, then each user field value whose
    ''' definition has show_globally set. UpdateUsersTimeInside_ListView relies on the Time In
    ''' position. Text is set again after the clear so column 0 holds the name, and BackColor goes
    ''' ByRef so the highlight color is written back.
    ''' </summary>
    Private Sub UpdateUserSingleListViewItem(ByRef item As ListViewItem, u As UserData)
        ' Note: This function assumes that the variable item already has the correct column 0 value.
        Dim str_temp As String

        item.SubItems.Clear()

        item.Text = Mid(u.full_name, 1, 35)

        item.SubItems.Add(Mid(GetLocalizedResource("frmMain_4297_Entered_") + u.GetCurrentZoneTimestampAsLocalTime(m_Settings.TimestampDisplayFormat), 1, 35))

        If m_Settings.BDisplayTimeSinceLastSeenTimeStamp Then
            Dim lvSubI As New ListViewItem.ListViewSubItem
            lvSubI.Text = Mid(GetLocalizedResource("frmMain_4297_Last_Seen_") + u.GetLastSeenTimestampAsLocalTime(m_Settings.TimestampDisplayFormat), 1, 35)
            item.SubItems.Add(lvSubI)
        End If

        str_temp = GetLocalizedResource("frmMain_4154_Time_In_") & m_Settings.NCZone & ": " & BuildTimeInZoneAndColor(u.current_zone_timestamp, item.BackColor)
        item.SubItems.Add(str_temp)

        If Not String.IsNullOrEmpty(u.badge_no) Then
            item.SubItems.Add(GetLocalizedResource("frmMain_4289_Badge__") & u.badge_no)
        End If
        If Not String.IsNullOrEmpty(u.company_name) Then
            item.SubItems.Add(GetLocalizedResource("frmMain_4290_Company_") & u.company_name)
        End If
        If Not String.IsNullOrEmpty(u.current_zone) Then
            item.SubItems.Add(m_Settings.NCZone & ": " & u.current_zone)
        End If

        ' Each user field is matched by udf_id against the definitions, first match only; fields
        ' without a shown definition or with an empty value are left out.
        If (u.lUsersUDFs IsNot Nothing) AndAlso (m_UDFs IsNot Nothing) Then
            For Each uuo In u.lUsersUDFs
                ' Get the UDF...
                Dim ud As UDFData = Nothing
                For Each udf In m_UDFs
                    If udf.id = uuo.udf_id AndAlso udf.show_globally Then
                        ud = udf
                        Exit For
                    End If
                Next
                If ud IsNot Nothing AndAlso Not String.IsNullOrEmpty(uuo.value) Then
                    item.SubItems.Add(ud.name & ": " & uuo.value)
                End If
            Next
        End If

        ' Add the UserData object to the tag.
        item.Tag = u
    End Sub

    ''' <summary>
    ''' Adds an empty row and fills it from the user; the caller handles sorting.
    ''' </summary>
    Private Sub AddSingleDataGridRow(u As UserData, dgv As DataGridView)
        ' The following calls return the index of the newly added row.
        Dim iRowIndex = dgv.Rows.Add
        Dim dgvr As DataGridViewRow = dgv.Rows(iRowIndex)

        UpdateSingleDataGridViewRow(u, dgvr)
    End Sub

    ''' <summary>
    ''' Fills the occupancy columns and puts the UserData in Tag for sorting and later lookups. The
    ''' time-in-zone call gets a literal Nothing for its ByRef color, so the color it picks is
    ''' discarded; row colors come from UpdateUsersTimeInside_DataGridView.
    ''' </summary>
    Private Sub UpdateSingleDataGridViewRow(u As UserData, ByRef dgvr As DataGridViewRow)

        ' Fill in the columns
        dgvr.Cells(FilteredDGVColName.Name).Value = u.full_name()
        dgvr.Cells(FilteredDGVColBadgeNo.Name).Value = u.badge_no
        dgvr.Cells(FilteredDGVColCompany.Name).Value = u.company_name
        dgvr.Cells(FilteredDGVColEndZone.Name).Value = u.current_zone
        dgvr.Cells(FilteredDGVColTimeStamp.Name).Value = u.GetCurrentZoneTimestampAsLocalTime("MM/dd HH:mm:ss tt")
        dgvr.Cells(FilteredDGVColTimeInZone.Name).Value = BuildTimeInZoneAndColor(u.current_zone_timestamp, Nothing)

        ' It is convenient to have the ID number available..
        dgvr.Tag = u
    End Sub

    ''' <summary>
    ''' Drains the zone-change queue on the UI thread whenever it holds entries.
    ''' </summary>
    Private Sub tmrProcessQueue_Tick(sender As Object, e As EventArgs) Handles tmrProcessQueue.Tick
        If ulzQueue.Count > 0 Then
            ProcessUlzQueue()
        End If
    End Sub

    ''' <summary>
    ''' Applies queued zone changes in batches of at most 100. Within a batch only the first entry
    ''' per user is kept, and later ones are dropped, not requeued. Example: ids 7, 9, 7, 7 mark the
    ''' third and fourth entries (the fourth twice), leaving the first 7 and the 9. User data, and
    ''' thumbnails when the muster image setting is on, are fetched before applying. If either fetch
    ''' fails, the whole batch goes back to the queue for the next tick.
    ''' </summary>
    Private Sub ProcessUlzQueue()
        Static bBusy As Boolean = False
        Dim sError As String = ""
        ' Guards against a second run starting while one is still in progress.
        If bBusy Then Exit Sub
        bBusy = True

        ' Take up to 100 queued zone changes.
        Dim lstUlz As New List(Of UserLastZoneData)
        Dim ulz As UserLastZoneData = Nothing
        While ulzQueue.TryDequeue(ulz)
            lstUlz.Add(ulz)
            If lstUlz.Count >= 100 Then
                Exit While
            End If
        End While

        ' Drop later entries for users that appear more than once.
        Dim lstDuplicates As New List(Of UserLastZoneData)
        For i = 0 To lstUlz.Count - 1
            For j = 0 To lstUlz.Count - 1
                If i > j AndAlso lstUlz(i).id = lstUlz(j).id Then
                    lstDuplicates.Add(lstUlz(i))
                End If
            Next
        Next
        For Each dup In lstDuplicates
            lstUlz.Remove(dup)
        Next

        If lstUlz.Count > 0 Then
            Dim bSuccess As Boolean = True
            Dim lstUserIDs As New List(Of Integer)
            For Each u In lstUlz
                ' Entries flagged ignore_occupancy_update are left out of the fetch but are still
                ' passed on to ProcessUserZoneChangedHandler.
                If Not u.ignore_occupancy_update Then
                    lstUserIDs.Add(u.id)
                End If
            Next

            bSuccess = cSharedClientHelpers.GetUserDataFromListOfIDs(cAPI, lstUserIDs, sError)
            If bSuccess AndAlso m_MySettings("_display_muster_filtered_activity_images") Then
                bSuccess = cSharedClientHelpers.FillImageListFromAPI(cAPI, lstUserIDs, cSharedClientHelpers.IMAGE_TYPES.THUMBNAIL)
            End If

            If Not bSuccess Then
                ' Put the entries back so they are retried on the next tick.
                For Each u In lstUlz
                    ' Requeued entries go behind anything queued since, so they are retried after
                    ' it.
                    ulzQueue.Enqueue(u)
                Next
                bBusy = False
                Exit Sub
            End If

            ProcessUserZoneChangedHandler(lstUlz)
        End If

        bBusy = False
    End Sub

    ''' <summary>
    ''' A concurrent queue, so UserZoneChangedHandler can add from any thread while the timer
    ''' removes on the UI thread.
    ''' </summary>
    Private ulzQueue As New ConcurrentQueue(Of UserLastZoneData)

    ''' <summary>
    ''' Only enqueues; the changes take effect at the next tmrProcessQueue tick.
    ''' </summary>
    Public Sub UserZoneChangedHandler(lst As List(Of UserLastZoneData))
        For Each u In lst
            ulzQueue.Enqueue(u)
        Next
    End Sub

    Public Delegate Sub ProcessUserZoneChangedHandlerDelegate(lst As List(Of UserLastZoneData))
    ''' <summary>
    ''' Uses the synchronous Invoke when called off the UI thread. For each change it checks whether
    ''' the user already has a tile or row; if so, and the queued timestamp is not later than the
    ''' stored one, the change is skipped. Otherwise the zone id, timestamp and zone name are
    ''' written into the user's occupancy data. Zone counts are then refreshed. In occupancy view,
    ''' changed users who left the selected zones are removed, those still inside are updated, and
    ''' newly arrived ones are added.
    ''' </summary>
    Public Sub ProcessUserZoneChangedHandler(lst As List(Of UserLastZoneData))
        If InvokeRequired Then
            Invoke(New ProcessUserZoneChangedHandlerDelegate(AddressOf ProcessUserZoneChangedHandler), lst)
            Exit Sub
        End If

        ' Update occupancy moves... 1) first remove, then add.

        ' First get a list of all the subzones for the selected equipment tree node.
        Dim tnHighlightedNode As TreeNode = FindHighlightedMainNode()
        Dim lstSubZones As New List(Of Integer)
        GetListOfSubZones(tnHighlightedNode, lstSubZones)

        ' Get the list of current users.
        Dim lstUpdatedAndChangedUsers As New List(Of Integer)

        ' bUserNeedsToBeAdded ends up True when the user already has a tile or row in the panel.
        For Each ulz In lst
            Dim bUserNeedsToBeAdded As Boolean = False

            If m_MySettings("_display_filtered_activity_images") Then
                For Each lvItemOcc As ListViewItem In lsvFilteredAct.Items
                    If lvItemOcc.Tag.id = ulz.id Then
                        bUserNeedsToBeAdded = True
                        Exit For
                    End If
                Next
            Else
                For Each dgvrOcc As DataGridViewRow In dgvFilteredAct.Rows
                    If dgvrOcc.Tag.id = ulz.id Then
                        bUserNeedsToBeAdded = True
                        Exit For
                    End If
                Next
            End If

            Dim u As UserData = cSharedClientHelpers.GetUserDataForMissingList(cAPI, ulz.id)

            If u IsNot Nothing Then
                ' A missing timestamp on either side makes the comparison Nothing,
                ' GetValueOrDefault gives False, and a displayed user is skipped. Example: with
                ' 10:05 stored, a queued 10:05 is skipped and a queued 10:06 is applied. A user
                ' with no tile or row is always applied.
                If bUserNeedsToBeAdded AndAlso
                    Not (ulz.current_zone_timestamp > u.current_zone_timestamp).GetValueOrDefault() Then

                    ' SKIP THIS DUMMY ENTRY...
                Else

                    ' If user exists in occupancy, then set their zone and time to these values from the list.
                    u.user_occupancy.current_zone_id = ulz.current_zone_id
                    u.user_occupancy.current_zone_timestamp = ulz.current_zone_timestamp
                    u.user_occupancy.current_zone = cSharedClientHelpers.GetCurrentZoneFromID(cAPI, ulz.current_zone_id)

                    lstUpdatedAndChangedUsers.Add(u.id)
                End If
            Else
                ' No data in both the zone and missingzones tables.
            End If
        Next

        ' Update the zone occupancies.
        UpdateZoneOccupancies()

        ' Finally, update the display.
        If IsOccupancyView() Then
            ' Now check to see whether to add the new zone users to the occupancy table.

            ' Get a list of user IDs that are not in the occupancy view table.
            Dim lstNonDisplayedUsers As New List(Of Integer)

            Dim bChangeMade As Boolean = False
            If m_MySettings("_display_filtered_activity_images") Then
                Dim lvUnwantedFilteredItems As New List(Of ListViewItem)
                ' The comparer is removed while items change and set again only when something
                ' changed, which re-sorts the list once.
                lsvFilteredAct.ListViewItemSorter = Nothing
                For Each lvItemOcc As ListViewItem In lsvFilteredAct.Items
                    ' First loop through the items in the current listview. See if the user is still in the current zone or not.
                    ' If the user is no longer in the zone, then delete it or update it to the new zone.
                    Dim iUserID As Integer = lvItemOcc.Tag.id
                    ' lstNonDisplayedUsers collects changed users that already have a tile, so the
                    ' adding loop below skips them.
                    If lstUpdatedAndChangedUsers.Contains(iUserID) Then
                        lstNonDisplayedUsers.Add(iUserID)

                        Dim uld As UserData = cSharedClientHelpers.GetUserDataForMissingList(cAPI, iUserID)

                        ' Update the users data and reposition, otherwise delete the lvi.
                        If lstSubZones.Contains(uld.current_zone_id) Then
                            UpdateUserSingleListViewItem(lvItemOcc, uld)
                            bChangeMade = True
                        Else
                            lvUnwantedFilteredItems.Add(lvItemOcc)
                        End If
                    Else
                        ' Leave the item alone.
                    End If

                Next
                ' Remove the items here so that the loop above isn't disturbed
                For Each lvi In lvUnwantedFilteredItems
                    lsvFilteredAct.Items.Remove(lvi)
                Next
                ' Add these users in the non-displayed list to the list view.
                For Each iUserID In lstUpdatedAndChangedUsers
                    If lstNonDisplayedUsers.Contains(iUserID) Then
                        ' Do nothing, user should already be displayed
                    Else
                        ' Add single item
                        Dim uld As UserData = cSharedClientHelpers.GetUserDataForMissingList(cAPI, iUserID)
                        ' A changed user is added only when the new zone lies within the selected
                        ' zone or its subzones.
                        If lstSubZones.Contains(uld.current_zone_id) Then
                            AddSingleListViewItem(uld, lsvFilteredAct)
                            bChangeMade = True
                        End If
                    End If
                Next
                ' Finally, recreate the comparer
                If bChangeMade Then
                    lsvFilteredAct.ListViewItemSorter = New OccupancyListViewItemComparer(GetType(UserData), False)
                End If

            Else    ' Display the datagrid option

                Dim dgvUnwantedFilteredItems As New List(Of DataGridViewRow)
                For Each dGVR As DataGridViewRow In dgvFilteredAct.Rows
                    ' First loop through the items in the current datagrid. See if the user is still in the current zone or not.
                    ' If the user is no longer in the zone, then mark them for deletion.
                    Dim iUserID As Integer = dGVR.Tag.id
                    If lstUpdatedAndChangedUsers.Contains(iUserID) Then
                        lstNonDisplayedUsers.Add(iUserID)

                        Dim uld As UserData = cSharedClientHelpers.GetUserDataForMissingList(cAPI, iUserID)

                        If lstSubZones.Contains(uld.current_zone_id) Then
                            UpdateSingleDataGridViewRow(uld, dGVR)
                            bChangeMade = True
                        Else
                            ' User has left the zone, so remove the row from the occupancy table.
                            dgvUnwantedFilteredItems.Add(dGVR)
                        End If
                    Else
                        ' Leave the item alone.
                    End If
                Next
                ' Remove the rows here so that the loop above isn't disturbed
                For Each dg In dgvUnwantedFilteredItems
                    dgvFilteredAct.Rows.Remove(dg)
                Next
                ' Add these users in the non-displayed list to the filtered grid view.
                For Each iUserID In lstUpdatedAndChangedUsers
                    If lstNonDisplayedUsers.Contains(iUserID) Then
                        ' Do nothing, user should already be displayed
                    Else
                        ' Add single item
                        Dim uld As UserData = cSharedClientHelpers.GetUserDataForMissingList(cAPI, iUserID)
                        If lstSubZones.Contains(uld.current_zone_id) Then
                            AddSingleDataGridRow(uld, dgvFilteredAct)
                            bChangeMade = True
                        End If
                    End If
                Next
                If bChangeMade Then
                    dgvFilteredAct.Update()
                End If
            End If
        End If
    End Sub

    Private Delegate Sub DataobjectsChangedHandlerDelegate(lst As List(Of BaseData))
    ''' <summary>
    ''' Re-posts itself with BeginInvoke. For a changed user the zone name is recomputed from the
    ''' id, then every tile or row whose Tag id matches is rebuilt; the tags are cast to UserData.
    ''' Each changed door or zone rebuilds the tree from a fresh zone list, which moves the
    ''' selection to All Zones.
    ''' </summary>
    Public Sub DataObjectsChangedHandler(lst As List(Of BaseData))
        If InvokeRequired Then
            BeginInvoke(New DataobjectsChangedHandlerDelegate(AddressOf DataObjectsChangedHandler), lst)
            Exit Sub
        End If

        ' If the user exists in the model and the model is displaying this id in the badge view, then
        ' update their data in the badge view table.
        For Each bd As BaseData In lst
            If TypeOf (bd) Is UserData Then
                ' Recalculate the zone, could have been updated
                Dim u As UserData = bd
                u.user_occupancy.current_zone = cSharedClientHelpers.GetCurrentZoneFromID(cAPI, u.current_zone_id)

                If m_MySettings("_display_filtered_activity_images") Then
                    For Each lvitm As ListViewItem In lsvFilteredAct.Items
                        If DirectCast(lvitm.Tag, UserData).id = u.id Then
                            UpdateUserSingleListViewItem(lvitm, u)
                        End If
                    Next
                Else
                    For Each dgvr As DataGridViewRow In dgvFilteredAct.Rows
                        If DirectCast(dgvr.Tag, UserData).id = u.id Then
                            UpdateSingleDataGridViewRow(u, dgvr)
                        End If
                    Next
                End If
            End If

            If (TypeOf (bd) Is DoorData) OrElse
                (TypeOf (bd) Is ZoneData) Then
                ' The tree is reloaded, zones too, once for each door or zone in the list.
                LoadActivityTreeView(True)
            End If
        Next
    End Sub

    Private Delegate Sub DataobjectsDeletedHandlerDelegate(lst As List(Of BaseData))
    ''' <summary>
    ''' Deleted doors or zones rebuild the tree, once per such object; other deleted types are
    ''' ignored here.
    ''' </summary>
    Public Sub DataObjectsDeletedHandler(lst As List(Of BaseData))
        If InvokeRequired Then
            BeginInvoke(New DataobjectsDeletedHandlerDelegate(AddressOf DataObjectsDeletedHandler), lst)
            Exit Sub
        End If
        For Each bd As BaseData In lst
            If (TypeOf (bd) Is DoorData) OrElse
                   (TypeOf (bd) Is ZoneData) Then
                LoadActivityTreeView(True)
            End If
        Next
    End Sub

    Private Sub frmOccupancy_Invalidated(sender As Object, e As InvalidateEventArgs) Handles Me.Invalidated

    End Sub

    ''' <summary>
    ''' Timestamp and time-in-zone columns sort by the dates in the row tags rather than by their
    ''' text, so rows order correctly across years that the MM/dd text would misorder. Occupancy
    ''' rows compare current_zone_timestamp, which must be present in both rows; activity rows
    ''' compare timestamp. Other columns keep the default comparison.
    ''' </summary>
    Private Sub dgvFilteredAct_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles dgvFilteredAct.SortCompare
        If e.Column Is FilteredDGVColTimeStamp OrElse
            e.Column Is FilteredDGVColTimeInZone Then
            Dim d1 As BaseData = dgvFilteredAct.Rows(e.RowIndex1).Tag
            Dim d2 As BaseData = dgvFilteredAct.Rows(e.RowIndex2).Tag
            If TypeOf (d1) Is UserData Then
                e.SortResult = Date.Compare(CType(d1, UserData).current_zone_timestamp.Value, CType(d2, UserData).current_zone_timestamp.Value)
            Else
                e.SortResult = Date.Compare(CType(d1, ActivityData).timestamp, CType(d2, ActivityData).timestamp)
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' In occupancy view both time refreshers are called; each returns early when its control is
    ''' hidden.
    ''' </summary>
    Private Sub tmrUpdateDisplay_Tick(sender As Object, e As EventArgs) Handles tmrRefreshTimestamps.Tick
        ' Make this update our time in zones. If we have occupancy loaded, then update the timestamp.
        If IsOccupancyView() Then
            UpdateUsersTimeInside_DataGridView()
            UpdateUsersTimeInside_ListView()
        End If
    End Sub

    ''' <summary>
    ''' The report name is a fixed string, not a localized resource.
    ''' </summary>
    Private Sub btnPrintCurrentOccupancy_Click(sender As Object, e As EventArgs) Handles btnPrintCurrentOccupancy.Click
        RaiseEvent GenerateLocalReport("Current Occupancy by Zone")
    End Sub
End Class
