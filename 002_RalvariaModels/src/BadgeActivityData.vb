Imports System.Runtime.Serialization

''' <summary>
''' Rows come from badge_activities, newest first; BaseData.ToString names a record by user_name, a
''' public field inherited from ActivityData.
''' </summary>
<ParentTable("badge_activities", "timestamp DESC", "user_name")>
<DataContract()>
Public Class BadgeActivityData
	Inherits ActivityData
	<DataMember> Public auto_exit As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Runs after ActivityData.Fill and BaseData.Fill, so the row must also carry every column
	''' ActivityData.Fill reads directly.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		auto_exit = modSafeCasts.NullToBoolean(dr("auto_exit"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Badge Activity"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Badge Activities"
	End Function
End Class
