Imports System.Runtime.Serialization

<ParentTable("pictures", "id ASC", "")>
<DataContract()>
Public Class PictureData
	Inherits BaseData
	<DataMember> Public user_id, picture_size As Integer
	''' <summary>
	''' Three byte arrays for the full image and two smaller renderings; any of them may be Nothing
	''' after Fill.
	''' </summary>
	<DataMember> Public picture, thumbnail, tiny As Byte()
	<DataMember> Public thumbnails_created As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		user_id = modSafeCasts.NullToInteger(dr("user_id"), -1)
		picture_size = modSafeCasts.NullToInteger(dr("picture_size"), -1)
		' TryCast yields Nothing instead of throwing when the column holds DBNull or anything that
		' is not a Byte(), so a missing image leaves the field Nothing.
		picture = TryCast(dr("picture"), Byte())
		thumbnail = TryCast(dr("thumbnail"), Byte())
		tiny = TryCast(dr("tiny"), Byte())
		thumbnails_created = modSafeCasts.NullToBoolean(dr("thumbnails_created"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Picture"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Pictures"
	End Function
End Class
