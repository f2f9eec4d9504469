' Provides a settings form for connecting the client to its service and checking for newer builds.
' Connect clears any login, rebuilds the shared service object from the form fields, probes the
' connection, and on an authorized connection fetches the role. Only a successful role fetch saves
' the machine name, certificate identity and validation flag to user settings. The update check
' fetches JSON from a build server through HttpGet, compares the remote build number with this
' assembly's build component, and can open a download link in the browser.
Imports System.IO
Imports System.Net
Imports Newtonsoft.Json.Linq
Imports Ralvaria.Forms.modFormFunctions
Imports XPressEntry.modLoggedInUser
Imports XPressEntry.modXPEDataTypes
Imports XPressEntryForms.modGuard

Public Class frmServiceSetup
    ''' <summary>
    ''' Stays True while Load fills the controls, so TextChanged does not save settings during that
    ''' fill.
    ''' </summary>
    Dim m_bLoading As Boolean = True

    Private Sub frmServiceSetup_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtServiceMachine.Text = My.Settings.SynchronizerMachineName
        txtServiceCertIdentity.Text = My.Settings.ServiceCertificateIdentity
        chkValidateServiceCertificate.Checked = My.Settings.ValidateServiceCertificate
        m_bLoading = False
    End Sub

    Private Sub txtServiceMachine_TextChanged(sender As Object, e As EventArgs) Handles txtServiceMachine.TextChanged
        ' Persists every edit of the machine name immediately, apart from edits made while the
        ' form loads.
        If m_bLoading = False Then
            My.Settings.SynchronizerMachineName = txtServiceMachine.Text
            My.Settings.Save()
        End If
    End Sub

    Private Sub btnServiceConnect_Click(sender As Object, e As EventArgs) Handles btnServiceConnect.Click
        ' Clears the previous session before the shared service object is replaced with one built
        ' from the current fields.
        LoggedInUser.ClearLogin()
        CreateOrUpdateXPEAPIServiceObject(txtServiceMachine.Text, txtServiceUsername.Text, txtServicePassword.Text, chkValidateServiceCertificate.Checked, txtServiceCertIdentity.Text, False)

        Dim sMsg As String = ""
        Dim oLoggedInRoleData As Ralvaria.Models.LoggedInUserRoleData = Nothing

        Dim eStatus As CONNECTION_STATUS = CONNECTION_STATUS.STATUS_UNKNOWNERROR
        Try
            ' Any exception is folded into STATUS_UNKNOWNERROR, with the exception message kept as
            ' the status text.
            eStatus = g_cXPEAPIService.CheckServiceConnection(True, sMsg)
        Catch ex As Exception
            eStatus = CONNECTION_STATUS.STATUS_UNKNOWNERROR
            sMsg = ex.Message
        End Try

        Select Case eStatus
            Case CONNECTION_STATUS.STATUS_AVAILABLE
                sMsg = "Service Available"
            Case CONNECTION_STATUS.STATUS_AUTHERROR
                sMsg = "Login Error!"
            Case CONNECTION_STATUS.STATUS_AUTHORIZED
                ' A role fetch that returns Nothing without throwing leaves sMsg as whatever
                ' CheckServiceConnection put there.
                Try
                    oLoggedInRoleData = g_cXPEAPIService.GetLoggedInRole()
                Catch ex As Exception
                    oLoggedInRoleData = Nothing
                    sMsg = ex.Message
                    lblStatus.Text = sMsg
                End Try
        End Select
        ' Settings are saved only when a role was obtained, so a failed or unauthorized attempt
        ' does not overwrite the stored connection values.
        If oLoggedInRoleData IsNot Nothing Then
            My.Settings.ServiceCertificateIdentity = txtServiceCertIdentity.Text
            My.Settings.ValidateServiceCertificate = chkValidateServiceCertificate.Checked
            My.Settings.SynchronizerMachineName = txtServiceMachine.Text
            My.Settings.Save()
            lblStatus.Text = "Login Successful" + vbCrLf + "Hit 'Return To Application'"
        Else
            lblStatus.Text = sMsg
        End If

        ' Treats the service as reachable even on an auth error, because a login failure still
        ' means the service answered; this only picks the green or red label colour.
        UpdateServiceStatus(eStatus = CONNECTION_STATUS.STATUS_AVAILABLE Or eStatus = CONNECTION_STATUS.STATUS_AUTHORIZED Or eStatus = CONNECTION_STATUS.STATUS_AUTHERROR, lblStatus.Text)
    End Sub

    Delegate Sub UpdateServiceStatusDelegate(ByVal bConnected As Boolean, ByVal sMsg As String)

    Private Sub btnReturn_Click(sender As Object, e As EventArgs) Handles btnReturn.Click
        LOGOUT()
        Me.Close()
        If g_frmLogin IsNot Nothing Then
            g_frmLogin.ShowAfterLogout()
        End If
    End Sub

    Sub UpdateServiceStatus(ByVal bConnected As Boolean, ByVal sMsg As String)
        ' When called off the UI thread, it re-posts itself with BeginInvoke and returns at once,
        ' without waiting for the label update.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New UpdateServiceStatusDelegate(AddressOf UpdateServiceStatus), bConnected, sMsg)
        Else
            If bConnected Then
                lblStatus.BackColor = Color.LimeGreen
            Else
                lblStatus.BackColor = Color.Red
            End If
            lblStatus.Text = sMsg
        End If

    End Sub

    Private Sub frmServiceSetup_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Releases the global reference to this form once it has closed.
        If g_frmServiceSetup IsNot Nothing Then
            g_frmServiceSetup = Nothing
        End If
    End Sub

    Private Sub lblStatus_DoubleClick(sender As Object, e As EventArgs) Handles lblStatus.DoubleClick, CopyToolStripMenuItem.Click
        Dim sContent = lblStatus.Text
        Clipboard.SetText(sContent)
        FlashResult("Message Copied to Clipboard", lblStatus, Color.Orange, 2000)
        ' Puts the copied text back on the label after the flash call.
        lblStatus.Text = sContent
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnCheckForUpdates_Click(sender As Object, e As EventArgs) Handles btnCheckForUpdates.Click
        Dim sRet As String = ""
        CheckForNewProgramVersion(sRet)
        MsgBox(sRet)
    End Sub

    Function CheckForNewProgramVersion(ByRef sReturn As String) As Boolean
        Dim ver As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Dim iBuild As Integer = ver.Build
        Dim sVersion As String = ver.ToString()

        Dim sURI As String
        Dim sApplicationPath As String = "/XPressEntry/"

        sURI = "https://builds.example/jenkins/job" + sApplicationPath + "Release/api/json"
        ' HttpGet returns error text instead of throwing, so a failed request fails to parse and
        ' ends in the "unknown format" branch with that text shown.
        Dim sResponse As String = HttpGet(sURI, 15000)

        Dim oReply As JObject = Nothing
        Try
            oReply = TryCast(Newtonsoft.Json.JsonConvert.DeserializeObject(sResponse), JObject)
        Catch ex As Exception
            oReply = Nothing
        End Try

        If oReply IsNot Nothing Then
            Dim sUrl As String = oReply("url")
            Dim iBuildNumberJenkins As Integer = oReply("number")
            Dim oArtifacts As JArray = oReply("artifacts")
            If iBuildNumberJenkins > iBuild Then
                Dim sTargetArtifact As String = ""
                ' Picks the first artifact whose relative path contains "entryclient." in any
                ' letter case.
                For Each art As JObject In oArtifacts
                    Dim sFileName As String = art.Item("relativePath").ToString
                    If sFileName.ToLower.Contains("entryclient.") Then
                        sTargetArtifact = sFileName
                        Exit For
                    End If
                Next
                Dim iRes = MsgBox("Would you like to upgrade from " & iBuild & " to " & iBuildNumberJenkins & "?", MsgBoxStyle.YesNo, "New Version Available!")
                Try
                    Dim sTargetUrl As String = sUrl.Replace("http://", "https://") + "artifact/" + sTargetArtifact
                    If iRes = MsgBoxResult.Yes Then
                        Dim oTargetUri As Uri = Nothing
                        ' The built address must parse as an absolute URI with the https scheme
                        ' before it is handed to the shell.
                        If Not Uri.TryCreate(sTargetUrl, UriKind.Absolute, oTargetUri) OrElse oTargetUri.Scheme <> Uri.UriSchemeHttps Then
                            sReturn = "Failed to start download: " + vbCrLf + "Download address is not a valid https URL: " + sTargetUrl
                            Return False
                        End If
                        Process.Start(oTargetUri.AbsoluteUri)
                        sReturn = "Download Started in browser..."
                    Else
                        sReturn = "Download Cancelled"
                    End If

                    ' Returns True whether the user accepted or declined, since both count as a
                    ' completed check.
                    Return True
                Catch ex As Exception
                    sReturn = "Failed to start download: " + vbCrLf + ex.Message
                    Return False
                End Try
            Else
                sReturn = "Application is up to date at build " & iBuild
                Return True
            End If
        Else
            sReturn = "Response from server in unknown format. " + vbCrLf + sResponse
            Return False 'response not in correct format.
        End If
    End Function

    Public Function HttpGet(sURL As String, Optional iTimeout As Integer = -1) As String
        Try
            Dim request As HttpWebRequest = WebRequest.Create(sURL)


            request.Method = "GET"
            ' A timeout of -1 leaves the request's default timeout unchanged; 15000 from the
            ' update check means 15 seconds.
            If (iTimeout <> -1) Then
                request.Timeout = iTimeout
            End If
            Using response As HttpWebResponse = request.GetResponse()
                Dim stream As Stream = response.GetResponseStream()

                Dim _BufferSize = 4096
                Dim buffer As Byte() = New Byte(_BufferSize) {}
                Dim bytesRead As Integer
                Dim tempStream As New MemoryStream
                ' Copies the body in chunks of up to 4096 bytes into memory until Read returns 0
                ' at end of stream.
                Do
                    bytesRead = stream.Read(buffer, 0, _BufferSize)
                    If (bytesRead > 0) Then
                        tempStream.Write(buffer, 0, bytesRead)
                    End If


                Loop While (bytesRead > 0)
                Dim sData As String = System.Text.Encoding.ASCII.GetString(tempStream.ToArray, 0, tempStream.Length)
                stream.Close()
                response.Close()
                Return sData
            End Using


        Catch ex As Exception
            ' Every failure, including non-success HTTP responses that GetResponse raises, comes
            ' back as text starting with "HttpGet Error" followed by the URL and the message.
            Return "HttpGet Error" + vbCrLf + sURL + vbCrLf + ex.Message
        End Try
    End Function

End Class
