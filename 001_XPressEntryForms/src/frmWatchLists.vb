' Edits a watch list record: its name, its description and three flags. LoadRecord keeps the given
' record and copies its fields into the controls. GetData writes the controls back into that same
' object. ClearFields starts a blank record with m_ID set to -1.
Imports Ralvaria.Models

Public Class frmWatchLists
    Dim m_wData As WatchListData = Nothing

    Public Sub New(api As XPressEntry.IXPressEntryAPI, thisParentForm As frmAddEditInfo, settings As System.Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)
        InitializeComponent()
    End Sub

    Public Overrides Sub ClearFields()
        m_ID = -1
        m_wData = New WatchListData
        ClearDataFields(Me)
    End Sub

    Public Overrides Sub SetFocus()
        txtWatchListName.Focus()
    End Sub

    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        Return True
    End Function
    Public Overrides Function LoadRecord(bd As BaseData, ByRef sErr As String) As Boolean
        Dim bGood As Boolean = True
        Try
            ' Assigning BaseData to the WatchListData field needs the record to be a
            ' WatchListData. Otherwise the error is returned in sErr, and m_ID is left unchanged.
            m_wData = bd
            m_ID = bd.id
            txtWatchListName.Text = m_wData.name
            txtWatchListDescription.Text = m_wData.description
            chkWatchListAlwaysDeny.Checked = m_wData.always_deny
            chkWatchListPlaySound.Checked = m_wData.play_sound
            chkWatchListVibrate.Checked = m_wData.vibrate
        Catch ex As Exception
            sErr = ex.Message
            bGood = False
        End Try

        Return bGood
    End Function

    Public Overrides Function GetData() As BaseData
        ' Any exception is swallowed, and the object is returned with the fields set before the
        ' failure.
        Try
            m_wData.name = txtWatchListName.Text
            m_wData.description = txtWatchListDescription.Text
            m_wData.always_deny = chkWatchListAlwaysDeny.Checked
            m_wData.play_sound = chkWatchListPlaySound.Checked
            m_wData.vibrate = chkWatchListVibrate.Checked
        Catch ex As Exception
            Dim sErr = ex.Message
        End Try

        Return m_wData
    End Function

    Public Overrides Function GetApplicationDataType() As modXPEModelDataTypes.ApplicationDataTypes
        Return modXPEModelDataTypes.ApplicationDataTypes.WatchListData
    End Function
    ''' <summary>
    ''' This fixed name identifies the record type, alongside the data type above.
    ''' </summary>
    Public Overrides Function GetDataTypeName() As String
        Return "WatchLists"
    End Function

End Class
