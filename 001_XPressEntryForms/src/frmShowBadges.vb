Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.Utilities
Imports XPressEntry

Public Class frmShowBadges

    ''' <summary>
    ''' Callers supply the restore step through this signature: it receives the chosen badges,
    ''' returns True on success, and on failure returns the message to show through sErr.
    ''' </summary>
    Public Delegate Function RestoreBadgesDelegate(badgelist As List(Of BaseData), ByRef sErr As String) As Boolean

    Private _restoreBadges As RestoreBadgesDelegate

    ''' <summary>
    ''' The delegate is stored for both the submit path and the close prompt, so it must not be
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal restoreBadges As RestoreBadgesDelegate)

        InitializeComponent()
        _restoreBadges = restoreBadges

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch each time it is called and resets the submit flag, so a
    ''' reused form prompts again on close.
    ''' </summary>
    Public Sub fillBadgeGrid(ByVal lstBadgeTypes As List(Of BaseData), ByVal lstBadges As List(Of BaseData), ByVal settings As cSettingsVariables, ByVal bAllowUpdateBadge As Boolean)

        dgvBadges.Rows.Clear()
        Dim col As DataGridViewComboBoxColumn
        col = dgvBadges.Columns("colBadgeType")

        col.Items.Clear()
        If lstBadgeTypes IsNot Nothing Then
            For Each btype As BadgeTypeData In lstBadgeTypes
                col.Items.Add(New ItemWithID(btype.name, btype.id))
            Next
        End If

        ' Combo cells hold badge type ids as strings, and ValueMember maps each item's ID to them
        ' while NAME is shown.
        col.ValueMember = "ID"
        col.DisplayMember = "NAME"

        Dim bAtLeastOneBattery As Boolean = False
        If lstBadges IsNot Nothing AndAlso lstBadges.Count > 0 Then
            For Each badge As BadgeData In lstBadges
                ' When lstBadgeTypes is Nothing or has no matching id, foundType stays Nothing and
                ' the badge is shown as having no battery.
                Dim foundType As BadgeTypeData = lstBadgeTypes?.Find(Function(btype) btype.id = badge.badge_type_id)
                Dim sBadgeBattery As String = ""
                If foundType IsNot Nothing AndAlso foundType.badges_contain_battery = True Then
                    bAtLeastOneBattery = True
                    Dim v As Integer = 0
                    ' A negative reading is treated as 0, which shows as full charge.
                    If badge.battery >= 0 Then
                        v = badge.battery
                    End If
                    ' Higher raw readings mean less charge; for example 0 gives 100%, 51 gives 80%
                    ' and 255 gives 0%. The result is not rounded, so 100 shows as 60.78...%.
                    Dim dPercent As Double = (255 - v) / 255 * 100
                    sBadgeBattery = dPercent.ToString & "%"
                Else
                    sBadgeBattery = GetLocalizedResource("frmMain_12428_No_Battery")
                End If

                Dim sActivatedDate As String = ""
                ' Date.MinValue marks an unset date, which leaves the cell blank.
                If badge.activation_date <> Date.MinValue Then
                    sActivatedDate = NullToString(badge.activation_date, "")
                End If

                Dim sExpiredDate As String = ""
                If badge.expiration_date <> Date.MinValue Then
                    sExpiredDate = NullToString(badge.expiration_date, "")
                End If

                Dim dtActivatedDate As Date = Nothing
                Dim dtExpiredDate As Date = Nothing

                If Not String.IsNullOrEmpty(sActivatedDate) Then
                    Try
                        ' Round-trips the text to a Date so that it can be shown as the local
                        ' calendar day. If parsing fails, the cell keeps the unconverted text and
                        ' no Tag is set.
                        dtActivatedDate = Date.Parse(sActivatedDate)
                        Dim utcTime As Date = dtActivatedDate.ToLocalTime
                        ' Assigning the Date to a String uses VB's implicit conversion, and the
                        ' local time of day is dropped.
                        sActivatedDate = utcTime.Date
                    Catch ex As FormatException
                        ' do nothing
                    End Try
                End If

                If Not String.IsNullOrEmpty(sExpiredDate) Then
                    Try
                        dtExpiredDate = Date.Parse(sExpiredDate)
                        Dim utcTime As Date = dtExpiredDate.ToLocalTime
                        sExpiredDate = utcTime.Date
                    Catch ex As FormatException
                        ' do nothing
                    End Try
                End If

                Dim intBadgeTypeId As Integer = badge.badge_type_id

                ' Values are added positionally, so their order must match the grid's column
                ' order. Booleans and numbers become strings implicitly, and the trailing False
                ' starts the last column unset.
                Dim row() As String = {badge.external_id, badge.id, badge.badge_no, badge.badge_field_data_1, badge.badge_field_data_2, badge.badge_field_data_3, sActivatedDate,
                                       sExpiredDate, badge.pin_exempt, badge.pin, badge.invalid, sBadgeBattery, badge.facility_code, intBadgeTypeId.ToString, False}
                dgvBadges.Rows.Add(row)
                Dim irow As Integer = dgvBadges.Rows.Count - 1
                ' A Date left as Nothing equals Date.MinValue. The Tag keeps the parsed value
                ' before local conversion, and only when parsing succeeded.
                If dtExpiredDate <> Nothing Then
                    dgvBadges.Rows(irow).Cells("colExpiredDate").Tag = dtExpiredDate
                End If

                If dtActivatedDate <> Nothing Then
                    dgvBadges.Rows(irow).Cells("colActivatedDate").Tag = dtActivatedDate
                End If

            Next
        End If

        ' The battery column appears only if at least one listed badge has a type whose badges
        ' contain a battery.
        dgvBadges.Columns("colBattery").Visible = bAtLeastOneBattery

        If settings.BShowBadgeExternalIdInGrid Then
            dgvBadges.Columns("colExternalID").Visible = True
        Else
            dgvBadges.Columns("colExternalID").Visible = False
        End If

        If settings.BShowBadgePINInGrid Then
            dgvBadges.Columns("colPIN").Visible = True
            dgvBadges.Columns("colPinExempt").Visible = True
        Else
            dgvBadges.Columns("colPIN").Visible = False
            dgvBadges.Columns("colPinExempt").Visible = False
        End If

        dgvBadges.Columns("colFacilityCode").Visible = settings.BShowFacilityCodeInGrid

        dgvBadges.Columns("colBDF1").Visible = settings.BShowBDF1
        If settings.BShowBDF1 = True Then
            dgvBadges.Columns("colBDF1").HeaderText = New UDFWithType(settings.BDFWithType1).sName
        End If
        dgvBadges.Columns("colBDF2").Visible = settings.BShowBDF2
        If settings.BShowBDF2 = True Then
            dgvBadges.Columns("colBDF2").HeaderText = New UDFWithType(settings.BDFWithType2).sName
        End If
        dgvBadges.Columns("colBDF3").Visible = settings.BShowBDF3
        If settings.BShowBDF3 = True Then
            dgvBadges.Columns("colBDF3").HeaderText = New UDFWithType(settings.BDFWithType3).sName
        End If

        ' A disabled grid stops restore boxes from being ticked, so submitting then passes an
        ' empty list.
        dgvBadges.Enabled = bAllowUpdateBadge

        m_bSubmitting = False
    End Sub

    ''' <summary>
    ''' Handling the event with no body stops the grid from showing its default error dialog, for
    ''' example when a badge's type id has no matching combo item.
    ''' </summary>
    Private Sub dgvBadges_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvBadges.DataError

    End Sub

    ''' <summary>
    ''' Set only after a successful restore, so that the Closing handler skips its prompt.
    ''' </summary>
    Private m_bSubmitting As Boolean
    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        Dim badgeList As New List(Of BaseData)
        Dim hsBadgeNo As New HashSet(Of String)
        Dim sErr As String = ""
        For Each row As DataGridViewRow In dgvBadges.Rows
            ' An empty cell counts as unticked, which guards CBool against a blank value.
            If Not String.IsNullOrEmpty(Convert.ToString(row.Cells("colRestore").Value)) AndAlso CBool(row.Cells("colRestore").Value) Then
                Dim baseData As New BaseData With {
                    .id = row.Cells("colRowId").Value
                }
                Dim sBadgeNumber As String = Convert.ToString(row.Cells("colBadges").Value)

                ' HashSet.Add returns False on a repeat, so two ticked rows with the same badge
                ' number stop the whole submit before the delegate is called.
                If hsBadgeNo.Add(sBadgeNumber) Then
                    badgeList.Add(baseData)
                Else
                    MsgBox("Cannot restore two badges with the same badge number.")
                    Return
                End If
            End If
        Next
        ' Runs even when no rows are ticked, with an empty list. On failure the form stays open
        ' with the returned message.
        If _restoreBadges(badgeList, sErr) Then
            m_bSubmitting = True
            Me.Close()
        Else
            MsgBox(sErr)
        End If
    End Sub

    Private Sub frmShowBadges_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing without a successful submit asks the user to confirm: Yes closes after passing
        ' an empty list, so no badges are restored, and No cancels the close. The delegate's
        ' result is ignored here.
        If m_bSubmitting = False Then
            Dim ret As MsgBoxResult = MsgBox("Would you like to keep all badges deleted?", MsgBoxStyle.YesNo)
            If ret = MsgBoxResult.Yes Then
                _restoreBadges(New List(Of BaseData), "") ' Really kinda a bad hack way of doing this
            Else
                e.Cancel = True
            End If
        End If
    End Sub
End Class
