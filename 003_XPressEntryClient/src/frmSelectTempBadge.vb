''' <summary>
''' Lets the user choose a temporary badge from a caller-supplied DataTable and, when adding a
''' visitor, also edit first and last names. SelectTempBadge first deletes the given user's rows
''' from that table, then stores its arguments in fields and shows the form modally. Load applies
''' these fields and binds the table through a BindingSource that the filter box narrows by badge
''' number prefix. Grid selection records the chosen id, and once the dialog closes, SelectTempBadge
''' copies the id and the name boxes back through its ByRef parameters.
''' </summary>
Public Class frmSelectTempBadge

    Private m_bLoading As Boolean = True
    Private m_pLocation As Point = New Point(0, 0)
    Private m_sTitle As String = "Add a Badge"
    Private m_dtBadges As DataTable = Nothing
    Private m_iBadgeID As Integer = -1
    Private m_sFirst As String = ""
    Private m_sLast As String = ""
    Private m_bAddingVisitor As Boolean = False
    Private bs As New BindingSource

    Public Function SelectTempBadge(ByVal dt As DataTable, ByVal iUserID As Integer, ByRef iBadgeID As Integer, ByVal pLocation As Point, ByVal sTitle As String, ByVal bAddingVisitor As Boolean, ByRef sFirst As String, ByRef sLast As String) As System.Windows.Forms.DialogResult
        If dt IsNot Nothing Then
            ' Rows with this user_id are marked deleted in the caller's own table, so the grid
            ' does not show them.
            Dim dr() As DataRow = dt.Select("user_id=" & iUserID)
            If dr IsNot Nothing Then
                If dr.Count > 0 Then
                    For Each row As DataRow In dr
                        row.Delete()
                    Next
                End If
            End If
        End If

        m_dtBadges = dt
        ' Reset so that closing without selecting a row returns -1.
        m_iBadgeID = -1
        ' A Point compared with Nothing is compared with (0,0), so an origin location keeps the
        ' field's current value.
        If pLocation <> Nothing Then
            m_pLocation = pLocation
        End If
        m_sFirst = sFirst
        m_sLast = sLast
        m_sTitle = sTitle
        m_bAddingVisitor = bAddingVisitor
        Dim d As DialogResult = ShowDialog()
        sFirst = txtFirstName.Text
        sLast = txtLastName.Text
        iBadgeID = m_iBadgeID
        Return d
    End Function

    Private Sub frmSelectTempBadge_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        m_bLoading = True
        Me.Location = m_pLocation
        Me.Text = m_sTitle
        bs.DataSource = m_dtBadges
        dgvTempBadges.DataSource = bs
        If m_bAddingVisitor = True Then
            txtFirstName.Text = m_sFirst
            txtLastName.Text = m_sLast
            pnlVisitorInfo.Show()
        Else
            pnlVisitorInfo.Hide()
        End If
        m_bLoading = False
        txtFilter.Focus()
    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        If String.IsNullOrWhiteSpace(txtFilter.Text) = True Then
            bs.RemoveFilter()
        Else
            ' Brackets, * and % are wrapped in brackets to match literally, and quotes are
            ' doubled; typing A%1 gives badge_no LIKE 'A[%]1%'.
            Dim sb As New System.Text.StringBuilder
            For Each c As Char In txtFilter.Text
                Select Case c
                    Case "["c, "]"c, "*"c, "%"c
                        sb.Append("[").Append(c).Append("]")
                    Case "'"c
                        sb.Append("''")
                    Case Else
                        sb.Append(c)
                End Select
            Next
            bs.Filter = "badge_no LIKE '" & sb.ToString() & "%'"
        End If
    End Sub

    Private Sub dgvTempBadges_SelectionChanged(sender As Object, e As EventArgs) Handles dgvTempBadges.SelectionChanged
        If dgvTempBadges.SelectedRows.Count = 1 Then
            ' The id column's value must convert to an Integer.
            m_iBadgeID = CType(dgvTempBadges.SelectedRows(0).DataBoundItem("id").ToString, Integer)
        End If
    End Sub

    Private Sub btnDone_Click(sender As Object, e As EventArgs) Handles btnDone.Click
        ' Setting DialogResult closes the modal form, returning control to SelectTempBadge.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub txtFilter_KeyUp(sender As Object, e As KeyEventArgs) Handles txtFilter.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter accepts only when the filter leaves a single visible row; selecting it raises
            ' SelectionChanged, which sets m_iBadgeID before the form closes.
            If dgvTempBadges.Rows.GetRowCount(DataGridViewElementStates.Visible) = 1 Then
                dgvTempBadges.ClearSelection()
                dgvTempBadges.Rows(0).Selected = True
                Me.DialogResult = DialogResult.OK
            End If
        End If
    End Sub
End Class
