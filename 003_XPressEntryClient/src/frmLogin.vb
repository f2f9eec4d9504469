' Login window that authenticates against the service on a BackgroundWorker so the window keeps
' responding while it waits. On load it upgrades the saved settings once, makes sure the local
' SQLite client log file exists, and on first run takes connection settings from the global INI
' values. It then reads command-line switches and starts a login attempt straight away. StartLogin
' disables the inputs and hands the button flag, user name and password to OnDoWork, which
' rebuilds the service object, checks the connection and records the role. OnRunWorkerCompleted
' colors the status label, runs any queued API calls once, and hides this form to show the
' application when the role may log in.
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports Ralvaria.Models
Imports XPressEntry.modXPEDataTypes
Imports XPressEntry.modLoggedInUser
Imports XPressEntry.modGuard
Imports XPressEntry.modGuardSharedEnums
Imports XPressEntryAPIServiceInterface
Imports Ralvaria.Utilities
Imports System.Reflection
Imports XPressEntryClient.modServiceInterface

Public Class frmLogin

#Region "Variables"
    ''' <summary>
    ''' Guards the queued /a= API calls so they run only after the first successful login in this
    ''' process, not after a later login that follows a logout.
    ''' </summary>
    Private m_bLoggedInOnce As Boolean = False
    Private m_bLoading As Boolean = True
    Private sCommandLineUsername As String = Nothing
    Private sCommandLinePassword As String = Nothing
    ''' <summary>
    ''' Set by the /q=yes switch; after the queued API calls run, the form closes instead of showing
    ''' the application.
    ''' </summary>
    Private bQuitAfterAPICalls As Boolean = False
    Private lstAPICalls As New System.Collections.Generic.List(Of String)   'Stores a list of API calls that will be made after the user logs in
#End Region

