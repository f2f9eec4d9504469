Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports Newtonsoft.Json.Linq

''' <summary>
''' The client's connection to the XPressEntry server (http://machine:29998/, the machine name may
''' carry its own port as host:port). Every API member is a short forwarder to CallAPI, which sends
''' the call with its arguments (cWireFormat) and brings back its result and ByRef arguments. After a
''' successful log-in a timer polls the server's numbered feed once a second and raises its events
''' (the server's changes, from any client or reader); with bUseTimer it also watches the connection
''' while no one is logged in. Events come on the timer's thread.
''' </summary>
Partial Public Class cXPressEntryAPIServiceInterface
	Implements IXPressEntryAPI, IXPressEntryMusterAPI, IXPressEntryHealthCheck, Ralvaria.Utilities.IRalvariaRFIDReaders, IDisposable

	Public Const DEFAULT_PORT As Integer = 29998

	Public Event OnDataUpdatedFromDataManagerOrImport(ByVal ht As Hashtable)
	Public Event OnZoneOccupanciesChanged()
	Public Event DataObjectsChanged(ByVal lst As List(Of BaseData))
	Public Event DataObjectsDeleted(ByVal lst As List(Of BaseData))
	Public Event ActivityCreated(ByVal lst As List(Of ActivityData))
	Public Event OnUserZoneChanged(ByVal lst As List(Of UserLastZoneData))
	Public Event OnAlertEvents(ByVal lstAlerts As List(Of AlertData), ByVal iQueueCount As Integer)
	Public Event OnServiceStatusChanged(ByVal bConnected As Boolean, ByVal status As CONNECTION_STATUS, ByVal sMsg As String)
	Public Event OnReaderStreamConnected(ByVal r As ReaderData)
	Public Event OnReaderStreamDisconnected(ByVal r As ReaderData)
	Public Event OnReaderDoorChanged(ByVal r As ReaderData)
	Public Event OnReaderChanged(ByVal r As ReaderData)
	Public Event OnEventModified(ByVal iEventID As Integer)
	Public Event OnSettingsSaved(ByVal settings As cSettingsVariables)
	Public Event OnUDFsUpdated(ByVal lUDFs As List(Of UDFData))
	Public Event OnShowErrorMessage(ByVal sMsg As String)
	Public Event AlarmUpdated(ByVal lst As List(Of AlarmActivityData))
	Public Event AlarmCreated(ByVal alarm As AlarmActivityData)
	Public Event ReaderLocationUpdated(ByVal rl As ReaderLocationData)
	Public Event OnUpdateUIFromRFIDReaderChanges(ByVal iConnectionStatus As Integer, ByVal localId As Integer) Implements IXPressEntryAPI.OnUpdateUIFromRFIDReaderChanges

	Private m_sBaseUrl, m_sUsername, m_sPassword, m_sAppName, m_sCertID As String
	Private m_bValidateCert, m_bUseTimer As Boolean
	Private m_bLoggedIn As Boolean
	Private m_Role As LoggedInUserRoleData
	Private m_bConnected As Nullable(Of Boolean)
	Private m_lFeedSeq As Long
	Private ReadOnly m_oPollLock As New Object
	Private m_tmr As Timer

	Public Sub New(ByVal sMachineName As String, ByVal sUsername As String, ByVal sPassword As String, ByVal sAppName As String, ByVal bValidateCert As Boolean, ByVal sCertID As String, ByVal bUseTimer As Boolean)
		m_sAppName = sAppName
		m_bUseTimer = bUseTimer
		SetServiceConnectionDetails(sMachineName, sUsername, sPassword, bValidateCert, sCertID)
		m_tmr = New Timer(AddressOf OnTimer, Nothing, 1000, 1000)
	End Sub

	''' <summary>Points the connection at another server or user; the log-in must then be checked again.</summary>
	Public Sub SetServiceConnectionDetails(ByVal sMachineName As String, ByVal sUsername As String, ByVal sPassword As String, ByVal bValidateCert As Boolean, ByVal sCertID As String)
		Dim sHost As String = If(String.IsNullOrWhiteSpace(sMachineName), "localhost", sMachineName.Trim)
		m_sBaseUrl = "http://" & If(sHost.Contains(":"), sHost, sHost & ":" & DEFAULT_PORT) & "/"
		m_sUsername = sUsername
		m_sPassword = sPassword
		m_bValidateCert = bValidateCert
		m_sCertID = sCertID
		m_bLoggedIn = False
		m_Role = Nothing
	End Sub

	''' <summary>
	''' Asks the server whether it is there (and, with ValidateServiceCertificate, that it is the
	''' server named by the certificate identity), then with bAuthenticate logs the user in:
	''' CONNECTION_CHECK_PACKET_REQUEST_PROCESSED when it answers, _NO_RESPONSE when it refuses the
	''' user, _AUTHENTICATED when the user is logged in, FAILED when it cannot be reached or is
	''' another server. Raises OnServiceStatusChanged with the outcome.
	''' </summary>
	Public Function CheckServiceConnection(ByVal bAuthenticate As Boolean, ByRef sErr As String) As CONNECTION_STATUS
		Dim status As CONNECTION_STATUS
		Dim sMsg As String = "Service Available"
		sErr = ""
		Try
			Dim check As JToken = cWireFormat.Parse(Send("check", Nothing))
			Dim sIdentity As String = CStr(check("identity"))
			If m_bValidateCert AndAlso Not String.Equals(sIdentity, m_sCertID, StringComparison.OrdinalIgnoreCase) Then
				sErr = "The server identifies itself as '" & sIdentity & "', not as the certificate identity '" & m_sCertID & "'"
				m_bLoggedIn = False
				status = CONNECTION_STATUS.FAILED
			ElseIf Not bAuthenticate Then
				status = CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_PROCESSED
			Else
				Dim bWasLoggedIn As Boolean = m_bLoggedIn
				m_bLoggedIn = False
				m_Role = Login(m_sUsername, m_sPassword, m_sAppName, sErr)
				m_bLoggedIn = m_Role IsNot Nothing
				' The feed starts at the log-in: what happened before it is not raised.
				If m_bLoggedIn AndAlso Not bWasLoggedIn Then m_lFeedSeq = CLng(check("seq"))
				status = If(m_bLoggedIn, CONNECTION_STATUS.CONNECTION_CHECK_AUTHENTICATED, CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_NO_RESPONSE)
				If Not m_bLoggedIn Then sMsg = sErr
			End If
		Catch ex As WebException
			sErr = ex.Message
			status = CONNECTION_STATUS.FAILED
		End Try
		m_bConnected = status <> CONNECTION_STATUS.FAILED
		RaiseEvent OnServiceStatusChanged(m_bConnected.Value, status, If(m_bConnected.Value, sMsg, sErr))
		Return status
	End Function

	''' <summary>The logged-in user with the role and client settings, as the server answered the log-in (Nothing before it).</summary>
	Public Function GetLoggedInRole() As LoggedInUserRoleData
		Return m_Role
	End Function

	''' <summary>The server's settings for its clients, with the user-defined fields in lstServerUDFs.</summary>
	Public Function GetSettings(ByRef sErr As String) As cSettingsVariables
		Dim a() As Object = {sErr}
		GetSettings = CallAPI(NameOf(GetSettings), a)
		sErr = a(0)
	End Function

	Private Function Login(ByVal sUsername As String, ByVal sPassword As String, ByVal sAppName As String, ByRef sErr As String) As LoggedInUserRoleData
		Dim a() As Object = {sUsername, sPassword, sAppName, sErr}
		Login = CallAPI(NameOf(Login), a)
		sErr = a(3)
	End Function

	''' <summary>
	''' One GET (args Nothing) or POST to the server; once logged in the request names the user, as
	''' the server asks of every call but the log-in.
	''' </summary>
	Private Function Send(ByVal sPath As String, ByVal sBody As String) As String
		Using wc As New WebClient With {.Encoding = Text.Encoding.UTF8, .Proxy = Nothing}
			If m_bLoggedIn Then
				wc.Headers("X-User") = Uri.EscapeDataString(If(m_sUsername, ""))
				wc.Headers("X-Password") = Uri.EscapeDataString(If(m_sPassword, ""))
			End If
			If sBody Is Nothing Then Return wc.DownloadString(m_sBaseUrl & sPath)
			wc.Headers(HttpRequestHeader.ContentType) = "application/json"
			Return wc.UploadString(m_sBaseUrl & sPath, sBody)
		End Using
	End Function

	''' <summary>
	''' Calls the server's member sMethod with args (the array the forwarder holds, so that it can take
	''' the ByRef values back from it) and answers its result. A call the server refuses or cannot
	''' be made puts the error in the member's ByRef String (sErr) and answers False, -1, "" or
	''' Nothing; a member without one throws the error.
	''' </summary>
	Private Function CallAPI(ByVal sMethod As String, ByVal ParamArray args() As Object) As Object
		Dim mi As MethodInfo = GetType(cXPressEntryAPIServiceInterface).GetMethod(sMethod, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
		Dim ps() As ParameterInfo = mi.GetParameters
		Dim sErr As String
		Try
			Dim ans As JToken = cWireFormat.Parse(Send("call/" & sMethod, cWireFormat.ToJson(args)))
			sErr = CStr(ans("error"))
			If sErr Is Nothing Then
				For i As Integer = 0 To args.Length - 1
					args(i) = cWireFormat.ToValue(ans("args")(i), ps(i).ParameterType)
				Next
				Return cWireFormat.ToValue(ans("result"), mi.ReturnType)
			End If
		Catch ex As WebException
			sErr = ex.Message
			SetConnected(False, CONNECTION_STATUS.FAILED, sErr)
		End Try
		Dim iErr As Integer = Array.FindIndex(ps, Function(p) p.ParameterType Is GetType(String).MakeByRefType)
		If iErr < 0 Then Throw New InvalidOperationException("XPressEntry server, " & sMethod & ": " & sErr)
		args(iErr) = sErr
		If mi.ReturnType Is GetType(Boolean) Then Return False
		If mi.ReturnType Is GetType(Integer) Then Return -1
		If mi.ReturnType Is GetType(String) Then Return ""
		Return Nothing
	End Function

	''' <summary>Raises OnServiceStatusChanged when the connection comes or goes.</summary>
	Private Sub SetConnected(ByVal bConnected As Boolean, ByVal status As CONNECTION_STATUS, ByVal sMsg As String)
		If m_bConnected.HasValue AndAlso m_bConnected.Value = bConnected Then Return
		m_bConnected = bConnected
		RaiseEvent OnServiceStatusChanged(bConnected, status, sMsg)
	End Sub

	Private Sub OnTimer(ByVal state As Object)
		If Not Monitor.TryEnter(m_oPollLock) Then Return
		Try
			If m_bLoggedIn Then
				PollFeed()
			ElseIf m_bUseTimer Then
				Try
					Send("check", Nothing)
					SetConnected(True, CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_PROCESSED, "Service Available")
				Catch ex As WebException
					SetConnected(False, CONNECTION_STATUS.FAILED, ex.Message)
				End Try
			End If
		Finally
			Monitor.Exit(m_oPollLock)
		End Try
	End Sub

	''' <summary>
	''' Takes the server's feed entries newer than the last one seen and raises each as its event
	''' (the timer does this every second while logged in; a caller may do it at once).
	''' </summary>
	Public Sub PollFeed()
		SyncLock m_oPollLock
			Dim feed As JToken
			Try
				feed = cWireFormat.Parse(Send("feed?after=" & m_lFeedSeq, Nothing))
			Catch ex As Exception When TypeOf ex Is WebException OrElse TypeOf ex Is Newtonsoft.Json.JsonReaderException
				' No answer, or an empty one from a server going down: the connection is lost (unhandled on the timer's thread, it would end the program).
				SetConnected(False, CONNECTION_STATUS.FAILED, ex.Message)
				Return
			End Try
			SetConnected(True, If(m_bLoggedIn, CONNECTION_STATUS.CONNECTION_CHECK_AUTHENTICATED, CONNECTION_STATUS.CONNECTION_CHECK_PACKET_REQUEST_PROCESSED), "Service Available")
			' A server that started again numbers from 1: read it from its start.
			If CLng(feed("last")) < m_lFeedSeq Then
				m_lFeedSeq = 0
				Return
			End If
			For Each item As JToken In feed("items")
				m_lFeedSeq = CLng(item("seq"))
				Try
					RaiseFromFeed(CStr(item("name")), item("args"))
				Catch ex As Exception
					' A handler's failure must not stop the timer or the entries after it.
					Ralvaria.Utilities.Logging.DatabaseLogger.AddToDatabaseLog("Feed event " & CStr(item("name")) & ": " & ex.Message)
				End Try
			Next
		End SyncLock
	End Sub

	Private Sub RaiseFromFeed(ByVal sEvent As String, ByVal jArgs As JToken)
		Dim ei As EventInfo = GetType(cXPressEntryAPIServiceInterface).GetEvent(sEvent)
		If ei Is Nothing Then Return
		Dim ps() As ParameterInfo = ei.EventHandlerType.GetMethod("Invoke").GetParameters
		Dim a() As Object = ps.Select(Function(p, i) cWireFormat.ToValue(jArgs(i), p.ParameterType)).ToArray
		Select Case sEvent
			Case NameOf(OnDataUpdatedFromDataManagerOrImport) : RaiseEvent OnDataUpdatedFromDataManagerOrImport(a(0))
			Case NameOf(OnZoneOccupanciesChanged) : RaiseEvent OnZoneOccupanciesChanged()
			Case NameOf(DataObjectsChanged) : RaiseEvent DataObjectsChanged(a(0))
			Case NameOf(DataObjectsDeleted) : RaiseEvent DataObjectsDeleted(a(0))
			Case NameOf(ActivityCreated) : RaiseEvent ActivityCreated(a(0))
			Case NameOf(OnUserZoneChanged) : RaiseEvent OnUserZoneChanged(a(0))
			Case NameOf(OnAlertEvents) : RaiseEvent OnAlertEvents(a(0), a(1))
			Case NameOf(OnReaderStreamConnected) : RaiseEvent OnReaderStreamConnected(a(0))
			Case NameOf(OnReaderStreamDisconnected) : RaiseEvent OnReaderStreamDisconnected(a(0))
			Case NameOf(OnReaderDoorChanged) : RaiseEvent OnReaderDoorChanged(a(0))
			Case NameOf(OnReaderChanged) : RaiseEvent OnReaderChanged(a(0))
			Case NameOf(OnEventModified) : RaiseEvent OnEventModified(a(0))
			Case NameOf(OnSettingsSaved) : RaiseEvent OnSettingsSaved(a(0))
			Case NameOf(OnUDFsUpdated) : RaiseEvent OnUDFsUpdated(a(0))
			Case NameOf(OnShowErrorMessage) : RaiseEvent OnShowErrorMessage(a(0))
			Case NameOf(AlarmUpdated) : RaiseEvent AlarmUpdated(a(0))
			Case NameOf(AlarmCreated) : RaiseEvent AlarmCreated(a(0))
			Case NameOf(ReaderLocationUpdated) : RaiseEvent ReaderLocationUpdated(a(0))
			Case NameOf(OnUpdateUIFromRFIDReaderChanges) : RaiseEvent OnUpdateUIFromRFIDReaderChanges(a(0), a(1))
		End Select
	End Sub

	''' <summary>Stops the timer; the connection raises no more events.</summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		m_tmr?.Dispose()
		m_tmr = Nothing
		m_bLoggedIn = False
	End Sub
End Class
