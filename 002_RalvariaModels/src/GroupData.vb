Imports System.Runtime.Serialization

''' <summary>
''' Stored in groups ordered by name; ToString returns name.
''' </summary>
<ParentTable("groups", "name ASC", "name")>
<DataContract()>
Public Class GroupData
	Inherits BaseData
	<DataMember> Public name As String
	''' <summary>
	''' Both flags are read with NullToBoolean, which takes no fallback argument.
	''' </summary>
	<DataMember> Public is_default, allows_reader_login As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Calls BaseData.Fill first, then reads the three group columns, each of which the row must
	''' carry.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		is_default = modSafeCasts.NullToBoolean(dr("is_default"))
		allows_reader_login = modSafeCasts.NullToBoolean(dr("allows_reader_login"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Group"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Groups"
	End Function
End Class
