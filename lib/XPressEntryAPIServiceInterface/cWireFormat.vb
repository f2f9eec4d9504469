Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' How a call travels between cXPressEntryAPIServiceInterface and the XPressEntry server: one POST
''' to /call/MethodName whose body is the JSON array of the arguments, answered by a cWireAnswer.
''' Values carry their type name where it differs from the declared one (a List(Of BaseData) comes
''' back holding UserData, BadgeData...), dates are UTC, and a DataTable keeps its column types.
''' </summary>
Public NotInheritable Class cWireFormat
	Public Shared ReadOnly Serializer As JsonSerializer = JsonSerializer.Create(New JsonSerializerSettings With {
		.TypeNameHandling = TypeNameHandling.Auto, .DateTimeZoneHandling = DateTimeZoneHandling.Utc,
		.DateParseHandling = DateParseHandling.None, .Converters = New List(Of JsonConverter) From {New DataTableWithTypesConverter}})

	Private Sub New()
	End Sub

	Public Shared Function ToJson(ByVal o As Object) As String
		Dim sw As New StringWriter
		Serializer.Serialize(sw, o)
		Return sw.ToString
	End Function

	''' <summary>Reads JSON as it was written: text that looks like a date stays text until a date is asked for.</summary>
	Public Shared Function Parse(ByVal sJson As String) As JToken
		Using r As New JsonTextReader(New StringReader(sJson)) With {.DateParseHandling = DateParseHandling.None}
			Return JToken.ReadFrom(r)
		End Using
	End Function

	''' <summary>The value of tok as type t (a ByRef parameter type means its element type); JSON null gives the type's empty value.</summary>
	Public Shared Function ToValue(ByVal tok As JToken, ByVal t As Type) As Object
		If t.IsByRef Then t = t.GetElementType
		If t Is GetType(Void) Then Return Nothing
		If tok Is Nothing OrElse tok.Type = JTokenType.Null Then Return If(t.IsValueType, Activator.CreateInstance(t), Nothing)
		Return tok.ToObject(t, Serializer)
	End Function

	''' <summary>A DataTable as its name, its columns (name and type) and its rows (one array of values each).</summary>
	Private Class DataTableWithTypesConverter
		Inherits JsonConverter

		Public Overrides Function CanConvert(ByVal t As Type) As Boolean
			Return t Is GetType(DataTable)
		End Function

		Public Overrides Sub WriteJson(ByVal w As JsonWriter, ByVal value As Object, ByVal s As JsonSerializer)
			Dim dt As DataTable = value
			Dim o As New JObject From {{"name", dt.TableName}}
			o("columns") = New JArray(dt.Columns.Cast(Of DataColumn).Select(Function(c) New JArray(c.ColumnName, c.DataType.FullName)))
			o("rows") = New JArray(dt.Rows.Cast(Of DataRow).Select(Function(r) New JArray(r.ItemArray.Select(Function(v) If(v Is DBNull.Value, JValue.CreateNull, JToken.FromObject(v, s))))))
			o.WriteTo(w)
		End Sub

		Public Overrides Function ReadJson(ByVal r As JsonReader, ByVal t As Type, ByVal existing As Object, ByVal s As JsonSerializer) As Object
			If r.TokenType = JsonToken.Null Then Return Nothing
			Dim o As JObject = JObject.Load(r)
			Dim dt As New DataTable(CStr(o("name")))
			For Each c As JArray In o("columns")
				dt.Columns.Add(CStr(c(0)), Type.GetType(CStr(c(1))))
			Next
			For Each row As JArray In o("rows")
				dt.Rows.Add(Enumerable.Range(0, dt.Columns.Count).Select(Function(i) If(row(i).Type = JTokenType.Null, DBNull.Value, row(i).ToObject(dt.Columns(i).DataType, s))).ToArray)
			Next
			Return dt
		End Function
	End Class
End Class

''' <summary>
''' The server's answer to a call: its result and every argument as the call left it (so the ByRef
''' ones come back), or the error that stopped it.
''' </summary>
Public Class cWireAnswer
	Public result As Object
	Public args As Object()
	Public [error] As String
End Class