#Region "Constructor / destructor / load / close"

    Public Delegate Sub ShowErrorMessageDelegate(smsg As String)
    Public Delegate Sub UpdateServiceStatusDelegate(bConnected As Boolean, sMsg As String)

    ''' <summary>
    ''' Redisplays the form and rebuilds the service object from the text boxes, which a successful
    ''' login cleared, so the fields are usually empty here.
    ''' </summary>
    Public Sub ShowAfterLogout()
        Me.Show()
        Me.BringToFront()

        ' Update the API connection using the master settings file
        CreateOrUpdateXPEAPIServiceObject(My.Settings.SynchronizerMachineName, Me.txtUserName.Text, Me.txtPassword.Text, My.Settings.ValidateServiceCertificate, My.Settings.ServiceCertificateIdentity, True)
        Dim sError As String = ""
        ' The returned status and error are discarded, so the status label is not changed by this
        ' check.
        g_cXPEAPIService.CheckServiceConnection(False, sError)
    End Sub

    ''' <summary>
    ''' Disposes the shared service object when the form closes; any exception from Dispose is
    ''' swallowed so closing is not interrupted.
    ''' </summary>
    Private Sub frmLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        If (g_cXPEAPIService IsNot Nothing) Then
            Try
                g_cXPEAPIService.Dispose()
            Catch ex As Exception
            End Try
        End If
    End Sub


    Private Sub frmLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The confirmation is asked only when no exit is already under way, and again after a No.
        If Not g_bExitApp Then
            If MsgBox("Exit XPressEntry Client?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If

        ' Becomes True whenever the close goes ahead and False when it is cancelled, so later
        ' close paths see whether an exit is under way.
        g_bExitApp = Not e.Cancel
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Publishes this instance through a global so other code can reach the login form.
            g_frmLogin = Me
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' A fresh user settings store has SettingsUpdated False, so Upgrade copies the previous
        ' version's user values; setting and saving the flag keeps this from repeating on later
        ' starts.
        If Not My.Settings.SettingsUpdated Then
            My.Settings.Upgrade()
            My.Settings.SettingsUpdated = True

            My.Settings.Save()
        End If

        ' Find where we want to create the Client Log database
        Dim sPath As String = Ralvaria.Utilities.modGeneral.GetAndCreateAppDataPath(True)
        ' The app data path is joined without adding a separator, e.g. "C:\Data\" gives "Data
        ' Source=C:\Data\ClientLog.db3;Version=3;".
        Dim sConStr As String = "Data Source=" & sPath & "ClientLog.db3" & ";" & "Version=3;"
        Dim sTableName As String = "client_log"
        Const sProviderName As String = "System.Data.SQLite"

        ' Check if we have an active session
        Dim cClientLog As New Ralvaria.Utilities.cDb(sConStr, sProviderName)

        ' If the ClientLog sqlite file does not exist then create it
        Dim cCharsToTrim() As Char = {" "c, """"c, ";"c}
        ' Turns the connection string back into a file path: removing both parts of the example
        ' leaves "C:\Data\ClientLog.db3;", and Trim drops the trailing ';' along with any spaces
        ' or quotes.
        If Not File.Exists(sConStr.Replace("Data Source=", "").Replace("Version=3;", "").Trim(cCharsToTrim)) Then
            cClientLog.CreateLogFile(sConStr, sTableName)
        End If

        ' INI values replace settings only when non-empty, and FirstTimeRunning is cleared only if
        ' the INI values loaded, so a missing INI is tried again on the next start.
        If My.Settings.FirstTimeRunning Then

            Dim sInfo = ""
            Dim tmpHT As Hashtable = LoadGlobalINIValuesIntoHT(sInfo)


            If tmpHT IsNot Nothing Then
                Dim sSynchMachineFromIni = ""
                Dim sServiceCertificateIdentityFromIni = ""

                If tmpHT.ContainsKey("SynchronizerMachineName") Then
                    sSynchMachineFromIni = tmpHT.Item("SynchronizerMachineName")
                End If

                If tmpHT.ContainsKey("ServiceCertificateIdentity") Then
                    sServiceCertificateIdentityFromIni = tmpHT.Item("ServiceCertificateIdentity")
                End If

                If Not String.IsNullOrEmpty(sSynchMachineFromIni) Then My.Settings.SynchronizerMachineName = sSynchMachineFromIni
                If Not String.IsNullOrEmpty(sServiceCertificateIdentityFromIni) Then My.Settings.ServiceCertificateIdentity = sServiceCertificateIdentityFromIni

                My.Settings.FirstTimeRunning = False

                My.Settings.Save()
            End If
        End If

        ' Look at passed parameters to work out if we need to carry out anything else
        lstAPICalls.Clear()
        ' Element 0 is the program path, which matches no switch. Prefixes are matched
        ' case-insensitively but values keep their case; 3 and 10 are the lengths of "/a=" and
        ' "/username=" or "/password=". Every /a= switch is queued, duplicates included, and
        ' "/q=yes" matches by prefix.
        For Each arg As String In Environment.GetCommandLineArgs
            If arg.ToLower().StartsWith("/a=") Then
                ' Get the string following the = symbol as it has the API call
                lstAPICalls.Add(arg.Substring(3))
            ElseIf arg.ToLower().StartsWith("/q=yes") Then
                bQuitAfterAPICalls = True
            ElseIf arg.ToLower().StartsWith("/username=") Then
                sCommandLineUsername = arg.Substring(10)
            ElseIf arg.ToLower().StartsWith("/password=") Then
                sCommandLinePassword = arg.Substring(10)
            End If
        Next

        ' When a switch is repeated, the last one wins because each match overwrites the field.
        If Not sCommandLineUsername Is Nothing Then
            txtUserName.Text = sCommandLineUsername
        End If

        If Not sCommandLinePassword Is Nothing Then
            txtPassword.Text = sCommandLinePassword
        End If

        m_bLoading = False

        g_bLoggingOut = False

        ' Every load starts an automatic attempt with whatever credentials the command line
        ' supplied, or empty fields otherwise.
        StartLogin()

    End Sub


#End Region

#Region "Background Worker For Login"

    Private WithEvents bwLogin As New BackgroundWorker

    Private Sub OnDoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bwLogin.DoWork
        Dim loggedInRole As LoggedInUserRoleData = Nothing
        Dim sError As String = ""
        ' The argument holds the button flag and the user name and password, read on the UI thread.
        Dim aArgs As Object() = CType(e.Argument, Object())
        Dim bFromButtonPress As Boolean = CType(aArgs(0), Boolean)
        Dim sUserName As String = aArgs(1), sPassword As String = aArgs(2)
        Dim bNoUsername = (String.IsNullOrWhiteSpace(sUserName) AndAlso String.IsNullOrWhiteSpace(sPassword))
        ' Update the API connection using the master settings file
        CreateOrUpdateXPEAPIServiceObject(My.Settings.SynchronizerMachineName, sUserName, sPassword, My.Settings.ValidateServiceCertificate, My.Settings.ServiceCertificateIdentity, False)
        Dim ret As CONNECTION_STATUS = CONNECTION_STATUS.CONNECTION_STATUS_UNDEFINED
        Try
            ' An exception becomes UNDEFINED, which reaches Case Else, where "Login Error!"
            ' replaces the exception's message.
            ret = g_cXPEAPIService.CheckServiceConnection(True, sError)
        Catch ex As Exception
            ret = CONNECTION_STATUS.CONNECTION_STATUS_UNDEFINED
            sError = ex.Message
        End Try

        Select Case ret

            Case CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_PROCESSED
                sError = "Service Available"

            ' sError stays as CheckServiceConnection returned it, and the completed handler
            ' decides what to show.
            Case CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_NO_RESPONSE
                ' Keep going, this is normal and sometimes runs out but Service is OK
            Case CONNECTION_STATUS.CONNECTION_CHECK_AUTHENTICATED
                ' Only this path yields a role; if fetching it fails, the session login is cleared
                ' and no role is returned.
                Try
                    loggedInRole = g_cXPEAPIService.GetLoggedInRole()

                    'Add this role to the session
                    LoggedInUser.SetLoggedIn(loggedInRole)
                Catch ex As Exception
                    ' failed to get logged in role
                    LoggedInUser.ClearLogin()   ' we are not logged in 
                    loggedInRole = Nothing      ' return nothing for the role
                    sError = ex.Message
                End Try
            Case Else
                sError = "Login Error!"

        End Select
        ' Bundles the status, message, button flag and role for OnRunWorkerCompleted, which runs
        ' on the UI thread.
        e.Result = New LoginResult(ret, sError, bFromButtonPress, loggedInRole)
    End Sub

    Private Sub OnRunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bwLogin.RunWorkerCompleted
        ' Inputs are re-enabled before anything else, whether or not the run was cancelled.
        LoggingInSpinner(False)

        If Not e.Cancelled Then
            ' Reading e.Result rethrows if OnDoWork raised an exception outside its Try blocks.
            Dim cLoginResult As LoginResult = CType(e.Result, LoginResult)
            Dim loggedInRole As LoggedInUserRoleData = cLoginResult.LoggedInUser
            Dim ret As CONNECTION_STATUS = cLoginResult.Ret
            Dim sError As String = cLoginResult.ErrorString

            Select Case ret

                ' From the button with both fields blank, the status turns green with "Auto Login
                ' Failed for User". With credentials entered, the labels turn red and the status
                ' shows the error. An automatic attempt just reports "Service Available".
                Case CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_NO_RESPONSE
                    If cLoginResult.FromButtonPress Then
                        If String.IsNullOrWhiteSpace(txtUserName.Text) AndAlso String.IsNullOrWhiteSpace(txtPassword.Text) Then
                            UpdateServiceStatus(True, "Auto Login Failed for User")
                        Else
                            lblPassword.ForeColor = Color.Red
                            lblUser.ForeColor = Color.Red
                            lblStatus.BackColor = Color.Orange
                            UpdateServiceStatus(False, sError)
                        End If
                    Else
                        UpdateServiceStatus(True, "Service Available")
                    End If

                ' The service answered but did not authenticate; an automatic attempt shows the
                ' "Service Available" text set in OnDoWork.
                Case CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_PROCESSED
                    If cLoginResult.FromButtonPress Then
                        UpdateServiceStatus(True, "Auto Login Failed for User")
                    Else
                        UpdateServiceStatus(True, sError)
                    End If

                Case CONNECTION_STATUS.CONNECTION_CHECK_AUTHENTICATED
                    UpdateServiceStatus(True, sError)

                Case Else
                    UpdateServiceStatus(False, sError)

            End Select

            ' A role exists only after an authenticated check whose role lookup succeeded.
            If Not loggedInRole Is Nothing Then
                ' If we are doing anything after login then do that now
                If lstAPICalls.Count > 0 AndAlso Not m_bLoggedInOnce Then
                    m_bLoggedInOnce = True

                    Dim xpeAPIType As Type = GetType(cXPressEntryAPIServiceInterface)

                    For Each sApiCall In lstAPICalls

                        ' check that this function exists in XPressEntryAPIServiceInterface
                        Dim mi As MethodInfo = xpeAPIType.GetMethod(sApiCall)

                        If Not mi Is Nothing Then
                            ' Invoked with no arguments, so only parameterless methods can be
                            ' called this way.
                            mi.Invoke(g_cXPEAPIService, Nothing)
                        End If
                    Next

                    ' Setting both flags lets FormClosing skip the exit confirmation, and Return
                    ' keeps the application from being shown.
                    If bQuitAfterAPICalls Then
                        g_bLoggingOut = True
                        g_bExitApp = True
                        Me.Close()
                        Return
                    End If
                End If

                If LoggedInUser.CanLogin Then
                    ' Clearing the fields means ShowAfterLogout later rebuilds the connection
                    ' without these credentials.
                    Me.txtPassword.Text = ""
                    Me.txtUserName.Text = ""
                    ' BeginInvoke defers Hide until this handler returns, so ShowApplication runs
                    ' first.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Hide))
                    ShowApplication()
                Else
                    lblStatus.Text = "Role does not have sufficient permissions"
                    lblStatus.BackColor = Color.Orange
                    txtUserName.Focus()
                End If
            End If
        End If
    End Sub
#End Region

#Region "UI Updates"

    Private Sub LoggingInSpinner(bGoing As Boolean)
        txtPassword.Enabled = Not bGoing
        txtUserName.Enabled = Not bGoing
        btnLogin.Enabled = Not bGoing

        If bGoing Then
            Cursor.Current = Cursors.WaitCursor
        Else
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub StartLogin(Optional bLoginFromButton As Boolean = False)
        ' A click while an attempt is running is ignored rather than queued.
        If Not bwLogin.IsBusy Then
            LoggingInSpinner(True)
            lblPassword.ForeColor = Color.Black
            lblUser.ForeColor = Color.Black
            lblStatus.Text = "Logging In"
            lblStatus.BackColor = Color.Yellow

            ' Control text is read here on the UI thread and passed as the argument because the
            ' worker must not touch the controls.
            bwLogin.RunWorkerAsync(New Object() {bLoginFromButton, txtUserName.Text, txtPassword.Text})

        End If
    End Sub
#End Region


#Region "Button Handlers"
    Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        StartLogin(True)
    End Sub

    Public Sub ShowErrorMessage(ByVal smsg As String)

        ' BeginInvoke posts the call to the UI thread and returns at once, before the message is
        ' shown.
        If Me.InvokeRequired Then
            Dim ev = New ShowErrorMessageDelegate(AddressOf ShowErrorMessage)
            Me.BeginInvoke(ev, New Object() {smsg})
        Else
            'Call the actual function
            DisplayError(smsg)
        End If

    End Sub

    Public Sub UpdateServiceStatus(ByVal bConnected As Boolean, ByVal sMsg As String)

        'Check if the caller is another thread
        If Me.InvokeRequired Then

            'Get a reference to current function
            Dim ev = New UpdateServiceStatusDelegate(AddressOf UpdateServiceStatus)

            'Call itself with the supplied argument
            Me.BeginInvoke(ev, New Object() {bConnected, sMsg})
        Else

            If bConnected Then
                lblStatus.BackColor = Color.LimeGreen
            Else
                lblStatus.BackColor = Color.Red
            End If

            lblStatus.Text = sMsg

        End If
    End Sub

    Private Sub btnConfigureService_Click(sender As Object, e As EventArgs) Handles btnConfigureService.Click
        ShowForm(GUARD_PAGES.GUARD_CONFIGURESERVICE)
    End Sub
#End Region

    Private Sub frmLogin_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Hands the older Closing event to the shared guard handler, which may cancel it through
        ' e.
        GuardFormClosingEventHandler(sender, e)
    End Sub
End Class
