' Copies one row of the maps table into a serializable object. The DataRow constructor calls Fill,
' which first lets the base class read its columns and then copies each map column, turning a NULL
' text cell into an empty string. The image bytes stay Nothing unless the cell holds a value that
' can be taken as a byte array. ToString gives the map name, and GetSingularName and GetPluralName
' give fixed labels for the type.
Imports System.Runtime.Serialization

<ParentTable("maps", "created_at ASC", "name")>
<DataContract()>
Public Class MapData
	Inherits BaseData
	<DataMember> Public name As String
    <DataMember> Public description As String
    <DataMember> Public height As Decimal
    <DataMember> Public width As Decimal
    <DataMember> Public google_map_json As String
	<DataMember> Public reference_points As String
	<DataMember> Public clockwise_rotation_to_north_alignment As String
    <DataMember> Public meters_per_pixel As Decimal
    <DataMember> Public ba_image As Byte()

    Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Function ToString() As String
		Return name
	End Function

	''' <summary>
	''' Nothing and DBNull both give defaultValue. Any other value goes through CDec, so a cell that
	''' cannot be converted to Decimal throws here instead of falling back to the default.
	''' </summary>
	Private Shared Function NullToDecimal(ByVal value As Object, ByVal defaultValue As Decimal) As Decimal
		If value Is Nothing OrElse value Is DBNull.Value Then Return defaultValue
		Return CDec(value)
	End Function

	''' <summary>
	''' Base columns are read first. height, width and meters_per_pixel are read directly
	''' as Decimal so fractions are kept, and NULL gives -1D.
	''' </summary>
	Public Overrides Sub Fill(dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
        description = modSafeCasts.NullToString(dr("description"), "")
        height = NullToDecimal(dr("height"), -1D)
        width = NullToDecimal(dr("width"), -1D)
        google_map_json = modSafeCasts.NullToString(dr("google_map_json"), "")
		reference_points = modSafeCasts.NullToString(dr("reference_points"), "")
		clockwise_rotation_to_north_alignment = modSafeCasts.NullToString(dr("clockwise_rotation_to_north_alignment"), "")
		meters_per_pixel = NullToDecimal(dr("meters_per_pixel"), -1D)
        ' ba_image is cleared first, so calling Fill again with a row whose image is NULL does not
        ' keep the previous row's bytes. The Try keeps a cell that cannot be cast to Byte() from
        ' failing the rest of Fill, and image stays Nothing in that case.
        ba_image = Nothing
        If dr("ba_image") IsNot Nothing AndAlso dr("ba_image") IsNot DBNull.Value Then
            Try
                ba_image = dr("ba_image")
            Catch ex As Exception
                ba_image = Nothing
            End Try

        End If
    End Sub

    Public Overrides Function GetSingularName() As String
		Return "Map"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Maps"
	End Function 

End Class
