Imports System.ComponentModel
Imports System.Configuration
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports XPressBadge.Controls
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports WeifenLuo.WinFormsUI.Docking
Imports XPressEntry

''' <summary>
''' A docked window for browsing and editing records of many data types, with one tab per type. Each
''' tab is backed by its own editor form, which is docked into the tab when the tab is selected.
''' Selecting a tab docks its editor and loads its form data. FilterRecordsList and FillList then
''' query the service for one page of matching records and fill the list boxes. Selecting a list
''' item fetches the full record and passes it to the editor. Edits raise RecordIsDirty, which locks
''' the list until Save, Cancel or Delete call RecordClean. Changes made elsewhere arrive through
''' HandleDataChanged, HandleDataDeleted and HandleSettingsChanged, which first move themselves onto
''' the parent form's thread. FilterRecordsList depends on m_formToLoad, which
''' LoadAndDockIfNecessary sets, so a tab must be docked before any list is filtered.
''' </summary>
Public Class frmAddEditInfo
    Inherits DockContent

    ''' <summary>
    ''' Display and feature settings. They decide which tabs exist, the page size, whether deleted
    ''' records are listed and how external records are flagged and edited.
    ''' </summary>
    Public m_settings As cSettingsVariables
    Public bShowDeletedDependencies As Boolean
    ''' <summary>
    ''' True while the shown record has unsaved edits. RecordIsDirty sets it and RecordClean clears
    ''' it. Tab switches, Add New, Cancel and incoming remote changes check it before they discard
    ''' the editor's contents.
    ''' </summary>
    Public m_bRecordDirty As Boolean
    Public m_Parent As Form

    Private m_UDFs As List(Of UDFData)
    ''' <summary>
    ''' One editor per data type, in tab order. SetRoleToAdmin reads index 0 as the users editor.
    ''' The tab's Tag is matched against each editor's data type to find the editor for the selected
    ''' tab.
    ''' </summary>
    Private m_FormsList As List(Of iCRUDInterface)
    Private m_bSelectingRecord As Boolean
    Private m_ObjectsWithDependencies As List(Of modXPEModelDataTypes.ApplicationDataTypes)
    ''' <summary>
    ''' Zero-based page of the paginated list. The navigation buttons, the record box and the
    ''' searches change it, and DoCurrentPagination clamps it to the range the record count allows.
    ''' </summary>
    Private m_iCurrentPage As Integer
    ''' <summary>
    ''' The editor docked by the last LoadAndDockIfNecessary call. FilterRecordsList clears it and
    ''' toggles its RecordLoading flag, so it must be set before any filtering.
    ''' </summary>
    Private m_formToLoad As iCRUDInterface
    Public Delegate Sub CloseErrorEventHandler()
    ''' <summary>
    ''' Raised after Add New, Save, Cancel, Delete and Restore.
    ''' </summary>
    Public Event CloseError As CloseErrorEventHandler
    Private m_cXPEService As XPressEntry.IXPressEntryAPI
    Private m_MySettings As ApplicationSettingsBase
    ''' <summary>
    ''' The list box, paginated or handheld, whose selection last went through LoadSelectedRecord.
    ''' Delete, Restore and remote deletions reuse it to reselect or reload. It stays Nothing until
    ''' a list first drives LoadSelectedRecord.
    ''' </summary>
    Private m_lastListBoxSelected As ListBox

    ''' <summary>
    ''' Delegate types used to re-post the Handle* methods through the parent's BeginInvoke when
    ''' they are called off the UI thread.
    ''' </summary>
    Public Delegate Sub HandleDataChangedDelegate(lst As List(Of BaseData))
    Public Delegate Sub HandleSettingsChangedDelegate(settings As cSettingsVariables)
    Public Delegate Sub HandleUDFsChangedDelegate(lUDFs As List(Of UDFData))

    ''' <summary>
    ''' Builds the record pages: one record form per tab (users first, as SetRoleToAdmin expects),
    ''' the tabs the settings show, and Save enabled as soon as a form's record changes.
    ''' </summary>
    Public Sub New(ByVal api As IXPressEntryAPI, ByVal settings As cSettingsVariables, ByVal parent As Form, ByVal udfs As List(Of UDFData), ByVal MySettings As ApplicationSettingsBase)
        InitializeComponent()
        ' The service object every read, count, save, delete and restore in this class goes
        ' through.
        m_cXPEService = api
        m_settings = settings
        m_Parent = parent
        m_UDFs = udfs
        m_MySettings = MySettings
        ' The types whose records are read and saved with their dependent records.
        m_ObjectsWithDependencies = New List(Of ApplicationDataTypes) From {ApplicationDataTypes.UserData, ApplicationDataTypes.GroupData, ApplicationDataTypes.DoorData, ApplicationDataTypes.TimezoneData, ApplicationDataTypes.MusterSiteData}
        ' Every editor is given the same service, this host and the application settings. The
        ' order of this list is the order of the tabs and of the tab icons.
        m_FormsList = New List(Of iCRUDInterface) From {New frmUsers(api, Me, MySettings), New frmGroups(api, Me, MySettings), New frmDoors(api, Me, MySettings),
            New frmReaders(api, Me, MySettings), New frmZones(api, Me, MySettings), New frmTimezones(api, Me, MySettings), New frmHolidays(api, Me, MySettings),
            New frmRoles(api, Me, MySettings), New frmBadgeTypes(api, Me, MySettings), New frmBadgeLayouts(api, Me, MySettings), New frmWatchLists(api, Me, MySettings),
            New frmRFIDReaders(api, Me, MySettings), New frmPreRegistration(api, Me, MySettings), New frmMusterSites(api, Me, MySettings)}
        ' Any edit in any editor raises RecordIsDirty, which locks the record list and turns on
        ' Save and Cancel.
        For Each frm As iCRUDInterface In m_FormsList
            AddHandler frm.RecordIsDirty, AddressOf RecordIsDirty
        Next
        ' Builds the image list and tab pages and pushes the current settings into each editor
        ' that gets a tab.
        tcCrudAddTabs()
    End Sub


    ''' <summary>
    ''' Applies new settings: rebuilds the tabs, pushes the settings to every editor and reloads the
    ''' selected tab.
    ''' </summary>
    Public Sub HandleSettingsChanged(settings As cSettingsVariables)
        ' Called from another thread, the method re-posts itself on the parent's thread and
        ' returns at once. The work below always runs on the UI thread.
        If (m_Parent.InvokeRequired) Then
            m_Parent.BeginInvoke(New HandleSettingsChangedDelegate(AddressOf HandleSettingsChanged), settings)
            Return
        End If

        Me.m_settings = settings
        tcCrudAddTabs()

        ' Every editor receives the settings here, including editors whose tab is now hidden.
        For Each frm As iCRUDInterface In m_FormsList
            If frm IsNot Nothing Then
                frm.UpdateSettings(m_settings)
            End If
        Next
        ' Runs the tab-selection path directly to relist records for the current tab under the new
        ' settings.
        Me.tcCrud_Selecting(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Reacts to records deleted elsewhere. It relists the current tab when the deleted records are
    ''' of the tab's type.
    ''' </summary>
    Public Sub HandleDataDeleted(lst As List(Of BaseData))
        If (m_Parent.InvokeRequired) Then
            m_Parent.BeginInvoke(New HandleDataChangedDelegate(AddressOf HandleDataDeleted), lst)
            Return
        End If

        ' Nothing happens for an empty list, or before the window's handle exists.
        If lst Is Nothing OrElse lst.Count = 0 OrElse Not Me.Created Then
            Return
        End If

        Dim frm As iCRUDInterface = Me.GetSelectedInterface
        Dim typ As Type = BaseData.GetTypeFromApplicationDataType(frm.GetApplicationDataType)
        ' Only the first element's type is compared with the current tab's type. A list whose
        ' first item is of another type is ignored as a whole.
        If lst(0) Is Nothing OrElse lst(0).GetType IsNot typ Then
            Return
        End If

        Dim bWasSelectedRecord As Boolean = False
        For Each dat As BaseData In lst
            If dat.GetType Is typ Then
                ' The shown record counts as hit only while it has unsaved edits. A clean shown
                ' record is simply dropped or kept by the relisting below.
                If m_bRecordDirty AndAlso dat.id = frm.ID Then
                    bWasSelectedRecord = True
                End If
            End If
        Next

        If bWasSelectedRecord Then
            'show as deleted remotely
            m_lastListBoxSelected.SelectedIndex = -1
            LoadSelectedRecord(m_lastListBoxSelected)
            ' Relists with the current search text, single quotes doubled for the LIKE literal.
            ' Both branches refresh the list the same way.
            Me.FilterRecordsList(Me.txtAddEditSearch.Text.Replace("'", "''"), False)

        Else


            Me.FilterRecordsList(Me.txtAddEditSearch.Text.Replace("'", "''"), False)


        End If
    End Sub


    ''' <summary>
    ''' Merges records changed elsewhere into the open lists without a full relist. Only records of
    ''' the current tab's type are handled.
    ''' </summary>
    Public Sub HandleDataChanged(lst As List(Of BaseData))
        If (m_Parent.InvokeRequired) Then
            m_Parent.BeginInvoke(New HandleDataChangedDelegate(AddressOf HandleDataChanged), lst)
            Return
        End If

        ' Ignored until the window's handle exists.
        If Not Me.Created Then
            Return
        End If

        Dim frm As iCRUDInterface = Me.GetSelectedInterface
        Dim typ As Type = BaseData.GetTypeFromApplicationDataType(frm.GetApplicationDataType)

        ' Each changed record is handled on its own, so one prompt can appear per record that
        ' matches the dirty shown record.
        For Each dat As BaseData In lst
            If dat.GetType Is typ Then
                If m_bRecordDirty AndAlso dat.id = frm.ID Then
                    ' Yes keeps the local edits and skips this record entirely. No falls through
                    ' and replaces the editor's contents with the remote version.
                    If MsgBox("Would you like to keep your local changes or load the changes made remotely?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        'keep filtering, pagination, etc...
                        Continue For
                    End If
                End If

                'now, we need to load... (a handheld reader into the handheld list, as btnSave_Click does)
                Dim lbList As ListBox = If(TypeOf dat Is ReaderData AndAlso Not String.IsNullOrEmpty(DirectCast(dat, ReaderData).guid), lbHandhelds, lbAllRecordsPaginated)
                ' Searches the list by id, linearly. At most one matching item is handled, because
                ' of the Exit For.
                lbList.BeginUpdate()
                Dim bFound As Boolean = False
                For i As Integer = 0 To lbList.Items.Count - 1
                    If DirectCast(lbList.Items(i), BaseData).id = dat.id Then
                        bFound = True
                        If dat.id = frm.ID Then
                            lbList.Items(i) = dat
                            ' The record shown is loaded again with the remote changes (Mono raises no
                            ' SelectedIndexChanged for a replaced selected item as .NET does).
                            RecordClean()
                            ' RecordClean comes first so that the reload below is not treated as
                            ' an edit that still needs saving.
                            LoadSelectedRecord(lbList)
                        Else
                            lbList.Items(i) = dat
                            ' An item that is not shown and has just been marked deleted is
                            ' dropped, unless the settings list deleted records.
                            If Not Me.m_settings.BShowDeletedRecords AndAlso Not String.IsNullOrEmpty(dat.deleted_at) Then
                                lbList.Items.RemoveAt(i)
                            End If
                        End If
                        Exit For
                    End If
                Next
                lbList.EndUpdate()

                'need to add
                If (Not bFound) AndAlso String.IsNullOrEmpty(Me.txtAddEditSearch.Text) Then
                    If m_iCurrentPage <= 0 Then
                        ' Adds only while the list holds fewer than twice the page size less one.
                        ' With a page size of 50, a record is inserted only while the list has at
                        ' most 98 items.
                        If lbList.Items.Count < ((m_settings.IPagination * 2) - 1) Then
                            'look for the place to add
                            Dim i As Integer = 0
                            Dim str1 As String = dat.ToString
                            Dim str2 As String
                            ' Finds the first item whose text sorts after the new record, ignoring
                            ' case. With Adams, Brown, Clark and a new Baker, the loop stops at 1
                            ' and Baker lands between Adams and Brown. An item with equal text
                            ' stays before the new one.
                            While i < lbList.Items.Count
                                str2 = lbList.Items(i).ToString
                                If String.Compare(str1, str2, True) < 0 Then
                                    Exit While
                                Else
                                    i += 1
                                End If
                            End While
                            lbList.BeginUpdate()
                            lbList.Items.Insert(i, dat)
                            lbList.EndUpdate()
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    Public Sub HandleUDFsChanged(lUDFs As List(Of UDFData))
    End Sub

    Private Sub MySettingChangedHandler(sSettingName As String, oValue As Object)
    End Sub


    ''' <summary>
    ''' On first load the initial tab is docked, its form data loaded and its records listed, as if
    ''' it had just been selected.
    ''' </summary>
    Public Sub frmAddEditInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        tcCrud_Selecting(Nothing, Nothing)
        lbAllRecordsPaginated.Visible = True
    End Sub

    Public Sub SetRoleToAdmin()
        ' Relies on frmUsers being first in m_FormsList.
        TryCast(m_FormsList(0), frmUsers).SetRole()
    End Sub

    ''' <summary>
    ''' Rebuilds the tab strip from m_FormsList, skipping every type the settings switch off.
    ''' </summary>
    Private Sub tcCrudAddTabs()

        Try
            Dim i As Integer
            Dim frm As iCRUDInterface
            Dim f As Form
            ' Icons are keyed by data type name, with one icon per editor including hidden ones.
            ' Each tab looks up its icon by key, so indexes stay right whichever tabs are skipped.
            ilsTabPages.Images.Clear()
            For i = 0 To m_FormsList.Count - 1
                frm = m_FormsList(i)
                f = DirectCast(frm, Form)
                ilsTabPages.Images.Add(frm.GetApplicationDataType().ToString(), f.Icon)
            Next
            ' The selection handler is detached while pages are cleared, so no selection event
            ' raised by the removal reaches tcCrud_Selecting.
            RemoveHandler tcCrud.Selecting, AddressOf tcCrud_Selecting
            tcCrud.TabPages.Clear()
            AddHandler tcCrud.Selecting, AddressOf tcCrud_Selecting

            For Each frm In m_FormsList
                If frm Is Nothing Then
                    Continue For
                End If

                Dim dtype As ApplicationDataTypes = frm.GetApplicationDataType()

                Dim sName As String = frm.GetDataTypeName()
                ' Each check hides one type's tab when its switch is off. The editor stays in
                ' m_FormsList, so it just cannot be selected.
                If dtype = ApplicationDataTypes.BadgeLayoutData AndAlso Me.m_settings.ShowBadgeLayouts = False Then
                    Continue For
                End If
                If dtype = ApplicationDataTypes.WatchListData AndAlso Me.m_settings.BWatchLists = False Then
                    Continue For
                End If
                If dtype = ApplicationDataTypes.RFIDReaderData AndAlso Me.m_settings.ShowRFID = False Then
                    Continue For
                End If
                If dtype = ApplicationDataTypes.TimezoneData AndAlso Me.m_settings.ShowTimezones = False Then
                    Continue For
                End If
                If dtype = ApplicationDataTypes.HolidayData AndAlso Me.m_settings.ShowHolidays = False Then
                    Continue For
                End If
                If dtype = ApplicationDataTypes.BadgeTypeData AndAlso Me.m_settings.BShowBadgeTypesCRUD = False Then
                    Continue For
                End If
                If dtype = ApplicationDataTypes.PreRegistrationData AndAlso m_settings.ShowPreRegistration = False Then
                    Continue For
                End If
                If dtype = ApplicationDataTypes.MusterSiteData AndAlso m_settings.ShowMusterSites = False Then
                    Continue For
                End If
                If dtype = ApplicationDataTypes.MapData AndAlso m_settings.ShowMaps = False Then
                    Continue For
                End If

                ' Non-empty custom plural names from the settings replace the editor's default
                ' caption for users, zones and doors.
                If dtype.Equals(ApplicationDataTypes.UserData) Then
                    If Not String.IsNullOrEmpty(m_settings.NCPluralUser) Then
                        sName = m_settings.NCPluralUser
                    End If
                ElseIf dtype.Equals(ApplicationDataTypes.ZoneData) Then
                    If Not String.IsNullOrEmpty(m_settings.NCPluralZone) Then
                        sName = m_settings.NCPluralZone
                    End If
                ElseIf dtype.Equals(ApplicationDataTypes.DoorData) Then
                    If Not String.IsNullOrEmpty(m_settings.NCPluralDoor) Then
                        sName = m_settings.NCPluralDoor
                    End If
                End If

                Dim t As New TabPage
                t.Text = sName
                t.Name = "tab" + dtype.ToString()
                ' The data type stored in Tag is how GetSelectedInterface and
                ' LoadAndDockIfNecessary map a tab back to its editor.
                t.Tag = dtype
                t.ImageIndex = ilsTabPages.Images.IndexOfKey(dtype.ToString())

                tcCrud.TabPages.Add(t)

                ' Only editors that got a tab are updated here. HandleSettingsChanged updates all
                ' of them.
                frm.UpdateSettings(m_settings)
            Next
        Catch ex As Exception
            ' An exception is logged, and any tabs added before it stay in place.
            DatabaseLogger.AddToDatabaseLog("Error loading tabs :" + ex.Message, LOG_TYPE.DEBUG_LOG_APPLICATION_CRITICAL_ERROR)
        End Try
    End Sub

    ''' <summary>
    ''' Docks the selected tab's editor into the tab page and shows or hides the handheld list. With
    ''' no selected tab it does nothing and reports success.
    ''' </summary>
    Private Function LoadAndDockIfNecessary(ByRef sErr As String) As Boolean

        Dim bSuccess = True

        'Load selected form, else put up blank tab
        If tcCrud.TabCount > 0 AndAlso tcCrud.SelectedTab IsNot Nothing Then

            'get tab as data type
            Dim da As ApplicationDataTypes = CInt(tcCrud.SelectedTab.Tag)

            'if invalid, set to users
            If da < 0 Then
                ' A negative Tag value falls back to the users editor.
                da = ApplicationDataTypes.UserData
            End If

            'find the form based on the tab selected
            m_formToLoad = m_FormsList.Find(Function(f) f.GetApplicationDataType.Equals(da))

            ' Returns False with the reason in sErr when docking fails. The handheld list layout
            ' below is still applied.
            bSuccess = m_formToLoad.DockIntoHostForm(tcCrud.SelectedTab, sErr)

            'if a list needs to be displayed, then show it
            ShowPrimaryList(tcCrud.SelectedTab)
        End If

        Return bSuccess
    End Function

    ''' <summary>
    ''' Handles a tab switch. The same code is also run directly with Nothing arguments to reload
    ''' the current tab.
    ''' </summary>
    Public Sub tcCrud_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tcCrud.Selecting
        Try
            Dim sErr As String = ""
            Dim iCount As Integer = 0
            'clear fields for new data entry
            txtAddEditSearch.Text = ""
            Me.lblAddEditFilteredOn.Visible = False
            'check for dirtiness
            If m_bRecordDirty AndAlso MsgBox("Would you like to discard your changes?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                ' Answering No cancels the switch and keeps the current tab and its edits.
                e.Cancel = True
                Return
            End If
            RecordClean()

            ' Docking the editor has to succeed before its data loads. On failure the tab stays as
            ' it is and the error is logged.
            If Not LoadAndDockIfNecessary(sErr) Then
                DatabaseLogger.AddToDatabaseLog("Failed to load and dock: " + sErr, LOG_TYPE.DEBUG_LOG_APPLICATION_CRITICAL_ERROR)
                Return
            End If

            Dim cInterface As iCRUDInterface = GetSelectedInterface()
            If cInterface Is Nothing Then
                Return
            End If

            ' RecordLoading stays True while the editor's lists and fields are filled.
            cInterface.RecordLoading = True
            If Not cInterface.LoadFormData(sErr) Then
                DatabaseLogger.AddToDatabaseLog("Failed to load form data: " + sErr, LOG_TYPE.DEBUG_LOG_APPLICATION_CRITICAL_ERROR)
            End If


            ' Empty search text lists every record on the current page. iCount receives the number
            ' read, which for readers includes the handheld list.
            FilterRecordsList(Me.txtAddEditSearch.Text, False, iCount)
            If iCount > 0 Then
                cInterface.RecordLoading = True

                ' Only the readers tab shows the caption label above the lists.
                If cInterface.GetApplicationDataType() = ApplicationDataTypes.ReaderData Then
                    Dim lbl As String = cInterface.GetDataTypeName
                    Me.lblData.Text = lbl
                    Me.lblData.Show()
                Else
                    Me.lblData.Hide()
                End If

                cInterface.RecordLoading = False
                Return
            End If

            ' A tab with no records is disabled. EnableTabControls, which Add New calls, switches
            ' it back on.
            tcCrud.SelectedTab.Enabled = False

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in AddEditInfo : " + ex.Message, LOG_TYPE.DEBUG_LOG_APPLICATION_CRITICAL_ERROR)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by both list boxes. The sender tells LoadSelectedRecord which list the selection came
    ''' from.
    ''' </summary>
    Private Sub lbAllRecordsPaginated_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbAllRecordsPaginated.SelectedIndexChanged, lbHandhelds.SelectedIndexChanged
        LoadSelectedRecord(sender)

    End Sub

    ''' <summary>
    ''' Fetches the selected record from the service, sets the alert text, the edit state and the
    ''' Delete/Restore button, and hands the record to the editor.
    ''' </summary>
    Private Sub LoadSelectedRecord(sender As Object)

        Try

            'get selected data object


            m_lastListBoxSelected = sender
            ' The sender is stored first, so even an empty selection updates the last-used list
            ' before returning.
            Dim bd As BaseData = m_lastListBoxSelected.SelectedItem
            If bd Is Nothing Then
                Return
            End If

            Dim bSuccess As Boolean = True
            Dim iface As iCRUDInterface = Me.GetSelectedInterface()
            Dim sErr As String = ""

            'set other list to no selection..
            RemoveHandler lbHandhelds.SelectedIndexChanged, AddressOf lbAllRecordsPaginated_SelectedIndexChanged
            ' Both handlers are detached while the other list's selection is cleared. Otherwise
            ' clearing it would re-enter this method with that list as sender.
            RemoveHandler lbAllRecordsPaginated.SelectedIndexChanged, AddressOf lbAllRecordsPaginated_SelectedIndexChanged
            ' Only a real selection clears the other list, so the two lists never both show a
            ' selection.
            If Me.m_lastListBoxSelected.SelectedIndex <> -1 Then
                If sender Is lbAllRecordsPaginated Then
                    Me.lbHandhelds.SelectedIndex = -1
                End If

                If sender Is Me.lbHandhelds Then
                    Me.lbAllRecordsPaginated.SelectedIndex = -1
                End If
            End If

            AddHandler lbHandhelds.SelectedIndexChanged, AddressOf lbAllRecordsPaginated_SelectedIndexChanged
            AddHandler lbAllRecordsPaginated.SelectedIndexChanged, AddressOf lbAllRecordsPaginated_SelectedIndexChanged

            Dim appType As modXPEModelDataTypes.ApplicationDataTypes = iface.GetApplicationDataType()

            ' Types with dependents are re-read together with them. The third argument is True
            ' exactly when the listed item is marked deleted.
            If Me.m_ObjectsWithDependencies.Contains(appType) Then
                Dim bShowDeleted As Boolean = False
                If Not String.IsNullOrEmpty(bd.deleted_at) Then
                    bShowDeleted = True
                End If
                bSuccess = m_cXPEService.GetDataObjectAndDepedencies(appType, Me.m_settings.BShowDeletedRecords, bShowDeleted, bd, sErr)
            Else
                ' Other types are simply re-read by id, replacing the list's copy.
                bd = Me.m_cXPEService.GetDataObject(appType, bd.id, sErr)
            End If


            ' On failure the editor keeps its previous contents and only a log entry is written.
            If Not bSuccess OrElse bd Is Nothing Then
                DatabaseLogger.AddToDatabaseLog("Failed to load record:  " + sErr, LOG_TYPE.DEBUG_LOG_APPLICATION_ERROR)
                Return
            End If

            ' The alert box is visible only when deleted records or external flags are shown.
            If m_settings.BShowDeletedRecords OrElse m_settings.BShowExternalFlag Then
                txtRecordAlert.Visible = True
            Else
                txtRecordAlert.Visible = False
            End If

            ' Deleted records always get a deleted alert and a read-only tab. The external
            ' wording, with the id appended when BShowExternalIDs is on, is used only when the
            ' record has an external id and BShowExternalFlag is on.
            If Not String.IsNullOrEmpty(bd.deleted_at) Then
                If String.IsNullOrEmpty(bd.external_id) Then
                    Me.txtRecordAlert.Text = GetLocalizedResource("frmMain_7005_Deleted_Record")
                Else
                    Me.txtRecordAlert.Text = IIf(m_settings.BShowExternalFlag, GetLocalizedResource("frmMain_7001_Deleted_External_Record") & IIf(m_settings.BShowExternalIDs, ":" + bd.external_id, ""), GetLocalizedResource("frmMain_7005_Deleted_Record"))
                End If
                Me.DisableTabControls(Me.tcCrud.SelectedTab)
            ElseIf Not String.IsNullOrEmpty(bd.external_id) Then
                Me.txtRecordAlert.Text = IIf(m_settings.BShowExternalFlag, GetLocalizedResource("frmMain_7003_External_Record") & IIf(m_settings.BShowExternalIDs, ":" + bd.external_id, ""), "")

                If m_settings.BAllowEditingExternalData Then
                    EnableTabControls(Me.tcCrud.SelectedTab)
                Else
                    DisableTabControls(Me.tcCrud.SelectedTab)
                End If
            Else
                Me.txtRecordAlert.Text = ""
                EnableTabControls(Me.tcCrud.SelectedTab)
            End If

            ' The Tag chosen here decides which branch btnDelete_Restore_Click takes.
            ' DisableTabControls has just disabled the button, so it is enabled again here for
            ' restorable records.
            If Not String.IsNullOrEmpty(bd.deleted_at) Then
                Me.btnDelete_Restore.Tag = "RESTORE"
                Me.btnDelete_Restore.Text = "Restore"
                If Not String.IsNullOrEmpty(bd.external_id) Then
                    Me.btnDelete_Restore.Enabled = Me.m_settings.BAllowEditingExternalData
                Else
                    Me.btnDelete_Restore.Enabled = True
                End If
            Else
                Me.btnDelete_Restore.Tag = "DELETE"
                Me.btnDelete_Restore.Text = "Delete"
            End If

            If iface IsNot Nothing Then
                iface.RecordLoading = True
                ' RecordLoading brackets the editor's load, the same way as in the tab switch.
                bSuccess = iface.LoadRecord(bd, sErr)
                If bSuccess = False Then
                    DatabaseLogger.AddToDatabaseLog("Failed to load record:  " + sErr, LOG_TYPE.DEBUG_LOG_APPLICATION_ERROR)
                End If
                iface.RecordLoading = False
            End If

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in AddEditInfo : " + ex.Message, LOG_TYPE.DEBUG_LOG_APPLICATION_ERROR)
        End Try
    End Sub

    ''' <summary>
    ''' Fills lbRecords with the records of type t that match sfilter, selects the first, and writes
    ''' the count and read time to a label. It returns False only when FindDataObjects throws.
    ''' </summary>
    Public Function FillList(t As modXPEModelDataTypes.ApplicationDataTypes, sfilter As String, sOrderBy As String, ByRef sErr As String, bShowDeletedRecords As Boolean, ByRef lbRecords As ListBox, ByRef iCount As Integer) As Boolean
        Dim bRet = True
        Dim sNoDeleted = ""
        Dim swRead As Stopwatch = New Stopwatch()

        swRead.Start()
        ' The list is emptied before the query, so a failed read leaves it empty.
        lbRecords.Items.Clear()

        Dim lblOut As Label = Nothing

        ' The handheld list reports into its own count label.
        If lbRecords Is lbHandhelds Then
            lblOut = Me.lblRecordCountPrimary
        Else
            lblOut = Me.lblRecordCount
        End If


        ' With deleted records hidden, the filter gains a deleted_at test, qualified with the
        ' table name for users. For example, name LIKE '%a%' becomes deleted_at IS NULL AND ( name
        ' LIKE '%a%' ).
        If Not bShowDeletedRecords Then

            If (t = ApplicationDataTypes.UserData) Then
                sNoDeleted = " users.deleted_at IS NULL "
            Else
                sNoDeleted = " deleted_at IS NULL "
            End If

            If Not String.IsNullOrEmpty(sfilter) Then
                sfilter = sNoDeleted + " AND ( " + sfilter + " )"
            Else
                sfilter = sNoDeleted
            End If
        End If

        ' The total uses the same filter, so the page navigation matches what the query returns.
        Dim iTotalRecords As Int32 = Me.m_cXPEService.GetDataObjectCount(t, "id", sfilter, sErr)
        Dim iLimit As Integer = -1
        Dim iOffset As Integer = -1

        ' Only the main list is paged. The handheld list keeps a limit and offset of -1.
        If lbRecords.Equals(lbAllRecordsPaginated) Then
            DoCurrentPagination(iTotalRecords, iLimit, iOffset, -1)
        End If

        Dim lstRet As List(Of BaseData) = Nothing
        Dim iRead As Integer = 0

        Try

            ' The service returns only the requested page, in the given order.
            lstRet = Me.m_cXPEService.FindDataObjects(t, sfilter, iLimit, iOffset, sOrderBy, sErr)
            If (lstRet IsNot Nothing AndAlso lstRet.Count > 0) Then
                For Each re As BaseData In lstRet
                    lbRecords.Items.Add(re)
                    iRead += 1
                Next
            End If

        Catch ex As Exception
            sErr = ex.Message
            bRet = False
        End Try

        ' Selecting the first item raises SelectedIndexChanged, which loads that record into the
        ' editor.
        If lbRecords.Items.Count > 0 Then
            Try
                lbRecords.SetSelected(0, True)
            Catch ex As ArgumentOutOfRangeException
                ' Mono cannot draw the selection of a list not yet laid out (a page docked again from the saved layout)
            End Try
            lbRecords.TopIndex = 0 ' the list starts at its first record (Mono scrolls a list not yet laid out past it)
        End If

        ' iCount is the number of records read into this list on this page, not the total.
        iCount = iRead
        'List Records Read
        lblOut.Visible = True
        lblOut.Update()
        swRead.Stop()
        ' The elapsed milliseconds are divided by 1000 for the seconds format. For example, 1234
        ' ms is shown as 1.234.
        lblOut.Text = GetLocalizedResource("frmMain_6359_Time_to_Read_") & iRead & GetLocalizedResource("frmMain_6359_1__Records_") & String.Format(GetLocalizedResource("frmMain_6359_2_0000_seconds"), swRead.ElapsedMilliseconds / 1000)
        Return bRet
    End Function

    ''' <summary>
    ''' Maps the selected tab's Tag back to its editor. It returns Nothing when no tab is selected.
    ''' </summary>
    Private Function GetSelectedInterface() As iCRUDInterface
        If Me.tcCrud.SelectedTab Is Nothing Then
            Return Nothing
        End If

        'get tab as data type
        Dim da As ApplicationDataTypes = CInt(tcCrud.SelectedTab.Tag)

        'find the form based on the tab selected
        Return m_FormsList.Find(Function(f) f.GetApplicationDataType.Equals(da))

    End Function

    ''' <summary>
    ''' Turns on edit mode. The paginated list is disabled so another record cannot be picked
    ''' mid-edit, and only Save and Cancel stay usable.
    ''' </summary>
    Private Sub RecordIsDirty()
        Me.m_bRecordDirty = True
        lbAllRecordsPaginated.Enabled = False
        btnAddNew.Enabled = False
        btnDelete_Restore.Enabled = False
        btnSave.Enabled = True
        btnCancel.Enabled = True

        lblHighlightSave.Visible = True
        lblHighlightCancel.Visible = True
    End Sub
    ''' <summary>
    ''' Reverses RecordIsDirty. It enables Delete/Restore and Add New whatever record is shown.
    ''' </summary>
    Public Sub RecordClean()
        Me.m_bRecordDirty = False
        lbAllRecordsPaginated.Enabled = True
        btnAddNew.Enabled = True
        btnDelete_Restore.Enabled = True
        btnSave.Enabled = False
        btnCancel.Enabled = False
        lblHighlightSave.Visible = False
        lblHighlightCancel.Visible = False
    End Sub

    ''' <summary>
    ''' Prepares the editor for a new record after confirming that any pending edits may be dropped.
    ''' </summary>
    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        'dirtiness
        If m_bRecordDirty = True AndAlso MsgBox(GetLocalizedResource("frmMain_1668_Cancel_current_edits"), MsgBoxStyle.YesNo) = vbNo Then
            Return
        End If
        'clear fields for new data entry
        Dim formEvents As iCRUDInterface = Me.GetSelectedInterface

        If formEvents IsNot Nothing Then
            formEvents.RecordLoading = True
            Me.txtRecordAlert.Text = ""
            ' ClearFields runs while RecordLoading is True. For the users editor, the first inner
            ' tab is then brought to the front.
            formEvents.ClearFields()
            If formEvents.GetApplicationDataType() = ApplicationDataTypes.UserData Then
                TryCast(formEvents, frmUsers).tabUserData.SelectedTab = TryCast(formEvents, frmUsers).tabUserData.TabPages(0)
            End If

            ' A new record is always editable, even when the last shown record was deleted or
            ' external.
            EnableTabControls(Me.tcCrud.SelectedTab)
            formEvents.SetFocus()
        End If
        RaiseEvent CloseError()

        btnAddNew.Enabled = False
        btnDelete_Restore.Enabled = False
        btnCancel.Enabled = True
        formEvents.RecordLoading = False
    End Sub

    ''' <summary>
    ''' Deletes or restores the shown record, depending on the button's Tag set by
    ''' LoadSelectedRecord.
    ''' </summary>
    Private Sub btnDelete_Restore_Click(sender As Object, e As EventArgs) Handles btnDelete_Restore.Click
        Dim sErr As String = ""

        Dim iface As iCRUDInterface = Me.GetSelectedInterface
        ' An ID above -1 means a stored record is loaded. A blank new record is ignored.
        If iface IsNot Nothing AndAlso iface.ID > -1 Then
            If iface.GetApplicationDataType() = ApplicationDataTypes.UserData Then
                TryCast(iface, frmUsers).tabUserData.SelectedTab = TryCast(iface, frmUsers).tabUserData.TabPages(0)
            End If
            If Me.btnDelete_Restore.Tag = "DELETE" Then
                'remove the record

                If MsgBox(GetLocalizedResource("frmMain_8046_Are_you_sure_you_want_to_delete_this_record"), MsgBoxStyle.YesNo) = vbNo Then
                    Return
                End If

                'verify that the record may be deleted
                If Not iface.VerifyRecordDeletable(iface.GetData, sErr) Then
                    DatabaseLogger.AddToDatabaseLog("Can Not Delete " + iface.GetDataTypeName() + ": " + sErr)
                    m_cXPEService.ShowErrorMessage(sErr)
                    Return
                End If

                Dim bSuccess As Boolean = False
                bSuccess = m_cXPEService.DeleteDataObject(iface.GetApplicationDataType, iface.ID, sErr)
                If bSuccess = False Then
                    DatabaseLogger.AddToDatabaseLog("Failed to delete " + iface.GetDataTypeName() + ": " + sErr)
                    m_cXPEService.ShowErrorMessage(sErr)
                    Return
                End If

                ' Deleting a user also deletes its badges from the dependency list. Other
                ' dependents are left as they are.
                If iface.GetApplicationDataType() = ApplicationDataTypes.UserData Then
                    Dim badges As List(Of BaseData) = iface.getDependencyList(iface.ID)
                    Dim dependenciesToRemove As New List(Of BaseData)
                    For Each bd As BaseData In badges
                        If TypeOf bd Is BadgeData Then
                            dependenciesToRemove.Add(bd)
                        End If
                    Next
                    bSuccess = RemoveDependencies(dependenciesToRemove, sErr)

                End If

                ' A failure to remove badges is only logged, since the main record is already
                ' deleted.
                If Not bSuccess Then
                    DatabaseLogger.AddToDatabaseLog("Failed to delete dependency object of " + iface.GetDataTypeName() + ": " + sErr)
                    'this might be okay
                End If

                RecordClean()

                'Do callback functions to bind listbox to entire list ds 
                RaiseEvent CloseError()

                Dim sel As Integer = -1
                If Me.m_lastListBoxSelected IsNot Nothing Then
                    If Me.m_lastListBoxSelected.SelectedIndex > -1 Then
                        sel = Me.m_lastListBoxSelected.SelectedIndex

                    End If
                End If
                ' With deleted records hidden, the item leaves the list and the same index is
                ' reselected, or the last item if it ran off the end. Example: five items with
                ' index 4 deleted leaves four items, so index 3 is selected. That selection
                ' reloads the editor.
                If Not Me.m_settings.BShowDeletedRecords AndAlso sel > -1 Then

                    'need to delete the selected from the list...
                    Me.m_lastListBoxSelected.Items.RemoveAt(sel)
                    If Me.m_lastListBoxSelected.Items.Count > sel Then
                        Me.m_lastListBoxSelected.SelectedIndex = sel
                    ElseIf Me.m_lastListBoxSelected.Items.Count > 0 Then
                        Me.m_lastListBoxSelected.SelectedIndex = Me.m_lastListBoxSelected.Items.Count - 1
                    End If

                ElseIf Me.m_lastListBoxSelected IsNot Nothing Then
                    ' With deleted records listed, the same item is reloaded, so it now shows as
                    ' deleted with a Restore button.
                    Me.LoadSelectedRecord(Me.m_lastListBoxSelected)
                End If

            Else ' btnDelete_Restore.Tag = "RESTORE"
                'restore the record

                If MsgBox(GetLocalizedResource("frmMain_8044_This_will_restore_this_record__Are_you_sure"), MsgBoxStyle.YesNo) = vbNo Then
                    Return
                End If
                Dim bSuccess As Boolean

                'Do callback functions to bind listbox to entire list ds 
                RaiseEvent CloseError()

                'set  deleted at to null
                Dim bd As New BaseData
                ' Only the id is set. The restore call works from the data type and id.
                bd.id = iface.ID
                'set the deleted_at field to null, thereby restoring the record

                bSuccess = m_cXPEService.RestoreDataObject(iface.GetApplicationDataType, bd, sErr)
                ' For users, each badge in the dependency list is restored once the user is. After
                ' the first failure no further badges are attempted.
                If TypeOf iface Is frmUsers Then

                    'if the user has been restored, restore the badges
                    If bSuccess Then

                        'for users, capture badges deleted with user...
                        TryCast(iface, frmUsers).ShowDeletedBadges()

                    End If
                    Dim badges As List(Of BaseData) = iface.getDependencyList(iface.ID)
                    If badges IsNot Nothing AndAlso badges.Count > 0 Then
                        For Each badge As BaseData In badges

                            Try
                                Dim id As Integer = badge.id
                                If bSuccess AndAlso TypeOf badge Is BadgeData Then
                                    bSuccess = m_cXPEService.RestoreDataObject(ApplicationDataTypes.BadgeData, badge, sErr)
                                End If
                            Catch ex As Exception
                                bSuccess = False
                                sErr = " Error in restoring badges : " & ex.Message
                                DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.DEBUG_LOG_APPLICATION_CRITICAL_ERROR)

                            End Try
                        Next
                    End If
                End If

                If bSuccess = False Then
                    DatabaseLogger.AddToDatabaseLog("Failed to restore " + iface.GetDataTypeName() + ": " + sErr)
                    'this might be okay
                End If

                ' The editor's form data is reloaded after the restore.
                iface.LoadFormData(sErr)

                If Me.m_lastListBoxSelected IsNot Nothing Then
                    ' The cached list item is marked not deleted, so the list and the reload below
                    ' agree without a new query.
                    Dim ds As BaseData = Me.m_lastListBoxSelected.SelectedItem
                    ds.deleted_at = Nothing
                    Me.m_lastListBoxSelected.SelectedItem = ds

                    Me.LoadSelectedRecord(Me.m_lastListBoxSelected)

                End If


            End If

            ' The zones editor rereads its zone list after any delete or restore.
            If TypeOf iface Is frmZones Then
                TryCast(iface, frmZones).GetAllZones()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Validates and saves the shown record and its dependents, then updates the list and leaves
    ''' edit mode. A validation or save failure keeps the editor dirty.
    ''' </summary>
    Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim sErr As String = ""
            Dim bRet As Boolean

            Dim bNewRecord As Boolean = False
            Dim iface As iCRUDInterface = Me.GetSelectedInterface

            If iface IsNot Nothing Then
                'verify the record
                bRet = iface.VerifyGoodData(sErr)

                If bRet Then

                    Dim dat As BaseData = iface.GetData
                    ' A single call covers both insert and update.
                    bRet = m_cXPEService.UpdateOrCreateDataObject(dat, sErr)

                    If Not bRet Then
                        If iface.ID > 0 Then
                            DatabaseLogger.AddToDatabaseLog("Failed to Update " + iface.GetDataTypeName() + ": " + sErr)
                        Else
                            DatabaseLogger.AddToDatabaseLog("Failed to Add " + iface.GetDataTypeName() + ": " + sErr)
                        End If
                    Else
                        ' A negative editor ID marks a new record. The id on dat after the save
                        ' becomes the editor's ID, and later steps use it.
                        If iface.ID < 0 Then 'new record
                            ' save the ID in the interface
                            iface.ID = dat.id
                            bNewRecord = True
                        Else
                            dat.id = iface.ID
                        End If

                        If TypeOf iface Is frmZones Then
                            TryCast(iface, frmZones).GetAllZones()
                        End If
                        ' Dependents are saved only after their owner, so a new owner's id is
                        ' known before the links are set.
                        If Me.m_ObjectsWithDependencies.Contains(iface.GetApplicationDataType) Then
                            Dim deps As List(Of BaseData) = iface.getDependencyList(iface.ID)
                            If deps IsNot Nothing AndAlso deps.Count > 0 Then
                                For Each dd As BaseData In deps
                                    Dim bd As BaseData = dd
                                    Try
                                        Dim iID As Integer
                                        iID = bd.id
                                        ' For dependents of a user that are not yet stored: a
                                        ' last-zone record takes the user's id and external id,
                                        ' and a badge with no user takes the user's id.
                                        If Not iID > 0 AndAlso TypeOf dat Is UserData Then
                                            If TypeOf bd Is UserLastZoneData Then
                                                bd.id = dat.id
                                                If dat.external_id IsNot Nothing Then
                                                    bd.external_id = dat.external_id
                                                End If

                                            End If

                                            If TypeOf bd Is BadgeData Then
                                                If TryCast(bd, BadgeData).user_id < 1 Then
                                                    TryCast(bd, BadgeData).user_id = dat.id
                                                End If
                                            End If
                                        End If
                                        bRet = m_cXPEService.UpdateOrCreateDataObject(bd, sErr)

                                        'if successful, notify lastzone
                                        If bRet AndAlso TypeOf bd Is UserLastZoneData Then
                                            ' A saved last-zone record is reported to the service
                                            ' as a change.
                                            m_cXPEService.UserLastZoneHasChanged(New List(Of UserLastZoneData)({DirectCast(bd, UserLastZoneData)}))
                                        End If

                                        'may need to update the user with the picture...
                                        If Not iID > 0 AndAlso TypeOf bd Is PictureData AndAlso TypeOf dat Is UserData Then
                                            TryCast(dat, UserData).picture_id = bd.id
                                            bRet = m_cXPEService.UpdateOrCreateDataObject(dat, sErr)
                                        End If
                                        ' A newly stored badge is linked to the door, and the door
                                        ' is saved again.
                                        If Not iID > 0 AndAlso TypeOf bd Is BadgeData AndAlso TypeOf dat Is DoorData Then
                                            TryCast(dat, DoorData).badge_id = bd.id
                                            bRet = m_cXPEService.UpdateOrCreateDataObject(dat, sErr)
                                        End If


                                    Catch ex As Exception
                                        ' A failing dependent is logged and the loop goes on with
                                        ' the next one. bRet afterwards reflects only the last
                                        ' step.
                                        bRet = False
                                        sErr = " Error in adding dependencies : " & ex.Message
                                        DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.DEBUG_LOG_APPLICATION_CRITICAL_ERROR)

                                    End Try

                                Next
                            End If

                            If Not bRet Then
                                DatabaseLogger.AddToDatabaseLog("Failed to Update Dependencies for " + iface.GetDataTypeName() + ": " + sErr)
                            End If

                        End If

                        'remove dependencies
                        Dim lst As List(Of BaseData) = iface.DependenciesRemoved
                        ' Dependents the editor marked as removed are deleted after the saves.
                        If lst IsNot Nothing AndAlso lst.Count > 0 Then
                            bRet = RemoveDependencies(iface.DependenciesRemoved, sErr)
                        End If

                        If Not bRet Then
                            DatabaseLogger.AddToDatabaseLog("Failed to Remove Dependencies for " + iface.GetDataTypeName() + ": " + sErr)
                        End If

                        iface.PostSave()
                        Dim lbUsed As ListBox
                        ' Readers with a non-empty guid belong to the handheld list. All other
                        ' records go to the paginated list.
                        If TypeOf dat Is ReaderData AndAlso Not String.IsNullOrEmpty(TryCast(dat, ReaderData).guid) Then

                            lbUsed = Me.lbHandhelds

                        Else


                            lbUsed = Me.lbAllRecordsPaginated
                        End If
                        Dim iIndex As Integer = lbUsed.SelectedIndex
                        ' An edited, selected, existing record is re-read and replaced at the same
                        ' index. New records, or saves with nothing selected, go to the top of the
                        ' list.
                        If iface.ID > 0 AndAlso iIndex > -1 AndAlso Not bNewRecord Then

                            dat = m_cXPEService.GetDataObject(iface.GetApplicationDataType, dat.id, sErr)
                            Dim idx As Integer = lbUsed.SelectedIndex
                            If idx > -1 Then

                                lbUsed.Items.RemoveAt(idx)
                                lbUsed.Items.Insert(idx, dat)
                            End If
                        Else
                            'insert the new object at the top of the list
                            lbUsed.Items.Insert(0, dat)
                        End If
                        ' Selecting the saved record by id raises SelectedIndexChanged and reloads
                        ' it into the editor.
                        For i As Integer = 0 To lbUsed.Items.Count - 1
                            If DirectCast(lbUsed.Items(i), BaseData).id = dat.id Then
                                lbUsed.SetSelected(i, True)
                                Exit For
                            End If
                        Next

                        ' Edit mode ends only after a successful save. On any earlier failure Save
                        ' stays enabled.
                        RecordClean()

                        'Do callback functions to bind listbox to entire list ds 
                        RaiseEvent CloseError()

                        iface.SetFocus()

                    End If
                Else
                    DatabaseLogger.AddToDatabaseLog("Save Failed : " + sErr)
                    m_cXPEService.ShowErrorMessage(sErr)

                End If
            End If

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Exception in Saving Record - Add/Edit Info " + ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Throws away edits by reloading the selected record, or the first one, from the service.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        'dirtiness
        If m_bRecordDirty = True AndAlso MsgBox(GetLocalizedResource("frmMain_1668_Cancel_current_edits"), MsgBoxStyle.YesNo) = vbNo Then
            Return
        End If
        Dim formEvents As iCRUDInterface = Me.GetSelectedInterface

        'remember selected index so we can restore the same after canelling...
        Dim pIndex As Integer = Me.lbAllRecordsPaginated.SelectedIndex
        'clear fields for new data entry
        If pIndex > 0 Then
            'select data from db to restore the cancelled record
            Me.lbAllRecordsPaginated.SelectedIndex = pIndex
        Else
            ' With index 0 or no selection, the first record is chosen. When the list is empty,
            ' the editor is only cleared.
            If Me.lbAllRecordsPaginated.Items.Count > 0 Then
                Me.lbAllRecordsPaginated.SelectedIndex = 0
            Else
                formEvents.ClearFields()
            End If
        End If

        ' Called directly, because setting SelectedIndex to its current value raises no event. The
        ' record is re-read from the service, which discards the edits.
        Me.lbAllRecordsPaginated_SelectedIndexChanged(Me.lbAllRecordsPaginated, Nothing)


        ' Edit mode ends after the reload, so the reload is not taken as an edit.
        RecordClean()

        'Do callback functions to bind listbox to entire list ds 
        RaiseEvent CloseError()

        formEvents.SetFocus()
    End Sub

    ''' <summary>
    ''' Shows the handheld list beside the record list only on the readers tab.
    ''' </summary>
    Public Sub ShowPrimaryList(selected As TabPage)
        Dim bShowPrimaryList As Boolean = False

        'readers show the handheld list as well as the record list
        If selected.Tag.Equals(modXPEModelDataTypes.ApplicationDataTypes.ReaderData) Then
            bShowPrimaryList = True
        End If

        lbAllRecordsPaginated.Show()
        lbHandhelds.Visible = bShowPrimaryList
        Label2.Visible = bShowPrimaryList

        ' On other tabs the panel holding the handheld list is collapsed, giving the whole width
        ' to the record list.
        SplitContainer2.Panel1Collapsed = Not bShowPrimaryList
        Return

    End Sub

    ''' <summary>
    ''' Deletes each stored dependent in the list and returns the outcome of the last deletion
    ''' attempted.
    ''' </summary>
    Private Function RemoveDependencies(ByRef lstDependencies As List(Of BaseData), ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True


        If lstDependencies IsNot Nothing AndAlso lstDependencies.Count > 0 Then
            For Each d As BaseData In lstDependencies
                ' Dependents with an id of 0 or less were never stored and are skipped.
                If d.id > 0 Then
                    ' The data type is parsed from the object's class name, so each dependent
                    ' class must share its name with an ApplicationDataTypes member, as BadgeData
                    ' does. Enum.Parse throws when no member matches.
                    Dim enTyp As modXPEModelDataTypes.ApplicationDataTypes = System.Enum.Parse(GetType(modXPEModelDataTypes.ApplicationDataTypes), d.GetType().Name)
                    bRet = m_cXPEService.DeleteDataObject(enTyp, d.id, sErr)
                End If
            Next
        End If
        Return bRet

    End Function


    ''' <summary>
    ''' Only sets the search text. Nothing is relisted until a search is run.
    ''' </summary>
    Public Sub SetFilterText(str As String)
        Me.txtAddEditSearch.Text = str
    End Sub

    ''' <summary>
    ''' Clears the editor, builds a LIKE filter over the editor's filter fields and relists the
    ''' current tab from the first matching page. iCount returns the number of records read.
    ''' </summary>
    Public Sub FilterRecordsList(sFilter As String, Optional bFilterExact As Boolean = False, Optional ByRef iCount As Integer = 0)
        m_formToLoad.RecordLoading = True
        m_formToLoad.ClearFields()

        Dim sqlFilter = ""
        ' Empty search text also hides the filtered-on label and clears the search box.
        If sFilter = "" Then

            lblAddEditFilteredOn.Visible = False
            txtAddEditSearch.Text = ""

        Else

            lblAddEditFilteredOn.Text = GetLocalizedResource("frmMain_4681_Filtered_on_") & sFilter
            lblAddEditFilteredOn.Visible = True

            ' Each filter field is matched with LIKE, and the conditions are joined with OR. With
            ' the fields first_name and last_name and the text ann, the result is first_name LIKE
            ' '%ann%' OR last_name LIKE '%ann%'.
            Dim fields As List(Of String) = m_formToLoad.getFilterFields()

            ' An exact search drops the % wildcards, so LIKE must match the whole value. Callers
            ' double single quotes before passing the text in.
            If Not bFilterExact Then
                sFilter = "%" + sFilter + "%"
            End If
            For Each sFld As String In fields
                If String.IsNullOrEmpty(sqlFilter) Then
                    sqlFilter = sFld + " LIKE '" + sFilter + "'"
                Else
                    sqlFilter = sqlFilter + " OR " + sFld + " LIKE '" + sFilter + "'"
                End If

            Next

        End If
        Dim bSuccess As Boolean = False
        Dim sErr As String = ""
        Dim d As modXPEModelDataTypes.ApplicationDataTypes = Me.GetSelectedInterface.GetApplicationDataType()
        If d <> ApplicationDataTypes.ReaderData Then
            ' Users also match on their company name, a badge number or a user-defined field
            ' value, using the same pattern, through EXISTS subqueries.
            If Not String.IsNullOrEmpty(sFilter) Then
                If d = ApplicationDataTypes.UserData Then
                    sqlFilter += " OR EXISTS(select id from companies where companies.id=users.company_id AND companies.deleted_at IS NULL AND companies.name Like 'FILTER_PLACEHOLDER') " +
                        " OR EXISTS(SELECT id from badges where badges.user_id = users.id AND badges.badge_no LIKE 'FILTER_PLACEHOLDER'AND badges.deleted_at IS NULL) " +
                        " OR EXISTS(SELECT id from users_udfs where users_udfs.user_id = users.id AND users_udfs.value LIKE 'FILTER_PLACEHOLDER' AND users_udfs.deleted_at IS NULL) "
                    sqlFilter = sqlFilter.Replace("FILTER_PLACEHOLDER", sFilter)
                End If
            End If

            bSuccess = FillList(d, sqlFilter, "", sErr, m_settings.BShowDeletedRecords, Me.lbAllRecordsPaginated, iCount)
        Else


            ' Readers are split by guid. Those with no guid go to the paginated list and those
            ' with one go to the handheld list, and both use the same search filter.
            If Not String.IsNullOrEmpty(sqlFilter) Then
                sqlFilter = " AND " + sqlFilter
            End If
            Dim sql As String = " ((readers.guid IS NULL) OR (readers.guid='')) " + sqlFilter
            bSuccess = FillList(d, sql, "", sErr, m_settings.BShowDeletedRecords, Me.lbAllRecordsPaginated, iCount)
            sql = " (readers.guid IS NOT NULL) AND (readers.guid != '') " + sqlFilter
            Dim iHandhelds As Integer = 0
            ' The result is successful only when both fills succeed, and iCount adds the handheld
            ' count to the main list's count.
            bSuccess = FillList(d, sql, "", sErr, m_settings.BShowDeletedRecords, Me.lbHandhelds, iHandhelds) AndAlso bSuccess
            iCount += iHandhelds

        End If
        If Not bSuccess Then
            DatabaseLogger.AddToDatabaseLog("Failed to fill " + d.ToString() + ". Error: " + sErr)

        End If

        ' RecordLoading is released only after both lists are filled.
        m_formToLoad.RecordLoading = False

    End Sub

    Private Sub txtAddEditSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAddEditSearch.KeyPress

        ' Enter runs the same search as the Go button, from page 0, with single quotes doubled.
        If e.KeyChar = ChrW(Keys.Enter) Then
            m_iCurrentPage = 0
            FilterRecordsList(txtAddEditSearch.Text.Replace("'", "''"))
            e.Handled = True
        End If
    End Sub

    Private Sub btnFilterExact_Click(sender As Object, e As EventArgs) Handles btnFilterExact.Click
        m_iCurrentPage = 0
        ' The exact search trims the text. The Go and Enter searches do not.
        FilterRecordsList(txtAddEditSearch.Text.Replace("'", "''").Trim(), True)

    End Sub

    Private Sub btnAddEditSearchGo_Click(sender As Object, e As EventArgs) Handles btnAddEditSearchGo.Click
        m_iCurrentPage = 0
        FilterRecordsList(txtAddEditSearch.Text.Replace("'", "''"))

    End Sub

    ''' <summary>
    ''' Clearing the search relists every record, starting from the current page.
    ''' </summary>
    Private Sub btnAddEditSearchClr_Click(sender As Object, e As EventArgs) Handles btnAddEditSearchClr.Click
        lblAddEditFilteredOn.Visible = False
        txtAddEditSearch.Text = ""
        FilterRecordsList("")


    End Sub

    ''' <summary>
    ''' Makes a tab read-only by recursing into containers. Text boxes and grids become read-only,
    ''' labels stay enabled, and every other control is disabled unless its Tag is DONTDISABLE.
    ''' </summary>
    Public Sub DisableTabControls(ByRef tab As Control)
        If tab.Controls.Count <> 0 Then
            For Each c As Control In tab.Controls
                If TypeOf c Is TabControl OrElse TypeOf c Is TabPage OrElse TypeOf c Is SplitContainer OrElse TypeOf c Is GroupBox OrElse TypeOf c Is Form OrElse TypeOf c Is Panel Then
                    DisableTabControls(c)
                ElseIf TypeOf c Is TextBox Then
                    DirectCast(c, TextBox).ReadOnly = True
                ElseIf TypeOf c Is DataGridView Then
                    DirectCast(c, DataGridView).ReadOnly = True
                ElseIf TypeOf c Is Label Then
                    c.Enabled = True
                ElseIf Not (c.Tag = "DONTDISABLE") Then
                    c.Enabled = False
                End If
            Next
        End If
        ' Delete/Restore is disabled too. LoadSelectedRecord re-enables it afterwards for
        ' restorable records.
        btnDelete_Restore.Enabled = False

    End Sub

    ''' <summary>
    ''' Reverses DisableTabControls. Containers are recursed, text boxes and grids become writable,
    ''' and other controls are enabled unless their Tag is DONTENABLE.
    ''' </summary>
    Public Sub EnableTabControls(ByRef tab As Control)
        If tab.Controls.Count <> 0 Then
            ' Also re-enables the selected tab, which tcCrud_Selecting disables when a type has no
            ' records.
            tcCrud.SelectedTab.Enabled = True

            For Each c As Control In tab.Controls
                ' TabPage is not in this container list, so a nested tab page falls through to the
                ' last branch and is enabled without being recursed.
                If TypeOf c Is TabControl OrElse TypeOf c Is SplitContainer OrElse TypeOf c Is GroupBox OrElse TypeOf c Is Form OrElse TypeOf c Is Panel Then
                    EnableTabControls(c)
                ElseIf TypeOf c Is TextBox Then
                    DirectCast(c, TextBox).ReadOnly = False
                ElseIf TypeOf c Is DataGridView Then
                    DirectCast(c, DataGridView).ReadOnly = False
                ElseIf Not (c.Tag = "DONTENABLE") Then
                    c.Enabled = True
                End If
            Next
        End If
        btnDelete_Restore.Enabled = True
        btnAddNew.Enabled = True
    End Sub

    'event handlers
    Private Sub frmAddEditInfo_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        'keep the tool strips all inside one window...
        If tsPageNav.Width > lbAllRecordsPaginated.Width Then
            ' The window grows by the difference, so the page toolbar fits. Example: a 300-pixel
            ' toolbar over a 250-pixel list adds 50 pixels to the width.
            Me.Width += (tsPageNav.Width - lbAllRecordsPaginated.Width)
        End If

    End Sub

    ''' <summary>
    ''' Turns m_iCurrentPage into a limit and offset for the query and updates the page toolbar.
    ''' When all records fit on one page, or paging is off, the toolbar is hidden and the limit and
    ''' offset stay unchanged.
    ''' </summary>
    Private Sub DoCurrentPagination(ByVal RecordCount As Integer, ByRef iLimit As Integer, ByRef iOffset As Integer, Optional ByVal iRecordSelect As Integer = -1)
        If RecordCount < m_settings.IPagination Or m_settings.IPagination <= 0 Then
            tsPageNav.Hide()
            Return
        End If

        ' Back can push the page below zero, and it is reset to the first page.
        If (m_iCurrentPage < 0) Then 'Negatives mean something is wrong- Set back to 0
            m_iCurrentPage = 0
        End If
        ' Last adds a million pages. This jumps past the end, and the clamp below brings the page
        ' back to the last one.
        If (m_iCurrentPage > 999999) Then
            m_iCurrentPage = CInt((RecordCount / m_settings.IPagination) + 1)
        End If

        ' Last shown record, counted from 1. With a page size of 50 and 120 records, page 1 ends
        ' at 100 and page 2 is cut to 120.
        Dim iLast As Long = (m_iCurrentPage + 1) * m_settings.IPagination
        If (iLast > RecordCount) Then
            iLast = RecordCount
        End If
        Dim iOffsetThis As Integer = m_iCurrentPage * m_settings.IPagination
        If (iOffsetThis >= RecordCount) Then
            ' A page past the end becomes the last page. With 120 records, 120 \ 50 - 1 = 1, and
            ' the remainder of 20 moves it to page 2, offset 100. With exactly 100 records there
            ' is no remainder, so the last page is 1, offset 50.
            m_iCurrentPage = CInt(RecordCount \ m_settings.IPagination - 1)
            If RecordCount Mod m_settings.IPagination > 0 Then
                m_iCurrentPage += 1
            End If
            iOffsetThis = m_iCurrentPage * m_settings.IPagination
        End If

        iLimit = m_settings.IPagination
        iOffset = iOffsetThis

        ' First and Back are off on the first page, and Next and Last are off once the page
        ' reaches the final record.
        If (m_iCurrentPage <= 0) Then
            ToolStripNavBack.Enabled = False
            ToolStripNavFirst.Enabled = False
        Else
            ToolStripNavBack.Enabled = True
            ToolStripNavFirst.Enabled = True
        End If
        If (iLast >= RecordCount) Then
            ToolStripNavNext.Enabled = False
            ToolStripNavLast.Enabled = False
        Else
            ToolStripNavNext.Enabled = True
            ToolStripNavLast.Enabled = True
        End If

        tsPageNav.Show()
        tsPageNav.Enabled = True
        ToolStripTextBoxCurrentRecord.Enabled = True
        ' The box shows the one-based number of the first record on the page, and the label the
        ' last record and the total, for example 51, then " to 100 of 120".
        ToolStripTextBoxCurrentRecord.Text = (iOffsetThis + 1).ToString()
        ToolStripNavLabel.Text = " to " & iLast & " of " & RecordCount

    End Sub

    ''' <summary>
    ''' Each navigation button changes the page and relists with the current search text, quotes
    ''' doubled.
    ''' </summary>
    Private Sub ToolStripNavFirst_Click(sender As Object, e As EventArgs) Handles ToolStripNavFirst.Click
        m_iCurrentPage = 0
        FilterRecordsList(txtAddEditSearch.Text.Replace("'", "''"))
    End Sub

    Private Sub ToolStripNavBack_Click(sender As Object, e As EventArgs) Handles ToolStripNavBack.Click
        m_iCurrentPage -= 1
        FilterRecordsList(txtAddEditSearch.Text.Replace("'", "''"))
    End Sub
    Private Sub ToolStripNavNext_Click(sender As Object, e As EventArgs) Handles ToolStripNavNext.Click
        m_iCurrentPage += 1
        FilterRecordsList(txtAddEditSearch.Text.Replace("'", "''"))
    End Sub

    Private Sub ToolStripNavLast_Click(sender As Object, e As EventArgs) Handles ToolStripNavLast.Click
        ' Any page far beyond the end works here, because DoCurrentPagination clamps it to the
        ' last page.
        m_iCurrentPage += 1000000           ' Should not be this many pages...
        FilterRecordsList(txtAddEditSearch.Text.Replace("'", "''"))
    End Sub

    Private Sub ToolStripNav_Resize(sender As Object, e As EventArgs) Handles tsPageNav.Resize

    End Sub

    ''' <summary>
    ''' Enter in the record box jumps to the page containing that record number. Text that is not
    ''' numeric leaves the page unchanged but still relists.
    ''' </summary>
    Private Sub ToolStripTextBoxCurrentRecord_KeyUp(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxCurrentRecord.KeyUp
        If m_settings.IPagination > 0 AndAlso e.KeyCode = Keys.Enter AndAlso ToolStripTextBoxCurrentRecord.Text <> "" Then
            Try
                If IsNumeric(ToolStripTextBoxCurrentRecord.Text) Then
                    Dim i As Integer = CInt(ToolStripTextBoxCurrentRecord.Text)
                    ' The page that holds record i (counted from 1)
                    m_iCurrentPage = (i - 1) \ m_settings.IPagination
                End If

                FilterRecordsList(txtAddEditSearch.Text.Replace("'", "''"))

            Catch ex As Exception
                DatabaseLogger.AddToDatabaseLog("Error in AddEditInfo : " + ex.Message, LOG_TYPE.DEBUG_LOG_APPLICATION_CRITICAL_ERROR)
            End Try

        End If

    End Sub

    Private Sub ToolStripTextBoxCurrentRecord_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBoxCurrentRecord.TextChanged
        ' The box grows 5 pixels per character plus 20, so 120 is 35 pixels wide.
        ToolStripTextBoxCurrentRecord.Size = New Size((ToolStripTextBoxCurrentRecord.Text.Length * 5) + 20, ToolStripTextBoxCurrentRecord.Height)
    End Sub
    ''' <summary>
    ''' Ctrl with the mouse wheel zooms the window's font in steps of 2 points. A step is allowed
    ''' whenever the size is still below 17 or above 8.25, so 16.25 can still grow to 18.25.
    ''' </summary>
    Public Sub ZoomIn(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel, tcCrud.MouseWheel, lbAllRecordsPaginated.MouseWheel
        If Control.ModifierKeys = Keys.Control Then
            Dim i As Single = Me.Font.Size
            Dim iMin As Single = 8.25
            Dim iMax = 17
            If e.Delta > 0 Then
                If i < iMax Then
                    Me.Font = New Font(Me.Font.FontFamily.Name, i + 2, Me.Font.Style)

                End If
            Else
                If i > iMin Then
                    Me.Font = New Font(Me.Font.FontFamily.Name, i - 2, Me.Font.Style)

                End If

            End If


        End If

    End Sub

    Private Sub btnCopyResx_Click(sender As Object, e As EventArgs) Handles btnCopyResx.Click
        Dim dlgCopy As New frmCopyResx
        dlgCopy.Show()
    End Sub

    ''' <summary>
    ''' Entering the window docks the selected tab's editor again, for example after the docking
    ''' layout has moved it.
    ''' </summary>
    Private Sub frmAddEditInfo_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        Dim sErr As String = ""

        LoadAndDockIfNecessary(sErr)

    End Sub
End Class
