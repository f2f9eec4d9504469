Imports XPressEntry.modXPEDataTypes

''' <summary>
''' What the log-in worker hands back to the log-in form: the connection check's answer, its
''' message, whether the log-in button started it, and the logged-in role (Nothing when none).
''' </summary>
Public Class LoginResult
    Public ReadOnly Property Ret As CONNECTION_STATUS
    Public ReadOnly Property ErrorString As String
    Public ReadOnly Property FromButtonPress As Boolean
    Public ReadOnly Property LoggedInUser As LoggedInUserRoleData

    Public Sub New(ByVal ret As CONNECTION_STATUS, ByVal sErr As String, ByVal bFromButton As Boolean, ByVal role As LoggedInUserRoleData)
        Me.Ret = ret
        ErrorString = sErr
        FromButtonPress = bFromButton
        LoggedInUser = role
    End Sub
End Class
