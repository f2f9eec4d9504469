Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports XPressEntryAPIServiceInterface

''' <summary>
''' The stand-in XPressEntry server, started in this process on a free loopback port with a new
''' data folder (the user admin with ADMIN_PASSWORD, identity IDENTITY); Connect gives a client
''' connection to it. Dispose stops it and removes the folder.
''' </summary>
Public Class cTestServer
	Implements IDisposable
	Public Const ADMIN_PASSWORD As String = "admin-pw"
	Public Const IDENTITY As String = "test-server"
	Public ReadOnly Port As Integer
	Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath, "xpe-test-" & Guid.NewGuid.ToString("N"))
	Private ReadOnly m_host As XPressEntryServer.cServerHost
	Private ReadOnly m_lstConnections As New List(Of cXPressEntryAPIServiceInterface)

	Public Sub New()
		Dim tl As New TcpListener(IPAddress.Loopback, 0)
		tl.Start()
		Port = CType(tl.LocalEndpoint, IPEndPoint).Port
		tl.Stop()
		m_host = New XPressEntryServer.cServerHost(New XPressEntryServer.cXPEServer(DataDir, ADMIN_PASSWORD, IDENTITY), Port)
		m_host.Start()
	End Sub

	''' <summary>A connection without the timer (PollFeed raises the events), logged in when the log-in is accepted.</summary>
	Public Function Connect(Optional ByVal sUser As String = "admin", Optional ByVal sPassword As String = ADMIN_PASSWORD, Optional ByRef status As CONNECTION_STATUS = 0,
							Optional ByVal bValidateCert As Boolean = False, Optional ByVal sCertID As String = "") As cXPressEntryAPIServiceInterface
		Dim c As New cXPressEntryAPIServiceInterface("localhost:" & Port, sUser, sPassword, "Tests", bValidateCert, sCertID, False)
		m_lstConnections.Add(c)
		status = c.CheckServiceConnection(True, "")
		Return c
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		m_lstConnections.ForEach(Sub(c) c.Dispose())
		m_host.Stop()
		Try
			Directory.Delete(DataDir, True)
		Catch ex As IOException
		End Try
	End Sub
End Class
