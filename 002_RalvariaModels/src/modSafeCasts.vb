Module modSafeCasts
	''' <summary>
	''' -1 is also the default of NullToInt and NullToInteger, so a missing or bad id reads as
	''' INVALID_ID.
	''' </summary>
	Public Const INVALID_ID As Integer = -1
	Public Function NullToBool(ByVal vArg As Object, Optional ByVal bDefault As Boolean = False) As Boolean
		' Any conversion error, such as text that is not a boolean, jumps to L0 and returns
		' bDefault.
		On Error GoTo L0
		If vArg IsNot DBNull.Value Then
			NullToBool = CBool(vArg)
			Exit Function
		End If
L0:
		NullToBool = bDefault
	End Function
	Public Function NullToInt(ByVal vArg As Object, Optional ByVal bDefault As Integer = -1) As Integer
		Return NullToInteger(vArg, bDefault)
	End Function

	Function NullToString(vArg As Object, Optional ByVal sDefault As String = "") As String
		Dim sResult As String
		sResult = sDefault
		If vArg Is DBNull.Value OrElse vArg Is Nothing Then
			sResult = sDefault
		Else
			Try
				sResult = CType(vArg, String)
			Catch ex As Exception
				'Just take default set above
			End Try
		End If
		Return sResult
	End Function
	''' <summary>
	''' Safe conversion of a value to an integer, defaulting to -1 if a database value doesn't exist
	''' </summary>
	''' <param name="Value">Value to be converted from</param>
	''' <returns>Integer equivalent of Value</returns>
	''' <remarks></remarks>
	Public Function NullToInteger(Value As Object, Optional ByVal iDefault As Integer = -1) As Integer
		NullToInteger = iDefault
		Try
            If IsDBNull(Value) Or Value Is Nothing Then
            Else
				' Value is turned into text before parsing, so a fraction such as 3.5 fails and
				' gives iDefault rather than being rounded.
				If Not Integer.TryParse(Value, NullToInteger) Then
					NullToInteger = iDefault
				End If
			End If
		Catch
			NullToInteger = iDefault
		End Try
	End Function
	''' <summary>
	''' Safe conversion of a value to a double, defaulting to 0 if a database value doesn't exist
	''' </summary>
	''' <param name="Value">Value to be converted from</param>
	''' <returns>Double equivalent of Value</returns>
	''' <remarks></remarks>
	Public Function NullToDouble(Value As Object, Optional ByVal dDefault As Double = Nothing) As Double
		NullToDouble = dDefault
		Try
			' Val does not throw on text: unreadable text gives 0, not dDefault, and "12abc" gives
			' 12.
			If Not IsDBNull(Value) Then NullToDouble = Val(Value)
		Catch
		End Try
	End Function
	Public Function NullToDate(ByVal Value) As Date
		NullToDate = #1/1/1970#
		Try
			If Not IsDBNull(Value) Then NullToDate = CDate(Value)
		Catch
		End Try
	End Function
	Public Function NullToNothingDate(ByVal Value) As Nullable(Of Date)
		NullToNothingDate = Nothing
		Try
			If Not IsDBNull(Value) Then NullToNothingDate = CDate(Value)
		Catch
		End Try
	End Function
	Public Function NullableToDate(ByVal Value) As Nullable(Of Date)
		NullableToDate = Nothing
		' Unlike NullToNothingDate, Nothing is tested here as well, so it also returns no date.
		If Value Is DBNull.Value OrElse Value Is Nothing Then
			NullableToDate = Nothing
		Else
			Try
				NullableToDate = CDate(Value)
			Catch ex As Exception
				NullableToDate = Nothing
			End Try
		End If
	End Function

    Public Function NullToBoolean(ByVal Value) As Boolean
        NullToBoolean = False
        Try
            If Not IsDBNull(Value) Then NullToBoolean = CBool(Value)
        Catch
        End Try
    End Function
End Module
