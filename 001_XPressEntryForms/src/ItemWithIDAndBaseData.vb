''' <summary>
''' A list or combo box entry (Name shown, ID) that also carries its record (data), such as a
''' group link of a user or an existing muster.
''' </summary>
Public Class ItemWithIDAndBaseData
    Inherits Ralvaria.Forms.ItemWithID

    Public Property data As BaseData

    Public Sub New(ByVal sName As String, ByVal oID As Object, ByVal bdData As BaseData)
        MyBase.New(sName, oID)
        data = bdData
    End Sub
End Class
