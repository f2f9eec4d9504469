' Shows a live list of handheld readers, one row per reader. Each row holds the reader's name,
' last sync time, IP address, version, door, guid and location, and is green when the reader has a
' connected stream and yellow when not. ReloadReaderStatus rebuilds the whole list from the API,
' while the public notification methods patch single rows, and every one of them first re-posts
' itself to the UI thread with BeginInvoke when needed. Each row keeps its ReaderData in Tag,
' which the handlers match by id. A status-strip label shows whether the service answered, and a
' context menu opens a reader's stored location in a web map.
Imports System.ComponentModel
Imports System.Diagnostics.Eventing.Reader
Imports System.Runtime.InteropServices.ComTypes
Imports Ralvaria.Controls.ListViewX
Imports Ralvaria.Models
Imports Ralvaria.Utilities.Logging
Imports XPressEntry

Public Class frmReaderStatus
    ' Raised when the form is disposed
    Public Event frmReaderStatusClosed()
    ''' <summary>
    ''' Delegates matching the public notification methods, so each method can queue itself onto the
    ''' UI thread through BeginInvoke when called from another thread.
    ''' </summary>
    Delegate Sub ReaderStreamDelegate(ByVal rData As ReaderData)
    Delegate Sub ReaderChangeDelegate(ByVal rdr As ReaderData)
    Delegate Sub DoorChangeDelegate(ByVal rdr As DoorData)
    Delegate Sub ReaderLocationUpdatedDelegate(ByVal rLoc As ReaderLocationData)
    Delegate Sub ReaderSetupReceivedDelegate(ByVal rdr As ReaderData)
    ''' <summary>
    ''' Set by the constructor; ReloadReaderStatus does nothing while m_iAPI is Nothing, and reads
    ''' m_Settings to choose column widths.
    ''' </summary>
    Dim m_iAPI As XPressEntry.IXPressEntryAPI = Nothing
    Dim m_Settings As XPressEntry.cSettingsVariables = Nothing
    Delegate Sub UpdateServiceStatusDelegate(ByVal bConnected As Boolean, ByVal sMsg As String)
    ''' <summary>
    ''' Holds the single View Location item, filled and attached in the Load handler.
    ''' </summary>
    Dim contextMenuStripLocation As New ContextMenuStrip()
    Public Sub New(iAPI As IXPressEntryAPI, ByVal settings As XPressEntry.cSettingsVariables)
        InitializeComponent()
        m_iAPI = iAPI
        m_Settings = settings
    End Sub

    Private Sub frmReaderStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        btnRefresh.Image = My.Resources.refresh
        ReloadReaderStatus()
        tsLblApplicationName.Text = "XPressEntry Server"
        MenuStrip1.Hide()
        ' The sorter is shared with the column-click handler, which changes its column and order
        ' on each header click.
        Dim lst As New List(Of Integer) From {1}
        lvColumnSorter = New ListViewColumnSorter(lst)
        lstReaderStatuses.ListViewItemSorter = lvColumnSorter
        DoubleBuffered = True
        SetStyle(Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)
        ' The View Location menu is attached only when the reload above produced at least one row,
        ' so an empty list at load time leaves the list without this context menu.
        If lstReaderStatuses IsNot Nothing Then
            If lstReaderStatuses.Items.Count > 0 Then
                Dim viewLocationMenuItem As New ToolStripMenuItem("View Location")
                AddHandler viewLocationMenuItem.Click, AddressOf ViewLocationToolStripMenuItem_Click
                contextMenuStripLocation.Items.Add(viewLocationMenuItem)
                lstReaderStatuses.ContextMenuStrip = contextMenuStripLocation
            End If
        End If


    End Sub
    ''' <summary>
    ''' Clears and refills every row from the API, coloring each row by whether its reader id
    ''' appears among the connected streams, then updates the service label and the column widths.
    ''' </summary>
    Private Sub ReloadReaderStatus()

        Dim sStatus As String = ""


        ' The list is rebuilt only when the API, its connected-stream list and its handheld list
        ' are all present; otherwise the current rows stay as they are.
        If Not m_iAPI Is Nothing Then
            Dim lst = m_iAPI.GetConnectedReaderStreams()
            If Not lst Is Nothing Then

                Dim rdrList = m_iAPI.GetAllHandhelds(sStatus)
                If Not rdrList Is Nothing Then

                    cSharedClientHelpers.FillDoorsList(m_iAPI)
                    Dim doorlist As List(Of DoorData) = cSharedClientHelpers.GetDoorsList(m_iAPI, False)

                    ' A missing door list turns the service label red and shows sStatus, the
                    ' string that was passed to GetAllHandhelds.
                    If doorlist Is Nothing Then
                        UpdateServiceStatus(False, sStatus)
                    Else
                        UpdateServiceStatus(True, "Service Connected")
                    End If

                    ' Refilling inside BeginUpdate/EndUpdate avoids a repaint for every added row.
                    lstReaderStatuses.BeginUpdate()
                    lstReaderStatuses.SuspendLayout()
                    lstReaderStatuses.Items.Clear()
                    For Each r In rdrList
                        ' Readers with an empty guid get no row. Connection state comes from a
                        ' linear search of the stream list by id: for example, a reader with id 7
                        ' is drawn green when any stream has id 7, else yellow.
                        If Not String.IsNullOrEmpty(r.guid) Then
                            Dim bFound As Boolean = False
                            For Each r2Stream In lst
                                If r2Stream.id = r.id Then
                                    bFound = True
                                    Exit For
                                End If
                            Next
                            AddReaderToListView(r, bFound, lstReaderStatuses)
                        End If

                    Next
                    lstReaderStatuses.ResumeLayout()
                    lstReaderStatuses.EndUpdate()

                    ' Width -1 sizes a column to its longest item, and 0 hides it. The loop leaves
                    ' column 0 and the last column untouched. When
                    ' QueueReaderUpdatesForHandheldStatus is False, the last-seen and IP columns
                    ' are hidden and the rest auto-sized; when True, every column in the range is
                    ' auto-sized.
                    If lstReaderStatuses.Columns.Count > 0 Then
                        For iCol As Integer = 1 To lstReaderStatuses.Columns.Count - 2
                            If m_Settings.QueueReaderUpdatesForHandheldStatus = False Then
                                If iCol = cLastSeen.Index Or iCol = cIPAddress.Index Then
                                    lstReaderStatuses.Columns(cLastSeen.Index).Width = 0
                                    lstReaderStatuses.Columns(cIPAddress.Index).Width = 0
                                Else
                                    lstReaderStatuses.Columns(iCol).Width = -1
                                End If

                            Else
                                lstReaderStatuses.Columns(iCol).Width = -1
                            End If


                        Next

                    End If


                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Parses the text as a date-time and returns it converted to local time in the default format.
    ''' Text that does not parse, such as "abc", comes back unchanged.
    ''' </summary>
    Private Function FormatTime(ByVal sInput As String) As String

        Dim sValue As String = sInput
        Try

            Dim dDT As DateTime = Now

            If DateTime.TryParse(sInput, dDT) Then
                dDT = dDT.ToLocalTime
                sValue = dDT.ToString
            End If
        Catch ex As Exception

        End Try

        Return sValue
    End Function
    ''' <summary>
    ''' Rewrites every cell of an existing row from r and replaces its Tag. The subitem positions
    ''' must match AddReaderToListView, and the back color, which carries connection state, is left
    ''' as it was.
    ''' </summary>
    Private Sub UpdateReaderListViewItem(ByVal r As ReaderData, ByRef lvi As ListViewItem)
        Dim backCol As System.Drawing.Color
        backCol = lvi.BackColor
        lvi.BackColor = backCol

        lvi.Text = r.name
        lvi.SubItems(1).Text = FormatTime(r.last_synced_at)
        lvi.SubItems(2).Text = r.last_ip_address
        lvi.SubItems(3).Text = ParseURL(r.last_sync_version, "version")
        lvi.SubItems(4).Text = cSharedClientHelpers.GetDoorNameFromID(m_iAPI, r.door_id)
        lvi.SubItems(5).Text = r.guid
        lvi.SubItems(6).Text = cSharedClientHelpers.GetReaderLocationFromReaderID(m_iAPI, r.id)
        lvi.Tag = r

    End Sub

    ''' <summary>
    ''' Builds a row in a fixed cell order: 0 name, 1 last synced, 2 IP, 3 version, 4 door, 5 guid,
    ''' 6 location. ViewLocationToolStripMenuItem_Click reads the location from index 6, so
    ''' inserting a cell before it shifts that lookup.
    ''' </summary>
    Private Sub AddReaderToListView(ByVal r As ReaderData, ByVal bConnected As Boolean, ByVal lst As ListView)

        Dim lvItem As New ListViewItem(r.name)
        lvItem.SubItems.Add(FormatTime(r.last_synced_at))
        lvItem.SubItems.Add(r.last_ip_address)
        Dim sVersion As String = ""
        Dim sDoor As String = cSharedClientHelpers.GetDoorNameFromID(m_iAPI, r.door_id)
        Dim sLocationData As String = cSharedClientHelpers.GetReaderLocationFromReaderID(m_iAPI, r.id)
        sVersion = ParseURL(r.last_sync_version, "version")
        lvItem.SubItems.Add(sVersion)
        lvItem.SubItems.Add(sDoor)
        lvItem.SubItems.Add(r.guid)
        lvItem.SubItems.Add(sLocationData)
        lvItem.Tag = r
        If bConnected Then
            lvItem.BackColor = System.Drawing.Color.LimeGreen
        Else
            lvItem.BackColor = System.Drawing.Color.Yellow
        End If
        lst.Items.Add(lvItem)
    End Sub
    ''' <summary>
    ''' Marks an already listed reader green, or appends it as a green row when it is not yet in the
    ''' list.
    ''' </summary>
    Public Sub ReaderStreamConnected(ByVal rData As ReaderData)

        If Me.InvokeRequired Then
            Me.BeginInvoke(New ReaderStreamDelegate(AddressOf ReaderStreamConnected), rData)
        Else
            Try
                ' Notifications arriving while the form is hidden are dropped; the next full
                ' reload recomputes the colors.
                If Not Me.Visible Then Return
                Me.lstReaderStatuses.BeginUpdate()

                Dim bUpdated As Boolean = False
                For Each item As ListViewItem In lstReaderStatuses.Items
                    If item IsNot Nothing Then
                        ' Tag is cast to ReaderData, so every row must carry one, as rows built by
                        ' AddReaderToListView do.
                        If CType(item.Tag, ReaderData).id = rData.id Then
                            item.BackColor = System.Drawing.Color.LimeGreen
                            lstReaderStatuses.Update()
                            bUpdated = True
                            Exit For
                        End If
                    End If
                Next

                If Not bUpdated Then
                    AddReaderToListView(rData, True, lstReaderStatuses)
                End If
            Catch ex As Exception
                ' Errors are written to the database log instead of reaching the caller on the UI
                ' thread.
                DatabaseLogger.AddToDatabaseLog("Error: " + ex.Message, LOG_TYPE.ERROR_TYPE, LOG_SOURCE.SERVER)
            Finally
                Me.lstReaderStatuses.EndUpdate()
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Mirror of ReaderStreamConnected: turns a listed reader's row yellow, or appends an unknown
    ''' reader as a yellow row. Unlike ReaderStreamConnected, it runs even when the form is hidden.
    ''' </summary>
    Public Sub ReaderStreamDisconnected(ByVal rData As ReaderData)

        If Me.InvokeRequired Then
            Me.BeginInvoke(New ReaderStreamDelegate(AddressOf ReaderStreamDisconnected), rData)
        Else
            Dim bUpdated As Boolean = False
            Me.lstReaderStatuses.BeginUpdate()
            For Each item As ListViewItem In lstReaderStatuses.Items
                If item IsNot Nothing Then
                    If CType(item.Tag, ReaderData).id = rData.id Then
                        item.BackColor = System.Drawing.Color.Yellow
                        lstReaderStatuses.Update()
                        bUpdated = True
                        Exit For
                    End If
                End If
            Next
            If Not bUpdated Then
                AddReaderToListView(rData, False, lstReaderStatuses)
            End If
            Me.lstReaderStatuses.EndUpdate()
        End If


    End Sub
    ''' <summary>
    ''' The loop does not stop at the first match, so every row with this id is rewritten from rdr;
    ''' a reader not found is appended and drawn green.
    ''' </summary>
    Public Sub ReaderChanged(ByVal rdr As ReaderData)

        If Me.InvokeRequired Then
            Me.BeginInvoke(New ReaderChangeDelegate(AddressOf ReaderChanged), rdr)
        Else
            Me.lstReaderStatuses.BeginUpdate()
            Dim bUpdated As Boolean = False
            For Each item As ListViewItem In lstReaderStatuses.Items
                If item IsNot Nothing Then
                    If CType(item.Tag, ReaderData).id = rdr.id Then
                        bUpdated = True
                        UpdateReaderListViewItem(rdr, item)
                    End If
                End If
            Next
            If Not bUpdated Then
                AddReaderToListView(rdr, True, lstReaderStatuses)
            End If
            Me.lstReaderStatuses.EndUpdate()
        End If

    End Sub
    ''' <summary>
    ''' Passes the door to the shared helper before redrawing rows, so the door-name lookups in
    ''' UpdateReaderListViewItem run after that update. Only rows whose stored reader has this
    ''' door_id are redrawn, from their own stored ReaderData.
    ''' </summary>
    Public Sub DoorChanged(ByVal door As DoorData)

        If Me.InvokeRequired Then
            Me.BeginInvoke(New DoorChangeDelegate(AddressOf DoorChanged), door)
        Else
            Me.lstReaderStatuses.BeginUpdate()
            cSharedClientHelpers.UpdateDoorRecord(door)
            For Each item As ListViewItem In lstReaderStatuses.Items
                If item IsNot Nothing Then

                    Dim rdr = CType(item.Tag, ReaderData)
                    If rdr.door_id = door.id Then
                        UpdateReaderListViewItem(rdr, item)
                    End If

                End If
            Next
            Me.lstReaderStatuses.EndUpdate()
        End If

    End Sub
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ReloadReaderStatus()
    End Sub
    ''' <summary>
    ''' Collects the ids of the selected rows in list order; the result is empty when nothing is
    ''' selected.
    ''' </summary>
    Private Function GetSelectedReaderIDs() As List(Of Integer)
        Dim lstSelectedIDs As New List(Of Integer)
        For Each lvItem As ListViewItem In Me.lstReaderStatuses.Items
            If lvItem.Selected Then
                Dim r As ReaderData = lvItem.Tag
                lstSelectedIDs.Add(r.id)
            End If
        Next
        Return lstSelectedIDs
    End Function
    ''' <summary>
    ''' A setup message triggers a full rebuild rather than a row patch, so every color and cell is
    ''' recomputed from the API.
    ''' </summary>
    Public Sub ReaderSetupReceived(rdr As ReaderData)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ReaderSetupReceivedDelegate(AddressOf ReaderSetupReceived), rdr)
        Else
            ReloadReaderStatus()
        End If

    End Sub
    ''' <summary>
    ''' Cancels opening the menu for non-admin users, or when no row is selected.
    ''' </summary>
    Private Sub cmsReaderStatus_Opening(sender As Object, e As CancelEventArgs)
        If LoggedInUser.IsAdmin = False Then
            e.Cancel = True
            Return
        End If

        If Me.lstReaderStatuses.SelectedItems.Count = 0 Then
            e.Cancel = True
            Return
        End If

        Dim iSelectedCount As Integer = Me.lstReaderStatuses.SelectedItems.Count

    End Sub
    ''' <summary>
    ''' Green with the message when connected, red otherwise; safe to call from any thread because
    ''' it re-posts itself.
    ''' </summary>
    Public Sub UpdateServiceStatus(ByVal bConnected As Boolean, ByVal sMsg As String)

        If Me.InvokeRequired Then
            Me.BeginInvoke(New UpdateServiceStatusDelegate(AddressOf UpdateServiceStatus), bConnected, sMsg)
        Else
            If bConnected Then
                Me.tsLblServiceStatus.BackColor = System.Drawing.Color.LimeGreen
            Else
                Me.tsLblServiceStatus.BackColor = System.Drawing.Color.Red
            End If
            Me.tsLblServiceStatus.Text = sMsg
        End If
    End Sub
    ''' <summary>
    ''' Redraws rows whose reader id equals rLoc.reader_id from their own stored ReaderData. The
    ''' location text comes from the helper lookup by reader id, not from rLoc itself.
    ''' </summary>
    Public Sub ReaderLocationUpdated(ByVal rLoc As ReaderLocationData)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ReaderLocationUpdatedDelegate(AddressOf ReaderLocationUpdated), rLoc)
        Else

            Me.lstReaderStatuses.BeginUpdate()
            For Each lvItem As ListViewItem In lstReaderStatuses.Items
                If lvItem IsNot Nothing Then
                    Dim rdrCurrent As ReaderData = lvItem.Tag
                    If rdrCurrent.id = rLoc.reader_id Then
                        UpdateReaderListViewItem(rdrCurrent, lvItem)
                    End If
                End If
            Next
            Me.lstReaderStatuses.EndUpdate()

        End If
    End Sub

    ''' <summary>
    ''' Lets listeners know this form is gone once it is disposed.
    ''' </summary>
    Private Sub frmReaderStatus_FormDisposed(sender As Object, e As EventArgs) Handles Me.Disposed
        RaiseEvent frmReaderStatusClosed()
    End Sub

    Private lvColumnSorter As ListViewColumnSorter = Nothing
    ''' <summary>
    ''' Each click flips the order, even when the clicked column differs from the previous one. For
    ''' example, with Ascending current, clicking any header sorts that column Descending.
    ''' </summary>
    Private Sub lstReaderStatuses_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lstReaderStatuses.ColumnClick
        lvColumnSorter.SortColumn = e.Column
        If lvColumnSorter.Order = SortOrder.Ascending Then
            lvColumnSorter.Order = SortOrder.Descending
        Else
            lvColumnSorter.Order = SortOrder.Ascending
        End If
        lstReaderStatuses.Sort()
    End Sub

    ''' <summary>
    ''' Uses only the first selected row. An empty location cell shows a message box instead of
    ''' opening the map.
    ''' </summary>
    Private Sub ViewLocationToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If Me.lstReaderStatuses IsNot Nothing Then
            If Me.lstReaderStatuses.SelectedItems.Count > 0 Then
                Dim lstViewItem As ListViewItem = Me.lstReaderStatuses.SelectedItems(0)
                Dim readerName As String = lstViewItem.Text
                Dim locationCellValue As String = lstViewItem.SubItems(6).Text

                If locationCellValue IsNot Nothing AndAlso Not String.IsNullOrEmpty(locationCellValue) Then
                    ShowLocationOnGoogleMaps(readerName, locationCellValue)
                Else
                    MsgBox($"No GPS Location is updated for Reader : {readerName},", vbOKOnly, "Handheld Status")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The reader name is percent-escaped for the marker label, %7C is an escaped '|' that
    ''' separates the marker options, and latlng is inserted as given. Process.Start with a URL
    ''' hands it to the system's default handler.
    ''' </summary>
    Private Sub ShowLocationOnGoogleMaps(readerName As String, latlng As String)
        Dim encodedReaderName As String = System.Uri.EscapeDataString(readerName)
        Dim googleMapsUrl As String = $"https://www.google.com/maps?q={latlng}&z=10&markers=color:red%7Clabel:{encodedReaderName}%7C{latlng}"
        System.Diagnostics.Process.Start(googleMapsUrl)
    End Sub
End Class
