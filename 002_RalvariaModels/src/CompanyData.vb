Imports System.Runtime.Serialization

''' <summary>
''' Stored in companies ordered by name; ToString returns the name.
''' </summary>
<ParentTable("companies", "name ASC", "name")>
<DataContract()>
Public Class CompanyData
	Inherits BaseData
	<DataMember> Public name As String

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Company"
	End Function

	''' <summary>
	''' Overridden since appending "s" to "Company" in the base would give "Companys".
	''' </summary>
	Public Overrides Function GetPluralName() As String
		Return "Companies"
	End Function
End Class
