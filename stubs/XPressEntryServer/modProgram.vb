Imports System.IO
Imports System.Threading

''' <summary>
''' Stand-in for the XPressEntry server, a console program:
''' XPressEntryServer.exe [--port 29998] [--data DIR] [--admin-password PW] [--identity NAME]
''' serves the client API on http://localhost:PORT/ from DIR/xpressentry.db until Ctrl+C. A new
''' data folder needs --admin-password (the password of the user admin). --identity is the name the
''' server reports, which clients that validate the service certificate compare with their
''' certificate identity (default: this machine's name).
''' XPressEntryServer.exe scan --reader ID --badge NO [--port P] [--answer NAME=VALUE]... stands in
''' for a handheld reader: it posts one badge scan to the running server (cXPEServer.ScanCommand).
''' </summary>
Module modProgram
	Function Main(ByVal args As String()) As Integer
		If args.Length > 0 AndAlso args(0) = "scan" Then Return cXPEServer.ScanCommand(args.Skip(1).ToArray)
		Dim dicArgs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
		For i As Integer = 0 To args.Length - 2 Step 2
			dicArgs(args(i).TrimStart("-"c)) = args(i + 1)
		Next
		If args.Length Mod 2 <> 0 Then
			Console.Error.WriteLine("Usage: XPressEntryServer.exe [--port 29998] [--data DIR] [--admin-password PW] [--identity NAME]")
			Return 2
		End If
		Dim Arg = Function(sName As String, sDefault As String) If(dicArgs.ContainsKey(sName), dicArgs(sName), sDefault)
		Dim iPort As Integer = CInt(Arg("port", CStr(XPressEntryAPIServiceInterface.cXPressEntryAPIServiceInterface.DEFAULT_PORT)))
		Dim sData As String = Arg("data", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "XPressEntryServer"))
		Dim host As cServerHost
		Try
			host = New cServerHost(New cXPEServer(sData, Arg("admin-password", ""), Arg("identity", Environment.MachineName)), iPort)
			host.Start()
		Catch ex As Exception
			Console.Error.WriteLine("XPressEntryServer: " & ex.Message)
			Return 1
		End Try
		Console.WriteLine("XPressEntry stand-in server on http://localhost:" & iPort & "/ with data in " & sData & " (Ctrl+C stops it)")
		' Ctrl+C ends the process; each write to the database is complete by itself.
		Thread.Sleep(Timeout.Infinite)
		Return 0
	End Function
End Module
