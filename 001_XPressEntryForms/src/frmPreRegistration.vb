' Edits one visitor pre-registration: the visitor's names and email, a sponsor chosen from the
' host users, an arrival date and a number of days. LoadFormData runs first to register the name
' fields for validation and to fill the sponsor list. Then ClearFields starts a fresh record, or
' LoadRecord copies an existing one into the controls. GetData writes the controls back into that
' same m_preRegData object, so one of those two must have run before it.
Imports Ralvaria.Models
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Forms

Public Class frmPreRegistration
    Inherits frmBase

    Public m_preRegData As PreRegistrationData = Nothing
    Public Sub New(api As XPressEntry.IXPressEntryAPI, ByVal thisParentForm As frmAddEditInfo, settings As Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Public Overrides Sub ClearFields()
        m_ID = -1
        m_preRegData = New PreRegistrationData()
        ClearDataFields(Me)
    End Sub

    Public Overrides Sub SetFocus()
        txtPreFirst.Focus()
    End Sub

    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        ' Only the two name boxes are paired with labels for validation; email, sponsor and dates
        ' are not listed.
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtPreFirst, lblFirstName))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtPreLast, lblLastName))

        ' The sponsors offered are the hosts.
        cboPreSponsor.Items.Clear()
        ' Takes only hosts that are not deleted, sorted by last name and then first name; a
        ' Nothing result leaves the combo empty and the method still returns True.
        Dim lstHosts As List(Of BaseData) = GetList(ApplicationDataTypes.UserData, " deleted_at IS NULL AND is_host <> 0 ", "last_name, first_name", sErr)
        If lstHosts IsNot Nothing Then
            For Each host As UserData In lstHosts
                cboPreSponsor.Items.Add(New ItemWithID(host.ToString, host.id))
            Next
        End If

        Return True
    End Function

    Public Overrides Function LoadRecord(bd As Ralvaria.Models.BaseData, ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True

        Try
            ' The assignment converts bd to PreRegistrationData, so a record of another type
            ' throws here and is reported through the Catch.
            m_preRegData = bd

            m_ID = bd.id

            txtPreFirst.Text = m_preRegData.visitor_first_name
            txtPreLast.Text = m_preRegData.visitor_last_name
            txtPreEmail.Text = m_preRegData.visitor_email
            ItemWithID.SetComboEntry(cboPreSponsor, m_preRegData.sponsor_id, False)
            ' A date or day count the pickers reject throws here, after the other fields are set.
            dtpPreArrivalDate.Value = m_preRegData.arrival_date
            nudPreDays.Value = m_preRegData.number_of_days

        Catch ex As Exception
            bRet = False
            sErr = "Exception in Door record loading " & ex.Message
        End Try

        Return bRet
    End Function

    Public Overrides Function GetData() As BaseData
        m_preRegData.visitor_first_name = txtPreFirst.Text.Trim()
        m_preRegData.visitor_last_name = txtPreLast.Text.Trim()
        m_preRegData.visitor_email = txtPreEmail.Text.Trim()
        ' .Date drops the time of day, so a picker showing 3:45 PM stores midnight of that day.
        m_preRegData.arrival_date = dtpPreArrivalDate.Value.Date
        m_preRegData.number_of_days = nudPreDays.Value
        If cboPreSponsor.SelectedIndex > -1 Then
            m_preRegData.sponsor_id = ItemWithID.GetComboIDValue(cboPreSponsor, Nothing)
            m_preRegData.sponsor_name = cboPreSponsor.Text ' searched by getFilterFields
        Else
            ' With no selection the ID becomes -1, but sponsor_name keeps whatever value the
            ' loaded record had.
            m_preRegData.sponsor_id = -1
        End If

        Return m_preRegData
    End Function

    Public Overrides Function getFilterFields() As List(Of String)
        ' The two concatenations let a search typed as "first last" or "last, first" match a whole
        ' name, not just one part.
        Return New List(Of String) From {"visitor_first_name + ' ' + visitor_last_name",
                                        "visitor_last_name + ', ' + visitor_first_name",
                                        "sponsor_name",
                                        "visitor_last_name",
                                        "visitor_first_name"}
    End Function

    Public Overrides Function GetApplicationDataType() As ApplicationDataTypes
        Return ApplicationDataTypes.PreRegistrationData
    End Function

    Public Overrides Function GetDataTypeName() As String
        Return "Pre-Registration"

    End Function


End Class
