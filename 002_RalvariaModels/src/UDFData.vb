Imports System.Runtime.Serialization

''' <summary>
''' A user defined field. udf_type is one of UDFDataTypes; role_ids is a comma list of the roles
''' that see the field (empty: every role).
''' </summary>
<ParentTable("udfs", "display_index ASC", "name")>
<DataContract()>
Public Class UDFData
	Inherits BaseData
	<DataMember> Public name, role_ids As String
	<DataMember> Public udf_type, display_index As Integer
	<DataMember> Public show_status, show_globally As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		role_ids = modSafeCasts.NullToString(dr("role_ids"), "")
		udf_type = modSafeCasts.NullToInteger(dr("udf_type"), -1)
		display_index = modSafeCasts.NullToInteger(dr("display_index"), -1)
		show_status = modSafeCasts.NullToBoolean(dr("show_status"))
		show_globally = modSafeCasts.NullToBoolean(dr("show_globally"))
	End Sub

	Public Enum UDFDataTypes
		CHAR64_TYPE = 0
		BOOL_TYPE = 1
		DATE_TYPE = 4
	End Enum

	Public Overrides Function GetSingularName() As String
		Return "User Defined Field"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "User Defined Fields"
	End Function
End Class
