' Moves user-defined field (UDF) values between the enrollment form's flpUDF panel and the API
' service, and also handles some of the form's calendar, company and menu actions. Each child of
' flpUDF whose Tag is a UDFData holds the editors for one field: a CheckBox as the first child for
' BOOL, TextBoxes tagged VALUE and STATUS for CHAR64, and a TextBox for DATE. Stored record ids
' are kept in the CheckBox Tag or the date TextBox Tag. FillUDFsForUser clears the panel and then
' loads a user's records through SetUDFValue; SaveUDFValues reads the panel back through
' GetUDFValues and deletes, updates or creates records. Every loop over the panel skips children
' whose Tag is a String.
Imports System.Collections.Generic
Imports XPressEntry
Imports XPressEntryAPIServiceInterface
Imports XPressEntryClient.modServiceInterface
Imports XPressEntryClient.modMain
Imports System.ServiceModel
Imports Ralvaria.Utilities
Imports Ralvaria.Models
Imports Ralvaria.Forms
Imports XPressEntryForms
Imports Ralvaria.Models.Utils
Imports Ralvaria.Models.modXPEModelDataTypes
Imports WeifenLuo.WinFormsUI.Docking

Partial Public Class frmEnroll
  Inherits DockContent
  Implements IUserDockInterface

  Private Enum UI_MODES As Integer
    SELECTING
    ADDING
    UPDATING
  End Enum

  ''' <summary>
  ''' Blanks the editors but leaves the record ids held in Tags, unlike ClearUDFValues; for CHAR64
  ''' and DATE only the first TextBox child is cleared.
  ''' </summary>
  Private Sub ClearUDFFields()
    'The following code loops through the UDF field area, when a field with a UDF is found set
    'its value to nothing 
    For Each ctrl As Control In flpUDF.Controls
      If (TypeOf (ctrl.Tag) Is String) Then Continue For
      Dim u As UDFData = (ctrl.Tag)
      If u.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
        CType(ctrl.Controls(0), CheckBox).Checked = False
      ElseIf u.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
        For Each txtFld As Control In ctrl.Controls
          If TypeOf (txtFld) Is TextBox Then
            txtFld.Text = ""
            Exit For
          End If
        Next
      ElseIf u.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
        For Each dtPcker As Control In ctrl.Controls
          If TypeOf (dtPcker) Is TextBox Then
            dtPcker.Text = ""
            Exit For
          End If
        Next
      End If
    Next
  End Sub

  ''' <summary>
  ''' Builds one UsersUDFsData per UDF panel, stamped with that UDF's id and iUserID, for
  ''' SaveUDFValues to act on.
  ''' </summary>
  Private Function GetUDFValues(iUserID As Integer) As List(Of UsersUDFsData)
    'The following code loops through the UDF field area, when a field with a UDF is found set
    'its value to a UsersUDF instance. Only values which are not empty are added to the collection
    Dim lstUDFValues As List(Of UsersUDFsData) = New List(Of UsersUDFsData)()

    For Each ctrl As Control In flpUDF.Controls
      If (TypeOf (ctrl.Tag) Is String) Then Continue For
      Dim x As UsersUDFsData = New UsersUDFsData()
      Dim u As UDFData = CType(ctrl.Tag, UDFData)
      x.udf_id = u.id
      x.user_id = iUserID

      If u.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
        Dim chk As CheckBox = CType(ctrl.Controls(0), CheckBox)
        If chk.Checked = True Then
          x.value = "TRUE"
        Else
          ' An unchecked box gives an empty value, kept by the filter at the end only for a stored record.
          x.value = ""
        End If

        ' The Tag holds either the stored record id set by SetUDFValue(UsersUDFsData) or -1 set by
        ' the two-argument overload. For example, an unchecked box with Tag 42 gives value "" and
        ' id 42, which is kept and later deleted. An unchecked box with Tag -1 fails the id > 0
        ' test and is dropped.
        If chk.Tag IsNot Nothing Then
          x.id = CType(chk.Tag, Integer)
        End If
      ElseIf u.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then

        ' The loop stops at the VALUE box, so a STATUS box is read only when it comes before VALUE
        ' in the child order.
        For Each txtFld As Control In ctrl.Controls

          'If we have a field with a tag called "VALUE" it is a real value so get that
          ' if we have one called STATUS it is an error message that needs to be shown
          If TypeOf (txtFld) Is TextBox AndAlso CType(txtFld, TextBox).Tag = "VALUE" Then
            x.value = CType(txtFld, TextBox).Text
            Exit For
          ElseIf TypeOf (txtFld) Is TextBox AndAlso CType(txtFld, TextBox).Tag = "STATUS" Then
            x.status = CType(txtFld, TextBox).Text
          End If
        Next
      ElseIf u.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
        For Each txtFld As Control In ctrl.Controls
          If TypeOf (txtFld) Is TextBox Then
            x.value = CType(txtFld, TextBox).Text
            ' The date TextBox Tag carries the record id in the same way the CheckBox Tag does for
            ' BOOL.
            If txtFld.Tag IsNot Nothing Then x.id = CType(txtFld.Tag, Integer)
            Exit For
          End If
        Next
      End If

      ' An empty value is returned only for a stored record (id set), which SaveUDFValues then deletes.
      If Not String.IsNullOrEmpty(x.value) OrElse x.id > 0 Then lstUDFValues.Add(x)
    Next

    Return lstUDFValues
  End Function

  ''' <summary>
  ''' Finds the panel whose UDF id matches and sets its editor from sValue; a BOOL box is checked
  ''' for any non-blank text. BOOL and DATE Tags become -1, so if the field is later emptied,
  ''' GetUDFValues leaves it out instead of returning it for deletion.
  ''' </summary>
  Public Sub SetUDFValue(udf As UDFData, sValue As String)
    'This code sets the value of the UDF field given
    For Each ctrl As Control In flpUDF.Controls
      If (TypeOf (ctrl.Tag) Is String) Then Continue For
      Dim u As UDFData = CType(ctrl.Tag, UDFData)
      If u.id = udf.id Then
        If u.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
          Dim chk = CType(ctrl.Controls(0), CheckBox)
          chk.Checked = sValue.Trim() <> ""
          chk.Tag = -1
        ElseIf u.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
          For Each txtFld As Control In ctrl.Controls
            ' The value box keeps its "VALUE" Tag, which GetUDFValues looks for.
            If TypeOf (txtFld) Is TextBox AndAlso "VALUE".Equals(txtFld.Tag) Then
              txtFld.Text = sValue
              Exit For
            End If
          Next
        ElseIf u.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
          For Each dtPickr As Control In ctrl.Controls
            If TypeOf (dtPickr) Is TextBox Then
              dtPickr.Text = sValue
              dtPickr.Tag = -1
              Exit For
            End If
          Next
        End If
        ' Only the first panel with a matching id is changed.
        Exit For
      End If
    Next
  End Sub

  ''' <summary>
  ''' FillUDFsForUser calls this before loading a user's records.
  ''' </summary>
  Public Sub ClearUDFValues()
    For Each ctrl As Control In flpUDF.Controls
      If (TypeOf (ctrl.Tag) Is String) Then Continue For
      Dim u As UDFData = CType(ctrl.Tag, UDFData)
      ' The three-argument overload clears text and check state; the record ids kept in Tags are
      ' dropped too, or the next person's values would be saved over this person's records.
      SetUDFValue(u, "", "")
      For Each c As Control In ctrl.Controls
        ' String Tags such as VALUE and STATUS survive, so the CHAR64 boxes can still be found
        ' afterwards.
        If Not TypeOf c.Tag Is String Then c.Tag = Nothing
      Next
    Next
  End Sub

  ''' <summary>
  ''' Unlike the two-argument overload, a BOOL box is checked only when the trimmed value is exactly
  ''' TRUE, and no Tag is changed, so any record id already held stays in place.
  ''' </summary>
  Public Sub SetUDFValue(udf As UDFData, sValue As String, sStatus As String)
    'This code sets the value and the status of the UDF field given
    For Each ctrl As Control In flpUDF.Controls
      If (TypeOf (ctrl.Tag) Is String) Then Continue For
      Dim u As UDFData = CType(ctrl.Tag, UDFData)
      If u.id = udf.id Then
        If u.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
          CType(ctrl.Controls(0), CheckBox).Checked = sValue.Trim() = "TRUE"
        ElseIf u.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
          For Each txtFld As Control In ctrl.Controls
            ' Every TextBox not tagged STATUS gets the value, unlike the two-argument overload,
            ' which sets the VALUE box only.
            If TypeOf (txtFld) Is TextBox AndAlso txtFld.Tag = "STATUS" Then
              txtFld.Text = sStatus
            ElseIf TypeOf (txtFld) Is TextBox Then
              txtFld.Text = sValue
            End If
          Next
        ElseIf u.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
          For Each dtPickr As Control In ctrl.Controls
            If TypeOf (dtPickr) Is TextBox Then
              dtPickr.Text = sValue
              Exit For
            End If
          Next
        End If
        Exit For
      End If
    Next
  End Sub

  ''' <summary>
  ''' FillUDFsForUser uses this for each stored record. The record id goes into the CheckBox or date
  ''' TextBox Tag so GetUDFValues returns it, and a later save can then delete that record by id
  ''' when the field is emptied.
  ''' </summary>
  Public Sub SetUDFValue(udfValue As UsersUDFsData)
    'This code sets the stored value of a user's UDF into its field
    For Each ctrl As Control In flpUDF.Controls
      If (TypeOf (ctrl.Tag) Is String) Then Continue For
      Dim u As UDFData = CType(ctrl.Tag, UDFData)
      If u.id = udfValue.udf_id Then
        If u.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
          Dim chk = CType(ctrl.Controls(0), CheckBox)
          chk.Checked = udfValue.value.Trim() <> ""
          chk.Tag = udfValue.id
        ElseIf u.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
          ' The STATUS box shows the stored status and every other TextBox shows the value.
          For Each txtFld As Control In ctrl.Controls
            If TypeOf (txtFld) Is TextBox AndAlso txtFld.Tag = "STATUS" Then
              txtFld.Text = udfValue.status
            ElseIf TypeOf (txtFld) Is TextBox Then
              txtFld.Text = udfValue.value
            End If
          Next
        ElseIf u.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
          For Each dtPickr As Control In ctrl.Controls
            If TypeOf (dtPickr) Is TextBox Then
              dtPickr.Text = udfValue.value
              dtPickr.Tag = udfValue.id
              Exit For
            End If
          Next
        End If
        Exit For
      End If
    Next
  End Sub

  ''' <summary>
  ''' Copies a control tree depth first: ControlFactory.CloneCtrl copies each node, and the clones
  ''' of its children are added in the original child order.
  ''' </summary>
  Private Function CloneControlAndSubControls(ctr As Control) As Control
    Dim newCtrl As Control = ControlFactory.CloneCtrl(ctr)
    For Each subCtrl As Control In ctr.Controls
      newCtrl.Controls.Add(CloneControlAndSubControls(subCtrl))
    Next
    Return newCtrl
  End Function

  ''' <summary>
  ''' Returns False when any service call fails or anything throws; sErr holds the latest message
  ''' written by a call or by the Catch.
  ''' </summary>
  Private Function SaveUDFValues(iUser As Integer, ByRef sErr As String) As Boolean
    Dim bWorked As Boolean = True
    Dim lstUDFValues As List(Of UsersUDFsData) = GetUDFValues(iUser)
    Try
      For Each udfValue As UsersUDFsData In lstUDFValues
        If String.IsNullOrEmpty(udfValue.value) AndAlso udfValue.id > 0 Then
          ' The service call sits to the left of AndAlso, so it still runs after an earlier
          ' failure and every record is tried. For example, results True, False, True leave
          ' bWorked as True, then False, then False.
          bWorked = g_cXPEAPIService.DeleteDataObject(ApplicationDataTypes.UsersUDFsData, udfValue.id, sErr) AndAlso bWorked
        ElseIf Not String.IsNullOrEmpty(udfValue.value) Then
          bWorked = g_cXPEAPIService.UpdateOrCreateDataObject(udfValue, sErr) AndAlso bWorked
        End If
      Next
    Catch ex As Exception
      sErr = ex.Message
      bWorked = False
    End Try
    Return bWorked
  End Function

  ''' <summary>
  ''' Clearing first means fields with no stored record show blank and carry no old ids. True means
  ''' the query ran without throwing, even when it found nothing.
  ''' </summary>
  Private Function FillUDFsForUser(iUserID As Integer, ByRef sErr As String) As Boolean
    Dim bWorked As Boolean = False
    Dim lstUDFValues As List(Of BaseData) = Nothing
    ClearUDFValues()
    Try
      ' The filter is built by concatenating the integer id; user 7 gives " WHERE deleted_at IS
      ' NULL AND user_id =7". Rows with deleted_at set are left out.
      lstUDFValues = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.UsersUDFsData, " WHERE deleted_at IS NULL AND user_id =" & CStr(iUserID), -1, 0, "", sErr)
      bWorked = True
    Catch ex As Exception
      sErr = ex.Message
      bWorked = False
    End Try
    If lstUDFValues IsNot Nothing Then
      ' The For Each casts each returned item to UsersUDFsData.
      For Each udfValue As UsersUDFsData In lstUDFValues
        SetUDFValue(udfValue)
      Next
    End If
    Return bWorked
  End Function

  Private Sub btnViewEmpHistory_Click(sender As Object, e As EventArgs) Handles btnViewEmpHistory.Click
  End Sub

  ''' <summary>
  ''' Shared handler for date fields. The calendar moves to the clicked control's Location, and
  ''' m_sender remembers that control so DateSelected knows where to write.
  ''' </summary>
  Public Sub ShowUDFDateTimePicker(sender As Object, e As EventArgs)
    Me.monthCalUserUDF.Location = sender.location
    m_sender = sender
    monthCalUserUDF.Show()
  End Sub


  Private Sub monthCalUserUDF_DateSelected(sender As Object, e As DateRangeEventArgs) Handles monthCalUserUDF.DateSelected
    monthCalUserUDF.Hide()


    If m_sender IsNot Nothing Then
      ' Writes the chosen day as a four-digit year, month and day joined by hyphens; GetUDFValues
      ' later sends this text as the DATE value.
      m_sender.Text = Format(monthCalUserUDF.SelectionStart, "yyyy-MM-dd")
    End If
  End Sub


  ''' <summary>
  ''' Leaving the calendar with the mouse or releasing a key closes it without writing any text;
  ''' m_sender stays set.
  ''' </summary>
  Private Sub monthCalUserUDF_MouseLeave(sender As Object, e As EventArgs) Handles monthCalUserUDF.MouseLeave, monthCalUserUDF.KeyUp
    Me.monthCalUserUDF.Hide()
  End Sub

  Private Sub btnAddCompany_Click(sender As Object, e As EventArgs) Handles btnAddCompany.Click
    Dim result As DialogResult = DialogResult.Cancel
    Dim sNewCompanyName As String = frmInputBox.ShowInputForm("Enter Company Name", False, "", "", result, 312, 127, 0, -1)
    ' Cancelled input and blank or whitespace-only names add nothing.
    If result = DialogResult.OK AndAlso Not String.IsNullOrWhiteSpace(sNewCompanyName) Then
      Dim bWorked As Boolean = False
      Dim sErr As String = ""

      Try
        Dim company As CompanyData = New CompanyData()
        company.name = sNewCompanyName
        bWorked = g_cXPEAPIService.UpdateOrCreateDataObject(company, sErr)
        ' The combo gets the new company, selected and focused, only after the service reports
        ' success.
        If bWorked Then
          cboCompany.Items.Add(company)
          cboCompany.SelectedItem = company
          cboCompany.Focus()
        End If
      Catch ex As Exception
        bWorked = False
      End Try


      If Not bWorked Then
        MsgBox("Error Adding Company: " & sErr)
      End If
    End If

  End Sub

  Private Sub ClearPrintSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearPrintSettingsToolStripMenuItem.Click
    ' My.Settings.Save persists the emptied setting beyond this session.
    My.Settings.SerializedPrinterSettings = ""
    My.Settings.Save()
    MsgBox("Printer Settings Cleared. You will be prompted next time you try to print a badge.")
  End Sub

  Private Sub SetPrinterSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetPrinterSettingsToolStripMenuItem.Click
    Dim prntDlg As PrintDialog
    prntDlg = New PrintDialog
    Dim nResult As Integer
    nResult = prntDlg.ShowDialog()
    ' Any result other than Cancel, OK included, stores a value built from the chosen printer's
    ' DefaultPageSettings.
    If nResult <> DialogResult.Cancel Then
      My.Settings.SerializedPrinterSettings = bp.SerializePrintObject(Of System.Drawing.Printing.PageSettings)(prntDlg.PrinterSettings.DefaultPageSettings)
      My.Settings.Save()
    End If
  End Sub

  Private Sub CaptureNewImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CaptureNewImageToolStripMenuItem.Click
    CaptureImageSetup()
  End Sub

  Private Sub SetUpCameraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetUpCameraToolStripMenuItem.Click
    Dim frm As New frmCameraSetup(My.Settings)
    frm.ShowDialog()
    ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
    frm.Dispose()
  End Sub


End Class
