' Provides the add/edit form for a timezone record: its name, description, warning settings and
' two child lists, time-of-day intervals with weekday flags and date ranges. LoadRecord splits the
' record's dependencies into the interval and date lists and renders them into two grids. While a
' grid row is selected, edits in the pickers and the day check list are written straight into that
' row. VerifyGoodData copies every grid row back into the lists, and getDependencyList then stamps
' the parent id on each child and returns them together. Deleting a saved child moves it into
' DependenciesRemoved, and m_bRecordLoading stops the change handlers from writing back while the
' form itself is filling controls.
Imports System.Configuration
Imports Ralvaria.Models
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Utilities
Imports XPressEntry

Public Class frmTimezones
    Inherits frmBase

    ' Holds a list of all dependency records
    Private m_lstTimezoneDependencies As New List(Of BaseData)

    ' Holds a list of all TZ interval dependencies
    Private m_lstTimeZoneIntervals As New List(Of BaseData)

    ' Holds a list of all TZ date dependencies
    Private m_lstTimeZoneDates As New List(Of BaseData)

    ' Holds instance of record data
    Private m_timezoneData As TimezoneData = Nothing

    Public Sub New(ByVal api As IXPressEntryAPI, thisParentForm As frmAddEditInfo, ByVal settings As ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Each child gets parentId as its timezone_id, so a record that is new when loaded can be
    ''' linked to the id it receives on save. Intervals are appended before dates.
    ''' </summary>
    Public Overrides Function getDependencyList(ByVal parentId As Integer) As List(Of BaseData)

        'Get Related Interval information
        If m_lstTimeZoneIntervals IsNot Nothing Then
            For Each interval As TimezoneIntervalData In m_lstTimeZoneIntervals
                interval.timezone_id = parentId
            Next
            m_lstTimezoneDependencies.AddRange(m_lstTimeZoneIntervals)
        End If

        'Get Related Dates 
        If m_lstTimeZoneDates IsNot Nothing Then
            For Each dateData As TimezoneDateData In m_lstTimeZoneDates
                dateData.timezone_id = parentId
            Next
            m_lstTimezoneDependencies.AddRange(m_lstTimeZoneDates)
        End If

        Return m_lstTimezoneDependencies
    End Function

    ''' <summary>
    ''' A new list is built on every call, so a caller may change it without affecting later calls.
    ''' </summary>
    Public Overrides Function getFilterFields() As List(Of String)

        Return New List(Of String) From {"name", "description"}
    End Function

    Public Overrides Sub ClearFields()
        'Ensure object is fully reset
        m_ID = -1
        m_timezoneData = New TimezoneData
        txtTZName.Text = ""
        txtTZDescription.Text = ""
        txtTZWarningMessage.Text = ""
        chkTzEnableDates.Checked = False
        chkTZIssuesWarning.Checked = False
        dgvTZInfo.Rows.Clear()
        dgvTzDateList.Rows.Clear()
        ' A time-only string parses to midnight of the current day, so both interval pickers show
        ' 00:00:00.
        dtpIntervalStart.Value = DateTime.Parse("00:00:00")
        dtpIntervalEnd.Value = DateTime.Parse("00:00:00")
        dtpTzStartDate.Value = DateTime.Now
        dtpTzEndDate.Value = DateTime.Now

        ' Clear any previous dependencies
        ClearDependencies()

        'Default Them All To True
        For i As Integer = 0 To chklbIntervalDay.Items.Count - 1
            chklbIntervalDay.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub

    Public Overrides Sub SetFocus()
        txtTZName.Focus()
    End Sub

    ' Clear Dependencies
    Public Sub ClearDependencies()
        ' DependenciesRemoved belongs to the base form. Clearing it keeps deletions made on a
        ' previous record from being carried into this one.
        If DependenciesRemoved IsNot Nothing Then
            DependenciesRemoved.Clear()
        End If
        If m_lstTimeZoneDates IsNot Nothing Then
            m_lstTimeZoneDates.Clear()
        End If
        If m_lstTimeZoneIntervals IsNot Nothing Then
            m_lstTimeZoneIntervals.Clear()
        End If
        If m_lstTimezoneDependencies IsNot Nothing Then
            m_lstTimezoneDependencies.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Registers the name box with its label for the VerifyData call in VerifyGoodData.
    ''' </summary>
    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean

        'Add Control To Validate
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtTZName, lblTimezoneName))

        Return True
    End Function

    ''' <summary>
    ''' A record that is not TimezoneData makes DirectCast throw. That error and any other are
    ''' caught, so the method returns False with the message in sErr.
    ''' </summary>
    Public Overrides Function LoadRecord(ByVal bd As BaseData, ByRef sErr As String) As Boolean
        Dim bReturn As Boolean = True

        Try
            ' The child lists are emptied first because FillListsFromDependencies only appends to
            ' them.
            ClearDependencies()

            m_timezoneData = DirectCast(bd, TimezoneData)
            m_ID = bd.id
            txtTZName.Text = m_timezoneData.name
            txtTZDescription.Text = m_timezoneData.description
            txtTZWarningMessage.Text = m_timezoneData.warning_message
            chkTZIssuesWarning.Checked = m_timezoneData.issues_warning
            chkTzEnableDates.Checked = m_timezoneData.enable_date_ranges
            'Default Them All To False
            For i As Integer = 0 To chklbIntervalDay.Items.Count - 1
                chklbIntervalDay.SetItemCheckState(i, CheckState.Unchecked)
            Next
            'Check Dependencies
            If m_timezoneData.lstDependencies IsNot Nothing AndAlso m_timezoneData.lstDependencies.Count > 0 Then
                'Fill Timezones and Dates
                FillListsFromDependencies(m_timezoneData.lstDependencies)

            End If
            'Add Dependencies Interval and Dates
            fillTimezoneIntervals()
            fillTimezoneDates()

            ' Both grids had their selection cleared while being filled. These resets to all days
            ' checked and midnight of today therefore find no selected row, and their handlers
            ' write nothing into the grid.
            For i As Integer = 0 To chklbIntervalDay.Items.Count - 1
                chklbIntervalDay.SetItemChecked(i, True)
            Next
            dtpIntervalStart.Value = Now.Date
            dtpIntervalEnd.Value = Now.Date

        Catch ex As Exception
            bReturn = False
            sErr = "Error in loading Timezone data : " & ex.Message
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' The SelectionChanged handler is detached while rows are cleared and added, so
    ''' LoadTZIntervalDetails does not run on half-built rows. It is attached again after the
    ''' selection is cleared.
    ''' </summary>
    Public Sub fillTimezoneIntervals()
        RemoveHandler dgvTZInfo.SelectionChanged, AddressOf dgvTZInfo_SelectionChanged
        dgvTZInfo.SuspendLayout()
        dgvTZInfo.Rows.Clear()
        If m_lstTimeZoneIntervals IsNot Nothing AndAlso m_lstTimeZoneIntervals.Count > 0 Then

            Dim strStart As String
            Dim strEnd As String
            For Each tzi As TimezoneIntervalData In m_lstTimeZoneIntervals
                ' Times go in as text, e.g. a start_time of 8:30 AM becomes "08:30:00".
                ' LoadTZIntervalDetails and ProcessTZIntervalsFromDgv parse the text back.
                strStart = tzi.start_time.ToString("HH:mm:ss")
                strEnd = tzi.end_time.ToString("HH:mm:ss")

                ' The day flags stay Boolean, so the check box cells show them (Mono draws the
                ' text "True" as unchecked).
                Dim row As Object() = New Object() {tzi.id, strStart, strEnd,
                                                tzi.monday, tzi.tuesday, tzi.wednesday, tzi.thursday, tzi.friday, tzi.saturday, tzi.sunday}

                dgvTZInfo.Rows.Add(row)
            Next
            ' The column indexes follow the row array order (id, start, end, Monday to Sunday).
            ' Headers are set only when at least one row was added.
            dgvTZInfo.Columns(0).Visible = False
            dgvTZInfo.Columns(1).HeaderText = GetLocalizedResource("frmMain_7076_Start")
            dgvTZInfo.Columns(2).HeaderText = GetLocalizedResource("frmMain_11830_1_End")
            dgvTZInfo.Columns(3).HeaderText = GetLocalizedResource("frmMain_7074_Mon")
            dgvTZInfo.Columns(4).HeaderText = GetLocalizedResource("frmMain_7074_1_Tue")
            dgvTZInfo.Columns(5).HeaderText = GetLocalizedResource("frmMain_7074_2_Wed")
            dgvTZInfo.Columns(6).HeaderText = GetLocalizedResource("frmMain_7074_3_Th")
            dgvTZInfo.Columns(7).HeaderText = GetLocalizedResource("frmMain_7074_4_Fri")
            dgvTZInfo.Columns(8).HeaderText = GetLocalizedResource("frmMain_16025_Sat")
            dgvTZInfo.Columns(9).HeaderText = GetLocalizedResource("frmMain_7074_6_Sun")
        End If
        dgvTZInfo.ResumeLayout()
        dgvTZInfo.ClearSelection()
        AddHandler dgvTZInfo.SelectionChanged, AddressOf dgvTZInfo_SelectionChanged
    End Sub

    ''' <summary>
    ''' Each dependency is sorted by comparing its runtime type with the type mapped to each
    ''' data-type code. Data of any other type is left out of both lists.
    ''' </summary>
    Private Sub FillListsFromDependencies(ByVal lstDependencies As List(Of BaseDataDependency))

        For Each d As BaseDataDependency In lstDependencies
            Dim tvType As Type = d.data.GetType
            If tvType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.TimezoneIntervalData) Then
                'Timezone Interval
                m_lstTimeZoneIntervals.Add(d.data)
            ElseIf tvType = BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.TimezoneDateData) Then
                'Timezone Date
                m_lstTimeZoneDates.Add(d.data)
            End If
        Next
    End Sub

    Public Sub fillTimezoneDates()
        RemoveHandler dgvTzDateList.SelectionChanged, AddressOf dgvTzDateList_SelectionChanged
        dgvTzDateList.SuspendLayout()
        dgvTzDateList.Rows.Clear()
        If m_lstTimeZoneDates IsNot Nothing AndAlso m_lstTimeZoneDates.Count > 0 Then

            For Each tzd As TimezoneDateData In m_lstTimeZoneDates
                ' Every value, the id included, is stored as text. Column order is id, start date,
                ' end date.
                Dim row As String() = New String() {tzd.id, tzd.start_date.ToString("yyyy-MM-dd"), tzd.end_date.ToString("yyyy-MM-dd")}
                dgvTzDateList.Rows.Add(row)
            Next
            dgvTzDateList.Columns(0).Visible = False
            dgvTzDateList.Columns(1).HeaderText = GetLocalizedResource("frmMain_7076_Start")
            dgvTzDateList.Columns(2).HeaderText = GetLocalizedResource("frmMain_11830_1_End")
        End If
        dgvTzDateList.ResumeLayout()
        dgvTzDateList.ClearSelection()
        AddHandler dgvTzDateList.SelectionChanged, AddressOf dgvTzDateList_SelectionChanged
    End Sub

    ''' <summary>
    ''' Only the header fields are copied here. The child records travel separately through
    ''' getDependencyList.
    ''' </summary>
    Public Overrides Function GetData() As BaseData

        'Set Configured Settings
        m_timezoneData.name = txtTZName.Text
        m_timezoneData.description = txtTZDescription.Text
        m_timezoneData.enable_date_ranges = chkTzEnableDates.Checked
        m_timezoneData.issues_warning = chkTZIssuesWarning.Checked
        m_timezoneData.warning_message = txtTZWarningMessage.Text

        Return m_timezoneData
    End Function

    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        Dim bGood As Boolean = True

        ' Fails early on the name length check, before the grids are read back.
        If Not VerifyNameLength("Timezone", txtTZName, sErr, 255) Then
            Return False
        End If

        'Process Dependencies Intervals and Dates
        ProcessTZIntervalsFromDgv()
        ProcessTZDatesFromDgv()

        bGood = VerifyData(m_lstControlsToValidate, sErr)
        If Not bGood Then
            Return bGood
        End If

        'Check Dependencies 
        If m_lstTimeZoneIntervals.Count < 1 Then
            sErr = GetLocalizedResource("timezone_cannot_be_saved_without_interval")
            bGood = False
            Return bGood
        End If

        'Check if new start date is greater than new end date
        If lblTzDateWarning.Visible Then
            sErr = lblTzDateWarning.Text
            bGood = False
            Return bGood
        End If

        ' Ticking date ranges requires at least one row in the date grid.
        If dgvTzDateList.Rows.Count = 0 AndAlso chkTzEnableDates.Checked Then
            sErr = "Date List Cannot Be Empty To Enable Date Ranges."
            bGood = False
            Return bGood
        End If

        Return bGood
    End Function

    Public Overrides Function GetApplicationDataType() As ApplicationDataTypes
        Return ApplicationDataTypes.TimezoneData
    End Function

    Public Overrides Function GetDataTypeName() As String
        Return "Timezones"
    End Function

    ''' <summary>
    ''' Copies the current interval row into the day check list, the time pickers and the id box.
    ''' m_bRecordLoading stays True until the Finally block, so the picker handlers do not write
    ''' these values back into the row.
    ''' </summary>
    Private Sub LoadTZIntervalDetails()
        Try
            'Prevent Auto Data Processing
            m_bRecordLoading = True

            If dgvTZInfo.Rows.Count > 0 Then

                ' The ItemCheck handler is detached so that setting the checks does not write into
                ' the row or mark the record dirty. Item indexes 0 to 6 map to Monday through
                ' Sunday.
                RemoveHandler chklbIntervalDay.ItemCheck, AddressOf chklbIntervalDay_ItemCheck

                chklbIntervalDay.SetItemChecked(0, NullToBool(dgvTZInfo.CurrentRow.Cells("colMon").Value, False))
                chklbIntervalDay.SetItemChecked(1, NullToBool(dgvTZInfo.CurrentRow.Cells("colTue").Value, False))
                chklbIntervalDay.SetItemChecked(2, NullToBool(dgvTZInfo.CurrentRow.Cells("colWed").Value, False))
                chklbIntervalDay.SetItemChecked(3, NullToBool(dgvTZInfo.CurrentRow.Cells("colTh").Value, False))
                chklbIntervalDay.SetItemChecked(4, NullToBool(dgvTZInfo.CurrentRow.Cells("colFri").Value, False))
                chklbIntervalDay.SetItemChecked(5, NullToBool(dgvTZInfo.CurrentRow.Cells("colSat").Value, False))
                chklbIntervalDay.SetItemChecked(6, NullToBool(dgvTZInfo.CurrentRow.Cells("colSun").Value, False))

                'Add CheckList Event Handlers
                AddHandler chklbIntervalDay.ItemCheck, AddressOf chklbIntervalDay_ItemCheck

                Dim dtDateValue As Date
                ' A cell that does not parse leaves its picker unchanged.
                If DateTime.TryParse(dgvTZInfo.CurrentRow.Cells("colStart").Value, dtDateValue) Then
                    dtpIntervalStart.Value = dtDateValue
                End If
                If DateTime.TryParse(dgvTZInfo.CurrentRow.Cells("colEnd").Value, dtDateValue) Then
                    dtpIntervalEnd.Value = dtDateValue
                End If
                ' -1 is passed as the fallback for an empty id cell, the same value new rows
                ' carry.
                txtTZIntervalID.Text = NullToInteger(dgvTZInfo.CurrentRow.Cells("colTzID").Value, -1)
            End If
        Catch ex As Exception
            Logging.DatabaseLogger.AddToDatabaseLog("Error Loading Timezone Intervals : " & ex.Message, Logging.LOG_TYPE.LT_ERROR, Logging.LOG_SOURCE.LS_NONE)
        Finally
            m_bRecordLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Process Tz Intervals From Data Grid
    ''' </summary>
    Private Sub ProcessTZIntervalsFromDgv()

        ' Add those records which are NOT in the dependency list
        For Each row As DataGridViewRow In dgvTZInfo.Rows
            ' Saved rows hold their record id; rows added through btnAddInterval hold -1.
            Dim intervalId As Integer = NullToInteger(row.Cells("colTzID").Value, -1)

            ' A row whose id matches an item in the list updates that item in place. A new row (id
            ' -1) updates the item an earlier sync made for it, kept in its Tag; otherwise a new
            ' item with id -1 is appended.
            Dim tzInterval As TimezoneIntervalData = If(intervalId = -1, row.Tag, m_lstTimeZoneIntervals.Find(Function(t) CType(t, TimezoneIntervalData).id = intervalId))
            If tzInterval Is Nothing Then
                tzInterval = New TimezoneIntervalData
                tzInterval.id = -1 'New TimezoneIntervalData Should Add
                m_lstTimeZoneIntervals.Add(tzInterval)
                row.Tag = tzInterval
            End If
            Dim dtValue As DateTime
            ' When a cell does not parse, TryParse sets dtValue to DateTime.MinValue, and that
            ' value is stored.
            DateTime.TryParse(row.Cells("colStart").Value, dtValue)
            tzInterval.start_time = dtValue
            DateTime.TryParse(row.Cells("colEnd").Value, dtValue)
            tzInterval.end_time = dtValue
            ' Cells hold either a Boolean or a CheckState written by
            ' chklbIntervalDay_ItemCheck.
            tzInterval.monday = row.Cells("colMon").Value
            tzInterval.tuesday = row.Cells("colTue").Value
            tzInterval.wednesday = row.Cells("colWed").Value
            tzInterval.thursday = row.Cells("colTh").Value
            tzInterval.friday = row.Cells("colFri").Value
            tzInterval.saturday = row.Cells("colSat").Value
            tzInterval.sunday = row.Cells("colSun").Value
        Next
    End Sub

    ''' <summary>
    ''' Process Tz Dates Changes 
    ''' </summary>
    Private Sub ProcessTZDatesFromDgv()

        ' Add those records which are NOT in the dependency list
        For Each row As DataGridViewRow In dgvTzDateList.Rows
            ' Rows rebuilt by fillTimezoneDates hold the id as text, and rows from btnTzAddDate
            ' hold "-1". Both convert to Integer here.
            Dim dateId As Integer = NullToInteger(row.Cells("colTzDateID").Value, -1)

            ' As with intervals, a new row keeps its item in its Tag.
            Dim tzDate As TimezoneDateData = If(dateId = -1, row.Tag, m_lstTimeZoneDates.Find(Function(tzd) CType(tzd, TimezoneDateData).id = dateId))
            If tzDate Is Nothing Then
                tzDate = New TimezoneDateData
                tzDate.id = -1  'New Timezone Date Should Add
                m_lstTimeZoneDates.Add(tzDate)
                row.Tag = tzDate
            End If

            Dim dtValue As DateTime
            DateTime.TryParse(row.Cells("colStartDate").Value, dtValue)
            tzDate.start_date = dtValue
            DateTime.TryParse(row.Cells("colEndDate").Value, dtValue)
            tzDate.end_date = dtValue

        Next
    End Sub

    ''' <summary>
    ''' m_bRecordLoading is raised around the picker updates so that dtTzEndDate_ValueChanged
    ''' neither writes the values back into the row nor marks the record dirty.
    ''' </summary>
    Private Sub LoadTZDateDetails()
        Dim dtDateValue As Date
        'Prevent Auto Data Processing
        m_bRecordLoading = True

        ' With no row left (the last one deleted) the pickers keep their values.
        If dgvTzDateList.CurrentRow IsNot Nothing AndAlso DateTime.TryParse(dgvTzDateList.CurrentRow.Cells("colStartDate").Value, dtDateValue) Then
            dtpTzStartDate.Value = dtDateValue
        End If
        If dgvTzDateList.CurrentRow IsNot Nothing AndAlso DateTime.TryParse(dgvTzDateList.CurrentRow.Cells("colEndDate").Value, dtDateValue) Then
            dtpTzEndDate.Value = dtDateValue
        End If

        m_bRecordLoading = False
    End Sub

    Private Sub btnAddInterval_Click(sender As Object, e As EventArgs) Handles btnAddInterval.Click

        ' The new row gets id -1 so that ProcessTZIntervalsFromDgv treats it as unsaved and
        ' creates a list item for it. The day flags are stored as Booleans, in the same order as
        ' in fillTimezoneIntervals.
        Dim row As Object() = New Object() {-1, dtpIntervalStart.Value.ToString("HH:mm:ss"), dtpIntervalEnd.Value.ToString("HH:mm:ss"),
                                                chklbIntervalDay.GetItemChecked(0), chklbIntervalDay.GetItemChecked(1), chklbIntervalDay.GetItemChecked(2), chklbIntervalDay.GetItemChecked(3), chklbIntervalDay.GetItemChecked(4), chklbIntervalDay.GetItemChecked(5), chklbIntervalDay.GetItemChecked(6)}

        dgvTZInfo.Rows.Add(row)
        If dgvTZInfo.Rows.Count = 1 Then LoadTZIntervalDetails() ' Mono selects a first row before it holds its values
    End Sub

    Private Sub btnDeleteInterval_Click(sender As Object, e As EventArgs) Handles btnDeleteInterval.Click
        Try
            If dgvTZInfo.SelectedRows.Count > 0 Then

                ' Only rows with a positive id stand for saved intervals. Those are moved from the
                ' list into DependenciesRemoved; any other row is only removed from the grid.
                Dim intervalId As Integer = CInt(dgvTZInfo.SelectedRows(0).Cells("colTzID").Value)
                If intervalId > 0 Then
                    Dim tzInterval As TimezoneIntervalData = m_lstTimeZoneIntervals.Find(Function(t) CType(t, TimezoneIntervalData).id = intervalId)
                    If tzInterval IsNot Nothing Then
                        m_lstTimeZoneIntervals.Remove(tzInterval)
                        DependenciesRemoved.Add(tzInterval)
                    End If
                End If
                dgvTZInfo.Rows.Remove(dgvTZInfo.SelectedRows(0))
                RecordIsDirtySub()
            End If
        Catch ex As Exception
            Logging.DatabaseLogger.AddToDatabaseLog("Error Removing Timezone Intervals : " & ex.Message, Logging.LOG_TYPE.LT_ERROR, Logging.LOG_SOURCE.LS_NONE)
        End Try

    End Sub

    Private Sub dgvTZInfo_SelectionChanged(sender As Object, e As EventArgs) Handles dgvTZInfo.SelectionChanged
        ' Ignored while the form fills controls itself.
        If Not (m_bRecordLoading) Then
            LoadTZIntervalDetails()
        End If
    End Sub

    Private Sub btnTzAddDate_Click(sender As Object, e As EventArgs) Handles btnTzAddDate.Click
        ' The id -1 is stored as the text "-1", the same form the other cells use.
        Dim row As String() = New String() {-1, dtpTzStartDate.Value.ToString("yyyy-MM-dd"), dtpTzEndDate.Value.ToString("yyyy-MM-dd")}

        dgvTzDateList.Rows.Add(row)
        RecordIsDirtySub()
    End Sub

    Private Sub btnTzDeleteDate_Click(sender As Object, e As EventArgs) Handles btnTzDeleteDate.Click
        Try
            If dgvTzDateList.SelectedRows.Count > 0 Then
                ' Follows the interval rule: only a positive id moves a date into
                ' DependenciesRemoved.
                Dim dateID As Integer = CInt(dgvTzDateList.SelectedRows(0).Cells("colTzDateID").Value)
                If dateID > 0 Then
                    Dim tzDate As TimezoneDateData = m_lstTimeZoneDates.Find(Function(tzd) CType(tzd, TimezoneDateData).id = dateID)
                    If tzDate IsNot Nothing Then
                        m_lstTimeZoneDates.Remove(tzDate)
                        DependenciesRemoved.Add(tzDate)
                    End If
                End If

                dgvTzDateList.Rows.Remove(dgvTzDateList.SelectedRows(0))
                RecordIsDirtySub()
            End If
        Catch ex As Exception
            Logging.DatabaseLogger.AddToDatabaseLog("Error Removing Dates : " & ex.Message, Logging.LOG_TYPE.LT_ERROR, Logging.LOG_SOURCE.LS_NONE)
        End Try

    End Sub

    Private Sub dgvTzDateList_SelectionChanged(sender As Object, e As EventArgs) Handles dgvTzDateList.SelectionChanged
        If Not (m_bRecordLoading) Then
            LoadTZDateDetails()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both date pickers. If the start goes past the end, the end picker is set
    ''' to the start while this handler is detached, which avoids a second pass, and the warning
    ''' stays shown. Otherwise the changed picker, chosen by sender, updates its column in the
    ''' current row.
    ''' </summary>
    Private Sub dtTzEndDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpTzEndDate.ValueChanged, dtpTzStartDate.ValueChanged
        If Not (m_bRecordLoading) Then
            If dtpTzStartDate.Value > dtpTzEndDate.Value Then
                lblTzDateWarning.Visible = True
                RemoveHandler dtpTzEndDate.ValueChanged, AddressOf dtTzEndDate_ValueChanged
                dtpTzEndDate.Value = dtpTzStartDate.Value
                AddHandler dtpTzEndDate.ValueChanged, AddressOf dtTzEndDate_ValueChanged
            Else
                lblTzDateWarning.Visible = False
                If dgvTzDateList.SelectedRows.Count > 0 Then
                    ' The row is written only if one is selected, so changing a picker with no
                    ' selection just records the value for btnTzAddDate.
                    If sender.Equals(dtpTzStartDate) Then
                        dgvTzDateList.CurrentRow.Cells("colStartDate").Value = dtpTzStartDate.Value.ToString("yyyy-MM-dd")

                    Else
                        dgvTzDateList.CurrentRow.Cells("colEndDate").Value = dtpTzEndDate.Value.ToString("yyyy-MM-dd")
                    End If
                End If
            End If
            RecordIsDirtySub()
        End If
    End Sub

    ''' <summary>
    ''' Item index maps to the day column as in LoadTZIntervalDetails: 0 is Monday and 6 is Sunday.
    ''' </summary>
    Private Sub chklbIntervalDay_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chklbIntervalDay.ItemCheck
        ' ItemCheck fires before the item's state changes, so e.NewValue is the state to store;
        ' GetItemChecked would still return the old one. The cell then holds a CheckState, not the
        ' Boolean that row building writes.
        If Not m_bRecordLoading AndAlso dgvTZInfo.SelectedRows.Count > 0 Then
            Select Case e.Index
                Case 0
                    dgvTZInfo.CurrentRow.Cells("colMon").Value = e.NewValue
                Case 1
                    dgvTZInfo.CurrentRow.Cells("colTue").Value = e.NewValue
                Case 2
                    dgvTZInfo.CurrentRow.Cells("colWed").Value = e.NewValue
                Case 3
                    dgvTZInfo.CurrentRow.Cells("colTh").Value = e.NewValue
                Case 4
                    dgvTZInfo.CurrentRow.Cells("colFri").Value = e.NewValue
                Case 5
                    dgvTZInfo.CurrentRow.Cells("colSat").Value = e.NewValue
                Case 6
                    dgvTZInfo.CurrentRow.Cells("colSun").Value = e.NewValue
            End Select
            RecordIsDirtySub()
        End If
    End Sub

    Private Sub frmTimezones_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' With no row selected after the form opens, edits to the pickers and the day list are not
        ' written into any row until the user selects one.
        dgvTZInfo.ClearSelection()
        dgvTzDateList.ClearSelection()
    End Sub

    Private Sub dtpIntervalStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpIntervalStart.ValueChanged
        If Not m_bRecordLoading AndAlso dgvTZInfo.SelectedRows.Count > 0 Then
            ' The picker value is stored as text, e.g. 9:05 AM becomes "09:05:00", the format
            ' fillTimezoneIntervals uses.
            dgvTZInfo.CurrentRow.Cells("colStart").Value = dtpIntervalStart.Value.ToString("HH:mm:ss")
        End If
    End Sub

    Private Sub dtpIntervalEnd_ValueChanged(sender As Object, e As EventArgs) Handles dtpIntervalEnd.ValueChanged
        If Not m_bRecordLoading AndAlso dgvTZInfo.SelectedRows.Count > 0 Then
            ' Same as the start picker: the time is stored as "HH:mm:ss" text in the current row,
            ' and the record is then marked dirty.
            dgvTZInfo.CurrentRow.Cells("colEnd").Value = dtpIntervalEnd.Value.ToString("HH:mm:ss")
            RecordIsDirtySub()
        End If
    End Sub
End Class
