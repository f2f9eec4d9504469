Imports XPressEntry
Imports Ralvaria.Utilities.Logging

''' <summary>
''' The events page (GUARD_PAGES.GUARD_PAGE_EVENTS): the events listed, an event the server reports
''' changed read again, and the activity the server reports shown newest first.
''' </summary>
Public Class frmEvents
    Private m_Settings As cSettingsVariables

    Delegate Sub HandleEventModifiedDelegate(iEventID As Integer)
    Delegate Sub HandleSettingsChangedDelegate(settings As cSettingsVariables)
    Delegate Sub HandleServerActivityDelegate(lstInfo As List(Of ActivityData))

    Public Sub New(ByVal settings As cSettingsVariables)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Settings = settings
        RenameColumns()
    End Sub

    Private Sub frmEvents_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sErr As String = ""
        lsvEvents.Items.Clear()
        Try
            Dim lst As List(Of BaseData) = g_cXPEAPIService.FindDataObjects(ApplicationDataTypes.EventData, "", , , , sErr)
            If lst Is Nothing Then Throw New Exception(sErr)
            For Each ev As EventData In lst
                SetEventItem(ev.id, ev)
            Next
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error loading the events: " & ex.Message, LOG_TYPE.LOG_ERROR, LOG_SOURCE.CLIENT)
        End Try
    End Sub

    ''' <summary>Shows ev in the event list in the row of the event iEventID; Nothing removes that row.</summary>
    Private Sub SetEventItem(ByVal iEventID As Integer, ByVal ev As EventData)
        Dim it As ListViewItem = lsvEvents.Items(iEventID.ToString)
        If ev Is Nothing OrElse Not String.IsNullOrEmpty(ev.deleted_at) Then
            If it IsNot Nothing Then it.Remove()
            Return
        End If
        If it Is Nothing Then it = lsvEvents.Items.Add(iEventID.ToString, "", -1)
        it.SubItems.Clear()
        it.Text = ev.name
        it.SubItems.AddRange({ev.start_date.ToLocalTime.ToString(m_Settings.TimestampDisplayFormat), ev.end_date.ToLocalTime.ToString(m_Settings.TimestampDisplayFormat), ev.description})
    End Sub

    ''' <summary>Reads the event iEventID again from the server.</summary>
    Public Sub HandleEventModified(ByVal iEventID As Integer)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HandleEventModifiedDelegate(AddressOf HandleEventModified), iEventID)
            Return
        End If
        Dim sErr As String = ""
        Try
            SetEventItem(iEventID, g_cXPEAPIService.GetDataObject(ApplicationDataTypes.EventData, iEventID, sErr))
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error loading the event " & iEventID & ": " & ex.Message, LOG_TYPE.LOG_ERROR, LOG_SOURCE.CLIENT)
        End Try
    End Sub

    Public Sub HandleSettingsChanged(ByVal settings As cSettingsVariables)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HandleSettingsChangedDelegate(AddressOf HandleSettingsChanged), settings)
            Return
        End If
        m_Settings = settings
        RenameColumns()
    End Sub

    ''' <summary>Adds the activity at the top, keeping at most My.Settings.ActivityLimit rows.</summary>
    Public Sub HandleServerActivity(ByVal lstInfo As List(Of ActivityData))
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HandleServerActivityDelegate(AddressOf HandleServerActivity), lstInfo)
            Return
        End If
        For Each info In lstInfo
            lsvActivity.Items.Insert(0, New ListViewItem({info.timestamp.ToLocalTime.ToString(m_Settings.TimestampDisplayFormat), info.user_name, info.badge_no, info.reader_name, info.door_name, If(info.entry_granted, "Yes", "No")}))
        Next
        While lsvActivity.Items.Count > Math.Max(My.Settings.ActivityLimit, 1)
            lsvActivity.Items.RemoveAt(lsvActivity.Items.Count - 1)
        End While
    End Sub

    ''' <summary>The user and door columns take the names the settings give them.</summary>
    Private Sub RenameColumns()
        chUser.Text = m_Settings.NCUser
        chDoor.Text = m_Settings.NCDoor
    End Sub
End Class
