Imports System.Runtime.Serialization

<ParentTable("users_udfs", "id ASC", "value")>
<DataContract()>
Public Class UsersUDFsData
	Inherits BaseData
	''' <summary>
	''' All four fields are marked DataMember, so each one travels with the object when it is
	''' serialized.
	''' </summary>
	<DataMember> Public user_id, udf_id As Integer
	<DataMember> Public value, status As String

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' After the base fields are filled, the ids get -1 and the text fields get an empty string as
	''' the fallback passed to modSafeCasts.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		user_id = modSafeCasts.NullToInteger(dr("user_id"), -1)
		udf_id = modSafeCasts.NullToInteger(dr("udf_id"), -1)
		value = modSafeCasts.NullToString(dr("value"), "")
		status = modSafeCasts.NullToString(dr("status"), "")
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "User UDF"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "User UDFs"
	End Function
End Class
