Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports Newtonsoft.Json.Linq

''' <summary>
''' Stand-in for the XPressEntry server's service endpoint: HTTP on http://localhost:PORT/ (loopback
''' only), in the wire format of cWireFormat.
''' GET /check: {identity, seq}, the server's identity and its last feed number.
''' GET /feed?after=N: {last, items: [{seq, name, args}]}, the changes after N.
''' POST /call/Name: the JSON array of the arguments of cXPEServer's Public member Name, answered by
''' a cWireAnswer. The request names its user in the headers X-User and X-Password (URI-escaped);
''' a call of a user who cannot log in is refused, Login itself excepted.
''' POST /scan: a handheld reader's badge scan (cXPEServer.HandheldScan).
''' </summary>
Public Class cServerHost
	Private ReadOnly m_server As cXPEServer
	Private ReadOnly m_listener As New HttpListener

	Public Sub New(ByVal server As cXPEServer, ByVal iPort As Integer)
		m_server = server
		server.Port = iPort
		m_listener.Prefixes.Add("http://localhost:" & iPort & "/")
	End Sub

	Public Sub Start()
		m_listener.Start()
		Dim thr As New Thread(AddressOf Listen) With {.IsBackground = True}
		thr.Start()
	End Sub

	''' <summary>Stops listening and closes the database.</summary>
	Public Sub [Stop]()
		m_listener.Close()
		SyncLock m_server
			m_server.Close()
		End SyncLock
	End Sub

	Private Sub Listen()
		While m_listener.IsListening
			Dim ctx As HttpListenerContext
			Try
				ctx = m_listener.GetContext
			Catch ex As Exception
				Return
			End Try
			ThreadPool.QueueUserWorkItem(Sub() Answer(ctx))
		End While
	End Sub

	Private Sub Answer(ByVal ctx As HttpListenerContext)
		Dim sJson As String
		Dim req As HttpListenerRequest = ctx.Request
		Dim sPath As String = req.Url.AbsolutePath.Trim("/"c)
		Try
			If sPath = "check" Then
				sJson = cWireFormat.ToJson(New With {.identity = m_server.Identity, .seq = m_server.FeedSeq})
			ElseIf sPath = "feed" Then
				sJson = cWireFormat.ToJson(m_server.FeedAfter(CLng(If(req.QueryString("after"), "0"))))
			ElseIf sPath = "scan" AndAlso req.HttpMethod = "POST" Then
				Using sr As New IO.StreamReader(req.InputStream, Encoding.UTF8)
					sJson = m_server.HandheldScan(sr.ReadToEnd, req.RemoteEndPoint.Address.ToString)
				End Using
			ElseIf sPath.StartsWith("call/") AndAlso req.HttpMethod = "POST" Then
				Using sr As New IO.StreamReader(req.InputStream, Encoding.UTF8)
					sJson = CallMember(sPath.Substring(5), sr.ReadToEnd, Uri.UnescapeDataString(If(req.Headers("X-User"), "")), Uri.UnescapeDataString(If(req.Headers("X-Password"), "")))
				End Using
			Else
				ctx.Response.StatusCode = 404
				sJson = cWireFormat.ToJson(New cWireAnswer With {.error = "No such path: " & sPath})
			End If
		Catch ex As Exception
			sJson = cWireFormat.ToJson(New cWireAnswer With {.error = ex.Message})
		End Try
		Dim ab As Byte() = Encoding.UTF8.GetBytes(sJson)
		Try
			ctx.Response.ContentType = "application/json"
			ctx.Response.ContentLength64 = ab.Length
			ctx.Response.OutputStream.Write(ab, 0, ab.Length)
			ctx.Response.Close()
		Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is HttpListenerException OrElse TypeOf ex Is ObjectDisposedException
			' The client went away before its answer, or the listener was closed (unhandled on a pool thread, either would end the server).
		End Try
	End Sub

	''' <summary>Runs one call (one at a time: the server has one database connection) and answers it.</summary>
	Private Function CallMember(ByVal sName As String, ByVal sBody As String, ByVal sUser As String, ByVal sPassword As String) As String
		Dim mi As MethodInfo = GetType(cXPEServer).GetMethod(sName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
		If mi Is Nothing OrElse mi.IsSpecialName Then Return ErrorAnswer("The server has no call " & sName)
		Dim ps() As ParameterInfo = mi.GetParameters
		Dim jArgs As JToken = cWireFormat.Parse(sBody)
		Dim args() As Object = ps.Select(Function(p, i) If(i < jArgs.Count(), cWireFormat.ToValue(jArgs(i), p.ParameterType), p.DefaultValue)).ToArray
		SyncLock m_server
			If sName <> NameOf(cXPEServer.Login) AndAlso m_server.Login(sUser, sPassword, "", "") Is Nothing Then Return ErrorAnswer("Not logged in: " & sName & " is refused")
			Try
				Dim oResult As Object = mi.Invoke(m_server, args)
				Return cWireFormat.ToJson(New cWireAnswer With {.result = oResult, .args = args})
			Catch ex As TargetInvocationException
				Return ErrorAnswer(ex.InnerException.Message)
			End Try
		End SyncLock
	End Function

	Private Shared Function ErrorAnswer(ByVal sError As String) As String
		Return cWireFormat.ToJson(New cWireAnswer With {.error = sError})
	End Function
End Class
