Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq

''' <summary>
''' Stand-in for a handheld badge reader: XPressEntryServer.exe scan --reader ID --badge NO
''' [--port P] [--answer NAME=VALUE]... posts one badge scan to the running server (POST /scan, the
''' JSON {reader, badge, answers}), which decides it as a reader would (Scan) and answers the badge
''' activity it recorded.
''' </summary>
Partial Public Class cXPEServer
	''' <summary>The alert name and alarm type of a denied scan.</summary>
	Friend Const ACCESS_DENIED As String = "Access Denied"
	''' <summary>A badge date on or before this means none, as the badge pages read it.</summary>
	Private Shared ReadOnly s_dNoDate As New Date(1970, 1, 1)

	''' <summary>The scan command (args after "scan"): prints the decision; 0 granted, 3 denied, 1 when the server refused or was not reached, 2 for wrong arguments.</summary>
	Public Shared Function ScanCommand(ByVal args As String()) As Integer
		Dim iReader As Integer = -1, sBadge As String = Nothing, iPort As Integer = XPressEntryAPIServiceInterface.cXPressEntryAPIServiceInterface.DEFAULT_PORT
		Dim dicAnswers As New Dictionary(Of String, String)
		For i As Integer = 0 To args.Length - 2 Step 2
			Dim s As String = args(i + 1)
			Select Case args(i)
				Case "--reader" : Integer.TryParse(s, iReader)
				Case "--badge" : sBadge = s
				Case "--port" : Integer.TryParse(s, iPort)
				Case "--answer" : dicAnswers(s.Split("="c)(0)) = If(s.Contains("="), s.Substring(s.IndexOf("="c) + 1), "")
				Case Else : iReader = -1
			End Select
		Next
		If args.Length Mod 2 <> 0 OrElse iReader < 1 OrElse String.IsNullOrEmpty(sBadge) Then
			Console.Error.WriteLine("Usage: XPressEntryServer.exe scan --reader ID --badge NO [--port 29998] [--answer NAME=VALUE]...")
			Return 2
		End If
		Try
			Dim act As BadgeActivityData = PostScan(iPort, iReader, sBadge, dicAnswers)
			Console.WriteLine(If(act.entry_granted, "Granted", "Denied (" & act.notes & ")") & ": badge " & act.badge_no & If(act.user_name = "", "", " of " & act.user_name) &
				" at " & act.reader_name & If(act.door_name = "", "", ", " & act.door_name) & If(act.zone_end_id > 0, ", now in " & act.zone_end_name, ""))
			Return If(act.entry_granted, 0, 3)
		Catch ex As Exception
			Console.Error.WriteLine("XPressEntryServer scan: " & ex.Message)
			Return 1
		End Try
	End Function

	''' <summary>Posts one scan to the server at localhost:iPort; the badge activity it recorded.</summary>
	Public Shared Function PostScan(ByVal iPort As Integer, ByVal iReaderID As Integer, ByVal sBadgeNo As String, ByVal dicAnswers As Dictionary(Of String, String)) As BadgeActivityData
		Using wc As New WebClient With {.Encoding = Encoding.UTF8, .Proxy = Nothing}
			wc.Headers(HttpRequestHeader.ContentType) = "application/json"
			Dim ans As JToken = cWireFormat.Parse(wc.UploadString("http://localhost:" & iPort & "/scan", cWireFormat.ToJson(New With {.reader = iReaderID, .badge = sBadgeNo, .answers = dicAnswers})))
			If ans("error").Type <> JTokenType.Null Then Throw New InvalidOperationException(CStr(ans("error")))
			Return cWireFormat.ToValue(ans("result"), GetType(BadgeActivityData))
		End Using
	End Function

	''' <summary>The server's side of POST /scan from sIPAddress: a cWireAnswer with the badge activity, or the error.</summary>
	Friend Function HandheldScan(ByVal sBody As String, ByVal sIPAddress As String) As String
		Dim ans As New cWireAnswer
		SyncLock Me
			Try
				Dim j As JToken = cWireFormat.Parse(sBody)
				ans.result = Scan(CInt(j("reader")), CStr(j("badge")), sIPAddress, If(j("answers")?.ToObject(Of Dictionary(Of String, String)), New Dictionary(Of String, String)))
			Catch ex As Exception
				ans.error = ex.Message
			End Try
		End SyncLock
		Return cWireFormat.ToJson(ans)
	End Function

	''' <summary>
	''' One scan of the badge sBadgeNo at the live reader iReaderID, whose stream is then connected.
	''' It is denied for a badge that is unknown, invalid, not yet active or expired, lent to no one
	''' or to a deleted user; else granted. Recorded as badge activity (notes: why it was denied)
	''' with the questionnaire's answers. A granted scan musters the user while a muster runs at a
	''' site the reader musters for; else it moves the user through the reader's door, from the
	''' door's zone the user is in to the other (from zone_1 when in neither). A denied scan raises
	''' an alert and an alarm. The clients get each change.
	''' </summary>
	Friend Function Scan(ByVal iReaderID As Integer, ByVal sBadgeNo As String, ByVal sIPAddress As String, ByVal dicAnswers As Dictionary(Of String, String)) As BadgeActivityData
		Dim reader As ReaderData = ReaderStreamConnected(iReaderID, sIPAddress)
		If reader Is Nothing Then Throw New ArgumentException("There is no reader with id " & iReaderID)
		Dim dNow As Date = Date.UtcNow
		Dim badge As BadgeData = ReadRecords(GetType(BadgeData), "SELECT * FROM badges WHERE badge_no = @p0 AND deleted_at IS NULL ORDER BY id DESC LIMIT 1", sBadgeNo).FirstOrDefault
		Dim user As UserData = If(badge Is Nothing OrElse badge.user_id < 1, Nothing, GetRecord(GetType(UserData), badge.user_id))
		Dim sDenied As String = ""
		If badge Is Nothing Then
			sDenied = "Unknown badge"
		ElseIf Not String.IsNullOrEmpty(badge.invalid) Then
			sDenied = "Invalid badge: " & badge.invalid
		ElseIf badge.activation_date.HasValue AndAlso badge.activation_date.Value > dNow Then
			sDenied = "Badge not yet active"
		ElseIf badge.expiration_date.HasValue AndAlso badge.expiration_date.Value > s_dNoDate AndAlso badge.expiration_date.Value < dNow Then
			sDenied = "Badge expired"
		ElseIf user Is Nothing Then
			sDenied = "Badge of no user"
		ElseIf Not String.IsNullOrEmpty(user.deleted_at) Then
			sDenied = "User deleted"
		End If
		Dim act As New BadgeActivityData With {.user_id = If(user Is Nothing, -1, user.id), .user_name = If(user Is Nothing, "", user.full_name), .badge_no = sBadgeNo,
			.reader_id = reader.id, .reader_name = reader.name, .door_id = reader.door_id, .door_name = RecordName("doors", reader.door_id), .timestamp = dNow,
			.entry_granted = sDenied = "", .notes = sDenied, .zone_start_id = If(user Is Nothing, -1, user.current_zone_id)}
		act.zone_end_id = act.zone_start_id
		Dim ma As MusterActivityData = If(act.entry_granted, RecordMusterScan(reader.id, user.id, user.full_name, badge.id, sBadgeNo, dNow), Nothing)
		Dim door As DoorData = GetRecord(GetType(DoorData), reader.door_id)
		If ma IsNot Nothing Then
			act.zone_end_id = ma.zone_end_id
		ElseIf act.entry_granted AndAlso door IsNot Nothing AndAlso String.IsNullOrEmpty(door.deleted_at) Then
			act.zone_start_id = If(act.zone_start_id = door.zone_2_id, door.zone_2_id, door.zone_1_id)
			act.zone_end_id = If(act.zone_start_id = door.zone_2_id, door.zone_1_id, door.zone_2_id)
		End If
		act.zone_start_name = RecordName("zones", act.zone_start_id)
		act.zone_end_name = RecordName("zones", act.zone_end_id)
		SaveRecord(act)
		SaveFormAnswers(act, dicAnswers)
		Publish("ActivityCreated", New List(Of ActivityData) From {act})
		If act.entry_granted AndAlso ma Is Nothing Then SaveUserLastZones(New List(Of UserLastZoneData) From {New UserLastZoneData(act)})
		If Not act.entry_granted Then
			Dim sWhat As String = sDenied & ": badge " & sBadgeNo & If(user Is Nothing, "", " of " & user.full_name) & " at " & reader.name
			Dim alert As New AlertData With {.name = ACCESS_DENIED, .description = sWhat, .alert_source = reader.name, .timestamp = dNow, .acknowledged_flags = 0, .user_id = act.user_id}
			SaveRecord(alert)
			Publish("OnAlertEvents", New List(Of AlertData) From {alert}, CInt(Query("SELECT COUNT(*) FROM alerts WHERE deleted_at IS NULL AND IFNULL(acknowledged_flags, 0) = 0").Rows(0)(0)))
			Dim alarm As New AlarmActivityData With {.timestamp = dNow, .alarm_type = ACCESS_DENIED, .source = reader.name, .description = sWhat}
			SaveRecord(alarm)
			Publish("AlarmCreated", alarm)
		End If
		Return act
	End Function
End Class
