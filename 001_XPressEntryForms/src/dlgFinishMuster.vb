' Collects a name and description for a muster, or lets the user pick an existing muster to add
' items to instead. A caller uses ShowFinishMusterDialog, which stores the muster list and default
' texts in fields before showing the form. The Load handler reads those fields to fill the combo
' box and text boxes. After the dialog closes, the method builds the result either from the
' selected existing muster or as a new MusterData taken from the text boxes.
Imports Ralvaria.Models

Public Class dlgFinishMuster
    Inherits Ralvaria.Forms.frmRTLBase

    Dim m_lstMusters As List(Of MusterData) = Nothing
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' When appending, the name box holds the chosen muster's name, so this length check
        ' applies to that name too.
        If txtMusterName.Text.Length < 4 Then
            MsgBox("Must Enter a Muster Name(min length 4)")
            Return
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' If there are no existing musters, the handler unchecks the box again. That change re-enters
    ''' this handler in the Else branch, which re-enables the text boxes.
    ''' </summary>
    Private Sub chkAppendItemsToExistingMuster_CheckedChanged(sender As Object, e As EventArgs) Handles chkAppendItemsToExistingMuster.CheckedChanged
        If chkAppendItemsToExistingMuster.Checked Then
            If cboExistingMusters.Items.Count > 0 Then
                txtMusterDescription.Enabled = False
                txtMusterName.Enabled = False

                If cboExistingMusters.SelectedIndex < 0 Then
                    ' Setting the index raises SelectedIndexChanged, which copies the first
                    ' muster's name and description into the now-disabled text boxes.
                    cboExistingMusters.SelectedIndex = 0
                End If

                cboExistingMusters.Enabled = True
            Else
                chkAppendItemsToExistingMuster.Checked = False
            End If

        Else
            txtMusterDescription.Enabled = True
            txtMusterName.Enabled = True
            ' If a muster was selected, resetting to -1 raises SelectedIndexChanged, which empties
            ' both text boxes.
            cboExistingMusters.SelectedIndex = -1
            cboExistingMusters.Enabled = False
        End If
    End Sub


    Private Sub cboExistingMusters_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboExistingMusters.SelectedIndexChanged
        If cboExistingMusters.SelectedIndex >= 0 Then
            ' Items are the ItemWithIDAndBaseData entries added in Load, whose data carries the
            ' MusterData.
            Dim md As MusterData = CType(cboExistingMusters.SelectedItem, ItemWithIDAndBaseData).data
            txtMusterDescription.Text = md.description
            txtMusterName.Text = md.name
        Else
            txtMusterDescription.Text = ""
            txtMusterName.Text = ""
        End If
    End Sub

    Dim sMusterName As String = ""
    Dim sMusterDesc As String = ""

    ''' <summary>
    ''' The three values must be stored before ShowDialog because Load reads them. mdOut is assigned
    ''' whatever the dialog result is, including Cancel.
    ''' </summary>
    Public Function ShowFinishMusterDialog(lstMusters As List(Of MusterData), sName As String, sDesc As String, ByRef mdOut As MusterData) As DialogResult

        m_lstMusters = lstMusters
        sMusterName = sName
        sMusterDesc = sDesc

        Dim dlgResult As DialogResult = ShowDialog()

        If (cboExistingMusters.SelectedIndex >= 0) AndAlso chkAppendItemsToExistingMuster.Checked Then
            mdOut = cboExistingMusters.SelectedItem.data
        Else
            mdOut = New MusterData()
            mdOut.name = txtMusterName.Text
            mdOut.description = txtMusterDescription.Text
            ' -1 marks a muster that was not taken from the supplied list.
            mdOut.id = -1
        End If

        Return dlgResult

    End Function

    Private Sub dlgFinishMuster_Load(sender As Object, e As EventArgs) Handles Me.Load
        If m_lstMusters IsNot Nothing Then
            cboExistingMusters.Items.Clear()

            For Each m As MusterData In m_lstMusters
                cboExistingMusters.Items.Add(New ItemWithIDAndBaseData(m.name, CStr(m.id), m))
            Next
        End If

        chkAppendItemsToExistingMuster.Checked = False
        ' Appending is offered only when the list has at least one muster.
        chkAppendItemsToExistingMuster.Enabled = (cboExistingMusters.Items.Count > 0)
        cboExistingMusters.Enabled = False

        txtMusterName.Text = sMusterName
        txtMusterDescription.Text = sMusterDesc

    End Sub
End Class
