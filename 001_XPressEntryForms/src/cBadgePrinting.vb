Imports System.Reflection
Imports System.Runtime.Serialization
Imports Ralvaria.Models.modXPEModelDataTypes
Imports XPressEntry

''' <summary>
''' The badge printer of the pages: it prints a user's badge with a badge layout, taking the layout,
''' the user, the badge and the user's picture from the XPressEntry server.
''' </summary>
Public Class cBadgePrinting
    Inherits XPressBadge.Controls.BadgePrinter

    Private m_cXPEAPIService As IXPressEntryAPI

    Public Sub New(ByVal api As IXPressEntryAPI, ByVal sSerializedPrinterSettings As String)
        MyBase.New(sSerializedPrinterSettings)
        m_cXPEAPIService = api
    End Sub

    ''' <summary>True when the server answers; else False with sErr.</summary>
    Protected Overrides Function CheckDb(ByRef sErr As String) As Boolean
        If m_cXPEAPIService Is Nothing Then
            sErr = "Not connected to the XPressEntry server."
            Return False
        End If
        Return m_cXPEAPIService.GetDataObjectCount(ApplicationDataTypes.BadgeLayoutData, "id", "", sErr) >= 0
    End Function

    Protected Overrides Function GetBadgeLayoutXml(ByVal iLayoutID As Integer, ByRef sErr As String) As String
        Dim layout As BadgeLayoutData = TryCast(m_cXPEAPIService.GetDataObject(ApplicationDataTypes.BadgeLayoutData, iLayoutID, sErr), BadgeLayoutData)
        Return If(layout Is Nothing, Nothing, layout.badge_data)
    End Function

    ''' <summary>
    ''' The user's fields, then the badge's fields the user has not or leaves empty (the user's
    ''' badge_no is only read with a badge), by their names; the user's picture as "picture".
    ''' </summary>
    Protected Overrides Function GetBadgeFieldValues(ByVal iBadgeID As Integer, ByVal iUserID As Integer, ByRef sErr As String) As Dictionary(Of String, Object)
        Dim user As BaseData = m_cXPEAPIService.GetDataObject(ApplicationDataTypes.UserData, iUserID, sErr)
        Dim badge As BaseData = m_cXPEAPIService.GetDataObject(ApplicationDataTypes.BadgeData, iBadgeID, sErr)
        If user Is Nothing OrElse badge Is Nothing Then
            If String.IsNullOrEmpty(sErr) Then sErr = "The user or the badge was not found."
            Return Nothing
        End If
        Dim dicValues As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each bd As BaseData In {user, badge}
            For Each fi As FieldInfo In bd.GetType().GetFields(BindingFlags.Public Or BindingFlags.Instance)
                If fi.IsDefined(GetType(DataMemberAttribute), True) AndAlso (Not dicValues.ContainsKey(fi.Name) OrElse "".Equals(If(dicValues(fi.Name), ""))) Then dicValues(fi.Name) = fi.GetValue(bd)
            Next
        Next
        Dim lstPictures As List(Of PictureData) = m_cXPEAPIService.GetPictures(New List(Of Integer) From {iUserID}, Nothing, True, False, False, sErr)
        If lstPictures IsNot Nothing AndAlso lstPictures.Count > 0 Then dicValues("picture") = lstPictures(0).picture
        Return dicValues
    End Function
End Class
