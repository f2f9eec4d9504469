' Shows alarm activity in a paged, searchable grid and lets the user acknowledge alarms one by one
' or all at once. RefreshAlarms is the central path: it builds a filter from the search box, the
' optional date range and the current page, asks the API for a total count, clamps the page, then
' reloads the bound list. AddAlarmsToList and AlarmUpdated take pushed changes, which may arrive
' off the UI thread, and marshal them onto the parent form's thread before touching the grid. The
' m_bLoadingForm flag keeps selection and checkbox handlers from reacting while a refresh rebuilds
' the rows.
Imports System.ComponentModel
Imports Ralvaria.Models
Imports Ralvaria.Utilities.Logging
Imports XPressEntry

Public Class frmAlarms

    ''' <summary>
    ''' Used for every count, load and acknowledge call, so it must be set before the form loads.
    ''' </summary>
    Private m_iAPI As IXPressEntryAPI = Nothing

    Private m_Settings As cSettingsVariables = Nothing

    Private m_Parent As Form = Nothing

    ''' <summary>
    ''' Stays -1 until the first refresh computes the page count; m_iPageLocation is one-based,
    ''' while the filter sent to the API gets it minus one.
    ''' </summary>
    Private m_iLastPage As Integer = -1
    Private m_iPageLocation As Integer = 1
    Private m_iPageSize As Integer = 50
    ''' <summary>
    ''' True only while RefreshAlarms runs, so that selection and checkbox events raised by
    ''' reloading the grid do not start nested work.
    ''' </summary>
    Private m_bLoadingForm As Boolean = False

    Private Const DATE_FORMAT_SQLITE As String = "yyyy-MM-dd HH:mm:ss.FFFFFFF"
    Private m_rowMenuStrip As New ContextMenuStrip

    ''' <summary>
    ''' Created lazily by whichever of AddAlarmsToList or RefreshAlarms runs first, and bound to the
    ''' grid once; later loads clear and refill this same list.
    ''' </summary>
    Private alarmList As BindingList(Of AlarmActivityData)

    Public Sub New(ByVal iAPI As IXPressEntryAPI, ByVal settings As cSettingsVariables, ByRef parent As Form)
        InitializeComponent()
        ' With no parent, the form itself is the control used to marshal pushed updates onto the
        ' UI thread.
        If (parent Is Nothing) Then
            m_Parent = Me
        Else
            m_Parent = parent
        End If

        m_iAPI = iAPI
        m_Settings = settings

        'get acknowledge menu
        Dim ackMenuItem = New ToolStripMenuItem("Acknowledge")
        ' The single menu item acknowledges the currently selected rows through
        ' SelectRowMenuItem_Click.
        AddHandler ackMenuItem.Click, AddressOf SelectRowMenuItem_Click
        m_rowMenuStrip.Items.Add(ackMenuItem)

        'add the handler here instead of in designer to prevent triggering a selection changed function before other variables are set.
        AddHandler dgvAlarms.MouseClick, AddressOf dgvAlarms_MouseClick
    End Sub

    Public Sub frmAlarms_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        RefreshAlarms()
    End Sub

    Public Delegate Sub AlarmAddedDelegate(ByVal lst As AlarmActivityData)
    Public Delegate Sub AlarmUpdatedDelegate(ByVal lst As List(Of AlarmActivityData))
    Public Sub AddAlarmsToList(ByVal alarmData As AlarmActivityData)
        ' Pushed alarms may come from a worker thread; BeginInvoke queues the same call on the UI
        ' thread and returns at once, so the alarm is added later, not before this call returns.
        If (m_Parent.InvokeRequired) Then
            m_Parent.BeginInvoke(New AlarmAddedDelegate(AddressOf AddAlarmsToList), alarmData)
        Else
            'Get alarm data and add to list
            If (Not alarmData Is Nothing) Then
                If (alarmList Is Nothing) Then
                    alarmList = New BindingList(Of AlarmActivityData)
                    dgvAlarms.DataSource = alarmList
                End If
                ' Newest alarms go on top, and selecting row 0 raises SelectionChanged, which
                ' shows that alarm's details unless a refresh is running.
                alarmList.Insert(0, alarmData)
                dgvAlarms.Rows(0).Selected = True
                ' A newly pushed alarm is taken as unacknowledged, so Acknowledge All becomes
                ' available.
                btnAcknowledgeAll.Enabled = True
                dgvAlarms.Update()
            End If

        End If
    End Sub

    Public Sub AlarmUpdated(ByVal lst As List(Of AlarmActivityData))

        ' Marshalled to the UI thread in the same way as AddAlarmsToList.
        If (m_Parent.InvokeRequired) Then
            m_Parent.BeginInvoke(New AlarmUpdatedDelegate(AddressOf AlarmUpdated), lst)
        Else
            If (lst Is Nothing) Then
                'seems like an error so refresh alarms
                RefreshAlarms()
            Else
                For Each alarm In lst
                    For Each row As DataGridViewRow In dgvAlarms.Rows
                        Dim alarmData As AlarmActivityData = row.DataBoundItem
                        ' Each incoming alarm is matched by id against every row on the current
                        ' page; alarms not on this page are ignored.
                        If (alarm.id = alarmData.id) Then
                            alarmData.acknowledged = alarm.acknowledged
                            ' Repaints the row so the changed acknowledged value shows without
                            ' reloading the grid.
                            dgvAlarms.InvalidateRow(row.Index)
                        End If
                    Next
                Next
                'Check if all acknowledged then up btn
                Dim bAllAcknowledged As Boolean = True
                ' Rechecks all rows bound to the grid, not only the updated ones, to decide
                ' whether any unacknowledged alarm is left on this page.
                For Each alarm As AlarmActivityData In dgvAlarms.DataSource
                    If (alarm.acknowledged = False) Then
                        bAllAcknowledged = False
                    End If
                Next
                btnAcknowledgeAll.Enabled = Not bAllAcknowledged
            End If

        End If
    End Sub

    Private Sub RefreshAlarms()

        ' Clearing and refilling the list fires SelectionChanged many times; the flag suppresses
        ' the detail rebuild until loading is done.
        m_bLoadingForm = True
        Dim sError As String = ""
        Dim bAllAcknowledged As Boolean = True

        dgvAlarms.Update()

        ' An unchecked date box passes Nothing, so that end of the range is left open.
        Dim filter As SearchFilterData = New SearchFilterData(txtSearch.Text,
                                                              If(chkLogStartDate.Checked, dtpAlarmDateStart.Value, Nothing),
                                                              If(chkLogEndDate.Checked, dtpAlarmDateEnd.Value, Nothing),
                                                              If(m_iPageLocation <= 0, 1, m_iPageLocation - 1),
                                                              m_iPageSize)

        'Get Alarms
        Dim iAlarmCount As Integer = m_iAPI.GetAlarmsCount(True, filter, sError)

        ' The count must be known before the page can be clamped, which is why the count query
        ' runs before the rows are fetched.
        BuildCurrentAlarmsPagination(iAlarmCount)
        ' A page past the end was pulled back, so the page asked for follows it.
        filter.page = m_iPageLocation - 1

        UpdateBindingNavigatorsWithLocalVariables()

        Try

            ' Any exception from here on is only logged, so the grid may stay empty or partly
            ' filled.
            Dim alarms = m_iAPI.GetAlarms(filter, sError)

            If (alarmList Is Nothing) Then
                alarmList = New BindingList(Of AlarmActivityData)
                dgvAlarms.DataSource = alarmList
            End If
            ' Clearing the existing list instead of rebinding a new one keeps the grid's columns
            ' and binding intact.
            alarmList.Clear()

            For Each alarm As AlarmActivityData In alarms
                alarmList.Add(alarm)

                If (alarm.acknowledged = False) Then
                    bAllAcknowledged = False
                End If
            Next

            ' Lets the last column take the remaining width once the binding has created the
            ' columns.
            If (dgvAlarms.Columns.Count > 0) Then
                Dim index As Integer = dgvAlarms.Columns.Count - 1
                dgvAlarms.Columns(index).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If


        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.ERROR_MSG)
        End Try

        ' If loading failed before any row was read, bAllAcknowledged is still True and the button
        ' ends up disabled.
        btnAcknowledgeAll.Enabled = Not bAllAcknowledged
        m_bLoadingForm = False
    End Sub
    Private Function BuildSearchFilter(ByVal sFilter As String,
                                       ByVal startTime As Nullable(Of DateTime),
                                       ByVal endTime As Nullable(Of DateTime),
                                       ByVal currentPage As Integer,
                                       ByVal pageSize As Integer) As SearchFilterData

        Dim obFilter = New SearchFilterData(sFilter, startTime, endTime, currentPage, pageSize)

        Return obFilter
    End Function

    ''' <summary>
    ''' Ignored while a refresh is reloading rows; otherwise the details box follows the selection.
    ''' </summary>
    Private Sub dgvAlarms_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgvAlarms.SelectionChanged
        If (Not m_bLoadingForm) Then
            DisplaySelectedAlarmRows()
        End If
    End Sub

    Private Sub DisplaySelectedAlarmRows()

        ' With nothing selected, a localized placeholder replaces the details.
        If dgvAlarms.SelectedRows.Count = 0 Then
            rtbAlarmData.Text = GetLocalizedResource("frmAlarms_No_Alarm_Data_to_display")
            Return
        Else
            rtbAlarmData.Text = ""
        End If

        Dim sSearchString As String = txtSearch.Text


        Dim i As Integer
        ' Each selected alarm becomes a four-line block, and blocks are separated by one blank
        ' line but none after the last.
        For i = 0 To dgvAlarms.SelectedRows.Count - 1
            Dim alarmData = DirectCast(dgvAlarms.SelectedRows(i).DataBoundItem, AlarmActivityData)

            'header data
            Dim sTextToDisplay As String = ""


            sTextToDisplay &= "Alarm Type :  " + alarmData.AlarmTypeName() + vbNewLine
            sTextToDisplay &= "Timestamp : " & alarmData.timestamp & vbNewLine
            sTextToDisplay &= "Source : " & alarmData.source & vbNewLine
            sTextToDisplay &= "Description : " & alarmData.description & vbNewLine

            ' append the extra text for this row to the bottom of the existing text in the RichTextBox
            rtbAlarmData.Text &= sTextToDisplay
            If (i < dgvAlarms.SelectedRows.Count - 1) Then
                rtbAlarmData.Text &= vbNewLine
            End If

        Next

    End Sub

    Private Sub btnSearchGo_Click(sender As Object, e As EventArgs) Handles btnSearchGo.Click
        ' A new search always starts again from page 1, since the old page may not exist in the
        ' new result.
        m_iPageLocation = 1
        RefreshAlarms()
        dgvAlarms.ClearSelection()
    End Sub

    Private Sub btnSearchClr_Click(sender As Object, e As EventArgs) Handles btnSearchClr.Click
        m_iPageLocation = 1
        txtSearch.Text = ""
        RefreshAlarms()
        dgvAlarms.ClearSelection()
    End Sub

    ''' <summary>
    ''' Enter reruns the search but, unlike the Go button, keeps the current page; RefreshAlarms
    ''' clamps it if the result is now shorter.
    ''' </summary>
    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        'select
        If (e.KeyValue = 13) Then
            RefreshAlarms()
            dgvAlarms.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Toggling a date bound reloads at once, but not during a refresh.
    ''' </summary>
    Private Sub chkLogStartDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkLogStartDate.CheckedChanged
        If Not m_bLoadingForm Then
            RefreshAlarms()
        End If
    End Sub

    Private Sub chkLogEndDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkLogEndDate.CheckedChanged
        If Not m_bLoadingForm Then
            RefreshAlarms()
        End If
    End Sub

    Private Sub BuildCurrentAlarmsPagination(ByVal iTotal As Integer)
        ' Pages needed for iTotal, at least 1. For example, 120 alarms at 50 per page give 3 pages,
        ' 100 give 2, and zero alarms still give 1 page.
        m_iLastPage = Math.Max(1, (iTotal + m_iPageSize - 1) \ m_iPageSize)


        'Check to see if last page should be used
        If (m_iPageLocation <= 1) Then
            m_iPageLocation = 1
        Else
            ' Any page whose start reaches past the total jumps to the last page. With 120 alarms
            ' at 50 per page: page 5 gives 250 >= 120 and becomes 3, while page 2 gives 100 < 120
            ' and stays 2.
            If ((m_iPageLocation * m_iPageSize) >= iTotal) Then
                m_iPageLocation = m_iLastPage
            End If
        End If

    End Sub

    Private Sub UpdateBindingNavigatorsWithLocalVariables()
        'redo binding navigator
        BindingNavigatorPositionItem.Text = m_iPageLocation
        BindingNavigatorCountItem.Text = "of " + m_iLastPage.ToString
        BindingNavigatorPositionItem.Enabled = True

        'Calculate
        If (m_iLastPage = 1) Then
            ' A single page disables all four move buttons and stretches the grid down to the
            ' navigator's bottom edge.
            BindingNavigatorMoveFirstItem.Enabled = False
            BindingNavigatorMovePreviousItem.Enabled = False
            BindingNavigatorMoveLastItem.Enabled = False
            BindingNavigatorMoveNextItem.Enabled = False

            'expand table
            dgvAlarms.Height = bnRecords.Bottom

            If (m_iPageLocation = 1 AndAlso m_iLastPage = 1) Then
                m_iLastPage = 1
                BindingNavigatorCountItem.Text = "of " + m_iLastPage.ToString
            End If
        ElseIf (m_iPageLocation = 1) Then
            ' On the first of several pages only forward moves are allowed, and on the last page
            ' only backward moves.
            BindingNavigatorMoveFirstItem.Enabled = False
            BindingNavigatorMovePreviousItem.Enabled = False
            BindingNavigatorMoveLastItem.Enabled = True
            BindingNavigatorMoveNextItem.Enabled = True
        ElseIf (m_iPageLocation = m_iLastPage) Then
            BindingNavigatorMoveFirstItem.Enabled = True
            BindingNavigatorMovePreviousItem.Enabled = True
            BindingNavigatorMoveLastItem.Enabled = False
            BindingNavigatorMoveNextItem.Enabled = False
        Else
            BindingNavigatorMoveFirstItem.Enabled = True
            BindingNavigatorMovePreviousItem.Enabled = True
            BindingNavigatorMoveLastItem.Enabled = True
            BindingNavigatorMoveNextItem.Enabled = True
        End If

        bnRecords.Enabled = True

    End Sub

    Private Sub BindingNavigatorMovePreviousItem_Click(sender As Object, e As EventArgs) Handles BindingNavigatorMovePreviousItem.Click
        ' Previous and Next only step the page number; RefreshAlarms then clamps it into the range
        ' 1 to the last page.
        m_iPageLocation -= 1
        RefreshAlarms()

    End Sub

    Private Sub BindingNavigatorMoveFirstItem_Click(sender As Object, e As EventArgs) Handles BindingNavigatorMoveFirstItem.Click
        m_iPageLocation = 1
        RefreshAlarms()
    End Sub

    Private Sub BindingNavigatorMoveNextItem_Click(sender As Object, e As EventArgs) Handles BindingNavigatorMoveNextItem.Click
        m_iPageLocation += 1
        RefreshAlarms()
    End Sub

    Private Sub BindingNavigatorMoveLastItem_Click(sender As Object, e As EventArgs) Handles BindingNavigatorMoveLastItem.Click
        ' Uses the page count from the last refresh, which RefreshAlarms recomputes and may clamp
        ' again if the total changed.
        m_iPageLocation = m_iLastPage
        RefreshAlarms()
    End Sub

    Private Sub btnAcknowledgeAll_Click(sender As Object, e As EventArgs) Handles btnAcknowledgeAll.Click
        'Check to make sure you want to do this

        If (MsgBox("Set all Alarms to acknowledged?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
            Try
                ' Sends no id list; the button is disabled only when the API reports success, and
                ' the grid rows are not changed here.
                If (m_iAPI.UpdateAlarms(True, Nothing)) Then
                    btnAcknowledgeAll.Enabled = False
                End If
            Catch ex As Exception
                DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.ERROR_MSG)
            End Try
        End If

    End Sub

    Private Sub dgvAlarms_MouseClick(sender As Object, e As MouseEventArgs)
        If (e.Button = MouseButtons.Right) Then
            m_rowMenuStrip.Show(dgvAlarms, e.Location)
        End If
    End Sub

    Private Sub SelectRowMenuItem_Click(sender As Object, e As EventArgs)
        Try
            ' Handle the selected item from the context menu here
            Dim ids = New List(Of Integer)
            ' Only selected rows that are still unacknowledged are sent, and the call is skipped
            ' when none are left; the grid itself is not changed by this handler.
            For Each row As DataGridViewRow In dgvAlarms.SelectedRows
                Dim alarmData As AlarmActivityData = row.DataBoundItem
                If (alarmData.acknowledged = False) Then
                    ids.Add(alarmData.id)
                End If
            Next
            If (ids.Count > 0) Then
                m_iAPI.UpdateAlarms(True, ids)
            End If

        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog(ex.Message, LOG_TYPE.ERROR_MSG)
        End Try
    End Sub

    Private Sub dgvAlarms_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvAlarms.CellFormatting
        ' Only the timestamp column is reformatted: the stored value is converted to local time
        ' and then formatted with the configured display format.
        If dgvAlarms.Columns(e.ColumnIndex).Name = colTimestamp.Name Then
            e.Value = Format(e.Value.ToLocalTime, m_Settings.TimestampDisplayFormat)
            e.FormattingApplied = True
        End If
    End Sub

End Class
