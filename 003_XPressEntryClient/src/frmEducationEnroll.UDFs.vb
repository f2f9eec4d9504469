' Builds the custom field panels of the enrollment form and moves their values between those
' panels and the data service. Each panel is a deep copy of a hidden template panel. It is tagged
' with its UDFData and placed in flpCustomFields. The inner CheckBox or TextBox Tag carries the id
' of the stored UsersUDFsData record once one is loaded. FillUDFsForUser clears the panels,
' queries the service for the user's records and writes each one in through SetUDFValue, while
' SaveUDFValues reads the panels back through GetUDFValues and deletes, updates or creates a
' record for each field, so panels must exist before either runs.
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Security.Cryptography.X509Certificates
Imports XPressEntryAPIServiceInterface
Imports XPressEntryAPIServiceInterface.cDataServiceInterface
Imports XPressEntryAPIServiceInterface.cDrNick_DataServiceClient
Imports XPressEntryForms.XPE_File_Upload
Imports XPressEntryForms.XPE_Import_CSV
Imports XPressEntryForms

Imports Ralvaria.Models
Imports Ralvaria.Models.modUserFeedBack
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Utilities.Common
Imports Ralvaria.Controls.ctlGenericImageControl.modFigerData
Imports Ralvaria.Forms.Utilities
Imports Ralvaria.Forms.ControlFactory

Imports XPressReports
Imports XPressReportsBackend
Imports Ralvaria.Controls.ctlGenericImageControl
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports Ralvaria.Controls
Imports Ralvaria.Controls.frmImageImport
Imports Ralvaria.Controls.ctlGenericImageControl.modFileFormatDeclarations
Imports Ralvaria.Controls.ctlGenericImageControl.neurotecSDK


Partial Public Class frmEducationEnroll
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Private Enum UI_MODES
        SELECTING
        ADDING
        UPDATING
    End Enum

