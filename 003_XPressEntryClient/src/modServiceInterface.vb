' Keeps the client's single service interface object and its reports connection as module globals,
' and routes every service event to the guard pages that are open at that moment.
' CreateOrUpdateXPEAPIServiceObject must run first: its first call builds the service object and
' subscribes all handlers, and later calls only change connection details. Each handler looks up a
' page with GetExistingForm, skips it when that returns Nothing, and casts it to its concrete form
' class. Data change, activity and zone change events first update the shared cSharedClientHelpers
' data, and only then notify the pages.
Imports XPressEntry.modXPEDataTypes
Imports XPressEntry
Imports XPressEntryForms
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.Utilities

Module modServiceInterface
    ''' <summary>
    ''' Stays Nothing until the first CreateOrUpdateXPEAPIServiceObject call, and is reused after
    ''' that, so no event reaches this module before then.
    ''' </summary>
    Public g_cXPEAPIService As XPressEntryAPIServiceInterface.cXPressEntryAPIServiceInterface = Nothing
    ''' <summary>
    ''' These three form references must be set from outside before they can receive status updates;
    ''' while Nothing they are skipped.
    ''' </summary>
    Public g_frmServiceSetup As frmServiceSetup = Nothing
    Public g_frmLogin As frmLogin = Nothing
    Public g_frmMDIHost As frmMDIHost = Nothing
    ''' <summary>
    ''' Reports connection, replaced on every CreateOrUpdateXPEAPIServiceObject call.
    ''' </summary>
    Public g_xpr As XPressReports.IXPressReports
    ''' <summary>
    ''' Handlers are attached only on the branch that creates the object. Reconnecting on the
    ''' existing object keeps each handler subscribed once, since a second AddHandler would make
    ''' every event run twice. bUseTimer takes effect only on that first creation.
    ''' </summary>
    Public Sub CreateOrUpdateXPEAPIServiceObject(ByVal sMachineName As String, ByVal sUsername As String, ByVal sPassword As String, ByVal bValidateCert As Boolean, ByVal sCertID As String, Optional bUseTimer As Boolean = True)
        If (g_cXPEAPIService Is Nothing) Then
            g_cXPEAPIService = New XPressEntryAPIServiceInterface.cXPressEntryAPIServiceInterface(sMachineName, sUsername, sPassword, "Guard Application", bValidateCert, sCertID, bUseTimer)
            AddHandler g_cXPEAPIService.OnDataUpdatedFromDataManagerOrImport, AddressOf DataUpdatedFromDataManagerOrImport
            AddHandler g_cXPEAPIService.OnZoneOccupanciesChanged, AddressOf ZoneOccupanciesChanged
            AddHandler g_cXPEAPIService.DataObjectsChanged, AddressOf DataObjectsChangedHandler
            AddHandler g_cXPEAPIService.DataObjectsDeleted, AddressOf DataObjectsDeletedHandler

            AddHandler g_cXPEAPIService.ActivityCreated, AddressOf ActivityCreatedHandler
            AddHandler g_cXPEAPIService.OnUserZoneChanged, AddressOf UserZoneChangedHandler

            AddHandler g_cXPEAPIService.OnAlertEvents, AddressOf AlertEventHandlerFromService

            AddHandler g_cXPEAPIService.OnServiceStatusChanged, AddressOf ServiceStatusChangedHandler
            AddHandler g_cXPEAPIService.OnReaderStreamConnected, AddressOf ReaderStreamConnected
            AddHandler g_cXPEAPIService.OnReaderStreamDisconnected, AddressOf ReaderStreamDisconnected
            AddHandler g_cXPEAPIService.OnReaderDoorChanged, AddressOf ReaderDoorChanged

            ' Reader and door changes share one handler, so the reader status page's ReaderChanged
            ' handles both events.
            AddHandler g_cXPEAPIService.OnReaderChanged, AddressOf ReaderDoorChanged

            AddHandler g_cXPEAPIService.OnEventModified, AddressOf EventModified
            AddHandler g_cXPEAPIService.OnSettingsSaved, AddressOf SettingsSaved
            AddHandler g_cXPEAPIService.OnUDFsUpdated, AddressOf UDFsUpdated
            AddHandler g_cXPEAPIService.OnShowErrorMessage, AddressOf ShowErrorMessage
            AddHandler g_cXPEAPIService.AlarmUpdated, AddressOf AlarmUpdatedHandler
            AddHandler g_cXPEAPIService.AlarmCreated, AddressOf AlarmCreatedHandler
            AddHandler g_cXPEAPIService.ReaderLocationUpdated, AddressOf ReaderLocationUpdatedHandler
            
        Else
            ' Only connection details change here; the timer choice and the application name from
            ' the first construction remain.
            g_cXPEAPIService.SetServiceConnectionDetails(sMachineName, sUsername, sPassword, bValidateCert, sCertID)
        End If

        ' added here so the service interface object has a chance to connect to the PRS service and subscribe to a callback method
        If g_xpr IsNot Nothing Then
            g_xpr.ShutdownXPressReports()
            g_xpr = Nothing
        End If
        ' After the block above g_xpr is always Nothing here, so each call builds a new
        ' XPressReports on the fixed port 29999, even when the details have not changed.
        If g_xpr Is Nothing Then
            g_xpr = New XPressReports.XPressReports(sMachineName, 29999, sUsername, sPassword, "XPressEntry Client", bValidateCert, sCertID, Nothing, False)
        End If

    End Sub
    Public Sub HandleOnReportChanged(ByVal rep As XPressReports.ReportInformation)

    End Sub
    Private Sub ServiceStatusChangedHandler(ByVal bConnected As Boolean, ByVal iConnectedStatus As XPressEntry.modXPEDataTypes.CONNECTION_STATUS, ByVal sMsg As String)
        UpdateServiceStatus(bConnected, iConnectedStatus, sMsg)
    End Sub
    ''' <summary>
    ''' The form is updated only while it is visible. The connection status enum is accepted, but
    ''' only bConnected and sMsg are passed on to the forms.
    ''' </summary>
    Public Sub UpdateServiceStatus(ByVal bConnected As Boolean, ByVal iConnectedStatus As XPressEntry.modXPEDataTypes.CONNECTION_STATUS, ByVal sMsg As String)
        If (g_frmLogin IsNot Nothing AndAlso g_frmLogin.Visible = True) Then
            g_frmLogin.UpdateServiceStatus(bConnected, sMsg)
        End If
        If (g_frmServiceSetup IsNot Nothing AndAlso g_frmServiceSetup.Visible = True) Then
            g_frmServiceSetup.UpdateServiceStatus(bConnected, sMsg)
        End If
        If (g_frmMDIHost IsNot Nothing AndAlso g_frmMDIHost.Visible = True) Then
            g_frmMDIHost.UpdateServiceStatus(bConnected, sMsg)
        End If

    End Sub
    Private Sub ReaderStreamConnected(ByVal rData As ReaderData)
        ' DirectCast throws InvalidCastException if the form registered for the reader status page
        ' is not a frmReaderStatus; the same holds for every page cast in this module.
        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_READER_STATUS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmReaderStatus).ReaderStreamConnected(rData)
        End If

    End Sub
    Private Sub ReaderStreamDisconnected(ByVal rData As ReaderData)
        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_READER_STATUS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmReaderStatus).ReaderStreamDisconnected(rData)
        End If

    End Sub
    Private Sub ReaderDoorChanged(ByVal r As ReaderData)
        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_READER_STATUS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmReaderStatus).ReaderChanged(r)
        End If
    End Sub
    ''' <summary>
    ''' Public, unlike the other reader handlers, but it likewise does nothing when the reader
    ''' status page is not open.
    ''' </summary>
    Public Sub ReaderLocationUpdatedHandler(ByVal readerLocationdata As ReaderLocationData)
        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_READER_STATUS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmReaderStatus).ReaderLocationUpdated(readerLocationdata)
        End If
    End Sub
    Private Sub EventModified(ByVal iEventID As Integer)
        ' if events form is loaded, tell it to do change display of the  event
        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_EVENTS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmEvents).HandleEventModified(iEventID)
        End If
    End Sub
    ''' <summary>
    ''' The whole list is passed to the alarms page in one call.
    ''' </summary>
    Public Sub AlarmUpdatedHandler(ByVal lst As List(Of AlarmActivityData))
        ' if Alarms form is loaded, tell it to update the alarm
        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ALARMS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmAlarms).AlarmUpdated(lst)
        End If
    End Sub
    Public Sub AlarmCreatedHandler(ByVal alarmData As AlarmActivityData)
        ' if Alarms form is loaded, tell it to create alarm to the alarm list
        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ALARMS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmAlarms).AddAlarmsToList(alarmData)
        End If
    End Sub
    ''' <summary>
    ''' Nothing in this handler runs unless DeserializeHash succeeds; otherwise the saved settings
    ''' event is ignored. The steps run in a fixed order: UDFs are loaded, the client's settings are
    ''' updated, the shared image list is rebuilt when needed, and only then are the open pages
    ''' notified.
    ''' </summary>
    Private Sub SettingsSaved(ByVal settings As XPressEntry.cSettingsVariables)
        ' if settings or udfs form are loaded, tell them to update
        Dim sHash As String = ""
        If settings.DeserializeHash(sHash) Then
            settings.LoadUDFs(g_bCacheImages)

            UpdateSettingsFromEvent(settings)

            ' The activity page is looked up before the image list block but is not notified until
            ' after it, so it receives settings only after the image list has been rebuilt.
            Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ACTIVITY)
            ' Only a change to TileImageSize rebuilds the shared image list. The open muster and
            ' occupancy pages unbind it before the shared list is disposed and set up again. Any exception here is
            ' swallowed so that the page notifications below still run.
            Try
                If settings.GetChangedSettings.ContainsKey("TileImageSize") Then
                    DirectCast(GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_MUSTER), frmMuster)?.UnbindImageList()
                    DirectCast(GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_OCCUPANCY), frmOccupancy)?.UnbindImageList()
                    cSharedClientHelpers.DisposeSharedClientImageList()
                    cSharedClientHelpers.SetupSharedClientImageList(settings)
                End If
            Catch ex As Exception

            End Try
            If frm IsNot Nothing Then
                DirectCast(frm, frmActivity).HandleSettingsChanged(settings)
            End If
            frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO)
            If frm IsNot Nothing Then
                DirectCast(frm, frmAddEditInfo).HandleSettingsChanged(settings)
            End If
            frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ALERTS)
            If frm IsNot Nothing Then
                DirectCast(frm, frmAlerts).HandleSettingsChanged(settings)
            End If
            frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ALARMS)
            frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_USERS)
            If frm IsNot Nothing Then
                DirectCast(frm, frmHostUsers).HandleSettingsChanged(settings)
            End If
            ' The users, visitors and advanced user search pages are all frmHostUsers instances,
            ' so each open one gets the same HandleSettingsChanged call.
            frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_VISITORS)
            If frm IsNot Nothing Then
                DirectCast(frm, frmHostUsers).HandleSettingsChanged(settings)
            End If
            frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ADVANCED_USERSEARCH)
            If frm IsNot Nothing Then
                DirectCast(frm, frmHostUsers).HandleSettingsChanged(settings)
            End If
            frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_EVENTS)
            If frm IsNot Nothing Then
                DirectCast(frm, frmEvents).HandleSettingsChanged(settings)
            End If
            frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_MUSTER)
            If frm IsNot Nothing Then
                DirectCast(frm, frmMuster).HandleSettingsChanged(settings)
            End If
            frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_OCCUPANCY)
            If frm IsNot Nothing Then
                DirectCast(frm, frmOccupancy).HandleSettingsChanged(settings)
            End If

        End If
    End Sub
    ''' <summary>
    ''' UpdateUDFsFromEvent runs before any page is told, so pages that read the client's UDFs while
    ''' handling the change find the new list.
    ''' </summary>
    Private Sub UDFsUpdated(ByVal lUDFs As List(Of UDFData))
        'If these forms were loaded then tell them to update
        UpdateUDFsFromEvent(lUDFs)

        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ACTIVITY)
        If frm IsNot Nothing Then
            DirectCast(frm, frmActivity).HandleUDFsChanged(lUDFs)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO)
        If frm IsNot Nothing Then
            DirectCast(frm, frmAddEditInfo).HandleUDFsChanged(lUDFs)
        End If

        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_USERS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmHostUsers).HandleUDFsChanged(lUDFs)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_VISITORS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmHostUsers).HandleUDFsChanged(lUDFs)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ADVANCED_USERSEARCH)
        If frm IsNot Nothing Then
            DirectCast(frm, frmHostUsers).HandleUDFsChanged(lUDFs)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_OCCUPANCY)
        If frm IsNot Nothing Then
            DirectCast(frm, frmOccupancy).HandleUDFsChanged(lUDFs)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_MUSTER)
        If frm IsNot Nothing Then
            DirectCast(frm, frmMuster).HandleUDFsChanged(lUDFs)
        End If
    End Sub

    ''' <summary>
    ''' The queue count is passed on unchanged, together with the alert list.
    ''' </summary>
    Private Sub AlertEventHandlerFromService(ByVal lstAlerts As List(Of AlertData), iQueueCount As Integer)
        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ALERTS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmAlerts).HandleNewAlerts(lstAlerts, iQueueCount)
        End If
    End Sub
    ''' <summary>
    ''' Has no body, so calling it has no effect.
    ''' </summary>
    Private Sub DataManagerLoggedEventFromService(ByVal sEvent As String, ByVal lvl As Logging.LOG_TYPE)

    End Sub
    ''' <summary>
    ''' The muster list is refilled before the zone occupancy figures are updated. The occupancy
    ''' page redraws with UpdateDisplay(True).
    ''' </summary>
    Private Sub ZoneOccupanciesChanged()
        Dim frm As System.Windows.Forms.Form = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_MUSTER)
        If frm IsNot Nothing Then
            DirectCast(frm, frmMuster).FillFilteredMuster()
            DirectCast(frm, frmMuster).UpdateZoneOccupancies()
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_OCCUPANCY)
        If frm IsNot Nothing Then
            DirectCast(frm, frmOccupancy).UpdateDisplay(True)
        End If
    End Sub
    ''' <summary>
    ''' Subscribed to OnDataUpdatedFromDataManagerOrImport but has no body, so that event causes no
    ''' change in this client.
    ''' </summary>
    Private Sub DataUpdatedFromDataManagerOrImport(ByVal ht As System.Collections.Hashtable)

    End Sub

    ''' <summary>
    ''' Unlike UpdateServiceStatus, this does not check Visible; the host shows the message whenever
    ''' it exists.
    ''' </summary>
    Public Sub ShowErrorMessage(ByVal smsg As String)
        If (g_frmMDIHost IsNot Nothing) Then
            g_frmMDIHost.ShowErrorMessage(smsg)
        End If
    End Sub

    ''' <summary>
    ''' Not subscribed to any service event in this module; it only forwards to the MDI host when
    ''' one exists.
    ''' </summary>
    Public Sub PrintLocalReport(ByVal smsg As String)
        If (g_frmMDIHost IsNot Nothing) Then
            g_frmMDIHost.PrintLocalReport(smsg)
        End If
    End Sub

    ''' <summary>
    ''' Deletions reach only the occupancy and add/edit pages. Other open pages are not told, and
    ''' the shared helpers are not called here.
    ''' </summary>
    Private Sub DataObjectsDeletedHandler(lst As List(Of BaseData))
        Dim frm As System.Windows.Forms.Form = Nothing
        ' if Occupancy form is loaded, tell it to delete the badge activity
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_OCCUPANCY)
        If frm IsNot Nothing Then
            DirectCast(frm, frmOccupancy).DataObjectsDeletedHandler(lst)
        End If

        ' if addedit form is loaded, tell it to delete the data
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO)
        If frm IsNot Nothing Then
            DirectCast(frm, frmAddEditInfo).HandleDataDeleted(lst)
        End If

    End Sub

    ''' <summary>
    ''' Pages are notified only after cSharedClientHelpers has processed the list. The occupancy,
    ''' add/edit and reader status pages are told, in that order.
    ''' </summary>
    Private Sub DataObjectsChangedHandler(lst As List(Of BaseData))
        Dim frm As System.Windows.Forms.Form = Nothing
        ' The live pages' shared lookups (users, companies, readers, zones, doors) first.
        cSharedClientHelpers.DataObjectsChangedHandler(lst)
        ' if Occupancy form is loaded, tell it to update the badge activity
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_OCCUPANCY)
        If frm IsNot Nothing Then
            DirectCast(frm, frmOccupancy).DataObjectsChangedHandler(lst)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ADDEDIT_INFO)
        If frm IsNot Nothing Then
            DirectCast(frm, frmAddEditInfo).HandleDataChanged(lst)
        End If

        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_READER_STATUS)
        If frm IsNot Nothing Then
            ' The reader status page is called once for each item: ReaderData goes to
            ' ReaderChanged, DoorData goes to DoorChanged, and every other type is ignored.
            For Each a In lst
                If TypeOf (a) Is ReaderData Then
                    DirectCast(frm, frmReaderStatus).ReaderChanged(a)
                ElseIf TypeOf (a) Is DoorData Then
                    DirectCast(frm, frmReaderStatus).DoorChanged(a)
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' cSharedClientHelpers processes the new activity first. Each open page among activity,
    ''' events, occupancy, muster and occupancy changes then receives the same list.
    ''' </summary>
    Public Sub ActivityCreatedHandler(ByVal lst As List(Of ActivityData))
        Dim frm As System.Windows.Forms.Form = Nothing
        cSharedClientHelpers.ActivityCreatedHandler(lst)
        'If the event handlers are loaded then call their handlers
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_ACTIVITY)
        If frm IsNot Nothing Then
            DirectCast(frm, frmActivity).HandleServerActivity(lst)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_EVENTS)
        If frm IsNot Nothing Then
            DirectCast(frm, frmEvents).HandleServerActivity(lst)
        End If
        ' if Occupancy form is loaded, tell it to update the badge activity
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_OCCUPANCY)
        If frm IsNot Nothing Then
            DirectCast(frm, frmOccupancy).HandleBadgeActivity(lst)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_MUSTER)
        If frm IsNot Nothing Then
            DirectCast(frm, frmMuster).HandleServerActivity(lst)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_LIST_OCCUPANCY_CHANGES)
        If frm IsNot Nothing Then
            DirectCast(frm, frmListOccupancyChanges).HandleServerActivity(lst)
        End If

    End Sub

    ''' <summary>
    ''' Follows the same order as ActivityCreatedHandler: cSharedClientHelpers first, then the
    ''' muster, occupancy and occupancy changes pages.
    ''' </summary>
    Public Sub UserZoneChangedHandler(lst As List(Of UserLastZoneData))
        Dim frm As System.Windows.Forms.Form = Nothing
        cSharedClientHelpers.UserZoneChangedHandler(lst)
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_MUSTER)
        If frm IsNot Nothing Then
            DirectCast(frm, frmMuster).UserZoneChangedHandler(lst)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_OCCUPANCY)
        If frm IsNot Nothing Then
            DirectCast(frm, frmOccupancy).UserZoneChangedHandler(lst)
        End If
        frm = GetExistingForm(XPressEntry.modGuardSharedEnums.GUARD_PAGES.GUARD_PAGE_LIST_OCCUPANCY_CHANGES)
        If frm IsNot Nothing Then
            DirectCast(frm, frmListOccupancyChanges).UserZoneChangedHandler(lst)
        End If
    End Sub
    ''' <summary>
    ''' Has the same parameter list as UserZoneChangedHandler, so that handler can be referenced
    ''' through this delegate type.
    ''' </summary>
    Public Delegate Sub UserZoneChangedHandlerDelegate(lst As List(Of UserLastZoneData))
End Module
