' Edits role records inside a parent add/edit form through the frmBase overrides. LoadFormData
' fills the badge layout and client settings combo boxes and registers the name box for
' validation. LoadRecord resets the form with ClearFields and then copies a RoleData into the
' controls, while GetData writes the controls back into that same RoleData and returns it.
' VerifyGoodData checks the name length, the required fields and duplicate names in that order.
' The CheckedChanged handlers for admin, add/edit and view cascade permissions through RoleChecked
' and RoleUnChecked, and bClearingFields silences them during a reset.
Imports System.Linq
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Utilities
Imports XPressEntry

Public Class frmRoles
    Inherits XPressEntryForms.frmBase

    ''' <summary>
    ''' Object that GetData fills and returns; ClearFields or LoadRecord must set it first, since
    ''' GetData dereferences it without a check.
    ''' </summary>
    Dim m_roleData As RoleData = Nothing
    ''' <summary>
    ''' True only while ClearFields runs, so the three CheckedChanged handlers return at once
    ''' instead of running the cascade for each box being reset.
    ''' </summary>
    Dim bClearingFields As Boolean = False


    Public Sub New(api As IXPressEntryAPI, thisParentForm As frmAddEditInfo, settings As System.Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub


    ''' <summary>
    ''' m_ID of -1 marks the form as holding no saved record, and the fresh RoleData lets a new
    ''' record start from defaults.
    ''' </summary>
    Public Overrides Sub ClearFields()
        bClearingFields = True
        m_ID = -1

        m_roleData = New RoleData
        txtRoleName.Text = ""


        chkIsDefault.Checked = False

        chkRoleIsAdmin.Checked = False
        chkRoleCanAddEditRecords.Checked = False
        chkRoleCanEnterExitUsers.Checked = False
        chkRoleCanViewRecords.Checked = False
        chkRoleCanLogin.Checked = False
        chkRoleCanLoginToGuardApp.Checked = False
        chkRoleCanPrint.Checked = False
        chkRoleCanSetBadgeStatus.Checked = False
        cboBadgeLayout.SelectedIndex = -1
        cboRoleClientSettings.SelectedIndex = -1

        ' Re-enabling is needed because LoadRecord disables every box for the protected admin role
        ' and the cascade disables dependent boxes; without it a later record would inherit those
        ' locks.
        chkIsDefault.Enabled = True

        chkRoleIsAdmin.Enabled = True
        chkRoleCanAddEditRecords.Enabled = True
        chkRoleCanViewRecords.Enabled = True
        chkRoleCanEnterExitUsers.Enabled = True
        chkRoleCanLogin.Enabled = True
        chkRoleCanLoginToGuardApp.Enabled = True
        chkRoleCanSetBadgeStatus.Enabled = True
        chkRoleCanPrint.Enabled = True
        bClearingFields = False
    End Sub

    Public Overrides Sub SetFocus()
        txtRoleName.Focus()
    End Sub

    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        Dim bSuccess = True

        ' Both lookups share sErr, so the message from the second call replaces any message from
        ' the first.
        Dim lstBadgeLayouts As List(Of BaseData) = GetList(ApplicationDataTypes.BadgeLayoutData, "", sErr)
        Dim lstClientSettings As List(Of BaseData) = GetList(ApplicationDataTypes.ClientSettingsData, "", sErr)

        ' Clearing first keeps a repeated load from doubling the entries.
        cboBadgeLayout.Items.Clear()
        cboRoleClientSettings.Items.Clear()

        If lstBadgeLayouts IsNot Nothing AndAlso lstBadgeLayouts.Count > 0 Then
            For Each bd As BadgeLayoutData In lstBadgeLayouts
                ' Each entry shows the record name and stores its id as a string, which
                ' SetComboEntry and GetComboIDValue later match against.
                cboBadgeLayout.Items.Add(New ItemWithID(bd.name, CStr(bd.id)))
            Next
        End If

        If lstClientSettings IsNot Nothing AndAlso lstClientSettings.Count > 0 Then
            For Each bd As ClientSettingsData In lstClientSettings
                cboRoleClientSettings.Items.Add(New ItemWithID(bd.name, CStr(bd.id)))
            Next
        End If

        ' Pairs the control to check with its label for VerifyData.
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtRoleName, lblRoleName))

        Return bSuccess
    End Function

    Public Overrides Function LoadRecord(bd As BaseData, ByRef sErr As String) As Boolean
        Dim bSuccess = True

        m_bRecordLoading = True
        ClearFields()
        Try
            m_roleData = CType(bd, RoleData)
            m_ID = bd.id
            ' Only the record with id 1 that is also flagged admin is locked: every permission is
            ' shown checked, every box is disabled, and delete/restore is turned off.
            If m_ID = 1 AndAlso m_roleData.is_admin = True Then
                ' if the role is an admin role, disable all controls, so they can't deselect or unselect anything.
                ' also disable the delete/restore button. This way, admins can not be deleted and can not be demoted.
                chkIsDefault.Checked = False
                ' Checking admin here fires the live cascade, which leaves chkRoleCanLogin
                ' enabled; the disabling below runs afterwards so the lock holds.
                chkRoleIsAdmin.Checked = True
                chkRoleCanAddEditRecords.Checked = True
                chkRoleCanViewRecords.Checked = True
                chkRoleCanEnterExitUsers.Checked = True
                chkRoleCanLogin.Checked = True
                chkRoleCanLoginToGuardApp.Checked = True
                chkRoleCanSetBadgeStatus.Checked = True
                chkRoleCanPrint.Checked = True

                chkIsDefault.Enabled = False
                chkRoleIsAdmin.Enabled = False
                chkRoleCanAddEditRecords.Enabled = False
                chkRoleCanViewRecords.Enabled = False
                chkRoleCanEnterExitUsers.Enabled = False
                chkRoleCanLogin.Enabled = False
                chkRoleCanLoginToGuardApp.Enabled = False
                chkRoleCanSetBadgeStatus.Enabled = False
                chkRoleCanPrint.Enabled = False

                m_parentForm.btnDelete_Restore.Enabled = False
            Else
                ' Re-enable delete button if any other role is selected
                m_parentForm.btnDelete_Restore.Enabled = True
            End If

            ' Handlers are live during these assignments, so order matters. is_default is set
            ' first, and any later admin, add/edit or view check clears it; for example, a stored
            ' is_default True with is_admin True loads unchecked. The remaining flags are assigned
            ' after the cascades they could trigger, so they keep their stored values, though
            ' Enabled states may follow the cascade.
            txtRoleName.Text = m_roleData.name
            chkIsDefault.Checked = m_roleData.is_default
            chkRoleIsAdmin.Checked = m_roleData.is_admin
            chkRoleCanAddEditRecords.Checked = m_roleData.can_edit_records
            chkRoleCanLogin.Checked = m_roleData.can_login_handheld
            chkRoleCanEnterExitUsers.Checked = m_roleData.can_enter_exit_users
            chkRoleCanLoginToGuardApp.Checked = m_roleData.can_login_guard_app
            chkRoleCanViewRecords.Checked = m_roleData.can_view_records
            chkRoleCanPrint.Checked = m_roleData.can_print_badges
            chkRoleCanSetBadgeStatus.Checked = m_roleData.can_set_badge_status

            ' Selects the combo entry whose stored id matches the record's id.
            ItemWithID.SetComboEntry(cboBadgeLayout, m_roleData.badge_layout_id, False)
            ItemWithID.SetComboEntry(cboRoleClientSettings, m_roleData.client_settings_id, False)

        Catch ex As Exception
            ' The message goes back to the caller through sErr, and the loading flag is reset on
            ' both the failure and the success path.
            sErr = ex.Message
            bSuccess = False
            m_bRecordLoading = False
        End Try
        m_bRecordLoading = False

        Return bSuccess
    End Function

    ''' <summary>
    ''' Writes into the instance kept since ClearFields or LoadRecord, so the id and any fields not
    ''' shown on the form are carried through unchanged.
    ''' </summary>
    Public Overrides Function GetData() As BaseData
        m_roleData.name = txtRoleName.Text
        m_roleData.is_default = chkIsDefault.Checked
        m_roleData.is_admin = chkRoleIsAdmin.Checked
        m_roleData.can_edit_records = chkRoleCanAddEditRecords.Checked
        m_roleData.can_login_handheld = chkRoleCanLogin.Checked
        m_roleData.can_enter_exit_users = chkRoleCanEnterExitUsers.Checked
        m_roleData.can_login_guard_app = chkRoleCanLoginToGuardApp.Checked
        m_roleData.can_view_records = chkRoleCanViewRecords.Checked
        m_roleData.can_print_badges = chkRoleCanPrint.Checked
        m_roleData.can_set_badge_status = chkRoleCanSetBadgeStatus.Checked

        ' -1 is passed as the fallback when the combo gives no id value.
        m_roleData.badge_layout_id = NullToInteger(ItemWithID.GetComboIDValue(cboBadgeLayout, Nothing), -1)
        m_roleData.client_settings_id = NullToInteger(ItemWithID.GetComboIDValue(cboRoleClientSettings, Nothing), -1)

        Return m_roleData
    End Function

    ''' <summary>
    ''' Checks run cheapest first: the length check exits at once, and the duplicate-name lookup
    ''' runs only when the required-field check passed.
    ''' </summary>
    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        Dim bSuccess As Boolean = True

        If Not VerifyNameLength("Roles", txtRoleName, sErr, 255) Then
            Return False
        End If

        bSuccess = VerifyData(m_lstControlsToValidate, sErr)

        If bSuccess Then
            ' Compares against the text box contents, while m_roleData reflects the last load or
            ' GetData.
            bSuccess = VerifyDuplicate(m_roleData, ApplicationDataTypes.RoleData, "name", txtRoleName.Text, sErr)
        End If

        Return bSuccess
    End Function

    Public Overrides Function GetApplicationDataType() As Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes
        Return ApplicationDataTypes.RoleData
    End Function

    Public Overrides Function GetDataTypeName() As String
        Return "Roles"
    End Function
    ''' <summary>
    ''' Cascades one level at a time: admin forces add/edit, add/edit forces view, print and badge
    ''' status, and view forces enter/exit and guard app. A forced box is disabled so it can't be
    ''' cleared while its parent is checked. Every assignment is a constant or depends only on
    ''' checked state, so running a level twice, once from the recursive call and once from the
    ''' handler fired by Checked, gives the same result.
    ''' </summary>
    Private Sub RoleChecked(ByRef chk As CheckBox)

        ' clearly define all check = check or uncheck relationships
        If chk.Name Is chkRoleIsAdmin.Name Then
            ' Administrator role is selected. This role can not set itself as default
            chkIsDefault.Checked = False
            chkRoleCanAddEditRecords.Checked = True
            chkRoleCanAddEditRecords.Enabled = False
            chkRoleCanLogin.Checked = True
            ' Handheld login is granted with admin but left enabled, so it can still be cleared.
            chkRoleCanLogin.Enabled = True
            RoleChecked(chkRoleCanAddEditRecords)
        ElseIf chk.Name Is chkRoleCanAddEditRecords.Name Then
            chkIsDefault.Checked = False
            chkRoleCanViewRecords.Checked = True
            chkRoleCanViewRecords.Enabled = False
            chkRoleCanSetBadgeStatus.Enabled = False
            chkRoleCanSetBadgeStatus.Checked = True
            chkRoleCanPrint.Enabled = False
            chkRoleCanPrint.Checked = True
            chkRoleCanLogin.Enabled = True
            RoleChecked(chkRoleCanViewRecords)
        ElseIf chk.Name Is chkRoleCanViewRecords.Name Then
            chkIsDefault.Checked = False
            chkRoleCanEnterExitUsers.Checked = True
            chkRoleCanLoginToGuardApp.Checked = True
            chkRoleCanEnterExitUsers.Enabled = False
            chkRoleCanLoginToGuardApp.Enabled = False
            chkRoleCanLogin.Enabled = True
            ' Reached through the add/edit cascade, add/edit is checked, so badge status stays
            ' locked; when view is checked on its own, badge status becomes editable.
            chkRoleCanSetBadgeStatus.Enabled = Not chkRoleCanAddEditRecords.Checked
        End If
    End Sub

    ''' <summary>
    ''' Only unlocks the direct dependents and leaves them checked. It does not cascade, so
    ''' unchecking add/edit while view stays checked keeps enter/exit and guard app locked.
    ''' </summary>
    Private Sub RoleUnChecked(ByRef chk As CheckBox)
        If chk.Name Is chkRoleIsAdmin.Name Then
            chkRoleCanAddEditRecords.Enabled = True
        ElseIf chk.Name Is chkRoleCanAddEditRecords.Name Then
            chkRoleCanViewRecords.Enabled = True
            chkRoleCanSetBadgeStatus.Enabled = True
            chkRoleCanPrint.Enabled = True
        ElseIf chk.Name Is chkRoleCanViewRecords.Name Then
            chkRoleCanEnterExitUsers.Enabled = True
            chkRoleCanLoginToGuardApp.Enabled = True
        End If

    End Sub


    Private Sub chkRoleIsAdmin_CheckedChanged() Handles chkRoleIsAdmin.CheckedChanged
        ' Skips the cascade while ClearFields is resetting the boxes.
        If bClearingFields Then
            Exit Sub
        End If

        If chkRoleIsAdmin.Checked Then
            RoleChecked(chkRoleIsAdmin)
        Else
            RoleUnChecked(chkRoleIsAdmin)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the admin handler, for the add/edit level.
    ''' </summary>
    Private Sub chkRoleCanAddEditRecords_CheckedChanged() Handles chkRoleCanAddEditRecords.CheckedChanged
        If bClearingFields Then
            Exit Sub
        End If

        If chkRoleCanAddEditRecords.Checked Then
            RoleChecked(chkRoleCanAddEditRecords)
        Else
            RoleUnChecked(chkRoleCanAddEditRecords)
        End If
    End Sub


    ''' <summary>
    ''' Same pattern, for the view level that locks enter/exit and guard app.
    ''' </summary>
    Private Sub chkRoleCanViewRecords_CheckedChanged() Handles chkRoleCanViewRecords.CheckedChanged
        If bClearingFields Then
            Exit Sub
        End If

        If chkRoleCanViewRecords.Checked Then
            RoleChecked(chkRoleCanViewRecords)
        Else
            RoleUnChecked(chkRoleCanViewRecords)
        End If
    End Sub

    ''' <summary>
    ''' Zooms only when Ctrl alone is held, because ModifierKeys must equal Keys.Control exactly, so
    ''' Ctrl+Shift does nothing. Setting the form's Font carries to child controls that use the
    ''' inherited font.
    ''' </summary>
    Public Sub ZoomIn(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        If ModifierKeys = Keys.Control Then
            Dim minFontSize As Single = 8.25
            Dim maxFontSize As Single = 17.0

            Dim currentFontSize As Single = Font.Size

            ' Limits are tested before each 2-point step. Upward the size goes 8.25, 10.25, 12.25,
            ' 14.25, 16.25, then 18.25, because 16.25 is still below 17. Downward it stops at
            ' 8.25, which is not above the minimum.
            If e.Delta > 0 Then
                If currentFontSize < maxFontSize Then
                    Font = New Font(Font.FontFamily, currentFontSize + 2, Font.Style)
                End If
            ElseIf currentFontSize > minFontSize Then
                Font = New Font(Font.FontFamily, currentFontSize - 2, Font.Style)
            End If
        End If
    End Sub
    'ZOOM IN AND OUT

End Class
