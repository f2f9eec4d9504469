' Shows a filterable history of health-check questionnaire answers in a dockable window and can
' export it to CSV. Form load and the Refresh and Search buttons all run LoadHistory. LoadHistory
' rebuilds the grid's columns from the activity form fields, reads the filter checkboxes and
' combos, asks the health-check service for matching rows and copies them into the grid. Checking
' the user, company or reader box refetches that combo's list from the data service and caches it
' in a field. Both service references point at the one object passed to the constructor.
Imports XPressEntry
Imports XPressEntryAPIServiceInterface
Imports XPressEntryForms
Imports XPressReportsBackend
Imports Ralvaria.Forms
Imports Ralvaria.Models

Public Class frmHealthCheck
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Both fields hold the same constructor argument, seen through its health-check interface and
    ''' its data interface. Neither is reassigned after construction, and LoadHistory does nothing
    ''' while the first is Nothing.
    ''' </summary>
    Dim cXPEHealthCheck As XPressEntry.IXPressEntryHealthCheck = Nothing
    Dim cXPEService As XPressEntry.IXPressEntryAPI = Nothing

    ''' <summary>
    ''' These hold the last lists fetched for the user, company and reader combos. Each is replaced
    ''' on every refill and stays Nothing until its checkbox is first checked.
    ''' </summary>
    Private uList As List(Of BaseData) = Nothing
    Private cList As List(Of BaseData) = Nothing
    Private rList As List(Of BaseData) = Nothing

    Public Sub New(ByVal iAPI As cXPressEntryAPIServiceInterface, ByVal settings As cSettingsVariables)

        MyBase.New()

        cXPEHealthCheck = iAPI
        cXPEService = iAPI

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Public Sub frmHealthCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sErr As String = ""
        LoadHistory(sErr)
    End Sub

    ''' <summary>
    ''' Every call clears and rebuilds all grid columns, then fills the rows from
    ''' GetHealthCheckHistory. Errors reach the user only through the message box in the Catch,
    ''' because every caller here discards sErr.
    ''' </summary>
    Private Sub LoadHistory(ByRef sErr As String, Optional ByVal sUserID As Integer = -1)

        If (cXPEHealthCheck IsNot Nothing) Then
            Try
                Dim fields = cXPEHealthCheck.GetActivityFormFields(False, sErr)

                dgvQuestionnaireHistory.DataSource = Nothing
                dgvQuestionnaireHistory.Columns.Clear()
                dgvQuestionnaireHistory.Rows.Clear()

                ' The six fixed columns come first, and rows are later added by position from
                ' ItemArray. The history table must therefore return user_id, timestamp, last
                ' name, first name, company and reader in this order, followed by one value per
                ' requested field.
                Dim col = New DataGridViewTextBoxColumn()
                col.HeaderText = "User ID"
                col.Name = "user_id"
                col.Visible = False
                dgvQuestionnaireHistory.Columns.Add(col)

                col = New DataGridViewTextBoxColumn()
                col.HeaderText = "Timestamp"
                col.Name = "Timestamp"
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                dgvQuestionnaireHistory.Columns.Add(col)


                col = New DataGridViewTextBoxColumn()
                col.HeaderText = "Last Name"
                col.Name = "Last_Name"

                dgvQuestionnaireHistory.Columns.Add(col)

                col = New DataGridViewTextBoxColumn()
                col.HeaderText = "First Name"
                col.Name = "First_Name"

                dgvQuestionnaireHistory.Columns.Add(col)

                col = New DataGridViewTextBoxColumn()
                col.HeaderText = "Company"
                col.Name = "company_name"
                dgvQuestionnaireHistory.Columns.Add(col)

                col = New DataGridViewTextBoxColumn()
                col.HeaderText = "Reader"
                col.Name = "reader_name"
                dgvQuestionnaireHistory.Columns.Add(col)

                fields = cXPEHealthCheck.GetActivityFormFields(False, sErr)

                Dim fieldIDs = New List(Of Integer)

                ' Field columns and fieldIDs are built in the same row order, which ties each
                ' returned answer column to its header. With three fields the grid has 9 columns,
                ' and each history row must supply 9 values. A null id becomes -1, and a null name
                ' gives a column named just activity_form_field_.
                For Each field As DataRow In fields.Rows
                    Dim fID As Integer = NullToInteger(field("id"), -1)
                    Dim fName As String = NullToString(field("name"), "")
                    Dim fPrompt As String = NullToString(field("prompt"), "")

                    col = New DataGridViewTextBoxColumn()
                    col.HeaderText = fName
                    col.Name = "activity_form_field_" + fName
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    dgvQuestionnaireHistory.Columns.Add(col)

                    fieldIDs.Add(fID)
                Next

                ' When a box is unchecked, its filter keeps these defaults, and the service
                ' receives them as they are: -1 for the IDs and the Date default for both dates.
                Dim rDate As Date = Nothing
                Dim rDateFrom As Date = Nothing
                Dim userID = -1
                Dim companyID = -1
                Dim readerID = -1
                Dim accessGrantedOnly As Boolean = False
                Dim showDeleted As Boolean = False

                If (chkDate.Checked) Then
                    rDate = dtpTo.Value
                    rDateFrom = dtpFrom.Value
                End If

                If (chkUser.Checked) Then userID = CInt(Ralvaria.Forms.ItemWithID.GetComboIDValue(cboUser, Nothing))
                If (chkCompany.Checked) Then companyID = CInt(Ralvaria.Forms.ItemWithID.GetComboIDValue(cboCompany, Nothing))
                If (chkReader.Checked) Then readerID = CInt(Ralvaria.Forms.ItemWithID.GetComboIDValue(cboReader, Nothing))
                accessGrantedOnly = chkAccessGrantedOnly.Checked
                showDeleted = chkShowDeleted.Checked

                ' The field IDs travel with the filters so that the service can return one answer
                ' column per field, in the order the grid expects.
                Dim hD = cXPEHealthCheck.GetHealthCheckHistory(fieldIDs, sErr, rDate, rDateFrom, userID, companyID, readerID, accessGrantedOnly, showDeleted)

                If (hD IsNot Nothing) Then

                    ' DBNull in string columns becomes an empty string before the row is copied,
                    ' so those grid cells hold text rather than DBNull.
                    For Each hRow As DataRow In hD.Rows
                        For Each hColumn As DataColumn In hD.Columns
                            'Replace all nulls in string columns with empty strings
                            If (hColumn.DataType Is GetType(String)) Then
                                If IsDBNull(hRow(hColumn)) Then hRow(hColumn) = String.Empty
                            End If
                        Next hColumn

                        'timestamps to local timezone
                        Dim ts = NullToDate(hRow("timestamp")).ToLocalTime
                        ' ToLocalTime treats a value whose Kind is Unspecified as UTC. The
                        ' converted value is written back into the row before ItemArray is copied
                        ' into the grid.
                        hRow("timestamp") = ts
                        'add row to display data grid
                        dgvQuestionnaireHistory.Rows.Add(hRow.ItemArray)
                    Next hRow

                End If
            Catch ex As Exception
                ' A failed service call leaves its own message in sErr and answers Nothing.
                If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
                MessageBox.Show(sErr, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns three OR-joined LIKE clauses over first name, last name and employee number, or an
    ''' empty string for a null or empty filter. Single quotes are doubled so the text stays inside
    ''' the quoted literal, and a'b becomes '%a''b%'. The result has no outer parentheses, so a
    ''' caller combining it with AND must add them.
    ''' </summary>
    Private Function BuildFilteredUserString(ByVal sFilter As String)

        Dim s = ""

        If (Not String.IsNullOrEmpty(sFilter)) Then
            Dim sSafeFilter As String = sFilter.Replace("'", "''")
            s = s + "(u.first_name LIKE '%" + sSafeFilter + "%') OR "
            s = s + "(u.last_name LIKE '%" + sSafeFilter + "%') OR "
            s = s + "(u.employee_no LIKE '%" + sSafeFilter + "%') "
        End If

        Return s

    End Function

    ''' <summary>
    ''' Refresh and Search both rerun the full load with the current filters, and any error is shown
    ''' inside LoadHistory.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Dim sErr As String = ""
        LoadHistory(sErr)
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim sErr As String = ""
        LoadHistory(sErr)
    End Sub

    Private Sub btnCSV_Click(sender As Object, e As EventArgs) Handles btnCSV.Click
        ' The export writes what the grid currently holds, so it reflects the last load rather
        ' than filter changes made since.
        SaveFileDialog1.Filter = "CSV Files(*.CSV)|*.CSV| All files (*.*)|*.*"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Ralvaria.Forms.modFormFunctions.ExportGridDataToCSV(SaveFileDialog1.FileName, dgvQuestionnaireHistory)

        End If
    End Sub

    Private Sub chkDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkDate.CheckedChanged
        If chkDate.Checked Then
            dtpFrom.Enabled = True
            dtpTo.Enabled = True
        Else
            ' Unchecking disables both pickers and resets them to now, so rechecking starts from
            ' the current date instead of the old range.
            dtpFrom.Enabled = False
            dtpTo.Enabled = False
            dtpFrom.Value = DateTime.Now
            dtpTo.Value = DateTime.Now
        End If
    End Sub

    ''' <summary>
    ''' The list is fetched again each time the box is checked, so it is current, but any earlier
    ''' selection is lost.
    ''' </summary>
    Private Sub chkUser_CheckedChanged(sender As Object, e As EventArgs) Handles chkUser.CheckedChanged
        If chkUser.Checked Then
            cboUser.Enabled = True
            ReFillUsersCombo()
        Else
            cboUser.Enabled = False
            ' Clearing the selection leaves no item chosen. LoadHistory ignores this combo while
            ' its box is unchecked.
            cboUser.SelectedIndex = -1
        End If
    End Sub

    Private Sub chkCompany_CheckedChanged(sender As Object, e As EventArgs) Handles chkCompany.CheckedChanged
        If chkCompany.Checked Then
            cboCompany.Enabled = True
            ReFillCompaniesCombo()
        Else
            cboCompany.Enabled = False
            cboCompany.SelectedIndex = -1
        End If
    End Sub

    Private Sub chkReader_CheckedChanged(sender As Object, e As EventArgs) Handles chkReader.CheckedChanged
        If chkReader.Checked Then
            cboReader.Enabled = True
            ReFillReadersCombo()
        Else
            cboReader.Enabled = False
            cboReader.SelectedIndex = -1
        End If
    End Sub

    Private Sub ReFillUsersCombo()
        Dim sErr As String = ""
        ' Items are cleared before the fetch, so if FindDataObjects returns Nothing the combo
        ' stays empty and the text left in sErr is never shown. The call passes an empty filter
        ' string and a last_name ascending sort.
        cboUser.Items.Clear()
        uList = cXPEService.FindDataObjects(Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes.UserData,
                                                          "", -1, -1, "last_name asc", sErr)

        If uList IsNot Nothing Then
            If cboUser IsNot Nothing Then
                For Each d As UserData In uList
                    ' Each item shows the text "last_name, first_name" and carries the id that
                    ' LoadHistory reads back as the user filter, along with the full record.
                    Dim item As New XPressEntryForms.ItemWithIDAndBaseData(d.last_name + ", " + d.first_name, d.id, d)
                    cboUser.Items.Add(item)
                Next
            End If
        End If
    End Sub

    Private Sub ReFillCompaniesCombo()
        Dim sErr As String = ""
        cboCompany.Items.Clear()
        cList = cXPEService.FindDataObjects(Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes.CompanyData,
                                                          "", -1, -1, "name asc", sErr)

        If cList IsNot Nothing Then
            If cboCompany IsNot Nothing Then
                For Each d As CompanyData In cList
                    ' Companies are listed by name in ascending order. The id stored here becomes
                    ' companyID in LoadHistory.
                    Dim item As New XPressEntryForms.ItemWithIDAndBaseData(d.name, d.id, d)
                    cboCompany.Items.Add(item)
                Next
            End If
        End If
    End Sub

    Private Sub ReFillReadersCombo()
        Dim sErr As String = ""
        cboReader.Items.Clear()
        rList = cXPEService.FindDataObjects(Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes.ReaderData,
                                                          "", -1, -1, "name asc", sErr)

        If rList IsNot Nothing Then
            If cboReader IsNot Nothing Then
                For Each d As ReaderData In rList
                    ' Readers are also listed by name in ascending order. The id stored with each
                    ' item becomes readerID in LoadHistory.
                    Dim item As New XPressEntryForms.ItemWithIDAndBaseData(d.name, d.id, d)
                    cboReader.Items.Add(item)
                Next
            End If
        End If
    End Sub

    Private Sub chkShowDeleted_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowDeleted.CheckedChanged

    End Sub
End Class
