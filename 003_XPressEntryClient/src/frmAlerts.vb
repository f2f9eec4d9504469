' Loads alerts from the API service into a DataTable bound to the grid, then narrows what the grid
' shows by setting a row filter on the table's default view instead of querying again. The filter
' is rebuilt from the search box, the date range and the show-acknowledged checkbox whenever one
' of them changes, with the three parts chained in that order. Checking an alert's acknowledged
' box sends the change to the service and may drop the row from the view. Alerts passed to
' HandleNewAlerts from any thread are marshalled to the UI thread and prepended to the same table.
' The m_bLoading flag keeps filtering and the grid handlers idle until Load has set the date
' pickers and done the first refresh.
Imports XPressEntry
Imports Ralvaria.Models
Imports Ralvaria.Utilities

Public Class frmAlerts

    ''' <summary>
    ''' True until the end of Load. While it is set, processFilters, SelectionChanged and
    ''' CellValueChanged return at once, so the picker changes made during Load do not filter an
    ''' empty grid.
    ''' </summary>
    Private m_bLoading As Boolean = True
    Private m_bStartUpForm As Boolean = True

    ''' <summary>
    ''' Matches HandleNewAlerts so that method can re-post itself to the UI thread through
    ''' BeginInvoke.
    ''' </summary>
    Public Delegate Sub HandleServerAlertsDelegate(lstInfo As List(Of AlertData), iQueueCount As Integer)

    Public Sub HandleSettingsChanged(settings As cSettingsVariables)

    End Sub

    ''' <summary>
    ''' Enter selects the whole search text so the next typing replaces it, and marking the key
    ''' handled stops the box from processing the carriage return.
    ''' </summary>
    Private Sub txtInput_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtInput.KeyPress
        txtInputMessage.Hide()
        If e.KeyChar = vbCr Then
            txtInput.SelectAll()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' txtInputMessage works as a placeholder over the search box: it is shown while the box is
    ''' empty, and when it gets focus it passes focus on to the box.
    ''' </summary>
    Private Sub txtInput_LostFocus(sender As Object, e As System.EventArgs) Handles txtInput.LostFocus
        If txtInput.Text = "" Then
            txtInputMessage.Show()
        End If
    End Sub
    Private Sub txtInputMessage_GotFocus(sender As Object, e As System.EventArgs) Handles txtInputMessage.GotFocus
        txtInput.Focus()
    End Sub
    Private Sub txtInput_TextChanged(sender As Object, e As System.EventArgs) Handles txtInput.TextChanged
        If txtInput.Text = "" Then
            txtInputMessage.Show()
        Else
            txtInputMessage.Hide()
        End If

        If dgvAlerts.SelectedRows.Count > 0 Then
            txtDescription.Text = NullToString(dgvAlerts.SelectedRows(0).Cells("colDescription").Value, "")
        End If

        processFilters()

    End Sub

    Public Sub processFilters()

        If m_bLoading Then
            Exit Sub
        End If

        ' The description box is emptied on every filter pass and filled again only by a selection
        ' change or by typing.
        txtDescription.Text = ""


        Dim dt As DataTable = CType(dgvAlerts.DataSource, DataTable)
        If dt IsNot Nothing Then
            Dim sFilter As String = ""

            ' With search text S, date clause D and acknowledged clause A, the chain yields "((S)
            ' AND (D)) AND (A)". With no search text it yields "(D) AND (A)", and with no search
            ' text and the date filter off it yields A alone.
            sFilter = createSearchFilterString(sFilter)
            sFilter = createDateFilterString(sFilter)
            sFilter = CreateAcknowledgedFilteredString(sFilter)

            dt.DefaultView.RowFilter = sFilter
            dgvAlerts.DataSource = dt
        End If

        If (Form.ActiveForm Is Me) Then
            txtInput.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns the clause that CreateSqlWhereLike builds for the name and alert_source columns from
    ''' the search text. It returns an empty string when the box is empty.
    ''' </summary>
    Private Function createSearchFilterString(ByVal sWhere As String) As String
        Dim sFilter As String = ""
        Dim lstTextFields As List(Of String) = New List(Of String)
        Dim sSearchValue As String = txtInput.Text
        Dim sTool As String = txtInput.Text

        If (sSearchValue <> "") Then

            lstTextFields.Add("name")
            lstTextFields.Add("alert_source")

            sFilter = CreateSqlWhereLike(lstTextFields, sSearchValue)
        End If

        Return sFilter
    End Function
    ''' <summary>
    ''' When the date filter is on, this returns "(sWhere) AND (D)", or just D when sWhere is empty,
    ''' or "(sWhere)" when the pickers are equal. When the filter is off, sWhere passes through
    ''' unchanged.
    ''' </summary>
    Private Function createDateFilterString(ByVal sWhere As String) As String
        Dim sFilter As String = ""
        Dim sDateFilter As String = ""

        If rbOn.Checked = True Then
            ' Equal start and end values mean no date restriction. Each picker's date and time (from
            ' Load, the start and the end of the day) go into the filter.
            If dtpStart.Value <> dtpEnd.Value Then
                sDateFilter = "(([timestamp_local] >= Convert('{0}','System.DateTime')) And  ([timestamp_local] <= Convert('{1}','System.DateTime')) )"
                ' Both bounds are formatted as yyyy-MM-dd HH:mm:ss. Load's defaults give 00:00:00
                ' and 23:59:59 of the same day, and both ends are inclusive.
                sDateFilter = String.Format(sDateFilter, Format(dtpStart.Value, "yyyy-MM-dd HH:mm:ss"), Format(dtpEnd.Value, "yyyy-MM-dd HH:mm:ss"))
            End If


            If sWhere <> "" Then
                sDateFilter = "(" + sWhere + ")" & IIf(sDateFilter.Length > 0, " AND (" + sDateFilter + ")", "")
            End If
            sFilter = sDateFilter
        Else
            sFilter = sWhere
        End If

        Return sFilter
    End Function

    ''' <summary>
    ''' The acknowledged clause is never empty, so the result always contains it. Unchecked shows
    ''' only rows flagged False; checked matches either value.
    ''' </summary>
    Private Function CreateAcknowledgedFilteredString(ByVal sWhere As String)
        Dim sAcknowledgedFilter As String = ""

        If cbShowAcknowledged.Checked = False Then
            sAcknowledgedFilter = "([acknowledged_flags] = False)"
        Else
            sAcknowledgedFilter = "(([acknowledged_flags] = True) OR ([acknowledged_flags] = False))"
        End If

        If sWhere <> "" Then
            sAcknowledgedFilter = "(" + sWhere + ")" & IIf(sAcknowledgedFilter.Length > 0, " AND (" + sAcknowledgedFilter + ")", "")
        End If

        Return sAcknowledgedFilter
    End Function
    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click
        txtInput.Text = ""
        processFilters()
    End Sub
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        RefreshAlerts()
    End Sub
    Private Sub rbOn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbOn.CheckedChanged
        ' Assigning rbOff raises its handler, which sets rbOn to the value it already has. No
        ' further event follows, so the pair settles after one round. The pickers are editable
        ' only while the filter is on.
        rbOff.Checked = Not rbOn.Checked
        dtpEnd.Enabled = rbOn.Checked
        dtpStart.Enabled = rbOn.Checked
        ' The radio buttons set each other, so this runs on every change of the date filter.
        processFilters()
    End Sub

    Private Sub rbOff_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbOff.CheckedChanged
        rbOn.Checked = Not rbOff.Checked
        dtpEnd.Enabled = rbOn.Checked
        dtpStart.Enabled = rbOn.Checked
    End Sub
    Private Sub dtpStart_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpStart.ValueChanged

        processFilters()
    End Sub

    Private Sub dtpEnd_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpEnd.ValueChanged

        processFilters()
    End Sub

    Private Sub cbShowAcknowledged_CheckedChanged(sender As Object, e As EventArgs) Handles cbShowAcknowledged.CheckedChanged
        processFilters()
    End Sub

    Private Sub btnAcknowledgeAll_Click(sender As Object, e As EventArgs) Handles btnAcknowledgeAll.Click
        ' A service error is logged, not shown, and the grid is reloaded whether or not the update
        ' succeeded.
        If MsgBox("Set all alerts to acknowledged?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                g_cXPEAPIService.UpdateAlerts(True, -1)
            Catch ex As Exception
                Ralvaria.Utilities.Logging.DatabaseLogger.AddToDatabaseLog(ex.Message, Ralvaria.Utilities.Logging.LOG_TYPE.LOG_EXCEPTION, Ralvaria.Utilities.Logging.LOG_SOURCE.LOG_LOCAL)
            End Try

            RefreshAlerts()
        End If

    End Sub

    Private Sub frmAlerts_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim dtNow As DateTime = Date.Now
        Dim dtQuery As DateTime
        ' Subtracting the time of day leaves midnight today as the start, so at 14:30 the start
        ' picker gets 00:00:00 today.
        dtQuery = dtNow.Subtract(dtNow.TimeOfDay)
        dtpStart.Value = dtQuery
        dtQuery = Date.Now.AddDays(1)
        dtQuery = dtQuery.Subtract(Now.TimeOfDay)
        ' Midnight tomorrow minus one second gives 23:59:59 today as the end.
        dtQuery = dtQuery.AddSeconds(-1)
        dtpEnd.Value = dtQuery
        ' The picker assignments above raise ValueChanged while the flag is still set, so no
        ' filtering happens until here. RefreshAlerts then loads the data and filters it once.
        m_bLoading = False
        RefreshAlerts()

    End Sub

    Private Sub dgvAlerts_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvAlerts.CellContentClick
        If m_bLoading = False AndAlso e.ColumnIndex = dgvAlerts.Columns("colAcknowledged").Index Then
            ' A checkbox cell's edit is otherwise committed only when the cell loses focus. The
            ' clicked value is set on the cell out of edit mode, within the row's own edit, so that
            ' CellValueChanged fires straight away and the acknowledged filter hides the row only
            ' after it. (Mono's grid commits into the row outside its edit: the filter dropped the
            ' row mid-edit, no CellValueChanged came, and the value went to the next rows.)
            Dim bValue As Boolean = dgvAlerts.Item(e.ColumnIndex, e.RowIndex).EditedFormattedValue
            dgvAlerts.CancelEdit()
            CType(dgvAlerts.Rows(e.RowIndex).DataBoundItem, DataRowView).BeginEdit()
            dgvAlerts.Item(e.ColumnIndex, e.RowIndex).Value = bValue
        End If
    End Sub

    Private Sub dgvAlerts_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvAlerts.CellValueChanged

        If m_bLoading Then
            Exit Sub
        End If


        If e.ColumnIndex = dgvAlerts.Columns("colAcknowledged").Index Then

            ' The changed row's checkbox state and its colId value are sent to the service. An
            ' exception is logged and leaves the row in the grid.
            Dim val As Boolean = dgvAlerts.Item(dgvAlerts.Columns("colAcknowledged").Index, e.RowIndex).FormattedValue
            Dim id As Integer = dgvAlerts.Rows(e.RowIndex).Cells(dgvAlerts.Columns("colId").Index).Value
            Dim bHideRecord As Boolean
            Try
                bHideRecord = g_cXPEAPIService.UpdateAlerts(val, id)
                ' The row is removed only when the service returns True and the alert was checked.
                ' Unchecking leaves it in place. It is deleted from the bound view, which is what the
                ' grid's RemoveAt does (Mono's RemoveAt of a row within its edit left the grid broken).
                If bHideRecord = True Then
                    If val = True Then
                        ' RefreshAlerts accepts changes, so a loaded row is only marked Deleted
                        ' and drops out of the default view. A row added by HandleNewAlerts is
                        ' still in the Added state and leaves the table outright.
                        CType(dgvAlerts.Rows(e.RowIndex).DataBoundItem, DataRowView).Delete()
                    End If
                End If

            Catch ex As Exception
                Ralvaria.Utilities.Logging.DatabaseLogger.AddToDatabaseLog(ex.Message, Ralvaria.Utilities.Logging.LOG_TYPE.LOG_EXCEPTION, Ralvaria.Utilities.Logging.LOG_SOURCE.LOG_LOCAL)
            End Try
        End If

    End Sub

    Private Sub dgvAlerts_SelectionChanged(sender As Object, e As EventArgs) Handles dgvAlerts.SelectionChanged
        If m_bLoading Then
            Exit Sub
        End If

        ' The first selected row's description is shown, with a null cell turned into an empty
        ' string.
        If dgvAlerts.SelectedRows.Count > 0 Then
            txtDescription.Text = NullToString(dgvAlerts.SelectedRows(0).Cells("colDescription").Value, "")
        End If

    End Sub

    ''' <summary>
    ''' sErr is passed by reference on to GetAlerts along with 1000 and 0. On an exception the list
    ''' stays Nothing, so the grid is rebound to an empty table with the same columns and the
    ''' earlier rows disappear.
    ''' </summary>
    Private Sub RefreshAlerts(Optional ByRef sErr As String = "")
        Dim lstAlerts As List(Of AlertData) = Nothing
        Try
            lstAlerts = g_cXPEAPIService.GetAlerts(1000, 0, sErr)
        Catch ex As Exception
            Ralvaria.Utilities.Logging.DatabaseLogger.AddToDatabaseLog(ex.Message, Ralvaria.Utilities.Logging.LOG_TYPE.LOG_EXCEPTION, Ralvaria.Utilities.Logging.LOG_SOURCE.LOG_LOCAL)
        End Try

        ' Columns added by name only are String columns, so every value is stored as text; the
        ' acknowledged column is Boolean, as its checkbox column needs.
        Dim dtAlerts As New DataTable
        dtAlerts.TableName = "alerts"
        dtAlerts.Columns.Add("name")
        dtAlerts.Columns.Add("description")
        dtAlerts.Columns.Add("alert_source")
        dtAlerts.Columns.Add("timestamp_local")
        dtAlerts.Columns.Add("acknowledged_flags", GetType(Boolean))
        dtAlerts.Columns.Add("id")
        dtAlerts.Columns.Add("alert_type")

        If Not lstAlerts Is Nothing Then
            For Each alertData As AlertData In lstAlerts
                Dim alert As Boolean = alertData.acknowledged_flags > 0

                ' row(6) holds seven values, one per column in the order the columns were added,
                ' because Rows.Add maps array items to columns by position.
                Dim row(6) As String

                row(0) = alertData.name
                row(1) = alertData.description
                row(2) = alertData.alert_source
                row(3) = alertData.timestamp.ToLocalTime.ToString
                ' The Boolean becomes "True" or "False" in the String array, and the column's
                ' Boolean again.
                row(4) = alert
                row(5) = alertData.id
                row(6) = alertData.alert_source_type

                dtAlerts.Rows.Add(row)
            Next
        End If
        ' AcceptChanges marks every loaded row Unchanged, so a later Delete marks a row Deleted
        ' instead of removing it from the table.
        dtAlerts.AcceptChanges()
        dgvAlerts.DataSource = dtAlerts
        If Not dtAlerts Is Nothing Then
            ' The new table gets the current search, date and acknowledged filter straight away.
            processFilters()
        End If

    End Sub

    Public Sub HandleNewAlerts(lstAlerts As List(Of AlertData), iQueueCount As Integer)
        ' Off the UI thread, the same arguments are queued to the UI thread with BeginInvoke, and
        ' this call returns without waiting.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HandleServerAlertsDelegate(AddressOf HandleNewAlerts), New Object() {lstAlerts, iQueueCount})
            Exit Sub
        End If

        ' New alerts go into the table already bound to the grid. Before the first refresh there
        ' is no table and they are dropped.
        Dim dtAlerts As DataTable = CType(dgvAlerts.DataSource, DataTable)
        If Not dtAlerts Is Nothing Then
            If lstAlerts.Count > 0 Then
                ' BeginLoadData turns off notifications, index maintenance and constraints until
                ' EndLoadData.
                dtAlerts.BeginLoadData()
                For Each alertData As AlertData In lstAlerts
                    Dim row As DataRow = dtAlerts.NewRow()
                    Dim alert As Boolean = alertData.acknowledged_flags > 0

                    row("name") = alertData.name
                    row("description") = alertData.description
                    row("alert_source") = alertData.alert_source
                    row("acknowledged_flags") = alert
                    row("timestamp_local") = alertData.timestamp.ToLocalTime.ToString()
                    row("id") = alertData.id
                    row("alert_type") = alertData.alert_source_type

                    ' Each alert is inserted at index 0, so a list [A, B] leaves B above A, above
                    ' the older rows. The row filter already on the default view applies to these
                    ' rows too.
                    dtAlerts.Rows.InsertAt(row, 0)
                Next
                dtAlerts.EndLoadData()
                dgvAlerts.Update()
            End If
        End If

    End Sub
End Class
