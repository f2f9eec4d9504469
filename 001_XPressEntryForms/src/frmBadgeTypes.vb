' Binds one badge type record to a WinForms editor hosted by a parent add/edit form. LoadFormData
' fills the Wiegand format list from a shared module array, reading it from the parent's settings
' only when that array is still empty. ClearFields or LoadRecord sets m_BadgeTypeData, and GetData
' then writes the controls back into that same object, so one of them must run before GetData. Two
' checkbox handlers enable or disable the numeric fields they govern.
Imports Ralvaria.Models

Public Class frmBadgeTypes
    ''' <summary>
    ''' Record being edited; it stays Nothing until ClearFields or LoadRecord assigns it.
    ''' </summary>
    Dim m_BadgeTypeData As BadgeTypeData = Nothing
    Sub New(ByVal api As XPressEntry.IXPressEntryAPI, ByVal thisParentForm As frmAddEditInfo, ByVal settings As System.Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        cboWiegandFormat.Items.Clear()
        ' The blank first entry lets a badge type have no Wiegand format.
        cboWiegandFormat.Items.Add("")
        ' The format array is shared module state, so later loads reuse it instead of reading the
        ' settings again.
        If Ralvaria.Utilities.modWiegandFormats.g_aWF Is Nothing Then
            Dim sWiegFormats As String
            sWiegFormats = m_parentForm.m_settings.WiegandFormatData ' reg array of wiegand formats

            Dim sWFFile As String = ""
            Ralvaria.Utilities.modWiegandFormats.ReadWiegandFormats(sWiegFormats, sWFFile)
        End If

        ' The array is tested again because reading may still leave it Nothing, and then the list
        ' holds only the blank entry.
        If Not Ralvaria.Utilities.modWiegandFormats.g_aWF Is Nothing Then
            For Each WF As Ralvaria.Utilities.modWiegandFormats.WIEGAND_FORMAT In Ralvaria.Utilities.modWiegandFormats.g_aWF
                If Not WF Is Nothing Then
                    cboWiegandFormat.Items.Add(WF.Format_Name) ' Format_Name
                End If
            Next
        End If

        Return True
    End Function

    Public Overrides Sub ClearFields()
        ' The id is set to -1 and a new data object is created, so GetData after a clear fills a
        ' fresh record.
        m_ID = -1
        m_BadgeTypeData = New BadgeTypeData
        Me.ClearDataFields(Me)
    End Sub
    Public Overrides Sub SetFocus()
        txtBadgeTypeName.Focus()
    End Sub
    Public Overrides Function LoadRecord(ByVal bd As Ralvaria.Models.BaseData, ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True
        Try
            ' Assigning BaseData to the typed field throws if bd is not a BadgeTypeData, and the
            ' Catch turns that into sErr and False.
            m_BadgeTypeData = bd
            m_ID = bd.id
            txtBadgeTypeName.Text = m_BadgeTypeData.name
            chkBadgeTypeIsUHF.Checked = m_BadgeTypeData.is_uhf
            chkBadgeTypeVisitor.Checked = m_BadgeTypeData.visitor
            chkBadgeTypeGuest.Checked = m_BadgeTypeData.guest
            chkBadgeTypeTemporary.Checked = m_BadgeTypeData.temporary
            chkBadgeTypeAutoCheckInOnInterval.Checked = m_BadgeTypeData.auto_exit_on_interval
            ' A NumericUpDown throws when Value is outside its Minimum and Maximum, so fields set
            ' before this stay filled when the load fails.
            nudBadgeTypeAutoExituserInterval.Value = m_BadgeTypeData.auto_exit_interval
            chkBadgeTypeBadgeContainsBattery.Checked = m_BadgeTypeData.badges_contain_battery
            chkUsesDefaultFacilityCode.Checked = m_BadgeTypeData.uses_default_facility_code
            nudBadgeTypeFacilityCode.Value = m_BadgeTypeData.default_facility_code
            cboWiegandFormat.Text = m_BadgeTypeData.wiegand_format_name
            ' An exact match is looked up so the stored name selects its list entry rather than
            ' only setting the text.
            If m_BadgeTypeData.wiegand_format_name <> "" Then
                cboWiegandFormat.SelectedIndex = cboWiegandFormat.FindStringExact(m_BadgeTypeData.wiegand_format_name) ' Format_Name
            End If
        Catch ex As Exception
            sErr = ex.Message
            bRet = False
        End Try
        Return bRet
    End Function
    Public Overrides Function GetData() As BaseData
        m_BadgeTypeData.name = txtBadgeTypeName.Text
        m_BadgeTypeData.is_uhf = chkBadgeTypeIsUHF.Checked
        m_BadgeTypeData.visitor = chkBadgeTypeVisitor.Checked
        m_BadgeTypeData.guest = chkBadgeTypeGuest.Checked
        m_BadgeTypeData.temporary = chkBadgeTypeTemporary.Checked
        m_BadgeTypeData.auto_exit_on_interval = chkBadgeTypeAutoCheckInOnInterval.Checked
        ' NumericUpDown.Value is a Decimal and is stored as is.
        m_BadgeTypeData.auto_exit_interval = nudBadgeTypeAutoExituserInterval.Value
        m_BadgeTypeData.badges_contain_battery = chkBadgeTypeBadgeContainsBattery.Checked
        m_BadgeTypeData.uses_default_facility_code = chkUsesDefaultFacilityCode.Checked ' read by the badge pages
        m_BadgeTypeData.default_facility_code = nudBadgeTypeFacilityCode.Value
        ' The combo's text is saved, not its selected item.
        m_BadgeTypeData.wiegand_format_name = cboWiegandFormat.Text ' Format_Name
        Return m_BadgeTypeData
    End Function
    Public Overrides Function GetApplicationDataType() As Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes
        Return Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes.BadgeTypeData
    End Function
    Public Overrides Function GetDataTypeName() As String
        Return "Badge Types"
    End Function

    Private Sub btnUpdateWiegandFormat_Click(sender As Object, e As EventArgs) Handles btnUpdateWiegandFormat.Click

    End Sub

    Private Sub chkAutoCheckInOnInterval_CheckedChanged(sender As Object, e As EventArgs) Handles chkBadgeTypeAutoCheckInOnInterval.CheckedChanged
        ' Setting Checked in LoadRecord raises this event only when the value changes.
        If chkBadgeTypeAutoCheckInOnInterval.Checked = True Then
            nudBadgeTypeAutoExituserInterval.Enabled = True
        Else
            nudBadgeTypeAutoExituserInterval.Enabled = False
        End If
    End Sub

    Private Sub chkUsesDefaultFacilityCode_CheckedChanged(sender As Object, e As EventArgs) Handles chkUsesDefaultFacilityCode.CheckedChanged
        If chkUsesDefaultFacilityCode.Checked = True Then
            nudBadgeTypeFacilityCode.Enabled = True
        Else
            nudBadgeTypeFacilityCode.Enabled = False
        End If
    End Sub
End Class
