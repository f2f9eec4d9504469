' Shows badge activity history in a docked grid, with a date-range filter, a text search and a
' detail panel for the selected row. On load the form builds the list of columns to show, sets
' today's date range and calls RefreshReadersAndActivity, which fetches rows from the API service,
' orders and hides columns, renames headers and then calls processFilters. Nearly every input
' event calls processFilters, which joins a date filter and a search filter into the table's
' DefaultView.RowFilter. Live events reach HandleServerActivity from other threads and are
' inserted at the top of the same table. m_bFormLoading and m_Selecting keep handlers from saving
' settings, refiltering or re-entering while load or selection work is running.
Option Explicit On

Imports XPressEntry
Imports Ralvaria.Utilities.Logging
Imports XPressEntryForms
Imports Ralvaria.Models
Imports Ralvaria.Utilities

Public Class frmActivity
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Any key hides the placeholder label. Enter selects the whole text, so the next typed or
    ''' scanned value replaces the old search, and Handled stops the key from being processed
    ''' further.
    ''' </summary>
    Private Sub txtInput_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInput.KeyPress
        txtInputMessage.Hide()
        If e.KeyChar = vbCr Then
            Me.txtInput.SelectAll()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The placeholder comes back only when the box is left empty.
    ''' </summary>
    Private Sub txtInput_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.LostFocus
        If txtInput.Text = "" Then txtInputMessage.Show()
    End Sub

    ''' <summary>
    ''' The placeholder lies over the input box, so focus that lands on it is passed to the real
    ''' box.
    ''' </summary>
    Private Sub txtInputMessage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInputMessage.GotFocus
        txtInput.Focus()
    End Sub

    Private Sub txtInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged
        ' Changes made while the form loads or while a row selection is being handled do not
        ' refilter; any other change rebuilds the row filter.
        If Not m_bFormLoading AndAlso Not Me.m_Selecting Then

            If (txtInput.Text = "") Then
                txtInputMessage.Show()
            Else
                txtInputMessage.Hide()
            End If
            processFilters()
        End If
    End Sub

    ''' <summary>
    ''' The table fetched by RefreshReadersAndActivity and bound to the grid;
    ''' createSearchFilterString reads its columns to choose what to search.
    ''' </summary>
    Private m_dtActHistory As DataTable = Nothing

    ''' <summary>
    ''' True until Load finishes, so the initial control values set there are not saved back to
    ''' My.Settings and do not start selection work.
    ''' </summary>
    Private m_bFormLoading As Boolean = True
    ''' <summary>
    ''' Comma-separated grid column indexes to hide, filled and read by
    ''' SetActivityViewHiddenColumns.
    ''' </summary>
    Private m_display_hidden_activity_columns As String = ""
    ''' <summary>
    ''' Column names in display order, from the user's setting or the defaults in Load. These names
    ''' drive column order, visibility, the searchable columns and which UDFs are requested.
    ''' </summary>
    Dim lsProgrammedVisibleColumns As New List(Of String)
    Private m_Settings As cSettingsVariables = Nothing

    ''' <summary>
    ''' UDF definitions, matched by name against the visible columns to request extra fields from
    ''' the server.
    ''' </summary>
    Private m_UDFs As List(Of UDFData) = Nothing

    Private Sub frmActivity_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ''set visible columns
        Dim visible_columns As String = LoggedInUser.GetActivityColumns
        ' Splitting an empty string still yields one empty element, so the list is filled only
        ' when the setting has real content.
        Dim sVisibleColumns() As String = visible_columns.Split(";")
        If Not String.IsNullOrWhiteSpace(visible_columns) Then lsProgrammedVisibleColumns.AddRange(sVisibleColumns)

        ' With nothing configured, eight default columns are shown.
        If lsProgrammedVisibleColumns.Count = 0 Then
            lsProgrammedVisibleColumns.Add("reader_name")
            lsProgrammedVisibleColumns.Add("door_name")
            lsProgrammedVisibleColumns.Add("zone_name")
            lsProgrammedVisibleColumns.Add("access_granted")
            lsProgrammedVisibleColumns.Add("name")
            lsProgrammedVisibleColumns.Add("badge_no")
            lsProgrammedVisibleColumns.Add("timestamp")
            lsProgrammedVisibleColumns.Add("company")
        End If

        nudActivityLimit.Value = My.Settings.ActivityLimit

        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Dim dtToday As DateTime = Date.Now
        ' Subtracting the time of day leaves midnight, so 14:30 today becomes 00:00 today for the
        ' start picker.
        dtToday = dtToday.Subtract(dtToday.TimeOfDay)
        dtpStart.Value = dtToday
        Dim dtNow As DateTime = Date.Now
        Dim dtTomorrow As DateTime = dtNow.AddDays(1)
        ' Subtracting the current time of day from tomorrow's date gives tomorrow at midnight. One
        ' second less gives today at 23:59:59. For example, 14:30 becomes tomorrow 14:30, then
        ' tomorrow 00:00, then today 23:59:59.
        Dim dtTomorrowMidnight As DateTime = dtTomorrow.Subtract(Now.TimeOfDay)
        Dim dtEndOfToday As DateTime = dtTomorrowMidnight.AddSeconds(-1)
        dtpEnd.Value = dtEndOfToday

        chkShowMostRecent.Checked = My.Settings.ShowMostRecentSetting

        ' Up to here the grid has no DataSource, so processFilters calls raised by the date
        ' pickers above find no table and leave the rows alone.
        RefreshReadersAndActivity()

        ' Cleared last, so only user changes from here on are saved to My.Settings.
        m_bFormLoading = False
    End Sub

    ''' <summary>
    ''' Both values must be set before Load, because RefreshReadersAndActivity loops over m_UDFs and
    ''' RenameColumns reads m_Settings.
    ''' </summary>
    Public Sub New(settings As cSettingsVariables, udfs As List(Of UDFData))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Settings = settings
        m_UDFs = udfs
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtInput.Text = ""
        ' Called directly as well, so the filter is rebuilt even when TextChanged skipped it
        ' during loading or selection.
        processFilters()
    End Sub

    Private Sub rbOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOn.CheckedChanged
        ' The two buttons mirror each other. Setting rbOff raises its handler, which assigns rbOn
        ' a value it already has, so the echo stops there. Each handler refilters, so one click
        ' can run processFilters more than once.
        rbOff.Checked = Not rbOn.Checked
        dtpEnd.Enabled = rbOn.Checked
        dtpStart.Enabled = rbOn.Checked
        processFilters()
    End Sub

    Private Sub rbOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOff.CheckedChanged
        rbOn.Checked = Not rbOff.Checked
        dtpEnd.Enabled = rbOn.Checked
        dtpStart.Enabled = rbOn.Checked
        processFilters()
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        processFilters()
    End Sub

    Private Sub dtpEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEnd.ValueChanged
        processFilters()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshReadersAndActivity()
    End Sub

    Private Sub nudActivityLimit_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudActivityLimit.ValueChanged
        ' The limit is only saved here. It takes effect at the next RefreshReadersAndActivity.
        If Not Me.m_bFormLoading Then
            My.Settings.ActivityLimit = nudActivityLimit.Value
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Load settings into client from Database
    ''' </summary>
    ''' <returns>Information loaded from Database</returns>
    Private Function LoadSetting(field As String, objDefault As Object, ByRef dt As DataTable) As Object
        Dim resObj As Object

        Try
            ' Looks up the row whose name equals field. A missing row gives objDefault, DBNull
            ' gives Nothing, a string is trimmed, and any exception during the lookup also gives
            ' objDefault.
            Dim drs() As DataRow = dt.Select("name='" & field & "'")
            Dim obj As Object

            If (drs Is Nothing OrElse drs.Length = 0) Then
                resObj = objDefault
            Else
                If (drs(0).Item("value") Is DBNull.Value) Then
                    resObj = Nothing
                Else
                    obj = drs(0).Item("value")

                    If (TypeOf (obj) Is String) Then
                        ' Trim is called late-bound on an Object that has been checked to hold a
                        ' String.
                        resObj = obj.Trim
                    Else
                        resObj = obj
                    End If
                End If
            End If
        Catch ex As Exception
            resObj = objDefault
        End Try
        Return resObj
    End Function

    ''' <summary>
    ''' Renames Activity columns to what has been renamed from company settings values into client columns
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RenameColumns()
        Dim field As String
        ' Fixed column names take their header text from the naming settings. "company_name" gets
        ' a "(1)" suffix so it differs from "company", which uses the same label. Every other
        ' column is renamed through the global mapping, keyed by its current header text.
        For Each col As DataGridViewColumn In dgvActHistory.Columns
            field = col.Name
            Select Case field
                Case "user_name"
                    col.HeaderText = m_Settings.NCUser
                Case "door_name"
                    col.HeaderText = m_Settings.NCDoor
                Case "zone_name"
                    col.HeaderText = m_Settings.NCZone
                Case "company"
                    col.HeaderText = m_Settings.NCCompany
                Case "company_name"
                    col.HeaderText = m_Settings.NCCompany & "(1)"
                Case Else
                    If g_dicClientActivityColumnMappings.Keys.Contains(col.HeaderText) Then
                        col.HeaderText = g_dicClientActivityColumnMappings.Item(col.HeaderText)
                    End If
            End Select
        Next col
    End Sub

    ''' <summary>
    ''' Refresh activity and readers objects with activity screen, only updates when boolean is false or being viewed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshReadersAndActivity()
        ' An empty where clause asks for no server-side condition beyond the limit.
        Dim where As String = ""
        Dim lsShowVisible As New List(Of UDFData)
        ' For each visible column in order, the first UDF with that name is taken, so the list
        ' passed to the API follows display order.
        For Each colname In lsProgrammedVisibleColumns
            For Each u As UDFData In m_UDFs
                If u.name = colname Then
                    lsShowVisible.Add(u)
                    Exit For
                End If
            Next
        Next
        Try
            m_dtActHistory = g_cXPEAPIService.GetBadgeActivityDataTable(My.Settings.ActivityLimit, 0, where, lsShowVisible)
            ' The server's times are UTC; the page shows and filters local time, as the live rows do.
            For Each dr As DataRow In m_dtActHistory.Select("timestamp IS NOT NULL")
                dr("timestamp") = CDate(dr("timestamp")).ToLocalTime
            Next
        Catch ex As Exception
            AddToDatabaseLog(ex.Message, LOG_TYPE.Error, LOG_SOURCE.Client)
        End Try

        If Not m_dtActHistory Is Nothing Then
            If My.Settings.HideAutoExitedActivities Then
                ' Select returns a separate array, so the rows can be removed from the table while
                ' that array is walked.
                Dim drs() As DataRow = m_dtActHistory.Select("auto_exit<>0")
                For Each dr In drs
                    m_dtActHistory.Rows.Remove(dr)
                Next
            End If

            Dim i As Integer = 0
            ' Moves each listed column that exists to the front in list order. For example, with
            ' [door_name, name] door_name gets ordinal 0 and name gets 1. A listed column missing
            ' from the table is skipped and uses no position.
            For Each colname In lsProgrammedVisibleColumns
                If m_dtActHistory.Columns.Contains(colname) Then
                    m_dtActHistory.Columns(colname).SetOrdinal(i)
                    i += 1
                End If
            Next
            ' Binding after reordering makes the generated grid columns follow the new ordinals.
            dgvActHistory.DataSource = m_dtActHistory

            If dgvActHistory.Columns.Contains("id") Then dgvActHistory.Columns("id").Visible = False

            For Each dgvCol As DataGridViewColumn In dgvActHistory.Columns
                ' Compared by DataPropertyName, the table column name, because headers are renamed
                ' later.
                If Not lsProgrammedVisibleColumns.Contains(dgvCol.DataPropertyName) Then
                    dgvCol.Visible = False
                End If
            Next

            ' With no key on the table, the live rows that HandleServerActivity inserts, all with
            ' id -1, can exist side by side.
            m_dtActHistory.PrimaryKey = Nothing

            ' Grid columns exist only after binding, so headers can be renamed only now.
            Call RenameColumns()

            Call processFilters()

        End If
    End Sub

    Public Sub processFilters(Optional ByVal sWhere As String = "")
        Dim dtTable As DataTable

        dtTable = dgvActHistory.DataSource

        If dtTable IsNot Nothing Then
            ' The date filter is built first and the search filter is then added to it. For
            ' example, a date range D and a search S give "(D) AND (S)". A caller's sWhere is kept
            ' in front in parentheses.
            sWhere = createDateFilterString(sWhere)

            sWhere = createSearchFilterString(sWhere)

            tlpClientDetails.SuspendLayout()
            ' The selected row may be filtered out, so the detail panel and picture are cleared.
            ClearDetailControls()
            tlpClientDetails.ResumeLayout()

            picUser.Image = Nothing

            dtTable.DefaultView.RowFilter = sWhere

            'only log if there is no records
            If dtTable.DefaultView.Count = 0 Then
                AddToDatabaseLog("No history for the selected record.", LOG_TYPE.Warning, LOG_SOURCE.Client)
            Else
                CloseErrorMsg()
            End If
        End If

        ' Focus goes back to the search box only while this form is active, so typed or scanned
        ' input keeps going there.
        If Form.ActiveForm Is Me Then txtInput.Focus()
    End Sub

    Private Function createSearchFilterString(ByVal sWhere As String) As String
        Dim sFilter As String = ""

        Dim arrFields As New List(Of String)

        Dim strTest As String = txtInput.Text
        Dim strSearchDefault As String = txtInput.Text

        If strTest <> "" Then
            Dim dtCol As DataColumn

            ' Only visible columns are searched, matched by Caption. Date, Int64 and Boolean
            ' columns are skipped, so only the remaining columns are passed to CreateSqlWhereLike.
            For Each dtCol In m_dtActHistory.Columns
                If lsProgrammedVisibleColumns.Contains(dtCol.Caption) Then
                    If dtCol.DataType Is GetType(DateTime) Or dtCol.DataType Is GetType(Int64) Or dtCol.DataType Is GetType(Boolean) Then
                        'DO NOTHING
                    Else
                        arrFields.Add(dtCol.Caption)
                    End If
                Else
                    'don't add
                End If
            Next dtCol

            sFilter = CreateSqlWhereLike(arrFields, strTest)
        End If

        ' With sWhere "A" and search "B" this gives "(A) AND (B)". With no search it gives "(A)".
        ' With sWhere empty the search string is returned unchanged, or "" when there is none.
        If sWhere <> "" Then sFilter = "(" & sWhere & ")" & IIf(sFilter.Length > 0, " AND (" & sFilter & ")", "")

        Return sFilter

    End Function
    Private Function createDateFilterString(ByVal sWhere As String) As String
        Dim sFilter As String = ""

        If rbOn.Checked Then
            ' DataView expressions take date literals inside #…#. The end picker defaults to
            ' 23:59:59, so the inclusive range covers the whole day.
            Dim sTime_Start As String = "#" & Me.dtpStart.Value.ToString("yyyy-MM-dd HH:mm:ss") & "#"
            Dim sTime_End As String = "#" & Me.dtpEnd.Value.ToString("yyyy-MM-dd HH:mm:ss") & "#"
            sFilter = "(([timestamp] >= " & sTime_Start & ") And  ([timestamp] <= " & sTime_End & "))"
        End If

        ' Same joining as the search filter. Here the caller's sWhere comes first and the date
        ' range second.
        If sWhere <> "" Then sFilter = "(" & sWhere & ")" & IIf(sFilter.Length > 0, " AND (" & sFilter & ")", "")

        Return sFilter
    End Function

    Private Sub AddRecordToDataRow(ByVal name As String, ByRef value As Object, ByRef r As DataRow)
        ' A field is written only when the table has a column for it, so live rows carry just the
        ' fields the fetched table has.
        If r.Table.Columns.Contains(name) Then
            r.Item(name) = value

        End If
    End Sub

    Private Sub dgvActHistory_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvActHistory.RowsAdded
        For iRow As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            Dim row As DataGridViewRow = dgvActHistory.Rows(iRow)
            ' New rows are orange when access was denied and white when it was granted, read from
            ' the bound row's access_granted value.
            If Not CBool(row.DataBoundItem("access_granted")) Then
                row.DefaultCellStyle.BackColor = Color.Orange
            Else
                row.DefaultCellStyle.BackColor = Color.White
            End If
        Next
    End Sub

    Private Sub dgvActHistory_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvActHistory.CellFormatting

    End Sub


    Public Sub HandleSettingsChanged(settings As cSettingsVariables)
        ' Calls from other threads are re-posted to the UI thread with BeginInvoke, and this call
        ' then returns at once.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HandleSettingsChangedDelegate(AddressOf HandleSettingsChanged), settings)

            Return
        End If

        Dim changed = settings.GetChangedSettings
        Dim sChanged As String() = New String() {"NCDoor", "NCUser", "NCPluralUser", "NCCompany", "NCZone"}
        Dim bChanged As Boolean = False
        ' Headers are renamed only if at least one naming key changed. The new settings are stored
        ' in either case.
        For Each s In sChanged
            If changed.ContainsKey(s) Then
                bChanged = True
                Exit For
            End If
        Next
        m_Settings = settings
        If bChanged Then RenameColumns()
    End Sub
    Public Sub HandleUDFsChanged(lUDFs As List(Of UDFData))
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HandleUDFsChangedDelegate(AddressOf HandleUDFsChanged), lUDFs)

            Return
        End If

        ' The new UDF list is used at the next RefreshReadersAndActivity; the columns already
        ' loaded stay as they are.
        m_UDFs = lUDFs

    End Sub

    Delegate Sub HandleUDFsChangedDelegate(lUDFs As List(Of UDFData))
    Delegate Sub HandleSettingsChangedDelegate(settings As cSettingsVariables)

    Public Sub HandleServerActivity(lstInfo As List(Of ActivityData))

        ' Marshalled to the UI thread like the other Handle methods.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HandleServerActivityDelegate(AddressOf HandleServerActivity), lstInfo)

            Return
        End If

        Dim bUpdated As Boolean = False

        Dim dt As DataTable = dgvActHistory.DataSource

        If Not dt Is Nothing AndAlso lstInfo.Count > 0 Then

            For Each info In lstInfo
                Dim bAutoExit As Boolean = False
                ' Only BadgeActivityData carries auto_exit; any other activity type counts as not
                ' auto-exited.
                If TypeOf info Is BadgeActivityData Then bAutoExit = DirectCast(info, BadgeActivityData).auto_exit

                ' A row is added unless hiding is on and the event is an auto-exit, the same rule
                ' RefreshReadersAndActivity applies to fetched rows.
                If Not My.Settings.HideAutoExitedActivities OrElse Not bAutoExit Then
                    Dim r As DataRow = dt.NewRow

                    ' An id of -1 marks a row that came in live rather than from the fetched
                    ' history.
                    AddRecordToDataRow("id", -1, r)
                    AddRecordToDataRow("user_id", info.user_id, r)
                    AddRecordToDataRow("reader_id", info.reader_id, r)
                    AddRecordToDataRow("reader_name", info.reader_name, r)

                    If (bAutoExit) Then
                        AddRecordToDataRow("door_name", "Auto Exit", r)
                    Else
                        AddRecordToDataRow("door_name", info.door_name, r)
                    End If
                    AddRecordToDataRow("zone_name", info.zone_end_name, r)
                    AddRecordToDataRow("access_granted", info.entry_granted, r)
                    AddRecordToDataRow("name", info.user_name, r)
                    AddRecordToDataRow("badge_no", info.badge_no, r)
                    ' The timestamp is stored as local time in 24-hour form.
                    AddRecordToDataRow("timestamp", info.timestamp.ToLocalTime.ToString("yyyy-MM-dd HH:mm:ss"), r)

                    ' For a known user the profile is fetched to fill company and contact columns.
                    ' Any failure is ignored and the row is still added without them.
                    If info.user_id > 0 Then
                        Dim user As UserData = Nothing
                        Dim sError As String = ""
                        Try
                            user = Nothing
                            user = g_cXPEAPIService.GetDataObject(ApplicationDataTypes.UserData, info.user_id, sError)
                        Catch ex As Exception

                        End Try
                        If user IsNot Nothing Then
                            AddRecordToDataRow("company_name", user.company_name, r)
                            AddRecordToDataRow("company", user.company_name, r)
                            AddRecordToDataRow("telephone", user.telephone, r)
                            AddRecordToDataRow("telephone_cell", user.telephone_cell, r)
                            AddRecordToDataRow("employee_no", user.employee_no, r)
                            AddRecordToDataRow("first_name", user.first_name, r)
                            AddRecordToDataRow("last_name", user.last_name, r)
                            AddRecordToDataRow("mi", user.mi, r)

                        End If
                    End If
                    bUpdated = True
                    ' Each row is inserted at the top in list order, so the last item ends up
                    ' first. With [a, b], b is row 0 and a is row 1.
                    dt.Rows.InsertAt(r, 0)
                End If
            Next

            dgvActHistory.Update()

            '' its added, will simulate selection changed
            If My.Settings.ShowMostRecentSetting And bUpdated AndAlso dgvActHistory.Rows.Count > 0 Then
                dgvActHistory.ClearSelection()
                dgvActHistory.Rows(0).Selected = True
            End If

        End If
        ' Cleared at the end, so a flag left set cannot keep blocking TextChanged and
        ' SelectionChanged.
        m_Selecting = False ''just in case, reset
    End Sub
    Delegate Sub HandleServerActivityDelegate(lstInfo As List(Of ActivityData))
    ''' <summary>
    ''' True while SelectionChanged builds the detail panel. TextChanged and SelectionChanged both
    ''' skip their work while it is set.
    ''' </summary>
    Public m_Selecting As Boolean = False
    ''' <summary>
    ''' Appends a row of header, colon and value labels to the bottom of tlpClientDetails. A "Zone"
    ''' header is shown as "Status", and a null cell value is shown as "".
    ''' </summary>
    Private Sub AddColumnToDetails(drSelected As DataGridViewRow, i As Integer)
        Dim lblHeader As Label = New Label()
        Dim lblColon As Label = New Label()
        Dim lblData As Label = New Label()
        lblHeader.Text = Me.dgvActHistory.Columns(i).HeaderText
        If lblHeader.Text.Equals("Zone") Then
            lblHeader.Text = "Status"

        End If
        lblColon.Text = ":"
        lblData.Text = NullToString(drSelected.Cells(i).Value, "")
        lblHeader.AutoSize = True
        lblColon.AutoSize = True
        lblData.AutoSize = True

        lblHeader.Font = fntSans11Bold
        lblColon.Font = fntSans11Bold
        lblData.Font = fntSans11Bold

        Me.tlpClientDetails.RowCount += 1
        Me.tlpClientDetails.RowStyles.Add(New RowStyle(SizeType.AutoSize, 35))
        Me.tlpClientDetails.Controls.Add(lblHeader, 0, Me.tlpClientDetails.RowCount - 1)
        Me.tlpClientDetails.Controls.Add(lblColon, 1, Me.tlpClientDetails.RowCount - 1)
        Me.tlpClientDetails.Controls.Add(lblData, 2, Me.tlpClientDetails.RowCount - 1)

    End Sub
    Private Sub ClearDetailControls()
        ' Controls are copied into an array first, because disposing a control removes it from the
        ' live collection while it is being walked.
        Dim ctls(tlpClientDetails.Controls.Count - 1) As Control
        tlpClientDetails.Controls.CopyTo(ctls, 0)
        tlpClientDetails.Controls.Clear()
        For Each c As Control In ctls
            c.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' One bold font shared by every label in the detail panel.
    ''' </summary>
    Private fntSans11Bold As Font = New Font("Microsoft Sans Serif", 11, FontStyle.Bold)
    Public Sub dgvActHistory_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvActHistory.SelectionChanged
        ' Skipped during load or while a selection is already being handled. The flag also stops
        ' re-entry from selection changes made inside this handler.
        If Not (Me.m_Selecting Or m_bFormLoading) Then
            m_Selecting = True

            If dgvActHistory.SelectedRows.Count > 0 Then

                Dim dvrSelected As DataGridViewRow = dgvActHistory.SelectedRows(0)

                ' Details are shown in this order: the name first, then the displayed columns in
                ' grid order, then the timestamp last.
                Dim iLastCol As Integer = dgvActHistory.DisplayedColumnCount(True)
                Dim iNameIndex As Integer = dgvActHistory.Columns.Item("name").Index

                Dim iTimestampIndex As Integer = dgvActHistory.Columns.Item("timestamp").Index

                Me.tlpClientDetails.SuspendLayout()
                ClearDetailControls()

                ' A granted row turns the panel and picture background green; any other value
                ' turns them red.
                If dvrSelected.Cells("access_granted").Value = "True" Then
                    tlpDetails.BackColor = Color.LimeGreen
                    picUser.BackColor = Color.LimeGreen
                Else
                    tlpDetails.BackColor = Color.Red
                    picUser.BackColor = Color.Red
                End If

                'Adding first name as second column label in right position
                'might be easier with list<>

                If iNameIndex >= 0 Then
                    AddColumnToDetails(dvrSelected, iNameIndex)
                End If

                For k As Integer = 0 To iLastCol - 1

                    ' Mono's DisplayedColumnCount counts the hidden columns too: they are left out.
                    If dgvActHistory.Columns(k).Visible AndAlso Not k = dgvActHistory.Columns.Item("name").Index _
                     AndAlso Not k = dgvActHistory.Columns.Item("user_name").Index _
                    AndAlso Not k = dgvActHistory.Columns.Item("timestamp").Index Then

                        AddColumnToDetails(dvrSelected, k)


                    End If

                Next k

                If iTimestampIndex >= 0 Then
                    AddColumnToDetails(dvrSelected, iTimestampIndex)
                End If

                Me.tlpClientDetails.ResumeLayout()

                Dim sError As String = ""
                Dim user_id As Integer = -1
                Try
                    ' The previous picture is disposed before the new one is fetched. Any failure,
                    ' including a missing user_id, leaves the picture as it was cleared.
                    user_id = dvrSelected.DataBoundItem.Item("user_id")

                    If picUser.Image IsNot Nothing Then
                        picUser.Image.Dispose()
                        picUser.Image = Nothing
                    End If

                    Dim img As Image = cSharedClientHelpers.GetPictureForUser(g_cXPEAPIService, user_id, -1, cSharedClientHelpers.IMAGE_TYPES.PICTURE, sError)

                    If img IsNot Nothing Then
                        picUser.Image = img
                    Else
                        ' A user with no stored picture gets the blank face.
                        picUser.Image = My.Resources.blank_face
                    End If
                    picUser.Show()
                Catch ex As Exception

                End Try

            End If
            m_Selecting = False
        End If
    End Sub

    Private Sub chkShowMostRecent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowMostRecent.CheckedChanged
        If Not m_bFormLoading Then
            My.Settings.ShowMostRecentSetting = chkShowMostRecent.Checked
            My.Settings.Save()
        End If
    End Sub

    Private Sub dgvActHistory_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvActHistory.CellMouseDown
        Dim dgvc As DataGridViewCell
        ' A right-click on a data cell clears the selection and selects only that cell, so the row
        ' under the pointer becomes current. Clicks on headers have index -1 and are ignored.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If Not e.ColumnIndex = -1 And Not e.RowIndex = -1 Then
                Me.dgvActHistory.ClearSelection()
                dgvc = dgvActHistory.Item(e.ColumnIndex, e.RowIndex)
                dgvActHistory.CurrentCell = dgvc
                dgvc.Selected = True
            End If

        End If
    End Sub

    Private Sub setVisibleColumns_Click(sender As Object, e As EventArgs)


        Dim visCols As List(Of Integer) = New List(Of Integer)

        If frmSetVisibleColumns.ShowSetVisibleColumns(Me.dgvActHistory, visCols) = DialogResult.OK Then

            Dim sVisCols As String = ""
            For Each iCol In visCols
                ' The indexes chosen in the dialog are joined with commas. For example, [1, 4]
                ' gives "1,4," and then "1,4" after the trailing comma is trimmed.
                sVisCols &= iCol & ","
            Next iCol

            sVisCols = sVisCols.TrimEnd(",")
            m_display_hidden_activity_columns = sVisCols
            My.Settings.Save()

            Call SetActivityViewHiddenColumns()

        End If


    End Sub

    Private Sub SetActivityViewHiddenColumns()
        ' Takes a snapshot of the indexes hidden now. With no stored list, the snapshot becomes
        ' the stored list. Otherwise each listed index is hidden and every other column is shown,
        ' so "0,3" hides columns 0 and 3 and shows all the rest. If that step throws, the snapshot
        ' is applied again.
        Dim iCols As New List(Of Integer)

        Dim bOK As Boolean
        For iCol As Integer = 0 To Me.dgvActHistory.Columns.Count - 1

            If dgvActHistory.Columns(iCol).Visible = False Then iCols.Add(iCol)

        Next iCol
        bOK = False
        If m_display_hidden_activity_columns = "" Then
            Dim sVisCols As String = ""
            For Each iCol In iCols
                sVisCols &= iCol & ","
            Next iCol

            sVisCols = sVisCols.TrimEnd(",")
            m_display_hidden_activity_columns = sVisCols
            My.Settings.Save()
        Else
            Try
                Dim arrHiddenCols() As String = m_display_hidden_activity_columns.Split(",")
                Dim lsHidden As New List(Of String)(arrHiddenCols)

                For iCol As Integer = 0 To Me.dgvActHistory.Columns.Count - 1

                    If lsHidden.Contains(iCol.ToString) Then
                        dgvActHistory.Columns(iCol).Visible = False
                    Else
                        dgvActHistory.Columns(iCol).Visible = True
                    End If
                Next iCol
                bOK = True

            Catch ex As Exception
                bOK = False
            End Try
        End If

        ' bOK is also False after the first branch, which then reapplies the snapshot and leaves
        ' visibility as it was.
        If Not bOK Then
            For iCol As Integer = 0 To Me.dgvActHistory.Columns.Count - 1

                If iCols.Contains(iCol) Then
                    dgvActHistory.Columns(iCol).Visible = False
                Else
                    dgvActHistory.Columns(iCol).Visible = True
                End If

            Next iCol
        End If
    End Sub

End Class
