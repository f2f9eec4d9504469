Imports System.Runtime.Serialization

<ParentTable("watch_lists", "name ASC", "name")>
<DataContract()>
Public Class WatchListData
	Inherits BaseData
	<DataMember> Public name, description As String
	<DataMember> Public always_deny, play_sound, vibrate As Boolean

	Public Sub New()
	End Sub

	''' <summary>
	''' The row constructor runs Fill, so an object built from a row gets its base fields and its
	''' watch-list fields set together.
	''' </summary>
	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' The three flags use NullToBoolean with no fallback argument, unlike the text columns, which
	''' fall back to an empty string.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		description = modSafeCasts.NullToString(dr("description"), "")
		always_deny = modSafeCasts.NullToBoolean(dr("always_deny"))
		play_sound = modSafeCasts.NullToBoolean(dr("play_sound"))
		vibrate = modSafeCasts.NullToBoolean(dr("vibrate"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Watch List"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Watch Lists"
	End Function
End Class