#Region " UI Elements "

    ''' <summary>
    ''' Only udf_type 1 (checkbox), 0 (text) and 4 (date held as text) produce a panel; a field of
    ''' any other type is skipped.
    ''' </summary>
    Private Sub CreateAndAddUDFControl(UDF As UDFData, Optional iLocationToReplace As Integer = -1)
        Dim pCtrl As Panel = Nothing
        Dim cbControl As CheckBox = Nothing

        ' Each branch deep-copies a hidden template panel so its layout and sub-controls are
        ' reused; the checkbox template must keep its CheckBox as child 0, since that index is
        ' read here and by the methods below.
        If UDF.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
            pCtrl = CType(CloneControlAndSubControls(Me.pnlCloneCheckBox), Panel)
            cbControl = CType(pCtrl.Controls.Item(0), CheckBox)

            ' RecordIsDirty runs whenever the value actually changes, including when the fill
            ' methods below assign Checked or Text in code.
            AddHandler cbControl.CheckedChanged, AddressOf Me.RecordIsDirty
            cbControl.Text = UDF.name
            cbControl.Visible = True
            cbControl.Enabled = True

        ElseIf UDF.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
            pCtrl = CType(CloneControlAndSubControls(Me.pnlCloneTextBox), Panel)

            ' Every child of the text template is enabled and shown; the Label takes the field
            ' name and the TextBox is the one that reports edits.
            For Each ctrl As Control In pCtrl.Controls
                If TypeOf ctrl Is Label Then
                    ctrl.Text = UDF.name
                ElseIf TypeOf ctrl Is TextBox Then
                    AddHandler ctrl.TextChanged, AddressOf Me.RecordIsDirty
                End If
                ctrl.Enabled = True
                ctrl.Visible = True
            Next

        ElseIf UDF.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
            pCtrl = CType(CloneControlAndSubControls(Me.pnlCloneDTP), Panel)
            ' The date is held in a TextBox, so it is stored as text like any other field;
            ' clicking that TextBox opens ShowUDFDateTimePicker.
            For Each ctrl As Control In pCtrl.Controls
                If TypeOf ctrl Is Label Then
                    ctrl.Text = UDF.name
                ElseIf TypeOf ctrl Is TextBox Then
                    AddHandler ctrl.TextChanged, AddressOf Me.RecordIsDirty
                    AddHandler ctrl.Click, AddressOf ShowUDFDateTimePicker
                End If
                ctrl.Enabled = True
                ctrl.Visible = True
            Next
        End If

        ' A type outside the three handled ones leaves pCtrl Nothing and nothing is added.
        If pCtrl Is Nothing Then
            Exit Sub
        End If

        pCtrl.Enabled = True
        ' A field with no name still gets a panel, so its value is still read and saved, but the
        ' panel stays hidden.
        If Not String.IsNullOrEmpty(UDF.name) Then
            pCtrl.Visible = True
        Else
            pCtrl.Visible = False
        End If

        ' The UDFData tag is what every other method here uses to recognise the panel and pick its
        ' type.
        pCtrl.Tag = UDF
        Me.flpCustomFields.Controls.Add(pCtrl)

        ' Add always appends; a non-negative index then moves the panel, e.g. 2 makes it the third
        ' control in flow order and pushes the later ones back.
        If iLocationToReplace > -1 Then
            Me.flpCustomFields.Controls.SetChildIndex(pCtrl, iLocationToReplace)
        End If
    End Sub

    ''' <summary>
    ''' Empties every field but leaves the record ids in the inner Tags, so a following GetUDFValues
    ''' reports those fields as empty with their old ids and SaveUDFValues would delete them;
    ''' ClearUDFValues removes the ids too.
    ''' </summary>
    Private Sub ClearUDFFields()
        For Each ctrl As Control In Me.flpCustomFields.Controls
            ' Children tagged with a String are not field panels and are skipped; any other child
            ' is expected to carry a UDFData tag.
            If Not TypeOf ctrl.Tag Is String Then
                Dim udf As UDFData = CType(ctrl.Tag, UDFData)

                If udf.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
                    Dim cbControl As CheckBox = CType(ctrl.Controls.Item(0), CheckBox)
                    cbControl.Checked = False

                ElseIf udf.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
                    For Each sbctrl As Control In ctrl.Controls
                        If TypeOf sbctrl Is TextBox Then
                            sbctrl.Text = ""
                            Exit For
                        End If
                    Next

                ElseIf udf.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
                    For Each sbctrl As Control In ctrl.Controls
                        If TypeOf sbctrl Is TextBox Then
                            sbctrl.Text = ""
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Produces one UsersUDFsData per field panel in flow order, empty fields included, and
    ''' SaveUDFValues decides what each one means. The id comes from the inner control's Tag: the
    ''' stored record id after a fill, -1 after SetUDFValue(UDFData, String), and left unset when
    ''' the Tag is Nothing.
    ''' </summary>
    Private Function GetUDFValues(iUserID As Integer) As List(Of UsersUDFsData)
        Dim arUDFs As New List(Of UsersUDFsData)()

        For Each ctrl As Control In Me.flpCustomFields.Controls
            If Not TypeOf ctrl.Tag Is String Then
                Dim userUDF As New UsersUDFsData()
                Dim udfValue As UDFData = DirectCast(ctrl.Tag, UDFData)
                userUDF.udf_id = udfValue.id
                userUDF.user_id = iUserID

                If udfValue.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
                    Dim cbControl As CheckBox = CType(ctrl.Controls.Item(0), CheckBox)

                    If cbControl.Checked Then
                        ' A checkbox is saved as "TRUE" or as an empty string; the empty string is
                        ' what lets an unchecked box with a stored id be deleted on save.
                        userUDF.value = "TRUE"
                    Else
                        userUDF.value = ""
                    End If

                    'need to reset user ID
                    If Not cbControl.Tag Is Nothing Then
                        userUDF.id = CInt(cbControl.Tag)
                    End If

                ElseIf udfValue.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
                    ' Only the first TextBox in the panel is read; both branches leave the loop
                    ' there whether or not it carries an id.
                    For Each sbctrl As Control In ctrl.Controls
                        If TypeOf sbctrl Is TextBox Then
                            userUDF.value = sbctrl.Text
                            'need to reset user ID
                            If Not sbctrl.Tag Is Nothing Then
                                userUDF.id = CInt(sbctrl.Tag)
                                Exit For
                            Else
                                Exit For
                            End If

                        End If
                    Next

                ElseIf udfValue.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
                    For Each sbctrl As Control In ctrl.Controls
                        If TypeOf sbctrl Is TextBox Then
                            userUDF.value = sbctrl.Text
                            'need to reset user ID
                            If Not sbctrl.Tag Is Nothing Then
                                userUDF.id = CInt(sbctrl.Tag)
                                Exit For
                            Else
                                Exit For
                            End If

                        End If
                    Next
                End If
                arUDFs.Add(userUDF)
            End If
        Next

        Return arUDFs
    End Function

    ''' <summary>
    ''' Sets one field by its definition rather than from a stored record. The Tag -1 marks the
    ''' field as having no known record id, and because SaveUDFValues deletes only for ids above
    ''' zero, such a field left empty is skipped on save rather than deleted.
    ''' </summary>
    Public Sub SetUDFValue(udf As UDFData, sValue As String)
        For Each ctrl As Control In Me.flpCustomFields.Controls
            If Not TypeOf ctrl.Tag Is String Then
                Dim udfValue As UDFData = DirectCast(ctrl.Tag, UDFData)
                If udfValue.id = udf.id Then
                    If udfValue.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
                        Dim cbControl As CheckBox = CType(ctrl.Controls.Item(0), CheckBox)

                        ' Any non-blank text checks the box: "TRUE", "no" or "0" all check it,
                        ' while "   " leaves it unchecked.
                        cbControl.Checked = (sValue.Trim() <> "")
                        cbControl.Tag = -1
                        Exit For

                    ElseIf udfValue.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
                        For Each sbctrl As Control In ctrl.Controls
                            If TypeOf sbctrl Is TextBox Then
                                sbctrl.Text = sValue
                                sbctrl.Tag = -1
                                Exit For
                            End If
                        Next
                        Exit For

                    ElseIf udfValue.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
                        For Each sbctrl As Control In ctrl.Controls
                            If TypeOf sbctrl Is TextBox Then
                                sbctrl.Text = sValue
                                sbctrl.Tag = -1
                                Exit For
                            End If
                        Next
                        Exit For
                    Else
                        ' The first panel whose id matches ends the search, whatever its type, so
                        ' a second panel for the same field is never set.
                        Exit For
                    End If

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Resets every field and drops its record id, so the form keeps no link to any stored record;
    ''' FillUDFsForUser calls it first so fields without a record for the user come out blank and
    ''' without an id.
    ''' </summary>
    Public Sub ClearUDFValues()
        For Each ctrl As Control In Me.flpCustomFields.Controls
            If Not TypeOf ctrl.Tag Is String Then
                Dim udfValue As UDFData = DirectCast(ctrl.Tag, UDFData)

                If udfValue.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
                    Dim cbControl As CheckBox = CType(ctrl.Controls.Item(0), CheckBox)

                    cbControl.Checked = False
                    cbControl.Tag = Nothing

                ElseIf udfValue.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
                    For Each sbctrl As Control In ctrl.Controls
                        If TypeOf sbctrl Is TextBox Then
                            sbctrl.Text = ""
                            sbctrl.Tag = Nothing
                            Exit For
                        End If
                    Next

                ElseIf udfValue.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
                    For Each sbctrl As Control In ctrl.Controls
                        If TypeOf sbctrl Is TextBox Then
                            sbctrl.Text = ""
                            sbctrl.Tag = Nothing
                            Exit For
                        End If
                    Next
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads one stored record into the panel whose UDFData id equals the record's udf_id, keeping
    ''' the record id in the Tag so the next save updates or deletes that same record. A record
    ''' whose udf_id matches no panel is ignored.
    ''' </summary>
    Public Sub SetUDFValue(udfValue As UsersUDFsData)
        For Each ctrl As Control In Me.flpCustomFields.Controls
            If Not TypeOf ctrl.Tag Is String Then
                Dim udf As UDFData = DirectCast(ctrl.Tag, UDFData)
                If udf.id = udfValue.udf_id Then
                    If udf.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
                        Dim cbControl As CheckBox = CType(ctrl.Controls.Item(0), CheckBox)

                        ' Blank or whitespace-only stored values leave the box unchecked; value
                        ' must not be Nothing here, since Trim is called on it.
                        cbControl.Checked = (udfValue.value.Trim() <> "")
                        cbControl.Tag = udfValue.id
                        Exit For

                    ElseIf udf.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
                        For Each sbctrl As Control In ctrl.Controls
                            If TypeOf sbctrl Is TextBox Then
                                sbctrl.Text = udfValue.value
                                sbctrl.Tag = udfValue.id
                                Exit For
                            End If
                        Next
                        Exit For

                    ElseIf udf.udf_type = UDFData.UDFDataTypes.DATE_TYPE Then
                        For Each sbctrl As Control In ctrl.Controls
                            If TypeOf sbctrl Is TextBox Then
                                sbctrl.Text = udfValue.value
                                sbctrl.Tag = udfValue.id
                                Exit For
                            End If
                        Next
                        Exit For
                    Else
                        Exit For
                    End If

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies a control tree: CloneCtrl copies the given control and the recursion adds a copy of
    ''' each child in the original's order, so index lookups such as Controls.Item(0) find the same
    ''' kind of control in the copy.
    ''' </summary>
    Private Function CloneControlAndSubControls(ByVal ctr As Control) As Control
        Dim cNr As Control = Ralvaria.Forms.ControlFactory.CloneCtrl(ctr)

        For Each subCtrl As Control In ctr.Controls
            cNr.Controls.Add(CloneControlAndSubControls(subCtrl))
        Next
        Return cNr
    End Function

#End Region

#Region " UDFs (User Defined Fields)"

    ''' <summary>
    ''' Returns False when a call throws or reports failure; every value is still tried.
    ''' </summary>
    Private Function SaveUDFValues(iUser As Integer, ByRef sErr As String) As Boolean
        ' bRes starts True and is only ever lowered.
        Dim bRes = True
        Dim arUDFValues = GetUDFValues(iUser)

        Try
            For Each userUDF As UsersUDFsData In arUDFValues
                ' Each field has three outcomes: empty with a positive id deletes the record,
                ' non-empty saves it, and empty with an id of 0 or below is left alone. Each
                ' service call sits left of AndAlso so it still runs after an earlier failure.
                If String.IsNullOrEmpty(userUDF.value) AndAlso userUDF.id > 0 Then
                    'DELETE the udf
                    bRes = g_cXPEAPIService.DeleteDataObject(ApplicationDataTypes.UsersUDFsData, userUDF.id, sErr) AndAlso bRes
                ElseIf Not String.IsNullOrEmpty(userUDF.value) Then
                    bRes = g_cXPEAPIService.UpdateOrCreateDataObject(userUDF, sErr) AndAlso bRes
                End If

            Next
        Catch ex As Exception
            sErr = ex.Message
            bRes = False
        End Try

        Return bRes
    End Function

    ''' <summary>
    ''' Returns True once the query returns, even when it finds nothing; on failure the fields stay
    ''' cleared.
    ''' </summary>
    Private Function FillUDFsForUser(iUserID As Integer, ByRef sErr As String) As Boolean
        Dim bRes As Boolean = False
        Dim arUDFValues As List(Of BaseData) = Nothing

        ClearUDFValues()
        Try
            ' iUserID is an Integer, so only its digits reach the filter text; records with a
            ' deleted_at value are excluded.
            arUDFValues = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.UsersUDFsData, " WHERE deleted_at IS NULL AND user_id =" & iUserID, -1, 0, "", sErr)
            bRes = True
        Catch ex As Exception
            sErr = ex.Message
            bRes = False
        End Try

        If Not arUDFValues Is Nothing Then
            ' Each returned BaseData is cast to UsersUDFsData, the only type the query asked for.
            For Each userUDF As UsersUDFsData In arUDFValues
                SetUDFValue(userUDF)
            Next
        End If

        Return bRes
    End Function

#End Region

    Private Sub CaptureNewImageToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles CaptureNewImageToolStripMenuItem.Click
        CaptureImageSetup()
    End Sub

    Private Sub SetUpCameraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetUpCameraToolStripMenuItem.Click
        ' The setup dialog gets the application's settings object; ShowDialog is modal, so Dispose
        ' runs only after the dialog closes.
        Dim frmSetup As New frmCameraSetup(My.Settings)
        frmSetup.ShowDialog()
        frmSetup.Dispose()
    End Sub

End Class
