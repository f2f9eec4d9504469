' Edit form for holiday records with a name, description, start and end dates and a repeat-yearly
' flag, built on the frmBase overrides. ClearFields sets up a blank record dated today, and
' LoadRecord copies an existing record into the controls. VerifyGoodData checks the inputs, and
' GetData writes the controls back into the held record and returns it. GetData needs ClearFields
' or LoadRecord to have run first, because the held record starts as Nothing.
Imports XPressEntry
Imports Ralvaria.Models
Imports Ralvaria.Utilities
Imports Ralvaria.Forms

Public Class frmHolidays
    Inherits frmBase

    ''' <summary>
    ''' Holds the record being edited. GetData writes into this same object, so fields that have no
    ''' control, such as the id, stay as they were loaded.
    ''' </summary>
    Private m_HolidayData As HolidayData = Nothing

    Public Sub New(ByVal api As IXPressEntryAPI, ByVal thisParentForm As XPressEntryForms.frmAddEditInfo, ByVal settings As System.Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)
        InitializeComponent()
    End Sub

    Public Overrides Function getFilterFields() As List(Of String)
        Return New List(Of String) From {
            "name",
            "description"
        }
    End Function

    Public Overrides Sub ClearFields()
        ' New records get -1; LoadRecord instead takes the record's own id.
        m_ID = -1

        m_HolidayData = New HolidayData

        txtHldName.Text = ""
        txtHldDesc.Text = ""

        dtHldStartDate.Value = Today
        dtHldEndDate.Value = Today
        chkHldRepeat.Checked = False

    End Sub

    Public Overrides Sub SetFocus()
        txtHldName.Focus()
    End Sub

    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        ' VerifyGoodData checks these control and label pairs last, through VerifyData.
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtHldName, lblName))
        Return True
    End Function

    Public Overrides Function LoadRecord(ByVal bd As BaseData, ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True

        Try
            ' If bd is not a HolidayData, the conversion throws, and the Catch returns False with
            ' the exception's message.
            m_HolidayData = bd
            m_ID = bd.id

            txtHldName.Text = m_HolidayData.name
            txtHldDesc.Text = m_HolidayData.description

            dtHldStartDate.Value = m_HolidayData.start_date
            dtHldEndDate.Value = m_HolidayData.end_date

            chkHldRepeat.Checked = m_HolidayData.repeat_yearly

        Catch ex As Exception
            sErr = ex.Message
            bRet = False
        End Try

        Return bRet
    End Function

    Public Overrides Function GetData() As BaseData

        m_HolidayData.name = txtHldName.Text
        m_HolidayData.description = txtHldDesc.Text
        m_HolidayData.repeat_yearly = chkHldRepeat.Checked
        m_HolidayData.start_date = dtHldStartDate.Value
        m_HolidayData.end_date = dtHldEndDate.Value

        Return m_HolidayData
    End Function

    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        ' Checks run in order, and the first failure sets sErr and stops.
        If (VerifyNameLength(GetDataTypeName(), txtHldName, sErr, 255) = False) Then
            Return False
        End If

        If (String.IsNullOrEmpty(txtHldName.Text)) Then
            modFormFunctions.SetFocusToTextBox(txtHldName)
            sErr = GetDataTypeName() + GetLocalizedResource("frmMain_7871__name_can_not_be_empty")
            Return False
        End If

        ' InStr is 1-based and returns 0 when the text is absent, so for New "Year" it returns 5
        ' and the name is rejected.
        If (InStr(txtHldName.Text, """") > 0) Then
            modFormFunctions.SetFocusToTextBox(txtHldName)
            sErr = GetDataTypeName() + GetLocalizedResource("frmMain_7874__name_contains_invalid_characters")
            Return False
        End If

        ' Equal start and end dates pass, so a one-day holiday is allowed.
        If dtHldStartDate.Value > dtHldEndDate.Value Then
            sErr = "Start date cannot be greater than End date."
            Return False
        End If


        Return VerifyData(m_lstControlsToValidate, sErr)

    End Function

    Public Overrides Function GetApplicationDataType() As modXPEModelDataTypes.ApplicationDataTypes
        Return modXPEModelDataTypes.ApplicationDataTypes.HolidayData
    End Function

    Public Overrides Function GetDataTypeName() As String
        Return "Holidays"
    End Function
End Class
