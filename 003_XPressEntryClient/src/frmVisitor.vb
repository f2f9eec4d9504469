' Shows one person's details in a form that docks inside a host control, and lets the operator
' add, delete, assign and remove badges and check visitors in or out. The host calls
' DockIntoHostForm and then LoadUserRecord. That fetches the user through the global API service,
' fills the name boxes, date pickers, info text and badge grid, and keeps the record in m_uData.
' Every button handler does nothing until m_uData is set. Each one calls the API service and then
' either edits the grid rows directly or reloads the whole record. Changes the host's user list
' must reflect are reported through the ReloadUserList and UserRemoved events.
Imports Ralvaria.Utilities
Imports Ralvaria.Models
Imports System.ComponentModel
Imports XPressEntry
Imports Ralvaria.Utilities.Logging
Imports Ralvaria.Utilities.GridViewExt
Imports System.Diagnostics.Eventing.Reader
Imports Ralvaria.Forms

Public Class frmVisitor
    Implements IUserDockInterface
    ''' <summary>
    ''' The record currently shown. It is replaced only when a lookup returns a user, so a failed
    ''' reload keeps the previous one while the form fields are blanked.
    ''' </summary>
    Private m_uData As UserData = Nothing
    Private m_Settings As cSettingsVariables = Nothing
    ''' <summary>
    ''' User-defined field definitions. LoadSelectedUserRecord searches them by id to label each of
    ''' the user's stored values.
    ''' </summary>
    Private m_UDFs As List(Of UDFData) = Nothing

    ''' <summary>
    ''' Stores the host's settings and field definitions; nothing is loaded until the host calls
    ''' LoadUserRecord.
    ''' </summary>
    Public Sub New(settings As cSettingsVariables, udfs As List(Of UDFData))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Settings = settings
        m_UDFs = udfs
    End Sub
    ''' <summary>
    ''' Interface events for the host. In this form only ReloadUserList and UserRemoved are raised,
    ''' after visitor or badge changes.
    ''' </summary>
    Private Event UserAdded As IUserDockInterface.UserAddedEventHandler Implements IUserDockInterface.UserAdded
    Private Event UserUpdated As IUserDockInterface.UserUpdatedEventHandler Implements IUserDockInterface.UserUpdated
    Private Event UserRemoved As IUserDockInterface.UserDeletedEventHandler Implements IUserDockInterface.UserDeleted
    Private Event ReloadUserList As IUserDockInterface.ReloadUserListEventHandler Implements IUserDockInterface.ReloadUserList
    Public Event RecordIsDirty As IUserDockInterface.RecordIsDirtyEventHandler Implements IUserDockInterface.RecordIsDirty
    Public Sub LoadUserRecord(iUser As Integer) Implements IUserDockInterface.LoadUserRecord
        LoadSelectedUserRecord(iUser)
    End Sub
    ''' <summary>
    ''' TopLevel must be turned off before Parent is set, because WinForms refuses to parent a
    ''' top-level form. On any exception the message goes to sErr and False is returned.
    ''' </summary>
    Public Function DockIntoHostForm(ByVal parentControl As System.Windows.Forms.Control, ByRef sErr As String) As Boolean Implements IUserDockInterface.DockIntoHostForm
        Dim Result As Boolean = False
        Try
            TopLevel = False
            FormBorderStyle = FormBorderStyle.None
            Me.Parent = parentControl
            Me.Visible = True
            Me.Dock = DockStyle.Fill
            Result = True
        Catch ex As Exception
            sErr = ex.Message
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Replaces the reference only; nothing on screen is redrawn until the next record load.
    ''' </summary>
    Public Sub SettingsChanged(settings As cSettingsVariables) Implements IUserDockInterface.SettingsChanged
        m_Settings = settings
    End Sub
    ''' <summary>
    ''' The new list is first used the next time a record loads and its user-defined fields are
    ''' matched by id.
    ''' </summary>
    Public Sub UDFsChanged(lUDFs As List(Of UDFData)) Implements IUserDockInterface.UDFsChanged
        m_UDFs = lUDFs
    End Sub

    Private Sub frmVisitor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnAddBadge_Click(sender As Object, e As EventArgs) Handles btnAddBadge.Click
        If m_uData IsNot Nothing Then
            Dim sErr As String = ""
            Dim iErr As Integer = -1

            ' A cancelled or blank entry trims to an empty string and ends the handler without any
            ' API call.
            Dim sNewBadge As String = Ralvaria.Forms.frmInputBox.ShowInputForm("Add Badge", False, " ", "", DialogResult.OK, 312, 127, 0, -1)
            If sNewBadge.Trim(" "c) <> "" Then
                sNewBadge = sNewBadge.Trim
                ' The duplicate check covers only the badges already in this user's grid;
                ' duplicates held by other users are caught by the service's "Duplicate badge"
                ' error below.
                For Each drBadge As DataGridViewRow In dgvBadges.Rows
                    If drBadge.Cells("colBadges").Value.ToString.Trim = sNewBadge Then
                        MsgBox("That Badge # (" & sNewBadge & ") is already in use.")
                        Exit Sub
                    End If
                Next

                Dim hInputs = New Hashtable
                Dim badge As New BadgeData
                Dim dStartTime As DateTime
                Dim dEndTime As DateTime

                ' An empty picker text means LoadSelectedUserRecord blanked the picker with a
                ' single-space custom format, so the check-in falls back to now and the check-out
                ' to no expiration.
                If dtpCheckInTime.Text.Trim <> "" Then
                    dStartTime = dtpCheckInTime.Value
                Else
                    dStartTime = Date.Now
                End If

                If dtpCheckOutTime.Text.Trim <> "" Then
                    dEndTime = dtpCheckOutTime.Value
                Else
                    dEndTime = Date.MinValue
                End If

                ' The local time is turned into a UTC string and parsed back by CDate. A check-in
                ' of 10:00 local at UTC+2 becomes "yyyy-MM-dd 08:00:00" and is stored as 08:00.
                ' The long-date local strings are only for the grid.
                Dim sCheckInTime As String = Format$(dStartTime.ToUniversalTime, "yyyy-MM-dd HH:mm:ss")
                Dim sCheckInTimeLocal As String = dStartTime.ToLongDateString

                Dim sCheckOutTime As String = ""
                Dim sCheckOutTimeLocal As String = ""

                If dEndTime <> Date.MinValue Then
                    sCheckOutTime = Format$(dEndTime.ToUniversalTime, "yyyy-MM-dd HH:mm:ss")
                    sCheckOutTimeLocal = dEndTime.ToLongDateString
                End If

                badge.user_id = m_uData.id
                badge.activation_date = CDate(sCheckInTime)
                ' With no check-out date, expiration_date is left at whatever BadgeData starts
                ' with.
                If sCheckOutTime <> "" Then badge.expiration_date = CDate(sCheckOutTime)
                badge.badge_no = sNewBadge
                badge.badge_type_id = BADGE_TYPES.PERMANENT

                Dim bRes As Boolean

                Try
                    ' On success the id written back through iErr becomes the row's first cell,
                    ' the same cell LoadUserBadge fills with badge.id, so the new row can be
                    ' deleted without a reload.
                    bRes = g_cXPEAPIService.SaveOrUpdateBadge(badge, sErr, False, iErr)
                Catch ex As Exception
                    If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
                    DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_MSG, LOG_SOURCE.CLIENT)
                End Try

                ' Only this exact error text gets a message to the user; any other failure adds no
                ' row and is silent apart from the log entry written when an exception occurs.
                If Not bRes And sErr = "Duplicate badge" Then
                    MsgBox("That Badge # (" & sNewBadge & ") is already in use.")
                    Exit Sub
                End If

                If bRes Then
                    Dim row() As String = {iErr, sNewBadge, sCheckInTimeLocal, sCheckOutTimeLocal, NullToString(hInputs("invalid"), "")}
                    dgvBadges.Rows.Add(row)
                End If
            End If
        End If

    End Sub

    Private Sub btnDeleteBadge_Click(sender As Object, e As EventArgs) Handles btnDeleteBadge.Click
        If m_uData IsNot Nothing Then
            Dim id As Integer = m_uData.id
            Dim name As String = m_uData.full_name()
            Dim badgeCount As Integer = 0
            Dim numSelected As Integer = dgvBadges.SelectedRows.Count
            Dim listOfBadges As New List(Of String)
            Dim sErr As String = ""

            If numSelected > 0 Then

                ' Rows are removed in place rather than reloaded, so the grid reflects exactly
                ' which deletions the service accepted.
                If MsgBox("Are you sure you want to delete " & numSelected & " badge(s) from " & name & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    ' Walking from the bottom up keeps the indexes of rows not yet visited valid
                    ' after RemoveAt shifts the rows below.
                    For iRow = dgvBadges.Rows.Count - 1 To 0 Step -1
                        Dim badge = New BadgeData
                        Dim res As Boolean = False
                        If dgvBadges.Rows(iRow).Selected Then
                            badge.id = CInt(dgvBadges.Rows(iRow).Cells("colBadgeId").Value)
                            badge.badge_no = CStr(dgvBadges.Rows(iRow).Cells("colBadges").Value)

                            Try
                                res = g_cXPEAPIService.SaveOrUpdateBadge(badge, sErr, True, -1)
                            Catch ex As Exception
                                If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
                                DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_MSG, LOG_SOURCE.CLIENT)
                            End Try
                            ' A failed deletion leaves its row selected in the grid and does not
                            ' stop the loop; the remaining selected rows are still tried.
                            If res Then
                                badgeCount += 1

                                dgvBadges.Rows.RemoveAt(iRow)
                            End If
                        End If

                        ' Once every selected row has been deleted, the rest of the grid is
                        ' skipped. If any deletion fails, the count never matches and the loop
                        ' runs to row 0.
                        If numSelected = badgeCount Then
                            Exit For
                        End If
                    Next
                    ' Asks the host to refresh its list, since the user's badge set has changed.
                    RaiseEvent ReloadUserList()
                    Me.Update()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by two buttons. The check-in button picks a temp badge for a new guest hosted by this
    ''' user; the other assigns a temp badge to this user.
    ''' </summary>
    Private Sub BadgesButtons(sender As Object, e As EventArgs) Handles btnCheckInVisitor.Click, btnAssignTempBadge.Click
        If m_uData IsNot Nothing Then
            Dim sErr As String = ""
            Dim uID As Integer = m_uData.id
            Dim dt As DataTable = Nothing
            Try
                ' If the temp badge list cannot be fetched, no dialog is shown and nothing
                ' happens.
                dt = g_cXPEAPIService.GetTempBadges(sErr)
            Catch ex As Exception
                dt = Nothing
            End Try
            If dt IsNot Nothing Then
                Dim oSelectTempBadge As New frmSelectTempBadge
                Dim ptLandingLocation As Point = Me.Location
                Dim iBadge As Integer = -1
                Dim sFirstName As String = ""
                Dim sLastName As String = ""
                Dim sFormTitle As String = "Assign a Temp Badge"
                Dim bForGuest As Boolean = False
                If sender Is btnCheckInVisitor Then
                    bForGuest = True
                    sFormTitle = "Add a Guest Temp Badge"
                End If

                ' The dialog returns the chosen badge id in iBadge and, in guest mode, the guest's
                ' names; -1 means no badge was picked.
                Dim dr As DialogResult = oSelectTempBadge.SelectTempBadge(dt, uID, iBadge, ptLandingLocation, sFormTitle, bForGuest, sFirstName, sLastName)

                If dr = DialogResult.OK And iBadge <> -1 Then
                    Dim bRes As Boolean = True
                    Try
                        If sender Is btnCheckInVisitor Then
                            Dim vd As VisitorData = Nothing
                            ' Creates the visitor under this user as host. The host list is
                            ' reloaded only when the service also returns the new visitor record.
                            bRes = g_cXPEAPIService.AddVisitorToUser(uID, sFirstName, sLastName, iBadge, vd, sErr)
                            If bRes And vd IsNot Nothing Then
                                Dim u As New ItemWithID(vd.full_name(), vd.id)
                                RaiseEvent ReloadUserList()
                            End If
                        Else
                            bRes = g_cXPEAPIService.SetTempBadgeToUser(uID, iBadge, sErr)
                        End If
                    Catch ex As Exception
                        bRes = False

                    End Try

                    If bRes Then
                        ' Reloading the record refreshes the badge grid and info text rather than
                        ' adding a row directly.
                        LoadSelectedUserRecord(m_uData.id)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the remove-temp-badge and check-out-visitor buttons. Only check-out can delete the
    ''' whole visitor record.
    ''' </summary>
    Private Sub btnRemoveTempBadge_Click(sender As Object, e As EventArgs) Handles btnRemoveTempBadge.Click, btnCheckOutVisitor.Click
        If m_uData IsNot Nothing Then
            Dim iBadge As Integer = -1
            Dim sErr As String = ""
            Dim iNumBadges As Integer = dgvBadges.SelectedRows.Count

            Dim sName As String = m_uData.full_name()
            Dim uID As Integer = m_uData.id

            Dim bCanBeVisitor As Boolean = False
            If sender Is btnCheckOutVisitor Then
                Dim lUsers As List(Of UserData) = Nothing
                Try
                    ' Looks the user up again instead of trusting m_uData.is_visitor. Only a
                    ' single returned record that is a visitor enables deletion; a failed lookup
                    ' falls back to removing the selected badges.
                    lUsers = g_cXPEAPIService.GetUsers(1, 0, uID, sErr, "", -1, False)
                Catch ex As Exception

                End Try
                If lUsers IsNot Nothing AndAlso lUsers.Count = 1 Then
                    bCanBeVisitor = lUsers.Item(0).is_visitor
                End If
            End If

            If bCanBeVisitor Then
                If MsgBox("Are you sure you want to remove visitor '" & sName & "'?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                ' The count comes from the selection taken on entry, which is the same selection
                ' the loop below acts on.
                If MsgBox("Are you sure you want to remove " & iNumBadges & " badge(s) from " & sName & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            Dim bRes As Boolean = False
            If bCanBeVisitor Then
                Try
                    bRes = g_cXPEAPIService.DeleteVisitor(uID, sErr)
                Catch ex As Exception
                    If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
                    DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_MSG, LOG_SOURCE.CLIENT)
                End Try

                ' After a successful delete the host is told the user is gone and no reload is
                ' tried, since the record no longer exists. A failed delete changes nothing on
                ' screen.
                If bRes Then
                    RaiseEvent UserRemoved(m_uData.id)
                    Exit Sub
                End If
            Else
                ' Passing -1 as the user unassigns the badge. The loop stops at the first failure;
                ' the record is then read again, so the grid shows the badges still held.
                For iRow As Integer = dgvBadges.Rows.Count - 1 To 0 Step -1
                    If bCanBeVisitor Or dgvBadges.Rows.Item(iRow).Selected Then
                        iBadge = CInt(dgvBadges.Rows.Item(iRow).Cells("colBadgeId").Value)
                        Try
                            bRes = g_cXPEAPIService.SetTempBadgeToUser(-1, iBadge, sErr)
                        Catch ex As Exception
                            If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
                            DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_MSG, LOG_SOURCE.CLIENT)
                        End Try
                        If Not bRes Then
                            Exit For
                        End If
                    End If
                Next
                LoadSelectedUserRecord(m_uData.id)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends rather than replaces rows, so callers must clear the grid first, as
    ''' LoadSelectedUserRecord does.
    ''' </summary>
    Private Sub LoadUserBadge(ByVal iUserID As Integer)
        Dim sErr As String = ""
        Dim tBadgeDetails As New List(Of BadgeData)()
        Dim iBadgeID As Integer = -1
        Try
            ' Passing -1 as the badge id asks for badges by user; at most My.Settings.UserLimit
            ' are requested.
            tBadgeDetails = g_cXPEAPIService.GetBadges(My.Settings.UserLimit, iBadgeID, iUserID, sErr)
        Catch ex As Exception
            If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
            DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_MSG, LOG_SOURCE.CLIENT)
        End Try

        If tBadgeDetails IsNot Nothing Then
            For Each badge As BadgeData In tBadgeDetails

                ' The date goes through a string and back, is treated as UTC and converted to
                ' local time, so 2024-03-01 23:30 UTC shows as the next day at UTC+2.
                Dim sActivateDate As String = badge.activation_date.ToString
                If Not String.IsNullOrEmpty(sActivateDate) Then
                    Dim dUTC As DateTime = Convert.ToDateTime(sActivateDate)
                    Dim dLCL As DateTime = dUTC.ToLocalTime
                    sActivateDate = dLCL.ToLongDateString
                End If

                Dim dComp As New DateTime(1970, 1, 1)
                ' An expiration on or before 1970-01-01, such as an unset DateTime.MinValue, is
                ' shown as 1 January 2030 instead of a meaningless date.
                If badge.expiration_date <= dComp Then
                    badge.expiration_date = New DateTime(2030, 1, 1).ToUniversalTime
                End If

                Dim sExpirationDate As String = badge.expiration_date.ToString
                If Not String.IsNullOrEmpty(sExpirationDate) Then
                    Dim dUTC As DateTime = Convert.ToDateTime(sExpirationDate)
                    Dim dLCL As DateTime = dUTC.ToLocalTime
                    sExpirationDate = dLCL.ToLongDateString
                End If

                ' Six cells are added here, in the same order as the first cells of a row added by
                ' btnAddBadge_Click.
                Dim row() As String = {badge.id, badge.badge_no, sActivateDate, sExpirationDate, badge.invalid, badge.badge_type_name}
                dgvBadges.Rows.Add(row)
            Next
        End If
    End Sub
    Private Sub LoadSelectedUserRecord(ByVal iUserID As Integer)
        Dim sErr As String = ""

        ' Fields and grid are cleared first, so a lookup that finds nobody leaves a blank form
        ' rather than the previous user's data.
        Me.txtFirstName.Text = ""
        Me.txtLastName.Text = ""
        Me.txtOtherInfo.Text = ""
        Me.dgvBadges.Rows.Clear()
        Dim lUsers As New List(Of UserData)
        Try
            lUsers = g_cXPEAPIService.GetUsers(-1, -1, iUserID, sErr, "", -1, True)
        Catch ex As Exception
            If String.IsNullOrEmpty(sErr) Then sErr = ex.Message
            DatabaseLogger.AddToDatabaseLog(sErr, LOG_TYPE.ERROR_MSG, LOG_SOURCE.CLIENT)
        End Try

        If lUsers IsNot Nothing AndAlso lUsers.Count > 0 Then
            m_uData = lUsers.Item(0)
            Me.txtFirstName.Text = m_uData.first_name
            Me.txtLastName.Text = m_uData.last_name

            Me.dtpCheckInTime.SuspendLayout()
            ' A start date on or before 1970 is replaced with now. A missing start date blanks the
            ' picker with a single-space custom format, which btnAddBadge_Click reads back as "no
            ' date".
            If m_uData.start_date.HasValue AndAlso Not String.IsNullOrEmpty(m_uData.start_date) Then
                Dim dComp As New DateTime(1970, 1, 1)
                If m_uData.start_date <= dComp Then
                    m_uData.start_date = Date.Now
                End If

                Me.dtpCheckInTime.Format = DateTimePickerFormat.Long
                Me.dtpCheckInTime.Value = NullToDate(m_uData.start_date)
            Else
                Me.dtpCheckInTime.Format = DateTimePickerFormat.Custom
                Me.dtpCheckInTime.CustomFormat = " "
            End If
            Me.dtpCheckInTime.ResumeLayout()

            Me.dtpCheckOutTime.SuspendLayout()
            If m_uData.end_date.HasValue AndAlso Not String.IsNullOrEmpty(m_uData.end_date) Then
                Dim dComp As New DateTime(1970, 1, 1)
                ' Same rule as the check-out picker but with a 1 January 2030 placeholder,
                ' matching the expiration default in LoadUserBadge.
                If m_uData.end_date <= dComp Then
                    m_uData.end_date = New DateTime(2030, 1, 1)
                End If

                Me.dtpCheckOutTime.Format = DateTimePickerFormat.Long
                Me.dtpCheckOutTime.Value = m_uData.end_date.Value
            Else
                Me.dtpCheckOutTime.Format = DateTimePickerFormat.Custom
                Me.dtpCheckOutTime.CustomFormat = " "
            End If
            Me.dtpCheckOutTime.ResumeLayout()

            ' Visitors get the check-out button and a host line; everyone else gets the check-in
            ' button so they can host a guest.
            If m_uData.is_visitor Then

                btnCheckInVisitor.Hide()
                btnCheckOutVisitor.Show()
                txtOtherInfo.Text &= "Is a Visitor" & vbNewLine
                If m_uData.host_id > 0 Then
                    Dim HostName As String = GetFullNameForUserFromID(m_uData.host_id)
                    txtOtherInfo.Text &= "Host:" & HostName & vbNewLine
                End If
            Else

                btnCheckInVisitor.Show()
                btnCheckOutVisitor.Hide()
            End If

            If m_uData.lUsersUDFs IsNot Nothing AndAlso m_uData.lUsersUDFs.Count > 0 Then
                ' print the other info
                For Each UDF1 As UsersUDFsData In m_uData.lUsersUDFs
                    Dim UDF As UDFData = Nothing
                    ' A stored value with no matching definition passes Nothing to PrintUDFByType,
                    ' which then prints nothing for it.
                    For Each u As UDFData In m_UDFs
                        If u.id = UDF1.udf_id Then
                            UDF = u
                            Exit For
                        End If
                    Next
                    PrintUDFByType(UDF, UDF1.value)
                Next
            End If

            ' Badges load last, after m_uData has been set from the fetched record.
            LoadUserBadge(m_uData.id)
        End If
    End Sub
    ''' <summary>
    ''' Only two field types are printed. Text fields appear only when not empty; boolean fields
    ''' always appear, as "Yes" for any non-blank value and "No" for blank.
    ''' </summary>
    Private Sub PrintUDFByType(udf As UDFData, userfielddata As String)
        If udf IsNot Nothing Then
            If udf.udf_type = UDFData.UDFDataTypes.CHAR64_TYPE Then
                If userfielddata <> "" Then
                    txtOtherInfo.Text &= udf.name & ": " & userfielddata & vbNewLine
                End If
            ElseIf udf.udf_type = UDFData.UDFDataTypes.BOOL_TYPE Then
                Dim sBoolValue As String = IIf(userfielddata.Trim() = "", "No", "Yes")
                txtOtherInfo.Text &= udf.name & ": " & sBoolValue & vbNewLine
            End If
        End If
    End Sub
    ''' <summary>
    ''' Gives a display name, never an error. It returns "Not Found" unless exactly one user
    ''' matches, or "Not Found " followed by the exception message if the lookup throws.
    ''' </summary>
    Private Function GetFullNameForUserFromID(ByVal iUserID As Integer) As String
        Dim Result As String = ""
        Dim sErr As String = ""
        Try
            Dim lUsers As List(Of UserData) = g_cXPEAPIService.GetUsers(1, 0, iUserID, sErr, "", -1, False)
            If lUsers IsNot Nothing AndAlso lUsers.Count = 1 Then
                Result = lUsers.Item(0).full_name()
            Else
                Result = "Not Found"
            End If
        Catch ex As Exception
            Result = "Not Found " & ex.Message
        End Try
        Return Result
    End Function


End Class
