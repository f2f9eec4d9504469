' Keeps a running list of user zone changes and server activity records, one row per entry showing
' type, user, zone and local time. Updates may arrive on any thread, so both public handlers
' re-post themselves to the UI thread with BeginInvoke before they touch the list. Zone and user
' names come from two caches that are filled through the API passed to the constructor. An ID that
' resolves is fetched once; an ID that returns nothing is asked for again on every later lookup.
Imports Ralvaria.Models.modXPEModelDataTypes


Public Class frmListOccupancyChanges
    ''' <summary>
    ''' Caches ZoneData by zone ID. Entries are added only when the API returns an object and are
    ''' never removed.
    ''' </summary>
    Dim htZoneLookup As Hashtable = New Hashtable
    ''' <summary>
    ''' Caches UserData by user ID, under the same rules as the zone cache.
    ''' </summary>
    Dim htUsersList As Hashtable = New Hashtable
    Public Delegate Sub UserZoneChangedHandlerDelegate(lst As System.Collections.Generic.List(Of Ralvaria.Models.UserLastZoneData))
    Public Delegate Sub HandleServerActivityDelegate(lstInfo As System.Collections.Generic.List(Of Ralvaria.Models.ActivityData))

    ''' <summary>
    ''' Both lookups depend on this, and it is set only by the constructor.
    ''' </summary>
    Dim api As XPressEntry.IXPressEntryAPI = Nothing
    Public Sub New(xpeAPI As XPressEntry.IXPressEntryAPI)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        api = xpeAPI
    End Sub

    Private Sub frmListOccupancyChanges_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The list is empty here, so the columns fit their headers (fitting the content left them a
        ' few pixels wide); once the page is shown, as Mono draws no header for columns sized in Load.
        BeginInvoke(Sub() lsvChanges.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize))
    End Sub
    ''' <summary>
    ''' Returns the zone name, or an empty string when the API returns nothing or throws. A failure
    ''' is logged with the API's error text if it gave any, otherwise with the exception message.
    ''' </summary>
    Private Function LookupZoneName(iZoneID As Int32) As String
        Dim sZoneName As String = ""
        Dim strError As String = ""
        Dim zone_data As Ralvaria.Models.ZoneData = Nothing
        If htZoneLookup.ContainsKey(iZoneID) Then
            zone_data = htZoneLookup(iZoneID)
        Else
            Try
                zone_data = api.GetDataObject(ApplicationDataTypes.ZoneData, iZoneID, strError)
                If zone_data IsNot Nothing Then
                    htZoneLookup(iZoneID) = zone_data
                End If
            Catch ex As Exception
                If String.IsNullOrEmpty(strError) Then
                    strError = ex.Message
                End If
                Ralvaria.Utilities.Logging.DatabaseLogger.AddToDatabaseLog("Error in zone lookup : " & strError, Ralvaria.Utilities.Logging.LOG_TYPE.Error, Ralvaria.Utilities.Logging.LOG_SOURCE.Client)
                zone_data = Nothing
            End Try
        End If
        If zone_data IsNot Nothing Then
            sZoneName = zone_data.name
        End If
        Return sZoneName
    End Function
    ''' <summary>
    ''' Returns "Unknown User" for IDs of zero or below without calling the API. Otherwise it
    ''' returns the cached or fetched full name, or an empty string when the user is not found or
    ''' the call throws. Errors here are not logged.
    ''' </summary>
    Private Function LookupUserName(iUserID As Int32) As String
        Dim sUserName As String = ""
        Dim strError As String = ""
        Try
            If iUserID <= 0 Then
                sUserName = "Unknown User"
            Else
                Dim userData As Ralvaria.Models.UserData
                If htUsersList.ContainsKey(iUserID) Then
                    userData = htUsersList(iUserID)
                    sUserName = userData.full_name
                Else
                    Try
                        userData = api.GetDataObject(ApplicationDataTypes.UserData, iUserID, strError)
                        If userData IsNot Nothing Then
                            htUsersList(iUserID) = userData
                            sUserName = userData.full_name
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
        Return sUserName
    End Function
    Public Sub UserZoneChangedHandler(lst As System.Collections.Generic.List(Of Ralvaria.Models.UserLastZoneData))
        ' From another thread, the handler queues itself with the same list and returns at once.
        ' The rows are then added later on the UI thread, in the order the calls were posted.
        If Me.InvokeRequired Then
            Dim delUserZoneChangedHandler As New UserZoneChangedHandlerDelegate(AddressOf UserZoneChangedHandler)
            Me.BeginInvoke(delUserZoneChangedHandler, New Object() {lst})
        Else
            For Each zone_change In lst
                ' For example, user 42 named "Ann Lee" gives "Ann Lee(42)", and an unresolved user
                ' gives "(42)".
                Dim sUserName As String = LookupUserName(zone_change.id) & "(" & zone_change.id & ")"
                Dim sZoneName As String = LookupZoneName(zone_change.current_zone_id)
                AddListViewItems("UserLastZoneData", sUserName, sZoneName, zone_change.current_zone_timestamp.Value)
            Next
        End If
    End Sub
    Public Sub HandleServerActivity(lstInfo As System.Collections.Generic.List(Of Ralvaria.Models.ActivityData))
        If Me.InvokeRequired Then
            Dim delHandleServerActivity As New HandleServerActivityDelegate(AddressOf HandleServerActivity)
            Me.BeginInvoke(delHandleServerActivity, New Object() {lstInfo})
        Else
            For Each activity_data In lstInfo
                Dim sUserName As String = activity_data.user_name
                ' The name falls back to the badge number, then to "Unknown User". For example, no
                ' name and badge "1234" show "Badge:1234" followed by the user ID in brackets.
                If String.IsNullOrEmpty(activity_data.user_name) Then
                    If String.IsNullOrEmpty(activity_data.badge_no) Then
                        sUserName = "Unknown User"
                    Else
                        sUserName = "Badge:" & activity_data.badge_no
                    End If
                End If
                ' Uses the zone name carried on the record, and looks the ID up only when that
                ' name is empty.
                Dim sZoneName As String = activity_data.zone_end_name
                If String.IsNullOrEmpty(sZoneName) Then
                    sZoneName = LookupZoneName(activity_data.zone_end_id)
                End If
                ' The type column shows the runtime class name of each record.
                AddListViewItems(activity_data.GetType.Name, sUserName & "(" & activity_data.user_id & ")", sZoneName, activity_data.timestamp)
            Next
        End If
    End Sub
    Private Sub AddListViewItems(sType As String, sUserName As String, sZoneName As String, dtTimeUTC As DateTime)
        Dim item As New ListViewItem(sType)
        item.SubItems.Add(sUserName)
        item.SubItems.Add(sZoneName)
        ' Converts the UTC time to the machine's local time, formatted for the current culture.
        item.SubItems.Add(dtTimeUTC.ToLocalTime.ToString())
        lsvChanges.Items.Add(item)

        ' A width of -1 sizes each column to its longest item after every add, unlike Load, which
        ' fits the headers.
        For Each cIndex As ColumnHeader In lsvChanges.Columns
            cIndex.Width = -1
        Next
    End Sub

    ''' <summary>
    ''' Clears only the rows. The caches keep their names, so a renamed user or zone still shows the
    ''' old name while this form lives.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        lsvChanges.Items.Clear()
    End Sub
End Class
