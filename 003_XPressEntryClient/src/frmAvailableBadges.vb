''' <summary>
''' Lets the user pick one or more badges from a grid and hands them back through a shared method
''' that shows the form as a modal dialog. On load it fetches users and badges from the service and
''' fills the grid, with each badge shown beside its owner's name. The checkbox widens the badge
''' query to include assigned badges. Typing in the search box refilters the grid on the timer's
''' next tick. OK or a double-click builds the chosen badges from grid cells, and the caller
''' receives them only when the result is OK.
''' </summary>
Public Class frmAvailableBadges
    ''' <summary>
    ''' Badges picked by OK or double-click collect here; it is cleared at every dialog start.
    ''' </summary>
    Private lBadgesRet As New List(Of Ralvaria.Models.BadgeData)
    Private m_AllBadges As New List(Of Ralvaria.Models.BadgeData)
    Private m_AllUsers As New List(Of Ralvaria.Models.BaseData)
    Private m_srvRef As XPressEntryAPIServiceInterface.cXPressEntryAPIServiceInterface = Nothing

    ''' <summary>
    ''' The ByRef list is written only on OK, so after Cancel the caller's variable keeps whatever
    ''' it held before.
    ''' </summary>
    Public Shared Function ShowfrmAvailableBadges(ByVal srvRef As XPressEntryAPIServiceInterface.cXPressEntryAPIServiceInterface, ByRef lAvailableBadgesReturn As List(Of Ralvaria.Models.BadgeData), ByVal bAllowShowAssignedBadge As Boolean) As DialogResult
        ' This uses the shared default instance, which is disposed at the end, so each call
        ' loads the badges afresh.
        frmAvailableBadges.lBadgesRet.Clear()
        frmAvailableBadges.m_srvRef = srvRef

        If bAllowShowAssignedBadge = True Then
            frmAvailableBadges.chkShowAssignedBeacons.Visible = True
        Else
            ' Unchecking as well as hiding guarantees GetAllBadges adds the unassigned-only
            ' condition.
            frmAvailableBadges.chkShowAssignedBeacons.Visible = False
            frmAvailableBadges.chkShowAssignedBeacons.Checked = False
        End If

        Dim dr As DialogResult = frmAvailableBadges.ShowDialog
        If dr = DialogResult.OK Then
            ' The caller receives the form's own list rather than a copy.
            lAvailableBadgesReturn = frmAvailableBadges.lBadgesRet
        End If
        frmAvailableBadges.Dispose()

        Return dr
    End Function

    ''' <summary>
    ''' Both lists must be filled before the grid is built, since each row looks up its owner among
    ''' the users.
    ''' </summary>
    Private Sub frmAvailableBadges_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetAllUsers()
        GetAllBadges()

        If m_AllBadges Is Nothing Then
            m_AllBadges = New List(Of Ralvaria.Models.BadgeData)
        End If

        FilterAndFillGrid()
    End Sub

    Private Sub GetAllBadges()
        m_AllBadges.Clear()

        Try
            Dim srvError As String = ""
            ' With the box unchecked, a user_id of 0, a negative one or NULL all count as
            ' unassigned.
            Dim strWhere As String = " WHERE external_id IS NOT NULL AND deleted_at IS NULL "
            If chkShowAssignedBeacons.Checked = False Then
                'only unassigned
                strWhere &= " AND (user_id < 1 OR user_id IS NULL) "
            End If

            ' A null result means failure; the list stays empty and the grid shows no rows.
            Dim lBase = m_srvRef.FindDataObjects(Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes.BadgeData, strWhere, -1, -1, "", srvError)
            If lBase IsNot Nothing Then
                For Each bd As Ralvaria.Models.BadgeData In lBase
                    m_AllBadges.Add(bd)
                Next
            Else
                MsgBox("Failed to Get Badges: " & srvError)
            End If
        Catch ex As Exception
            MsgBox("Failed to Get Badges: " & ex.Message)
        End Try
    End Sub

    Private Sub GetAllUsers()
        m_AllUsers.Clear()

        Try
            Dim srvError As String = ""
            Dim strWhere As String = "WHERE deleted_at IS NULL"

            Dim lBase = m_srvRef.FindDataObjects(Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes.UserData, strWhere, 1000, -1, "", srvError)
            If lBase IsNot Nothing Then
                For Each bd As Ralvaria.Models.UserData In lBase
                    m_AllUsers.Add(bd)
                Next
            Else
                MsgBox("Failed to Get Users: " & srvError)
            End If
        Catch ex As Exception
            MsgBox("Failed to Get Users: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only badges are fetched again here; the user list from load is reused.
    ''' </summary>
    Private Sub chkShowAssignedBeacons_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAssignedBeacons.CheckedChanged
        GetAllBadges()
        FilterAndFillGrid()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOkay_Click(sender As Object, e As EventArgs) Handles btnOkay.Click
        If dgvBeacons.SelectedRows.Count > 0 Then
            For Each dr As System.Windows.Forms.DataGridViewRow In dgvBeacons.SelectedRows
                ' Only id, badge_no and external_id are filled, so every other field of a returned
                ' badge keeps its default.
                Dim bd As New Ralvaria.Models.BadgeData
                bd.id = dr.Cells("colID").Value
                bd.badge_no = dr.Cells("colBeaconID").Value
                bd.external_id = dr.Cells("colExternalID").Value

                lBadgesRet.Add(bd)
            Next
        End If

        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub dgvBeacons_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBeacons.CellContentDoubleClick
        ' A row index of -1 (the header) adds nothing.
        If e.RowIndex >= 0 AndAlso dgvBeacons.Rows.Count - 1 >= e.RowIndex Then
            Dim bd As New Ralvaria.Models.BadgeData
            bd.id = dgvBeacons.Rows(e.RowIndex).Cells("colID").Value
            bd.badge_no = dgvBeacons.Rows(e.RowIndex).Cells("colBeaconID").Value
            bd.external_id = dgvBeacons.Rows(e.RowIndex).Cells("colExternalID").Value

            lBadgesRet.Add(bd)
        End If

        ' The dialog still closes with OK when nothing was added, so the caller can get an empty
        ' list.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Turning the timer off first means each enable from typing causes a single refill.
        Timer1.Enabled = False
        FilterAndFillGrid()
    End Sub

    Private Sub FilterAndFillGrid()
        Dim lBadgesToLoad As List(Of Ralvaria.Models.BadgeData)
        If String.IsNullOrEmpty(txtSearch.Text) Then
            lBadgesToLoad = m_AllBadges
        Else
            ' The match is a case-sensitive substring test, so "12" keeps badge "A120" but not
            ' "A21".
            lBadgesToLoad = m_AllBadges.Where(Function(x) x.badge_no.Contains(txtSearch.Text)).ToList
        End If

        dgvBeacons.Rows.Clear()
        For Each b As Ralvaria.Models.BadgeData In lBadgesToLoad
            Dim strUser As String = ""
            If m_AllUsers IsNot Nothing Then
                ' A badge whose user_id matches no loaded user, such as 0, falls through to
                ' "Unassigned".
                Dim u = m_AllUsers.FirstOrDefault(Function(x) x.id = b.user_id)
                If u IsNot Nothing Then
                    Dim ud As Ralvaria.Models.UserData = CType(u, Ralvaria.Models.UserData)
                    strUser = ud.first_name & " " & ud.last_name
                End If
            End If
            If strUser = "" Then strUser = "Unassigned"

            ' Values go in by position, so this order must match the grid's column order, which
            ' the OK and double-click handlers read by column name.
            dgvBeacons.Rows.Add(b.id, b.external_id, b.badge_no, strUser)
        Next
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Emptying the box raises TextChanged, so the next tick reloads the grid with all badges.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        txtSearch.Text = ""
    End Sub
End Class
