' Checks the user form's input before saving and drives the badge grid's date picker and value
' masking. VerifyGoodData runs its checks in stages: name lengths, the shared control checks,
' employee number uniqueness and the date range. Only if all of these pass does it go on to the
' role-based login and password checks and the login uniqueness query. A double-click on a badge's
' activation or expiry cell opens MonthCalendarSelector above the badge panel. Formatting hides
' column 9's text behind asterisks while keeping the raw value in the row's Tag.
Imports Ralvaria.Forms
Imports Ralvaria.Forms.modFormFunctions
Imports XPressEntry
Imports Ralvaria.Models
Imports XPressBadge.Controls.Classes
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Ralvaria.Controls.ListViewX

Partial Public Class frmUsers
    Inherits frmBase

    ''' <summary>
    ''' Because our Date fields may either be empty or populated, check and show a message if our start date
    ''' and end date don't match up or some other field validation.
    ''' </summary>
    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        Dim bGood As Boolean = True

        ' Both name boxes use the same "Name" label and a 255-character limit, and the first
        ' failure returns at once.
        If Not VerifyNameLength("Name", txtFirstName, sErr, 255) Then Return False
        If Not VerifyNameLength("Name", txtLastName, sErr, 255) Then Return False

        bGood = VerifyData(m_lstControlsToValidate, sErr)

        ' Runs only when the setting asks for unique employee numbers and a number was typed. An
        ' empty number is never checked against other users.
        If bGood AndAlso m_Settings.BEmployeeNoUnique AndAlso Not String.IsNullOrEmpty(txtEmployeeID.Text) Then
            ' Single quotes are doubled inside the SQL literal. The query skips the record with
            ' this form's own m_ID, so a saved user does not clash with itself.
            Dim sWhere As String = " employee_no= '" & txtEmployeeID.Text.Replace("'", "''") & "' AND " &
                                   "users.id <> " & m_ID & " AND users.deleted_at IS NULL"
            Dim lstFoundUsers As List(Of BaseData) = GetList(modXPEModelDataTypes.ApplicationDataTypes.UserData, sWhere, "", sErr)
            If lstFoundUsers IsNot Nothing AndAlso lstFoundUsers.Count > 0 Then
                sErr = GetLocalizedResource("frmMain_7847_This_Employee_is_already_in_use")
                bGood = False
            End If
        End If

        ' When both pickers fall on the same calendar day, start takes the end's exact time. For
        ' example, start 10:00 and end 09:00 on one day become equal, so the time of day alone
        ' never fails the check below.
        If dtpUserStartDate.Value.Year = dtpUserEndDate.Value.Year AndAlso
           dtpUserStartDate.Value.Month = dtpUserEndDate.Value.Month AndAlso
           dtpUserStartDate.Value.Day = dtpUserEndDate.Value.Day Then
            dtpUserStartDate.Value = dtpUserEndDate.Value
        End If
        ' The range is checked only when both pickers are checked. An unchecked picker counts as
        ' an open end.
        If dtpUserStartDate.Checked AndAlso dtpUserEndDate.Checked AndAlso dtpUserStartDate.Value > dtpUserEndDate.Value Then
            sErr = GetLocalizedResource("start_date_cannot_be_greater_than_end_date")
            bGood = False
        End If

        ' A failed name, field, employee or date check stops here, and sErr holds the last message
        ' set among them.
        If bGood = False Then Return False

        Dim selectedItem As ItemWithIDAndObject = CType(cboRoles.SelectedItem, ItemWithIDAndObject)
        ' With no role selected, the login and password rules do not apply, and bGood is still
        ' True.
        If selectedItem Is Nothing Then Return bGood

        Dim sRole As RoleData = CType(selectedItem.oObject, RoleData)

        If SelectedRoleNeedsLogin(sRole) Then
            ' A strict setting needs 8 characters, otherwise 4.
            Dim iMinLen = If(m_Settings.BEnforceStrictPassword, 8, 4)
            If String.IsNullOrWhiteSpace(txtLogin.Text) Then
                sErr = "Login Can Not be Empty with this Role"
                bGood = False
                SetFocusToTextBox(txtLogin)
            ElseIf m_bChangingPassword Then
                If String.IsNullOrWhiteSpace(txtPassword.Text) Then
                    sErr = "Can not set password to empty"
                    bGood = False
                    SetFocusToTextBox(txtPassword)
                ElseIf Len(txtPassword.Text) < iMinLen Then
                    If m_Settings.BEnforceStrictPassword Then
                        sErr = GetLocalizedResource("frmMain_7817_Password_must_be_at_least_8_characters")
                    Else
                        sErr = GetLocalizedResource("frmMain_7817_Password_must_be_at_least_4_characters")
                    End If
                    SetFocusToTextBox(txtPassword)
                    bGood = False
                ElseIf txtPassword.Text <> txtPassword2.Text Then
                    sErr = "Passwords Don't Match"
                    bGood = False
                    SetFocusToTextBox(txtPassword)
                ElseIf m_Settings.BEnforceStrictPassword Then
                    ' Lookaheads need a lowercase letter, an uppercase letter, a digit, and a
                    ' symbol or underscore at some point after the match start.
                    Dim regex As Regex = New Regex("(?=.*[a-z])(?=.*[A-Z])(?=.*\d)(?=[^\W_]*[\W_])")
                    Dim match As Match = regex.Match(txtPassword.Text)
                    If Not match.Success Then
                        sErr = GetLocalizedResource("frmMain_8378_Password_must_contain")
                        SetFocusToTextBox(txtPassword)
                        bGood = False
                    End If
                End If
            End If

            ' The login uniqueness query runs even when a password check above failed. A clash
            ' then replaces that message in sErr.
            Dim sWhere As String = " users.login = '" & txtLogin.Text.Replace("'", "''") & "' AND " &
                                   "users.id <> " & m_ID & " AND users.deleted_at IS NULL"
            Dim lstFoundUsers As List(Of BaseData) = GetList(modXPEModelDataTypes.ApplicationDataTypes.UserData, sWhere, "", sErr)
            If lstFoundUsers IsNot Nothing AndAlso lstFoundUsers.Count > 0 Then
                sErr = GetLocalizedResource("frmMain_7805_This_login_is_already_in_use")
                bGood = False
            End If
        End If

        Return bGood
    End Function

    Private Sub dgvBadges_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBadges.CellDoubleClick
        If e.RowIndex > -1 Then
            Dim iExpireColNum As Integer = 0
            Dim iActivateColNum As Integer = 0

            ' Finds the activation and expiry column indexes by column name. Both start at 0.
            For iColNum = 0 To dgvBadges.Rows(e.RowIndex).Cells.Count - 1
                Select Case dgvBadges.Columns(iColNum).Name
                    Case "colActivatedDate"
                        iActivateColNum = iColNum
                    Case "colExpiredDate"
                        iExpireColNum = iColNum
                End Select
            Next
            If e.ColumnIndex = iActivateColNum Or
               e.ColumnIndex = iExpireColNum Then
                Dim dCurrentSelectedDate = DateTime.Now
                ' The cell's Tag holds the chosen date, if any. Without one, the picker opens on
                ' today.
                If dgvBadges.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag IsNot Nothing Then
                    dCurrentSelectedDate = dgvBadges.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
                End If
                Dim rect As Rectangle
                rect = dgvBadges.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                ' Only pt.X is used below, and pt.X - 2 gives back the cell's left edge.
                Dim pt As Point = New Point(rect.Left + 2, rect.Bottom + 33)
                Dim dgvCell As DataGridViewCell = dgvBadges.Rows(e.RowIndex).Cells(e.ColumnIndex)

                ' Turns the panel's location into form client coordinates, because the calendar is
                ' placed relative to the form.
                Dim relativeLocationInControl = pnlBadges.FindForm().PointToClient(pnlBadges.Parent.PointToScreen(pnlBadges.Location))

                ' The calendar lines up with the cell's left edge and sits above the panel's top
                ' by its own height plus the panel height.
                Dim pointToBeginDisplay As New Point(relativeLocationInControl.X + (pt.X - 2), relativeLocationInControl.Y - (MonthCalendarSelector.Height + pnlBadges.Height))
                MonthCalendarSelector.Location = pointToBeginDisplay
                MonthCalendarSelector.SetDate(dCurrentSelectedDate)
                ' The calendar's Tag records the cell the picker was opened for.
                MonthCalendarSelector.Tag = dgvCell
                MonthCalendarSelector.BringToFront()
                MonthCalendarSelector.Show()
            End If
        End If
    End Sub

    Private Sub dgvBadges_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvBadges.CellFormatting
        If e.ColumnIndex = 9 Then
            If e.Value <> Nothing Then
                dgvBadges.Rows(e.RowIndex).Tag = e.Value
                ' The raw value is kept in the row's Tag, and the display shows one asterisk per
                ' character, so "1234" shows as "****".
                e.Value = New String("*", e.Value.ToString.Length)
            End If
        End If
    End Sub
End Class
