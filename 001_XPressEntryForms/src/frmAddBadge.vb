''' <summary>
''' Shows a modal dialog that collects one badge's fields and writes them into the BadgeData passed
''' by the caller. AddBadge stores its arguments in fields, and the Load handler fills the controls
''' from those fields. AddBadge then blocks on ShowDialog until OK or Cancel closes the form. OK
''' validates the input, copies the control values into the badge and records OK as the result.
''' AddBadge hands the badge back through its ByRef parameter and returns the recorded result. While
''' m_bLoading is True, the combo and expiration picker handlers do nothing, so the setup done in
''' Load is not disturbed.
''' </summary>
Public Class frmAddBadge
    Inherits Ralvaria.Forms.frmRTLBase

    Private m_bdBadge As Ralvaria.Models.BadgeData = Nothing
    Private m_iDefaultBadgeType As Integer = -1
    Private m_bUseExpirationDTP As Boolean = False
    ''' <summary>
    ''' Starts True and is set False only as the last step of Load.
    ''' </summary>
    Private m_bLoading As Boolean = True


    Private m_pLocation As Point = New Point(0, 0)
    Private m_sTitle As String = "Add a Badge"
    ''' <summary>
    ''' Only the two button handlers set this. If the form is closed any other way, it keeps its
    ''' previous value, which is DialogResult.None on first use.
    ''' </summary>
    Private m_dResult As DialogResult

    ''' <summary>
    ''' Load and SetDefaultFacilityCodeForBadgeType check the DataTable first and use the list only
    ''' when the table is Nothing.
    ''' </summary>
    Private m_dtBadgeTypes As DataTable = Nothing
    Private m_BadgeTypes As List(Of Ralvaria.Models.BaseData) = Nothing

    Public Overloads Function AddBadge(ByRef bdBadge As Ralvaria.Models.BadgeData, iDefaultBadgeType As Integer, bUseExpirationDTP As Boolean, pLocation As Point, sTitle As String, dtBadgeTypes As DataTable, Optional CheckInDate As Date = #12:00:00 AM#, Optional CheckOutDate As Date = #12:00:00 AM#) As DialogResult

        ' A location of (0,0) means none was given, so the form keeps m_pLocation, which is (0,0)
        ' on first use.
        If pLocation <> New Point(0, 0) Then
            m_pLocation = pLocation
        End If

        m_sTitle = sTitle
        m_bUseExpirationDTP = bUseExpirationDTP
        m_iDefaultBadgeType = iDefaultBadgeType
        m_bdBadge = bdBadge
        m_dtBadgeTypes = dtBadgeTypes
        Me.ShowDialog()

        ' This runs after the dialog closes, on Cancel as well as OK.
        bdBadge = m_bdBadge

        Return m_dResult

    End Function

    ''' <summary>
    ''' Works like the DataTable overload. Load casts every list item to BadgeTypeData, so the list
    ''' must hold only that type.
    ''' </summary>
    Public Overloads Function AddBadge(ByRef bdBadge As Ralvaria.Models.BadgeData, iDefaultBadgeType As Integer, bUseExpirationDTP As Boolean, pLocation As Point, sTitle As String, lBadgeTypes As List(Of Ralvaria.Models.BaseData), Optional CheckInDate As Date = #12:00:00 AM#, Optional CheckOutDate As Date = #12:00:00 AM#) As DialogResult

        If pLocation <> New Point(0, 0) Then
            m_pLocation = pLocation
        End If

        m_sTitle = sTitle
        m_bUseExpirationDTP = bUseExpirationDTP
        m_iDefaultBadgeType = iDefaultBadgeType
        m_bdBadge = bdBadge
        m_BadgeTypes = lBadgeTypes
        Me.ShowDialog()

        bdBadge = m_bdBadge

        Return m_dResult

    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' A Date compared with Nothing is compared with its default value, 1/1/0001 at midnight.
        ' Both checks must pass before any field is written.
        If txtBadge.Text.Trim <> "" And dtpActDate.Value <> Nothing Then
            ' Badge numbers containing a single or double quote are rejected. Both labels are
            ' shown and the dialog stays open.
            If txtBadge.Text.Contains("'") Or txtBadge.Text.Contains(Chr(34)) Then
                lblErrorBadgeNo.Visible = True
                lblErrorBadge.Visible = True
                Exit Sub
            End If

            m_bdBadge.badge_no = txtBadge.Text.Trim
            ' Converting to a short date string and back drops the time. For example, 3:45 PM on a
            ' given day becomes midnight of that day.
            m_bdBadge.activation_date = CDate(dtpActDate.Value.ToShortDateString)

            ' Load clears this box, so the field is empty unless the user types in it.
            m_bdBadge.invalid = txtInvalid.Text

            Dim iwBadgeType As Ralvaria.Forms.ItemWithID = CType(cboBadgeTypes.SelectedItem, Ralvaria.Forms.ItemWithID)

            If Not (iwBadgeType Is Nothing) Then
                ' The item's ID is held as text, so it is converted back to an integer here.
                m_bdBadge.badge_type_id = CInt(iwBadgeType.ID)
            Else
                m_bdBadge.badge_type_id = -1
            End If

            ' When the picker is disabled, the badge keeps whatever expiration_date it already
            ' had.
            If dtpExpDate.Enabled Then
                m_bdBadge.expiration_date = dtpExpDate.Value
            End If

            m_bdBadge.id = -1
            ' The facility code is stored as text, so a value of 12 becomes "12".
            m_bdBadge.facility_code = CStr(nudFacilityCode.Value)

            m_bdBadge.pin = txtPin.Text
            m_bdBadge.pin_exempt = chkPinExempt.Checked

            m_dResult = Windows.Forms.DialogResult.OK

            ' Closing the form ends ShowDialog and returns control to AddBadge.
            Me.Close()

        Else
            ' Each missing field shows its own label, and the form stays open so the user can
            ' correct it.
            If txtBadge.Text.Trim = "" Then
                lblErrorBadge.Visible = True
            End If

            If dtpActDate.Value = Nothing Then
                lblErrorActivation.Visible = True
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        m_dResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dtpActDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpActDate.ValueChanged
        dtpActDate.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
    End Sub


    Private Sub dtpExpDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpExpDate.ValueChanged
        If Not m_bLoading Then
            ' While Load is running, the display format is left alone.
            dtpExpDate.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        End If

    End Sub


    Private Sub frmAddBadge_Load(sender As Object, e As EventArgs) Handles Me.Load
        ApplyRTL()
        Me.m_bLoading = True

        ' With no DialogResult on the OK button, a click does not close the form by itself.
        ' btnOK_Click decides, which lets failed validation keep the dialog open.
        Me.btnOK.DialogResult = Windows.Forms.DialogResult.None

        Me.Location = m_pLocation
        Me.Text = m_sTitle

        lblErrorActivation.Visible = False
        lblErrorBadge.Visible = False
        lblErrorBadgeNo.Visible = False


        dtpExpDate.Enabled = m_bUseExpirationDTP
        ' If this changes the check state, the CheckedChanged handler runs and applies the same
        ' enable and format logic.
        chkEnableExpirationDate.Checked = m_bUseExpirationDTP

        If m_bUseExpirationDTP And m_bdBadge.expiration_date.HasValue Then
            dtpExpDate.Value = CDate(Format(m_bdBadge.expiration_date, System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern))
        ElseIf m_bUseExpirationDTP And Not m_bdBadge.expiration_date.HasValue Then
            ' A picker value in the past is moved to one year from today, with the time removed.
            If dtpExpDate.Value <> Nothing AndAlso dtpExpDate.Value < Date.Now Then
                dtpExpDate.Value = CDate(Format(Date.Now.AddYears(1), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern))
            End If
        End If

        If Not String.IsNullOrEmpty(m_bdBadge.badge_no) Then
            txtBadge.Text = m_bdBadge.badge_no
        Else
            txtBadge.Text = ""
        End If

        txtInvalid.Text = ""

        If m_bdBadge.activation_date.HasValue Then
            dtpActDate.Value = CDate(Format(m_bdBadge.activation_date, System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern))
        Else
            dtpActDate.Value = CDate(Format(Date.Now, System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern))
        End If

        cboBadgeTypes.Items.Clear()

        If Not m_dtBadgeTypes Is Nothing Then
            For Each dr As DataRow In m_dtBadgeTypes.Rows()
                cboBadgeTypes.Items.Add(New Ralvaria.Forms.ItemWithID(Ralvaria.Utilities.modGeneral.NullToString(dr("name"), ""), CStr(dr("id"))))
            Next
        ElseIf Not m_BadgeTypes Is Nothing Then
            For Each bt As Ralvaria.Models.BadgeTypeData In m_BadgeTypes
                cboBadgeTypes.Items.Add(New Ralvaria.Forms.ItemWithID(bt.name, CStr(bt.id)))
            Next
        End If

        ' If no item's ID matches, the selection stays as SetComboEntry left it.
        Ralvaria.Forms.ItemWithID.SetComboEntry(cboBadgeTypes, m_iDefaultBadgeType, False)

        For x As Integer = 0 To cboBadgeTypes.Items.Count - 1

            ' IDs are compared as numbers, so the text "7" matches a default of 7.
            If CDbl(CType(cboBadgeTypes.Items(x), Ralvaria.Forms.ItemWithID).ID) = m_iDefaultBadgeType Then
                cboBadgeTypes.SelectedIndex = x
                Exit For
            End If

        Next

        ' Passing True sets the facility code to 1 when the selected type has no default facility
        ' code.
        SetDefaultFacilityCodeForBadgeType(True)

        ' The form is shown here so that the focus call on the next line can take effect.
        Me.Show()
        txtBadge.Focus()
        ' This is cleared last, so value-change events raised by the setup above are ignored.
        Me.m_bLoading = False

    End Sub


    Private Sub chkEnabledExpirationDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableExpirationDate.CheckedChanged
        dtpExpDate.Enabled = chkEnableExpirationDate.Checked

        If dtpExpDate.Enabled Then
            If dtpExpDate.Value <> Nothing AndAlso dtpExpDate.Value < Date.Now Then
                dtpExpDate.Value = CDate(Format(Date.Now.AddYears(1), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern))
            End If

            dtpExpDate.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
            dtpExpDate.Format = DateTimePickerFormat.Custom
        Else
            ' A single-space format makes the picker display blank while it is disabled.
            dtpExpDate.CustomFormat = " "
        End If

    End Sub

    Private Sub cboBadgeTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBadgeTypes.SelectedIndexChanged
        If m_bLoading = True Then Exit Sub

        ' Passing False keeps the current facility code when the newly chosen type has no default.
        Me.SetDefaultFacilityCodeForBadgeType(False)

    End Sub

    Private Sub SetDefaultFacilityCodeForBadgeType(bSetDefaultIfNotFound As Boolean)

        Dim bFound As Boolean = False
        Dim iBadgeTypeID As Ralvaria.Forms.ItemWithID = CType(cboBadgeTypes.SelectedItem, Ralvaria.Forms.ItemWithID)

        If Not (iBadgeTypeID Is Nothing) Then

            If Not m_dtBadgeTypes Is Nothing Then
                ' The filter matches the selected type's row only when its
                ' uses_default_facility_code flag is nonzero, and the first match is used.
                Dim dRows() As DataRow = m_dtBadgeTypes.Select("uses_default_facility_code <> 0 AND id = " & iBadgeTypeID.ID)

                If dRows IsNot Nothing AndAlso dRows.Length > 0 Then
                    Me.nudFacilityCode.Value = Ralvaria.Utilities.modGeneral.NullToInteger(dRows(0)("default_facility_code"), -1)
                    bFound = True
                End If
            ElseIf Not m_BadgeTypes Is Nothing Then
                ' Find returns the first badge type with a nonzero flag and the selected ID, or
                ' Nothing if there is none.
                Dim bt As Ralvaria.Models.BadgeTypeData = CType(m_BadgeTypes.Find(Function(b As Ralvaria.Models.BadgeTypeData) ((b.uses_default_facility_code <> 0) AndAlso (b.id = CDbl(iBadgeTypeID.ID)))), Ralvaria.Models.BadgeTypeData)

                If Not (bt Is Nothing) Then
                    Me.nudFacilityCode.Value = bt.default_facility_code
                    bFound = True
                End If
            End If

        End If

        ' When nothing was found and the caller passed False, the facility code is left as it was.
        If (Not bFound) And bSetDefaultIfNotFound Then
            Me.nudFacilityCode.Value = 1
        End If

        ' Stepping up then down re-commits the value so the control shows it; at Maximum
        ' (10000) the pair would lower it by one, so the value is set back afterwards.
        Dim dFacilityCode As Decimal = Me.nudFacilityCode.Value
        Me.nudFacilityCode.UpButton()
        Me.nudFacilityCode.DownButton()
        Me.nudFacilityCode.Value = dFacilityCode

    End Sub

End Class
