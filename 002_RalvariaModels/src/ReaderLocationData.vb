' Stores one reader_locations row, with the position kept as a "lat,lng" string. Fill reads its
' own columns before calling the base Fill. GetLatitude and GetLongitude split that string on the
' comma and parse each part with the invariant culture.
Imports System.Runtime.Serialization

<ParentTable("reader_locations", "", "name")>
<DataContract()>
Public Class ReaderLocationData
	Inherits BaseData
	<DataMember> Public reader_id As Integer = -1
	<DataMember> Public location_lat_lng As String = ""
	<DataMember> Public timestamp As Date

	''' <summary>
	''' For example, "12.5,-3.25" gives 12.5 here and -3.25 from GetLongitude. An empty string makes
	''' Double.Parse throw, and a value with no comma makes GetLongitude's index 1 out of range.
	''' </summary>
	Public Function GetLatitude() As Double
		Return Double.Parse(location_lat_lng.Split(",")(0), System.Globalization.CultureInfo.InvariantCulture)
	End Function

	Public Function GetLongitude() As Double
		Return Double.Parse(location_lat_lng.Split(",")(1), System.Globalization.CultureInfo.InvariantCulture)
	End Function

	Public Sub New()
	End Sub

	Public Sub New(drReaderLocation As DataRow)
		Fill(drReaderLocation)
	End Sub

	Overrides Sub Fill(drReaderLocation As DataRow)
		reader_id = modSafeCasts.NullToInteger(drReaderLocation("reader_id"), -1)
		' A semicolon separator becomes a comma, so a stored "12.5;-3.25" is parsed the same way
		' as "12.5,-3.25" by the two getters.
		location_lat_lng = modSafeCasts.NullToString(drReaderLocation("location_lat_lng"), "").Replace(";", ",")
		' timestamp is read only when the query selected that column. Otherwise it keeps the Date
		' default, or the value from an earlier Fill.
		If drReaderLocation.Table.Columns.Contains("timestamp") Then timestamp = modSafeCasts.NullToDate(drReaderLocation("timestamp"))
		' The base Fill runs last here, unlike the other models, which call it before reading
		' their own columns.
		MyBase.Fill(drReaderLocation)
	End Sub

	Overrides Function GetSingularName() As String
		Return "Reader Location"
	End Function

	Overrides Function GetPluralName() As String
		Return "Reader Locations"
	End Function
End Class
