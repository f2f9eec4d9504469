' Stand-in for System.DirectoryServices.AccountManagement (the directory sign-in service; Mono does
' not ship it). It knows one account: the user this program runs as on this machine. Any other
' identity is not found.
Imports System.Security.Cryptography
Imports System.Security.Principal
Imports System.Text

Public Enum ContextType
    Domain
End Enum

''' <summary>
''' The directory to search. The stand-in's directory is this machine's current user.
''' </summary>
Public Class PrincipalContext
    Private ReadOnly m_ctContextType As ContextType

    Public Sub New(ctContextType As ContextType)
        m_ctContextType = ctContextType
    End Sub
End Class

''' <summary>
''' A user account: its name and security identifier.
''' </summary>
Public Class UserPrincipal
    Private ReadOnly m_sName As String
    Private ReadOnly m_sid As SecurityIdentifier

    Private Sub New(sName As String, sid As SecurityIdentifier)
        m_sName = sName
        m_sid = sid
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return m_sName
        End Get
    End Property

    Public ReadOnly Property Sid As SecurityIdentifier
        Get
            Return m_sid
        End Get
    End Property

    ''' <summary>
    ''' Finds the current user by user name, DOMAIN\user or user@domain (case ignored);
    ''' Nothing for any other identity.
    ''' </summary>
    Public Shared Function FindByIdentity(ctx As PrincipalContext, sIdentityValue As String) As UserPrincipal
        If ctx Is Nothing Then Throw New ArgumentNullException(NameOf(ctx))
        Dim sUser As String = Environment.UserName
        Dim sDomain As String = Environment.UserDomainName
        For Each sForm As String In {sUser, sDomain & "\" & sUser, sUser & "@" & sDomain}
            If String.Equals(sForm, sIdentityValue, StringComparison.OrdinalIgnoreCase) Then
                Return New UserPrincipal(sUser, GetCurrentSid())
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The current user's SID. Where the runtime gives none (Mono), an account SID is made from
    ''' this machine's name and the user's number (the uid under Mono).
    ''' </summary>
    Private Shared Function GetCurrentSid() As SecurityIdentifier
        Dim wi As WindowsIdentity = WindowsIdentity.GetCurrent()
        Try
            If wi.User IsNot Nothing Then Return wi.User
        Catch ex As NotImplementedException
        End Try
        Dim baHash As Byte()
        Using md5Hash As MD5 = MD5.Create()
            baHash = md5Hash.ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName.ToUpperInvariant()))
        End Using
        Return New SecurityIdentifier(String.Format("S-1-5-21-{0}-{1}-{2}-{3}", BitConverter.ToUInt32(baHash, 0), BitConverter.ToUInt32(baHash, 4),
                                                    BitConverter.ToUInt32(baHash, 8), wi.Token.ToInt64()))
    End Function
End Class
