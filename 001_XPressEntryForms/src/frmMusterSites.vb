' Edits one muster site record inside a host add/edit form. It loads zones, eligible readers and
' (optionally) maps, fills three checked lists from the site's stored link records, and returns
' the edited site plus a list of link records to save. LoadFormData must run before ClearFields or
' LoadRecord, because both zone lists are built from the cached m_zones. Link records pass from
' m_musterSiteReaders and m_musterSiteZones (as loaded) into m_lstMusterSiteDependencies (links
' wanted) and the inherited DependenciesRemoved (links to delete), which clb_ItemCheck keeps in
' step as boxes are ticked. m_bLoading stops the handler reacting while code fills the lists.
Imports Ralvaria.Controls
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports XPressEntry

Public Class frmMusterSites
    Inherits frmBase
    ''' <summary>
    ''' Readers offered in clbMusterReaders; replaced every time populateReaders runs.
    ''' </summary>
    Private m_readers As New List(Of BaseData)
    ''' <summary>
    ''' Reader link records from the loaded site's dependencies. They tick boxes on load and are
    ''' reused when the same reader is ticked again.
    ''' </summary>
    Private m_musterSiteReaders As New List(Of BaseData)
    ''' <summary>
    ''' Zone link records of both kinds (assembly and monitored) from the loaded site. Each fill and
    ''' the check handler filter them by runtime type.
    ''' </summary>
    Private m_musterSiteZones As New List(Of BaseData)
    ''' <summary>
    ''' All zones, loaded once by LoadFormData and split by is_muster_point between the two zone
    ''' lists.
    ''' </summary>
    Private m_zones As New List(Of BaseData)

    ''' <summary>
    ''' Links that should exist after saving. They are seeded from the ticked items on load, updated
    ''' by clb_ItemCheck and returned by getDependencyList.
    ''' </summary>
    Private m_lstMusterSiteDependencies As New List(Of BaseData)
    ''' <summary>
    ''' Record being edited. GetData writes the form values back into this same instance, so
    ''' properties the form does not show are kept.
    ''' </summary>
    Private m_musterSiteData As MusterSiteData

    Private m_musterMaps As New List(Of BaseData)
    ''' <summary>
    ''' Set while code fills or ticks the list boxes, so clb_ItemCheck ignores those programmatic
    ''' state changes.
    ''' </summary>
    Private m_bLoading As Boolean = False

    Public Sub New(api As IXPressEntryAPI, thisParentForm As frmAddEditInfo, settings As Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Resets the form to a new record. An id of -1 makes the reader query exclude readers linked
    ''' to any existing site.
    ''' </summary>
    Public Overrides Sub ClearFields()
        m_ID = -1
        ClearDataFields(Me)

        m_musterSiteData = New MusterSiteData

        ClearLists()

        ' Zones flagged as muster points go only to the assembly list and all others only to the
        ' monitored list. For example, with zone A flagged and zone B not, A appears under
        ' assembly points and B under monitored zones.
        populateZones(clbAssemblyPoint, True)
        populateZones(clbMonitoredZones, False)
        populateReaders(clbMusterReaders)

    End Sub

    Public Overrides Sub SetFocus()
        Me.txtMusterSiteName.Focus()
    End Sub

    ''' <summary>
    ''' Caches lookup data for later fills. On an exception it returns False with the message in
    ''' sErr, but the name check below is still registered.
    ''' </summary>
    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean

        Dim bRetVal As Boolean = True

        Try
            m_zones = Me.GetList(modXPEModelDataTypes.ApplicationDataTypes.ZoneData, "name", sErr)

            Dim sCriteria As String
            ' Eligible readers are not deleted, are flagged as external muster readers, and are
            ' not linked (undeleted) to a different site, so readers already linked to this site
            ' stay selectable.
            sCriteria = " deleted_at IS NULL AND is_external_muster_reader<>0 AND id NOT IN(SELECT reader_id FROM muster_sites_readers 
                          WHERE muster_site_id <> '" & m_ID & "' AND deleted_at IS NULL)"

            m_readers = Me.GetList(modXPEModelDataTypes.ApplicationDataTypes.ReaderData, sCriteria, "name", sErr)

            ' Map choices are loaded only when maps are enabled; each combo item carries the map
            ' id that GetData reads back.
            If m_Settings.ShowMaps Then
                cboMusterMap.Items.Clear()

                m_musterMaps = m_cXPEAPIService.FindDataObjects(modXPEModelDataTypes.ApplicationDataTypes.MapData, " deleted_at IS NULL", -1, -1, " name ASC", sErr)

                For Each map As MapData In m_musterMaps
                    cboMusterMap.Items.Add(New ItemWithID(map.name, map.id))
                Next
            End If
        Catch ex As Exception
            sErr = "Error in Muster Sites" & ex.Message
            bRetVal = False
        End Try

        ' Registers the name box and its label for the required-field check in VerifyGoodData.
        Me.m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtMusterSiteName, lblMusterSiteName))

        Return bRetVal

    End Function

    ''' <summary>
    ''' ClearLists runs first so links from a previously shown record do not carry over. m_ID is set
    ''' before the fills so the reader query keeps this site's own readers.
    ''' </summary>
    Public Overrides Function LoadRecord(ByVal bd As BaseData, ByRef sErr As String) As Boolean
        Dim bRetVal As Boolean = True

        Try
            ClearLists()
            m_musterSiteData = bd
            m_ID = bd.id

            txtMusterSiteName.Text = m_musterSiteData.name
            txtMusterSiteAdminEmails.Text = m_musterSiteData.admin_emails
            chkSetToOriginalZoneOnFinish.Checked = m_musterSiteData.set_to_original_zone_on_finish

            ' Sorts the stored dependencies into reader links and zone links before any box is
            ' filled.
            If m_musterSiteData.lstDependencies IsNot Nothing AndAlso m_musterSiteData.lstDependencies.Count > 0 Then
                FillListsFromDependencies(m_musterSiteData.lstDependencies)
            End If

            ' Each fill rebuilds its box, ticks stored links and adds them to the wanted list.
            ' After loading, that list holds the stored links whose reader or zone is still
            ' offered.
            FillMusterSiteAssociatedReaders(modXPEModelDataTypes.ApplicationDataTypes.MusterSitesReaderData, clbMusterReaders)
            FillMusterSiteAssociatedZones(modXPEModelDataTypes.ApplicationDataTypes.MusterSitesMusterToZonesData, clbAssemblyPoint, True)
            FillMusterSiteAssociatedZones(modXPEModelDataTypes.ApplicationDataTypes.MusterSitesMonitoredZonesData, clbMonitoredZones, False)

            ' The map row is collapsed when maps are off, so no empty gap remains in the layout.
            Dim row As Integer = TableLayoutPanel1.GetRow(PanelMusterMap)
            If m_Settings.ShowMaps Then
                ToggleMusterMapRowVisibility(row, True)
                ItemWithID.SetComboEntry(cboMusterMap, m_musterSiteData.map_id, False)
            Else
                ToggleMusterMapRowVisibility(row, False)
            End If
        Catch ex As Exception
            sErr = ex.Message
            bRetVal = False
        End Try

        Return bRetVal

    End Function


    ''' <summary>
    ''' Copies the form into the cached record and returns that same object, not a copy.
    ''' </summary>
    Public Overrides Function GetData() As BaseData
        m_musterSiteData.id = m_ID
        m_musterSiteData.name = txtMusterSiteName.Text.Trim
        m_musterSiteData.admin_emails = txtMusterSiteAdminEmails.Text.Trim

        m_musterSiteData.set_to_original_zone_on_finish = chkSetToOriginalZoneOnFinish.Checked

        ' With maps turned off, map_id keeps whatever value was loaded.
        If m_Settings.ShowMaps Then
            ' With no map selected (for example after the clear button), -1 is stored.
            If cboMusterMap.SelectedIndex > -1 Then
                m_musterSiteData.map_id = ItemWithID.GetComboIDValue(cboMusterMap, Nothing)
            Else
                m_musterSiteData.map_id = -1
            End If
        End If

        Return m_musterSiteData

    End Function

    ''' <summary>
    ''' Runs three checks in order and stops at the first failure: name length up to 255, required
    ''' fields, then a duplicate name among muster site records.
    ''' </summary>
    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        Dim bRetVal As Boolean = True

        If Not VerifyNameLength("Muster Site", txtMusterSiteName, sErr, 255) Then
            Return False
        Else
            bRetVal = VerifyData(m_lstControlsToValidate, sErr)
            If bRetVal Then
                bRetVal = VerifyDuplicate(m_musterSiteData, modXPEModelDataTypes.ApplicationDataTypes.MusterSiteData, "name", txtMusterSiteName.Text, sErr)
            End If
        End If

        Return bRetVal

    End Function

    ''' <summary>
    ''' Anything that is not a reader link goes to the zone list. The later zone fills filter by
    ''' exact type, so assembly and monitored links can share this list.
    ''' </summary>
    Private Sub FillListsFromDependencies(ByVal lstDependencies As List(Of BaseDataDependency))
        For Each dp As BaseDataDependency In lstDependencies
            If TypeOf dp.data Is MusterSitesReaderData Then
                m_musterSiteReaders.Add(dp.data)

            Else
                m_musterSiteZones.Add(dp.data)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Called after the parent site has an id. It stamps parentID into muster_site_id on each
    ''' wanted link, matched by exact runtime type; other types are left untouched.
    ''' </summary>
    Public Overrides Function getDependencyList(parentID As Integer) As List(Of BaseData)

        Try
            If m_lstMusterSiteDependencies IsNot Nothing AndAlso m_lstMusterSiteDependencies.Count > 0 Then


                For Each bd As BaseData In m_lstMusterSiteDependencies

                    Dim bdType = bd.GetType
                    If bdType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.MusterSitesMonitoredZonesData) Then
                        TryCast(bd, MusterSitesMonitoredZonesData).muster_site_id = parentID
                    ElseIf bdType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.MusterSitesMusterToZonesData) Then
                        TryCast(bd, MusterSitesMusterToZonesData).muster_site_id = parentID
                    ElseIf bdType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.MusterSitesReaderData) Then
                        TryCast(bd, MusterSitesReaderData).muster_site_id = parentID
                    End If
                Next
            End If

        Catch ex As Exception
            ' Errors are only logged. The list is still returned, possibly with only some links
            ' stamped.
            Ralvaria.Utilities.Logging.DatabaseLogger.AddToDatabaseLog("Error in assigning parent_id to dependencies " & ex.Message, Ralvaria.Utilities.Logging.LOG_TYPE.ERROR_MESSAGE, Ralvaria.Utilities.Logging.LOG_SOURCE.XPOSS)
        End Try

        Return m_lstMusterSiteDependencies
    End Function

    Public Overrides Function GetApplicationDataType() As modXPEModelDataTypes.ApplicationDataTypes
        Return modXPEModelDataTypes.ApplicationDataTypes.MusterSiteData
    End Function

    Public Overrides Function GetDataTypeName() As String
        Return "Muster Sites"
    End Function


    ''' <summary>
    ''' Also empties the inherited DependenciesRemoved, so deletions queued for one record are never
    ''' applied when the next record is saved.
    ''' </summary>
    Private Sub ClearLists()
        clbAssemblyPoint.Items.Clear()
        clbMonitoredZones.Items.Clear()
        clbMusterReaders.Items.Clear()

        If DependenciesRemoved IsNot Nothing Then DependenciesRemoved.Clear()
        If m_lstMusterSiteDependencies IsNot Nothing Then m_lstMusterSiteDependencies.Clear()
        If m_musterSiteZones IsNot Nothing Then m_musterSiteZones.Clear()
        If m_musterSiteReaders IsNot Nothing Then m_musterSiteReaders.Clear()

    End Sub

    ''' <summary>
    ''' Runs the reader query again with the current m_ID and appends the results without clearing
    ''' the box; callers clear it first through ClearLists. Query errors are not kept.
    ''' </summary>
    Private Sub populateReaders(ByVal clb As CheckedListBox)

        Dim sCriteria As String
        sCriteria = " deleted_at IS NULL AND is_external_muster_reader<>0 AND id NOT IN(SELECT reader_id FROM muster_sites_readers 
                          WHERE muster_site_id <> '" & m_ID & "' AND deleted_at IS NULL)"

        m_readers = Me.GetList(modXPEModelDataTypes.ApplicationDataTypes.ReaderData, sCriteria, "name", "")

        For Each reader As ReaderData In m_readers
            clb.Items.Add(New ListItemWithID(reader.name, reader.id))
        Next

    End Sub

    Private Sub populateZones(ByVal clb As CheckedListBox, ByVal bOnlyMusterZones As Boolean)

        For Each zd As ZoneData In m_zones
            If bOnlyMusterZones Then
                If zd.is_muster_point Then clb.Items.Add(New ListItemWithID(zd.name, zd.id))
            Else
                If Not zd.is_muster_point Then clb.Items.Add(New ListItemWithID(zd.name, zd.id))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the reader box and ticks each reader that has a stored link. A link whose reader is
    ''' no longer offered stays out of the wanted list.
    ''' </summary>
    Private Sub FillMusterSiteAssociatedReaders(ByVal dataObj As modXPEModelDataTypes.ApplicationDataTypes, ByVal clb As CheckedListBox)

        Dim lstItems As List(Of ListItemWithID)

        m_bLoading = True

        populateReaders(clb)

        ' Every box starts unticked, so only stored links end up checked.
        For i As Integer = 0 To clb.Items.Count - 1
            clb.SetItemCheckState(i, CheckState.Unchecked)
        Next

        If m_musterSiteReaders IsNot Nothing AndAlso m_musterSiteReaders.Count > 0 Then
            For Each item As BaseData In m_musterSiteReaders
                lstItems = clb.Items.Cast(Of ListItemWithID).ToList
                ' The index comes from the box's own item order, so it can be passed straight to
                ' SetItemCheckState.
                Dim index As Integer = lstItems.FindIndex(Function(x) x.ID = CType(item, MusterSitesReaderData).reader_id)

                If index >= 0 Then
                    clb.SetItemCheckState(index, CheckState.Checked)
                    m_lstMusterSiteDependencies.Add(item)
                End If
            Next
        End If
        m_bLoading = False

    End Sub

    ''' <summary>
    ''' dataObj chooses which link type may tick this box, so an assembly link and a monitored link
    ''' for the same zone each tick only their own list.
    ''' </summary>
    Private Sub FillMusterSiteAssociatedZones(ByVal dataObj As modXPEModelDataTypes.ApplicationDataTypes, ByVal clb As CheckedListBox, ByVal bOnlyMusteringZones As Boolean)

        m_bLoading = True

        populateZones(clb, bOnlyMusteringZones)

        'now select the relevent data objects

        For i As Integer = 0 To clb.Items.Count - 1
            clb.SetItemCheckState(i, CheckState.Unchecked)
        Next

        Dim lstMusterSiteZones As New List(Of ZoneData)

        If m_musterSiteZones IsNot Nothing AndAlso m_musterSiteZones.Count > 0 Then
            For Each item As BaseData In m_musterSiteZones
                Dim lstItems As List(Of ListItemWithID) = clb.Items.Cast(Of ListItemWithID).ToList
                Dim index As Integer = -1

                ' For example, a MusterToZones link for zone 7 seen while filling the monitored
                ' box leaves index at -1 and nothing is ticked.
                If dataObj.Equals(modXPEModelDataTypes.ApplicationDataTypes.MusterSitesMusterToZonesData) AndAlso TypeOf item Is MusterSitesMusterToZonesData Then
                    index = lstItems.FindIndex(Function(x) x.ID = CType(item, MusterSitesMusterToZonesData).zone_id)
                ElseIf dataObj.Equals(modXPEModelDataTypes.ApplicationDataTypes.MusterSitesMonitoredZonesData) AndAlso TypeOf item Is MusterSitesMonitoredZonesData Then
                    index = lstItems.FindIndex(Function(x) x.ID = CType(item, MusterSitesMonitoredZonesData).zone_id)
                End If

                If index >= 0 Then
                    clb.SetItemCheckState(index, CheckState.Checked)
                    m_lstMusterSiteDependencies.Add(item)
                End If
            Next
        End If

        m_bLoading = False
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the state changes, so e.NewValue is the state being applied. The
    ''' handler tells the three boxes apart by control name.
    ''' </summary>
    Private Sub clb_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles clbMusterReaders.ItemCheck, clbMonitoredZones.ItemCheck, clbAssemblyPoint.ItemCheck
        If Not m_bLoading Then
            Dim cb As CheckedListBox = DirectCast(sender, CheckedListBox)
            Dim item As ListItemWithID = cb.Items(e.Index)
            Dim siteLink As Object
            Dim lstDependency As List(Of BaseData)
            Dim lstOpposite As List(Of BaseData) = Nothing
            Dim zone_data As MusterSitesMonitoredZonesData = Nothing

            ' An existing loaded link for the same zone or reader is reused below, so its stored
            ' fields survive. Otherwise a new link is built whose muster_site_id is filled in
            ' later by getDependencyList.
            If cb.Name = "clbAssemblyPoint" Then
                siteLink = New MusterSitesMusterToZonesData()
                siteLink.zone_id = item.ID
                lstDependency = m_musterSiteZones.Where(Function(x) x.GetType() Is GetType(MusterSitesMusterToZonesData) AndAlso CType(x, MusterSitesMusterToZonesData).zone_id = item.ID).ToList
                ' Only the assembly box looks up a paired monitored link for the same zone: an
                ' assembly point is always tracked together with a monitored-zone link.
                lstOpposite = m_musterSiteZones.Where(Function(x) x.GetType() Is GetType(MusterSitesMonitoredZonesData) AndAlso CType(x, MusterSitesMonitoredZonesData).zone_id = item.ID).ToList
            ElseIf cb.Name = "clbMonitoredZones" Then
                siteLink = New MusterSitesMonitoredZonesData()
                siteLink.zone_id = item.ID
                lstDependency = m_musterSiteZones.Where(Function(x) x.GetType() Is GetType(MusterSitesMonitoredZonesData) AndAlso CType(x, MusterSitesMonitoredZonesData).zone_id = item.ID).ToList
            Else
                siteLink = New MusterSitesReaderData()
                siteLink.reader_id = item.ID
                lstDependency = m_musterSiteReaders.Where(Function(x) x.GetType() Is GetType(MusterSitesReaderData) AndAlso CType(x, MusterSitesReaderData).reader_id = item.ID).ToList
            End If

            If lstDependency IsNot Nothing AndAlso lstDependency.Count > 0 Then
                siteLink = lstDependency(0)
            End If

            If lstOpposite IsNot Nothing AndAlso lstOpposite.Count > 0 Then
                zone_data = lstOpposite(0)
            End If

            ' If no stored monitored link exists for this assembly zone, one is created with the
            ' current m_ID. For example, ticking zone 7 on a new site (m_ID -1) adds a monitored
            ' link (zone 7, site -1) and an assembly link for zone 7.
            If zone_data Is Nothing AndAlso siteLink.GetType() Is GetType(MusterSitesMusterToZonesData) Then
                zone_data = New MusterSitesMonitoredZonesData
                zone_data.zone_id = CType(siteLink, MusterSitesMusterToZonesData).zone_id
                zone_data.muster_site_id = m_ID
            End If


            If e.NewValue = CheckState.Checked Then

                If siteLink.GetType() IsNot GetType(MusterSitesReaderData) Then
                    ' Re-ticking removes any queued deletion of a link with the same type, zone
                    ' and site id, so a tick after an untick cancels the delete.
                    DependenciesRemoved.RemoveAll(Function(x) x.GetType() Is siteLink.GetType() AndAlso (siteLink.zone_id = Convert.ChangeType(x, siteLink.GetType()).zone_id And siteLink.muster_site_id = Convert.ChangeType(x, siteLink.GetType()).muster_site_id))
                    If zone_data IsNot Nothing Then DependenciesRemoved.RemoveAll(Function(x) x.GetType() Is zone_data.GetType() AndAlso zone_data.zone_id = CType(x, MusterSitesMonitoredZonesData).zone_id AndAlso zone_data.muster_site_id = CType(x, MusterSitesMonitoredZonesData).muster_site_id)

                    ' The Any checks stop repeated ticks from adding duplicate links to the wanted
                    ' list.
                    If zone_data IsNot Nothing AndAlso (Not m_lstMusterSiteDependencies.Any(Function(x) x.GetType() Is zone_data.GetType() AndAlso zone_data.zone_id = CType(x, MusterSitesMonitoredZonesData).zone_id AndAlso zone_data.muster_site_id = CType(x, MusterSitesMonitoredZonesData).muster_site_id)) Then
                        m_lstMusterSiteDependencies.Add(zone_data)
                    End If
                    If Not m_lstMusterSiteDependencies.Any(Function(x) x.GetType() Is siteLink.GetType() AndAlso (siteLink.zone_id = Convert.ChangeType(x, siteLink.GetType()).zone_id And siteLink.muster_site_id = Convert.ChangeType(x, siteLink.GetType()).muster_site_id)) Then
                        m_lstMusterSiteDependencies.Add(siteLink)
                    End If
                Else
                    ' Reader links are matched on reader_id and muster_site_id instead of zone_id.
                    DependenciesRemoved.RemoveAll(Function(x) x.GetType() Is siteLink.GetType() AndAlso (siteLink.reader_id = Convert.ChangeType(x, siteLink.GetType()).reader_id And siteLink.muster_site_id = Convert.ChangeType(x, siteLink.GetType()).muster_site_id))

                    If Not m_lstMusterSiteDependencies.Any(Function(x) x.GetType() Is siteLink.GetType() AndAlso (siteLink.reader_id = Convert.ChangeType(x, siteLink.GetType()).reader_id And siteLink.muster_site_id = Convert.ChangeType(x, siteLink.GetType()).muster_site_id)) Then
                        m_lstMusterSiteDependencies.Add(siteLink)
                    End If
                End If

            Else
                ' Unticking queues the link, and for assembly points also its paired monitored
                ' link, for deletion. Unticking a monitored zone queues only the monitored link.
                DependenciesRemoved.Add(siteLink)

                If zone_data IsNot Nothing Then
                    DependenciesRemoved.Add(zone_data)
                End If

                If siteLink.GetType() IsNot GetType(MusterSitesReaderData) Then
                    ' Matching wanted links are removed by type, zone and site id, so unticking
                    ' assembly zone 7 drops both of its links.
                    If zone_data IsNot Nothing Then m_lstMusterSiteDependencies.RemoveAll(Function(x) x.GetType() Is zone_data.GetType() AndAlso zone_data.zone_id = CType(x, MusterSitesMonitoredZonesData).zone_id AndAlso zone_data.muster_site_id = CType(x, MusterSitesMonitoredZonesData).muster_site_id)
                    m_lstMusterSiteDependencies.RemoveAll(Function(x) x.GetType() Is siteLink.GetType() AndAlso (siteLink.zone_id = Convert.ChangeType(x, siteLink.GetType()).zone_id And siteLink.muster_site_id = Convert.ChangeType(x, siteLink.GetType()).muster_site_id))
                Else
                    m_lstMusterSiteDependencies.RemoveAll(Function(x) x.GetType() Is siteLink.GetType() AndAlso (siteLink.reader_id = Convert.ChangeType(x, siteLink.GetType()).reader_id And siteLink.muster_site_id = Convert.ChangeType(x, siteLink.GetType()).muster_site_id))
                End If
            End If

            ' Any change the user makes marks the record dirty.
            RecordIsDirtySub()
        End If

    End Sub


    ''' <summary>
    ''' Hiding sets an absolute row height of 0 so the table row collapses; showing lets the row
    ''' size to its panel.
    ''' </summary>
    Private Sub ToggleMusterMapRowVisibility(ByVal rowIndex As Integer, ByVal isVisible As Boolean)
        If isVisible Then
            PanelMusterMap.Visible = True
            TableLayoutPanel1.RowStyles(rowIndex).SizeType = SizeType.AutoSize
        Else
            PanelMusterMap.Visible = False
            TableLayoutPanel1.RowStyles(rowIndex).SizeType = SizeType.Absolute
            TableLayoutPanel1.RowStyles(rowIndex).Height = 0
        End If

    End Sub

    ''' <summary>
    ''' Clears the map choice; GetData then stores -1 as map_id.
    ''' </summary>
    Private Sub btnbtnClearMusterMap_Click(sender As Object, e As EventArgs) Handles btnClearMusterMap.Click
        cboMusterMap.SelectedIndex = -1
    End Sub
End Class
