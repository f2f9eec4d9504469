Imports System.Runtime.Serialization

''' <summary>
''' With an empty NameField, BaseData.ToString finds no field and returns the id.
''' </summary>
<ParentTable("fingerprints", "id ASC", "")>
<DataContract()>
Public Class FingerprintData
	Inherits BaseData

	Public Sub New()
	End Sub

	''' <summary>
	''' No Fill override, so only BaseData's id, external_id and deleted_at are read from the row.
	''' </summary>
	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Fingerprint"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Fingerprints"
	End Function
End Class
