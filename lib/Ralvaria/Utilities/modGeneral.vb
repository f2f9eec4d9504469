Imports System.IO
Imports System.Runtime.Serialization

Namespace Utilities
	''' <summary>
	''' General helpers: safe conversions of database values, files and folders of the program, and
	''' the search filter and settings encodings the pages share.
	''' </summary>
	Public Module modGeneral
		''' <summary>
		''' Type, message and stack of ex and of its inner exceptions, at most iMaxDepth levels.
		''' </summary>
		Public Function GetExceptionText(ByVal ex As Exception, ByVal iMaxDepth As Integer) As String
			Dim sb As New Text.StringBuilder
			Dim iDepth As Integer = 0
			While ex IsNot Nothing AndAlso iDepth < iMaxDepth
				If iDepth > 0 Then sb.AppendLine("Inner exception:")
				sb.AppendLine(ex.GetType().FullName & ": " & ex.Message)
				If ex.StackTrace IsNot Nothing Then sb.AppendLine(ex.StackTrace)
				ex = ex.InnerException
				iDepth += 1
			End While
			Return sb.ToString()
		End Function

		''' <summary>
		''' sDefault for DBNull, Nothing or a value that is no text.
		''' </summary>
		Public Function NullToString(ByVal vArg As Object, Optional ByVal sDefault As String = "") As String
			If vArg Is Nothing OrElse vArg Is DBNull.Value Then Return sDefault
			Try
				Return CStr(vArg)
			Catch
				Return sDefault
			End Try
		End Function

		''' <summary>
		''' The value read as text and parsed as a whole number; iDefault for DBNull, Nothing and
		''' anything else, a fraction such as 3.5 included.
		''' </summary>
		Public Function NullToInteger(ByVal vArg As Object, Optional ByVal iDefault As Integer = -1) As Integer
			Dim iRet As Integer
			If vArg Is Nothing OrElse vArg Is DBNull.Value Then Return iDefault
			Return If(Integer.TryParse(vArg.ToString(), iRet), iRet, iDefault)
		End Function

		''' <summary>
		''' 1/1/1970 for DBNull or a value that is no date; Nothing gives the empty date.
		''' </summary>
		Public Function NullToDate(ByVal vArg As Object) As Date
			If vArg Is DBNull.Value Then Return #1/1/1970#
			Try
				Return CDate(vArg)
			Catch
				Return #1/1/1970#
			End Try
		End Function

		''' <summary>
		''' No date for DBNull, Nothing or a value that is no date.
		''' </summary>
		Public Function NullableToDate(ByVal vArg As Object) As Date?
			If vArg Is Nothing OrElse vArg Is DBNull.Value Then Return Nothing
			Try
				Return CDate(vArg)
			Catch
				Return Nothing
			End Try
		End Function

		''' <summary>
		''' bDefault for DBNull or a value that is no boolean (such as "yes").
		''' </summary>
		Public Function NullToBool(ByVal vArg As Object, Optional ByVal bDefault As Boolean = False) As Boolean
			If vArg Is DBNull.Value Then Return bDefault
			Try
				Return CBool(vArg)
			Catch
				Return bDefault
			End Try
		End Function

		Public Function NullToBoolean(ByVal vArg As Object) As Boolean
			Return NullToBool(vArg, False)
		End Function

		''' <summary>
		''' The user's application data folder of the product, with a trailing separator so that a
		''' file name can be appended. bCreate creates it when missing.
		''' </summary>
		Public Function GetAndCreateAppDataPath(ByVal bCreate As Boolean) As String
			Dim sPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "XPressEntry")
			If bCreate Then Directory.CreateDirectory(sPath)
			Return sPath & Path.DirectorySeparatorChar
		End Function

		''' <summary>
		''' The folder of the running program, with a trailing separator.
		''' </summary>
		Public Function GetApplicationExecutablePath() As String
			Dim sPath As String = AppDomain.CurrentDomain.BaseDirectory
			If Not sPath.EndsWith(Path.DirectorySeparatorChar) Then sPath &= Path.DirectorySeparatorChar
			Return sPath
		End Function

		''' <summary>
		''' The whole text of a file, or sDefault when it is missing or cannot be read.
		''' </summary>
		Public Function GetFileContents(ByVal sPath As String, ByVal sDefault As String) As String
			Try
				If File.Exists(sPath) Then Return File.ReadAllText(sPath)
			Catch
			End Try
			Return sDefault
		End Function

		''' <summary>
		''' Writes ba from index iOffset on to sPath, added to the end of the file when bAppend.
		''' </summary>
		Public Function ByteArrayToFile(ByVal sPath As String, ByVal ba As Byte(), ByVal bAppend As Boolean, ByVal iOffset As Integer) As Boolean
			Try
				Using fs As New FileStream(sPath, If(bAppend, FileMode.Append, FileMode.Create), FileAccess.Write)
					If ba IsNot Nothing Then fs.Write(ba, iOffset, ba.Length - iOffset)
				End Using
				Return True
			Catch ex As Exception
				Logging.DatabaseLogger.AddToDatabaseLog("Failed to write " & sPath & ": " & ex.Message, Logging.LOG_TYPE.ERROR, Logging.LOG_SOURCE.SYSTEM)
				Return False
			End Try
		End Function

		''' <summary>
		''' A filter that matches rows where any of lstFields contains sText, for a DataView
		''' RowFilter: (Convert([a], 'System.String') LIKE '%x%' OR ...). Each field is read as text, so
		''' number columns can be searched too. Quotes and the LIKE wildcards in sText match literally.
		''' </summary>
		Public Function CreateSqlWhereLike(ByVal lstFields As List(Of String), ByVal sText As String) As String
			If lstFields Is Nothing OrElse lstFields.Count = 0 Then Return ""
			Dim sb As New Text.StringBuilder
			For Each c As Char In If(sText, "")
				Select Case c
					Case "'"c : sb.Append("''")
					Case "%"c, "*"c, "["c, "]"c : sb.Append("[").Append(c).Append("]")
					Case Else : sb.Append(c)
				End Select
			Next
			Dim lstParts As New List(Of String)
			For Each sField As String In lstFields
				lstParts.Add("Convert([" & sField.Replace("]", "\]") & "], 'System.String') LIKE '%" & sb.ToString() & "%'")
			Next
			Return "(" & String.Join(" OR ", lstParts) & ")"
		End Function

		''' <summary>
		''' A settings table as Base64 text (data contract XML inside), as stored in a record's text
		''' field; DeSerializeDataFromB64 reads it back.
		''' </summary>
		Public Function SerializeDatatoB64(ByVal htData As Hashtable) As String
			Using ms As New MemoryStream
				Call New DataContractSerializer(GetType(Hashtable)).WriteObject(ms, htData)
				Return Convert.ToBase64String(ms.ToArray())
			End Using
		End Function

		''' <summary>
		''' The table written by SerializeDatatoB64, or Nothing for empty or unreadable text.
		''' </summary>
		Public Function DeSerializeDataFromB64(ByVal sData As String) As Hashtable
			If String.IsNullOrEmpty(sData) Then Return Nothing
			Try
				Using ms As New MemoryStream(Convert.FromBase64String(sData))
					Return TryCast(New DataContractSerializer(GetType(Hashtable)).ReadObject(ms), Hashtable)
				End Using
			Catch
				Return Nothing
			End Try
		End Function

		''' <summary>
		''' The key=value lines of Global.ini beside the program (the machine-wide settings an
		''' installation leaves, such as SynchronizerMachineName), or Nothing when there is no such
		''' file. Blank lines, [sections] and ; comments are skipped. sInfo tells what was read.
		''' </summary>
		Public Function LoadGlobalINIValuesIntoHT(ByRef sInfo As String) As Hashtable
			Dim sFile As String = GetApplicationExecutablePath() & "Global.ini"
			Dim sText As String = GetFileContents(sFile, Nothing)
			If sText Is Nothing Then
				sInfo = sFile & " not found"
				Return Nothing
			End If
			Dim ht As New Hashtable
			For Each sLine As String In sText.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
				Dim iEq As Integer = sLine.IndexOf("="c)
				If iEq > 0 AndAlso Not sLine.TrimStart().StartsWith(";") Then ht(sLine.Substring(0, iEq).Trim()) = sLine.Substring(iEq + 1).Trim()
			Next
			sInfo = ht.Count & " values read from " & sFile
			Return ht
		End Function
	End Module
End Namespace
