' Drives an add/edit form for an access group: its name, default flag and reader-login flag, plus
' the readers, zones and holidays assigned to it, each with an optional timezone. LoadFormData
' first caches every reader, timezone, zone and holiday, and ClearFields and LoadRecord rebuild
' the on-screen lists from those caches. The group's assignments are kept three ways at once: a
' typed "selected" list per kind, the shared m_lstGroupDependencies list, and the visible selected
' list box. Add and remove handlers keep all three in step, and removed assignments also go into
' DependenciesRemoved. GetData returns the edited group, and getDependencyList hands back the
' assignments stamped with the saved group's id.
Imports Ralvaria.Utilities.Extensions
Imports Ralvaria.Controls
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging
Imports XPressBadge.Controls
Imports XPressEntry

''' <summary>
''' The base form supplies m_ID, GetList, the validation helpers, DependenciesRemoved and
''' RecordIsDirtySub, which this class uses throughout.
''' </summary>
Public Class frmGroups
	Inherits frmBase

    ''' <summary>
    ''' The record being edited. ClearFields replaces it with a new object, and LoadRecord replaces
    ''' it with the passed record. Loaded list items carry it as their data.
    ''' </summary>
    Private m_groupData As GroupData
    ''' <summary>
    ''' Lookup caches filled by LoadFormData. The fill and ZoneListItem methods call Find on them,
    ''' so they must be loaded before any record is shown.
    ''' </summary>
    Private m_lstReaders As List(Of BaseData)
    Private m_lstTimezones As List(Of BaseData)
    Private m_lstZones As List(Of BaseData)
    Private m_lstHolidays As List(Of BaseData)
    ''' <summary>
    ''' Assignments currently chosen for the group, one list per kind. Loaded entries come from the
    ''' record's dependencies, and new entries are created by the add buttons.
    ''' </summary>
    Private m_lstGroupReadersSelected As New List(Of BaseData)
    Private m_lstGroupZonesSelected As New List(Of BaseData)
    Private m_lstGroupHolidaysSelected As New List(Of BaseData)
    ''' <summary>
    ''' Every current assignment of every kind, in one list. getDependencyList returns this same
    ''' list object after setting each item's group_id.
    ''' </summary>
    Private m_lstGroupDependencies As New List(Of BaseData)

    Public Sub New(ByVal api As IXPressEntryAPI, ByVal thisParentForm As frmAddEditInfo, ByVal settings As System.Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Resets the form to a blank new group. An m_ID of -1 marks an unsaved record, and assignments
    ''' added afterwards copy that -1 into group_id until getDependencyList overwrites it.
    ''' </summary>
    Public Overrides Sub ClearFields()
        m_ID = -1

        ' A fresh GroupData, so GetData on a new record never writes into the previously loaded
        ' one.
        m_groupData = New GroupData
        txtGroupName.Text = ""
        chkGroupIsDefault.Checked = False
        chkGroupIsDefault.Enabled = True
        chkGroupAllowsReaderLogin.Checked = False
        lstGroupsReaders.Items.Clear()
        lstGroupsHolidaysTimezones.Items.Clear()
        lstGroupsReadersTimezones.Items.Clear()
        lstGroupsZonesTimezones.Items.Clear()
        lstGroupsZonesNotSelected.Items.Clear()
        lstGroupsHolidaysNotSelected.Items.Clear()
        lstGroupsReadersSelected.Items.Clear()
        lstGroupsHolidaysSelected.Items.Clear()
        lstGroupsZonesSelected.Items.Clear()
        ' The four assignment lists are emptied as well as the list boxes. Otherwise a record
        ' loaded next would append to the previous record's assignments.
        If (m_lstGroupReadersSelected IsNot Nothing) Then
            m_lstGroupReadersSelected.Clear()
        End If
        If (m_lstGroupZonesSelected IsNot Nothing) Then
            m_lstGroupZonesSelected.Clear()
        End If
        If (m_lstGroupHolidaysSelected IsNot Nothing) Then
            m_lstGroupHolidaysSelected.Clear()
        End If
        If (m_lstGroupDependencies IsNot Nothing) Then
            m_lstGroupDependencies.Clear()
        End If
        ' Removals recorded for an earlier record must not carry over to this one.
        If (DependenciesRemoved IsNot Nothing) Then
            DependenciesRemoved.Clear()
        End If

        ' Load all the possible group data
        Dim sErr As String = ""
        ' Refills the readers, timezones, zones and holidays boxes from the caches. Any error text
        ' written to sErr here is dropped.
        LoadListsNotSelected(sErr)
    End Sub

    Public Overrides Sub SetFocus()
        txtGroupName.Focus()
    End Sub

    ''' <summary>
    ''' Prepares the assignments for saving under parentId, normally the group's id once it is
    ''' known. New assignments were created with group_id = m_ID, which is -1 for a new group, so
    ''' this step ties them to the saved record.
    ''' </summary>
    Public Overrides Function getDependencyList(ByVal parentId As Integer) As List(Of BaseData)
        Try
            ' An empty or missing list skips the loop. The field, possibly empty, is still
            ' returned below.
            If m_lstGroupDependencies IsNot Nothing AndAlso m_lstGroupDependencies.Count > 0 Then
                For Each item As BaseData In m_lstGroupDependencies
                    Dim thisType = item.GetType
                    ' Matching uses the exact runtime type, so an item of any other type,
                    ' including a subclass, is left unchanged. The GroupUserData branch handles
                    ' user assignments that are placed in the list from elsewhere.
                    If thisType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.GroupUserData) Then
                        TryCast(item, GroupUserData).group_id = parentId
                    ElseIf thisType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.GroupReaderData) Then
                        TryCast(item, GroupReaderData).group_id = parentId
                    ElseIf thisType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.GroupZoneData) Then
                        TryCast(item, GroupZoneData).group_id = parentId
                    ElseIf thisType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.GroupHolidayData) Then
                        TryCast(item, GroupHolidayData).group_id = parentId
                    End If
                Next
            End If
        Catch ex As Exception
            ' A failure part way through is only logged. Items already visited keep the new id and
            ' later ones keep their old id.
            DatabaseLogger.AddToDatabaseLog("Error in assigning parent_id to dependencies " & ex.Message, LOG_TYPE.LOG_ERR, LOG_SOURCE.GUI)
        End Try

        ' Returns the field itself, so a caller that changes the list changes the form's state.
        Return m_lstGroupDependencies
    End Function

    ''' <summary>
    ''' Loads the lookup data that the other methods depend on. It has to run before ClearFields or
    ''' LoadRecord for their list boxes to have content.
    ''' </summary>
    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True
        Try
            ' Get the reader list
            m_lstReaders = GetList(modXPEModelDataTypes.ApplicationDataTypes.ReaderData, "", sErr)

            ' Get the timezones list
            m_lstTimezones = GetList(modXPEModelDataTypes.ApplicationDataTypes.TimezoneData, "", sErr)

            ' Each GetList call receives the same sErr by reference. Only an exception sets the
            ' result to False.
            m_lstZones = GetList(modXPEModelDataTypes.ApplicationDataTypes.ZoneData, "", sErr)
            m_lstHolidays = GetList(modXPEModelDataTypes.ApplicationDataTypes.HolidayData, "", sErr)
        Catch ex As Exception
            bRet = False
            sErr = ex.Message
        End Try

        ' Registers the group name box, with its label, as a field that VerifyData checks in
        ' VerifyGoodData.
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(Me.txtGroupName, Me.lblGroupName))

        Return bRet
    End Function
    ''' <summary>
    ''' Shows an existing group. The order matters: clear everything, copy the scalar fields, sort
    ''' the dependencies into the typed lists, then build the selected list boxes.
    ''' </summary>
    Public Overrides Function LoadRecord(ByVal bd As BaseData, ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True
        Try
            ' ClearFields also refills the not-selected boxes. fillGroupZonesSelected then removes
            ' the already-assigned zones from them.
            ClearFields()

            ' DirectCast throws if bd is not a GroupData. The Catch turns that into sErr and a
            ' False result.
            m_groupData = DirectCast(bd, GroupData)
            m_ID = bd.id
            Me.txtGroupName.Text = m_groupData.name
            Me.chkGroupIsDefault.Checked = m_groupData.is_default
            Me.chkGroupAllowsReaderLogin.Checked = m_groupData.allows_reader_login

            ' Records without dependencies leave the three typed lists empty, and the fill calls
            ' below then do nothing.
            If m_groupData.lstDependencies IsNot Nothing AndAlso m_groupData.lstDependencies.Count > 0 Then
                FillListsFromDependencies(m_groupData.lstDependencies)
            End If

            ' A group that has a deleted_at value keeps its default flag fixed. ClearFields
            ' re-enables the checkbox for the next record.
            If m_groupData.deleted_at IsNot Nothing Then
                Me.chkGroupIsDefault.Enabled = False
            End If

            ' Each fill method also appends its typed list to m_lstGroupDependencies. Because
            ' ClearFields emptied that list first, each loaded assignment appears in it once.
            fillGroupReadersSelected()
            fillGroupZonesSelected()
            fillGroupHolidaysSelected()


        Catch ex As Exception
            sErr = ex.Message
            bRet = False
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Sorts dependency records into the reader, zone and holiday lists by their runtime type.
    ''' Records of any other type are ignored here.
    ''' </summary>
    Private Sub FillListsFromDependencies(ByVal lstDependencies As List(Of BaseDataDependency))
        For Each dd In lstDependencies
            Dim thisType = dd.data.GetType

            If thisType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.GroupReaderData) Then
                m_lstGroupReadersSelected.Add(dd.data)
            ElseIf thisType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.GroupZoneData) Then
                m_lstGroupZonesSelected.Add(dd.data)
            ElseIf thisType = BaseData.GetTypeFromApplicationDataType(modXPEModelDataTypes.ApplicationDataTypes.GroupHolidayData) Then
                m_lstGroupHolidaysSelected.Add(dd.data)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds the visible selected-readers list from the loaded assignments. Each entry shows the
    ''' reader's name, and the timezone name in parentheses when one is set and found.
    ''' </summary>
    Public Sub fillGroupReadersSelected()
        If m_lstGroupReadersSelected IsNot Nothing AndAlso m_lstGroupReadersSelected.Count > 0 Then
            Dim sReaderName As String = ""
            For Each bd In m_lstGroupReadersSelected
                Dim groupReader As GroupReaderData = DirectCast(bd, GroupReaderData)
                ' A reader id missing from the cache gives Nothing. That assignment then gets no
                ' list item but is still added to the dependency list below.
                Dim foundReader As ReaderData = m_lstReaders.Find(Function(ByVal reader As BaseData) As Boolean
                                                                      Return reader.id = groupReader.reader_id
                                                                  End Function)
                If foundReader IsNot Nothing Then
                    sReaderName = foundReader.name
                    ' A timezone_id of 0 or less means no timezone, so only the reader name is
                    ' shown.
                    If (groupReader.timezone_id > 0) Then
                        Dim foundTimezone As TimezoneData = m_lstTimezones.Find(Function(ByVal timezone As BaseData) As Boolean
                                                                                    Return timezone.id = groupReader.timezone_id
                                                                                End Function)
                        If foundTimezone IsNot Nothing Then
                            sReaderName = sReaderName & " (" & foundTimezone.name & ")"
                        End If
                    End If
                    ' The list item ID is the assignment's own id, not the reader id. The remove
                    ' handler relies on this to find the assignment again, because the item's data
                    ' is the group record, not the assignment.
                    Me.lstGroupsReadersSelected.Items.Add(New ItemWithIDAndBaseData(sReaderName, groupReader.id, m_groupData))
                End If
            Next

            'Adding the group readers to the dependency list
            m_lstGroupDependencies.AddRange(m_lstGroupReadersSelected)

        End If
    End Sub
    ''' <summary>
    ''' Same display rule as for readers, for zones. In addition, each assigned zone is taken out of
    ''' the not-selected box so it cannot be offered twice.
    ''' </summary>
    Public Sub fillGroupZonesSelected()
        If m_lstGroupZonesSelected IsNot Nothing AndAlso m_lstGroupZonesSelected.Count > 0 Then
            Dim sZoneName As String = ""
            For Each bd In m_lstGroupZonesSelected
                Dim zone As GroupZoneData = DirectCast(bd, GroupZoneData)
                Dim foundZone As ZoneData = m_lstZones.Find(Function(ByVal value As BaseData) As Boolean
                                                                Return value.id = zone.zone_id
                                                            End Function)

                If foundZone IsNot Nothing Then
                    sZoneName = foundZone.name
                    If (zone.timezone_id > 0) Then
                        Dim foundTimezone As TimezoneData = m_lstTimezones.Find(Function(ByVal timezone As BaseData) As Boolean
                                                                                    Return timezone.id = zone.timezone_id
                                                                                End Function)
                        If foundTimezone IsNot Nothing Then
                            sZoneName = sZoneName & " (" & foundTimezone.name & ")"
                        End If
                    End If
                    Me.lstGroupsZonesSelected.Items.Add(New ItemWithIDAndBaseData(sZoneName, zone.id, m_groupData))
                    ' Looks up the not-selected entry by the zone's name and id. Example: an
                    ' assignment with zone_id 4 removes the "Lobby"/4 entry if it is present, and
                    ' a -1 index leaves the box unchanged.
                    Dim index = ListItemWithID.GetListIdIndex(New ListItemWithID(foundZone.name, foundZone.id), lstGroupsZonesNotSelected)

                    If index > -1 Then
                        Me.lstGroupsZonesNotSelected.Items.RemoveAt(index)
                    End If
                End If
            Next

            'Adding the group zones to the dependency list
            m_lstGroupDependencies.AddRange(m_lstGroupZonesSelected)

        End If
    End Sub
    ''' <summary>
    ''' Holiday version of the fill. Holidays are not taken out of the not-selected box, and they
    ''' stay offered after being assigned.
    ''' </summary>
    Public Sub fillGroupHolidaysSelected()
        If m_lstGroupHolidaysSelected IsNot Nothing AndAlso m_lstGroupHolidaysSelected.Count > 0 Then
            Dim sHolidayName As String = ""
            For Each bd In m_lstGroupHolidaysSelected
                ' Resets the text on every pass, because the item below is added even when the
                ' holiday is not found.
                sHolidayName = ""
                Dim holiday As GroupHolidayData = DirectCast(bd, GroupHolidayData)
                Dim foundHoliday As HolidayData = m_lstHolidays.Find(Function(ByVal value As BaseData) As Boolean
                                                                         Return value.id = holiday.holiday_id
                                                                     End Function)
                If foundHoliday IsNot Nothing Then
                    sHolidayName = foundHoliday.name
                    If (holiday.timezone_id > 0) Then
                        Dim foundTimezone As TimezoneData = m_lstTimezones.Find(Function(ByVal timezone As BaseData) As Boolean
                                                                                    Return timezone.id = holiday.timezone_id
                                                                                End Function)
                        If foundTimezone IsNot Nothing Then
                            sHolidayName = sHolidayName & " (" & foundTimezone.name & ")"
                        End If
                    End If

                End If
                ' Added whether or not the holiday was found, so an unmatched holiday_id appears
                ' as an empty entry that can still be selected and removed.
                Me.lstGroupsHolidaysSelected.Items.Add(New ItemWithIDAndBaseData(sHolidayName, holiday.id, m_groupData))

            Next

            'Adding the group holidays to the dependency list
            m_lstGroupDependencies.AddRange(m_lstGroupHolidaysSelected)

        End If
    End Sub

    ''' <summary>
    ''' Copies only the three scalar fields into the record. Assignments travel separately through
    ''' getDependencyList and DependenciesRemoved.
    ''' </summary>
    Public Overrides Function GetData() As BaseData
        m_groupData.name = Me.txtGroupName.Text
        m_groupData.is_default = Me.chkGroupIsDefault.Checked
        m_groupData.allows_reader_login = Me.chkGroupAllowsReaderLogin.Checked

        Return m_groupData
    End Function


    ''' <summary>
    ''' Checks run in order and stop at the first failure, each writing its message to sErr. The
    ''' name must pass the 255-character limit, then the required-field check, then the
    ''' duplicate-name check.
    ''' </summary>
    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        If Not Me.VerifyNameLength("Group", Me.txtGroupName, sErr, 255) Then
            Return False
        Else
            If Not VerifyData(m_lstControlsToValidate, sErr) Then
                Return False
            Else
                ' Compares the typed name against the "name" field of existing groups. m_groupData
                ' is passed along with it.
                If Not VerifyDuplicate(m_groupData, modXPEModelDataTypes.ApplicationDataTypes.GroupData, "name", txtGroupName.Text, sErr) Then
                    Return False
                End If
            End If
        End If

        Return True
    End Function

    Public Overrides Function GetApplicationDataType() As modXPEModelDataTypes.ApplicationDataTypes
        Return modXPEModelDataTypes.ApplicationDataTypes.GroupData
    End Function
    Public Overrides Function GetDataTypeName() As String
        Return "Groups"
    End Function
    ''' <summary>
    ''' Fills the pick lists from the caches. Each entry is a name plus the record id, and a missing
    ''' or empty cache leaves its box empty.
    ''' </summary>
    Public Sub LoadListsNotSelected(ByRef sErr As String)
        'Fill the Reader List

        If m_lstReaders IsNot Nothing AndAlso m_lstReaders.Count > 0 Then
            For Each bd In m_lstReaders
                Dim reader As ReaderData = DirectCast(bd, ReaderData)
                Me.lstGroupsReaders.Items.Add(New ListItemWithID(reader.name, reader.id))
            Next
        End If
        'Fill the Timezone list
        If m_lstTimezones IsNot Nothing AndAlso m_lstTimezones.Count > 0 Then
            ' The same timezone set feeds three separate boxes, so readers, zones and holidays can
            ' each pick a timezone on their own.
            For Each bd In m_lstTimezones
                Dim timezone As TimezoneData = DirectCast(bd, TimezoneData)
                Me.lstGroupsHolidaysTimezones.Items.Add(New ListItemWithID(timezone.name, timezone.id))
                Me.lstGroupsReadersTimezones.Items.Add(New ListItemWithID(timezone.name, timezone.id))
                Me.lstGroupsZonesTimezones.Items.Add(New ListItemWithID(timezone.name, timezone.id))
            Next
        End If

        'Fill the Zones list
        If m_lstZones IsNot Nothing AndAlso m_lstZones.Count > 0 Then
            ' Every zone is listed here. Callers such as LoadRecord remove the ones already
            ' assigned afterwards.
            For Each bd In m_lstZones
                Dim zone As ZoneData = DirectCast(bd, ZoneData)
                Me.lstGroupsZonesNotSelected.Items.Add(New ListItemWithID(zone.name, zone.id))

            Next
        End If

        'Fill the Holidays list
        If m_lstHolidays IsNot Nothing AndAlso m_lstHolidays.Count > 0 Then
            For Each bd In m_lstHolidays
                Dim holiday As HolidayData = DirectCast(bd, HolidayData)
                Me.lstGroupsHolidaysNotSelected.Items.Add(New ListItemWithID(holiday.name, holiday.id))

            Next

        End If


    End Sub

    ''' <summary>
    ''' Hooks the change handlers for the controls in TableLayoutPanel3 once the form loads, so
    ''' edits there mark the record dirty.
    ''' </summary>
    Private Sub frmGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddSetRecordDirtyHandlers(TableLayoutPanel3)
    End Sub
    ''' <summary>
    ''' Creates one reader assignment for each selected reader, using the single selected timezone
    ''' if there is one. Readers stay in the left box, so one reader can be assigned again with
    ''' another timezone.
    ''' </summary>
    Private Sub btnGroupsReadersAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGroupsReadersAdd.Click
        Try

            If Me.lstGroupsReaders.SelectedIndex > -1 Then
                For Each tmpReader As ListItemWithID In Me.lstGroupsReaders.SelectedItems

                    Dim tmpScheduleSelected As ListItemWithID = Nothing
                    ' One timezone choice applies to every reader selected in this click.
                    If Me.lstGroupsReadersTimezones.SelectedIndex > -1 Then
                        tmpScheduleSelected = DirectCast(Me.lstGroupsReadersTimezones.SelectedItem, ListItemWithID)
                    End If

                    ' With a timezone chosen, a duplicate is the same reader with the same
                    ' timezone. Without one, any existing assignment for the reader counts.
                    ' Example: reader 7 with timezone 3 already assigned; adding 7 with timezone 5
                    ' creates a second entry, while adding 7 with no timezone is skipped.
                    Dim groupReader As GroupReaderData = m_lstGroupReadersSelected.Find(Function(ByVal gReader As BaseData) As Boolean
                                                                                            If tmpScheduleSelected IsNot Nothing AndAlso tmpScheduleSelected.ID > -1 Then
                                                                                                Return TryCast(gReader, GroupReaderData).reader_id = tmpReader.ID AndAlso TryCast(gReader, GroupReaderData).timezone_id = tmpScheduleSelected.ID
                                                                                            Else
                                                                                                Return TryCast(gReader, GroupReaderData).reader_id = tmpReader.ID
                                                                                            End If
                                                                                        End Function)

                    ' New assignments get the ID -1 on their list item and carry the assignment
                    ' itself as data. This is how the remove handler tells them apart from loaded
                    ' ones.
                    If groupReader Is Nothing Then
                        groupReader = New GroupReaderData
                        ' Is -1 for an unsaved group; getDependencyList replaces it with the real
                        ' id before saving.
                        groupReader.group_id = m_ID

                        Dim sListText As String = tmpReader.Value
                        groupReader.reader_id = tmpReader.ID
                        If tmpScheduleSelected IsNot Nothing AndAlso tmpScheduleSelected.ID > -1 Then
                            groupReader.timezone_id = tmpScheduleSelected.ID
                            sListText = sListText & " (" & tmpScheduleSelected.Value & ")"
                        End If
                        ' The new assignment goes into the list box, the typed list and the
                        ' dependency list together, so all three stay consistent.
                        Me.lstGroupsReadersSelected.Items.Add(New ItemWithIDAndBaseData(sListText, -1, groupReader))
                        m_lstGroupReadersSelected.Add(groupReader)
                        m_lstGroupDependencies.Add(groupReader)
                    End If
                Next

                ' Runs even when every selected reader was a duplicate and nothing was added.
                RecordIsDirtySub()
            End If

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in adding readers : " & ex.Message, LOG_TYPE.LOG_ERR, LOG_SOURCE.GUI)
        End Try

    End Sub
    ''' <summary>
    ''' Assigns the selected zones with the optional timezone, then moves them out of the
    ''' not-selected box. Duplicate rules match the reader handler.
    ''' </summary>
    Private Sub btnGroupsZonesSelectOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGroupsZonesSelectOne.Click

        Try

            If Me.lstGroupsZonesNotSelected.SelectedIndex > -1 Then
                For Each tmpZone As ListItemWithID In Me.lstGroupsZonesNotSelected.SelectedItems

                    Dim tmpScheduleSelected As ListItemWithID = Nothing
                    If Me.lstGroupsZonesTimezones.SelectedIndex > -1 Then
                        tmpScheduleSelected = DirectCast(Me.lstGroupsZonesTimezones.SelectedItem, ListItemWithID)
                    End If

                    ' Matches by zone, and also by timezone when one is selected. A match means
                    ' this zone is not added again.
                    Dim groupZone As GroupZoneData = m_lstGroupZonesSelected.Find(Function(ByVal gZone As BaseData) As Boolean
                                                                                      If tmpScheduleSelected IsNot Nothing AndAlso tmpScheduleSelected.ID > -1 Then
                                                                                          Return TryCast(gZone, GroupZoneData).zone_id = tmpZone.ID AndAlso TryCast(gZone, GroupZoneData).timezone_id = tmpScheduleSelected.ID
                                                                                      Else
                                                                                          Return TryCast(gZone, GroupZoneData).zone_id = tmpZone.ID
                                                                                      End If
                                                                                  End Function)

                    If groupZone Is Nothing Then
                        groupZone = New GroupZoneData
                        groupZone.group_id = m_ID

                        Dim sListText As String = tmpZone.Value
                        groupZone.zone_id = tmpZone.ID
                        If tmpScheduleSelected IsNot Nothing AndAlso tmpScheduleSelected.ID > -1 Then
                            groupZone.timezone_id = tmpScheduleSelected.ID
                            sListText = sListText & " (" & tmpScheduleSelected.Value & ")"
                        End If

                        groupZone.group_id = m_ID
                        Me.lstGroupsZonesSelected.Items.Add(New ItemWithIDAndBaseData(sListText, -1, groupZone))
                        m_lstGroupZonesSelected.Add(groupZone)
                        m_lstGroupDependencies.Add(groupZone)

                    End If
                Next
            End If

            ' Removes every selected zone from the not-selected box, including any skipped as
            ' duplicates. Removing the current SelectedItem one at a time empties the selection.
            While Not lstGroupsZonesNotSelected.SelectedItems.Count = 0
                lstGroupsZonesNotSelected.Items.Remove(lstGroupsZonesNotSelected.SelectedItem)
            End While

            lstGroupsZonesNotSelected.SelectedItems.Clear()

            RecordIsDirtySub()

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.LOG_ERR, LOG_SOURCE.GUI)
        End Try

    End Sub
    ''' <summary>
    ''' Assigns the selected holidays with the timezone chosen in the holiday timezone box. Holidays
    ''' stay in the not-selected box after being assigned.
    ''' </summary>
    Private Sub btnGroupsHolidaysSelectOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGroupsHolidaysSelectOne.Click
        Try
            If Me.lstGroupsHolidaysNotSelected.SelectedIndex > -1 Then
                For Each tmpSchedule As ListItemWithID In Me.lstGroupsHolidaysNotSelected.SelectedItems

                    ' Duplicates are detected by holiday_id alone, so a holiday that is already
                    ' assigned is skipped even when a different timezone is selected.
                    Dim groupHoliday As GroupHolidayData = m_lstGroupHolidaysSelected.Find(Function(ByVal gHoliday As BaseData) As Boolean
                                                                                               Return TryCast(gHoliday, GroupHolidayData).holiday_id = tmpSchedule.ID
                                                                                           End Function)

                    If groupHoliday Is Nothing Then
                        groupHoliday = New GroupHolidayData
                        groupHoliday.group_id = m_ID

                        Dim sListText As String = tmpSchedule.Value
                        groupHoliday.holiday_id = tmpSchedule.ID
                        ' Unlike the reader and zone handlers, any selected index is accepted here
                        ' without checking its ID.
                        If Me.lstGroupsHolidaysTimezones.SelectedIndex > -1 Then
                            Dim timezone As ListItemWithID = Me.lstGroupsHolidaysTimezones.SelectedItem
                            groupHoliday.timezone_id = timezone.ID
                            sListText = sListText & " (" & timezone.Value & ")"
                        End If

                        Me.lstGroupsHolidaysSelected.Items.Add(New ItemWithIDAndBaseData(sListText, -1, groupHoliday))
                        m_lstGroupHolidaysSelected.Add(groupHoliday)
                        m_lstGroupDependencies.Add(groupHoliday)

                    End If

                Next

                RecordIsDirtySub()

                ' Clears the selection so the next click does not re-submit the same holidays.
                Me.lstGroupsHolidaysNotSelected.SelectedItems.Clear()

            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.LOG_ERR, LOG_SOURCE.GUI)
        End Try

    End Sub
    ''' <summary>
    ''' Removes the selected reader assignments from all three places and records each one in
    ''' DependenciesRemoved, so it can be deleted when the group is saved.
    ''' </summary>
    Private Sub btngroupsreadersRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btngroupsreadersRemove.Click
        Try
            Dim removeReader As New GroupReaderData

            If Me.lstGroupsReadersSelected.SelectedIndex > -1 Then
                For Each tmpGroupReader As ItemWithIDAndBaseData In Me.lstGroupsReadersSelected.SelectedItems

                    ' Items added in this session (ID -1) carry their unsaved assignment; loaded ones
                    ' match on the assignment id that was stored as the list item ID.
                    If tmpGroupReader.ID = -1 Then
                        removeReader = tmpGroupReader.data
                    Else
                        ' Loaded items carry the group record as their data, so the assignment is
                        ' found by its id, which was stored as the list item ID.
                        removeReader = m_lstGroupReadersSelected.Find(Function(ByVal gReader As BaseData) As Boolean
                                                                          Return gReader.id = tmpGroupReader.ID
                                                                      End Function)
                    End If

                    m_lstGroupReadersSelected.Remove(removeReader)
                    m_lstGroupDependencies.Remove(removeReader)
                    ' New, unsaved assignments are recorded here too, alongside loaded ones.
                    DependenciesRemoved.Add(removeReader)

                Next

                ' The list box items are removed after the loop, because removing them inside For
                ' Each over SelectedItems would change the collection being enumerated.
                While Not lstGroupsReadersSelected.SelectedItems.Count = 0
                    lstGroupsReadersSelected.Items.Remove(lstGroupsReadersSelected.SelectedItem)
                End While

                RecordIsDirtySub()

            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.LOG_ERR, LOG_SOURCE.GUI)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the selected zone assignments the same way as readers, and also puts each zone back
    ''' into the not-selected box so it can be chosen again.
    ''' </summary>
    Private Sub btnGroupsZonesDeselectOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGroupsZonesDeselectOne.Click
        Try
            Dim removeZone As New GroupZoneData

            If Me.lstGroupsZonesSelected.SelectedIndex > -1 Then
                For Each tmpGroupZone As ItemWithIDAndBaseData In Me.lstGroupsZonesSelected.SelectedItems

                    ' An ID of -1 marks an assignment added in this session, whose own object is
                    ' the item's data.
                    If tmpGroupZone.ID = -1 Then
                        removeZone = tmpGroupZone.data
                    Else
                        removeZone = m_lstGroupZonesSelected.Find(Function(ByVal gZone As BaseData) As Boolean
                                                                      Return gZone.id = tmpGroupZone.ID
                                                                  End Function)
                    End If

                    m_lstGroupZonesSelected.Remove(removeZone)
                    m_lstGroupDependencies.Remove(removeZone)
                    DependenciesRemoved.Add(removeZone)

                    ' The zone goes back to the not-selected list under its own name and zone id.
                    lstGroupsZonesNotSelected.Items.Add(ZoneListItem(removeZone))

                Next

                While Not lstGroupsZonesSelected.SelectedItems.Count = 0
                    lstGroupsZonesSelected.Items.Remove(lstGroupsZonesSelected.SelectedItem)
                End While

                RecordIsDirtySub()

            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.LOG_ERR, LOG_SOURCE.GUI)
        End Try
    End Sub
    ''' <summary>
    ''' Removes only the one SelectedItem, even if several holidays are selected, and does not
    ''' return the holiday to the not-selected box.
    ''' </summary>
    Private Sub btnGroupsHolidaysRemoveOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGroupsHolidaysRemoveOne.Click
        Try

            Dim removeHoliday As New GroupHolidayData

            If Me.lstGroupsHolidaysSelected.SelectedIndex > -1 Then
                ' The item is captured before removal. Its ID decides below whether the assignment
                ' is the item's data or must be looked up in the typed list.
                Dim tmpGroupHoliday As ItemWithIDAndBaseData = Me.lstGroupsHolidaysSelected.SelectedItem

                If tmpGroupHoliday.ID = -1 Then
                    removeHoliday = tmpGroupHoliday.data
                Else
                    removeHoliday = m_lstGroupHolidaysSelected.Find(Function(ByVal gHoliday As BaseData) As Boolean
                                                                        Return gHoliday.id = tmpGroupHoliday.ID
                                                                    End Function)
                End If

                ' Removing the item by reference takes it out of the list box directly, without
                ' the selection loop used for readers and zones.
                Me.lstGroupsHolidaysSelected.Items.Remove(tmpGroupHoliday)

                m_lstGroupHolidaysSelected.Remove(removeHoliday)
                m_lstGroupDependencies.Remove(removeHoliday)
                DependenciesRemoved.Add(removeHoliday)

                RecordIsDirtySub()

            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.LOG_ERR, LOG_SOURCE.GUI)
        End Try
    End Sub

    ''' <summary>
    ''' Moves every unassigned zone across as a new assignment with no timezone. No duplicate check
    ''' is made, since every zone in the not-selected box is one the group does not already hold.
    ''' </summary>
    Private Sub btnGroupsZonesSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupsZonesSelectAll.Click
        Try

            ' The loop only reads Items. The Clear after it empties the box in one step, because
            ' removing entries inside For Each would change the collection being enumerated.
            For Each tmpZone As ListItemWithID In Me.lstGroupsZonesNotSelected.Items

                Dim groupZone As GroupZoneData = New GroupZoneData
                groupZone.group_id = m_ID
                groupZone.zone_id = tmpZone.ID
                Me.lstGroupsZonesSelected.Items.Add(New ItemWithIDAndBaseData(tmpZone.Value, -1, groupZone))
                Me.m_lstGroupZonesSelected.Add(groupZone)
                Me.m_lstGroupDependencies.Add(groupZone)
            Next
            Me.lstGroupsZonesNotSelected.Items.Clear()

            RecordIsDirtySub()

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.LOG_ERR, LOG_SOURCE.GUI)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every assigned zone to the not-selected box and records each assignment in
    ''' DependenciesRemoved.
    ''' </summary>
    Private Sub btnGroupsZonesDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupsZonesDeselectAll.Click
        Try

            ' The loop reads the selected box without changing it. The box is cleared in one step
            ' after the loop.
            For Each tmpZone As ItemWithIDAndBaseData In Me.lstGroupsZonesSelected.Items

                Dim removeZone As GroupZoneData
                If tmpZone.ID = -1 Then
                    removeZone = tmpZone.data
                Else
                    removeZone = m_lstGroupZonesSelected.Find(Function(ByVal gZone As BaseData) As Boolean
                                                                  Return gZone.id = tmpZone.ID
                                                              End Function)
                End If

                ' Builds the returned entry from the zone cache. A zone_id missing from the cache
                ' makes ZoneListItem throw, and the Catch below logs it, leaving the remaining
                ' zones unprocessed.
                Me.lstGroupsZonesNotSelected.Items.Add(ZoneListItem(removeZone))

                m_lstGroupZonesSelected.Remove(removeZone)
                m_lstGroupDependencies.Remove(removeZone)
                DependenciesRemoved.Add(removeZone)


            Next

            ' Cleared only after the loop has finished reading every item.
            Me.lstGroupsZonesSelected.Items.Clear()

            RecordIsDirtySub()

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.LOG_ERR, LOG_SOURCE.GUI)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking empty space below the items clears the reader timezone choice, so the next add
    ''' creates an assignment without a timezone.
    ''' </summary>
    Private Sub lstGroupsReadersTimezones_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstGroupsReadersTimezones.MouseUp
        ' IndexFromPoint returns a negative value when the click is not on an item.
        If lstGroupsReadersTimezones.IndexFromPoint(e.Location) < 0 Then
            lstGroupsReadersTimezones.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Builds a not-selected entry for a zone assignment from the zone's cached name and id,
    ''' matching the entries made by LoadListsNotSelected.
    ''' </summary>
    Private Function ZoneListItem(ByVal groupZone As GroupZoneData) As ListItemWithID
        Dim foundZone As ZoneData = m_lstZones.Find(Function(ByVal value As BaseData) As Boolean
                                                        Return value.id = groupZone.zone_id
                                                    End Function)
        ' foundZone is Nothing when zone_id is not in m_lstZones. Reading its name then throws a
        ' NullReferenceException, which reaches the caller's Catch.
        Return New ListItemWithID(foundZone.name, foundZone.id)
    End Function
End Class
