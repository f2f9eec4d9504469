''' <summary>
''' Users, badges, visitors, pictures and companies.
''' A member the stand-in does not answer yet throws NotYet.
''' </summary>
Partial Public Class cXPEServer
	Public Function GetUsers(ByVal iLimit As Integer, ByVal iOffset As Integer, ByVal iUserID As Integer, ByRef sErr As String, ByVal sFilter As String, ByRef iTotal As Integer, ByVal bIncludeUDFs As Boolean) As List(Of UserData)
		Throw NotYet(NameOf(GetUsers))
	End Function

	Public Function GetUsersWithIncrement(ByVal iUserID As Integer, ByVal iLimit As Integer, ByVal iPage As Integer, ByVal sFilter As String, ByRef iTotal As Integer, ByRef sErr As String) As List(Of UserData)
		Throw NotYet(NameOf(GetUsersWithIncrement))
	End Function

	Public Function GetBadges(ByVal iLimit As Integer, ByVal iBadgeTypeID As Integer, ByVal iUserID As Integer, ByRef sErr As String) As List(Of BadgeData)
		Throw NotYet(NameOf(GetBadges))
	End Function

	Public Function GetNextBadge() As String Implements IXPressEntryAPI.GetNextBadge
		Throw NotYet(NameOf(GetNextBadge))
	End Function

	Public Function SaveOrUpdateBadge(ByVal badge As BadgeData, ByRef sErr As String, ByVal bDelete As Boolean, ByRef iBadgeID As Integer) As Boolean
		Throw NotYet(NameOf(SaveOrUpdateBadge))
	End Function

	Public Function GetTempBadges(ByRef sErr As String) As DataTable
		Throw NotYet(NameOf(GetTempBadges))
	End Function

	Public Function SetTempBadgeToUser(ByVal iUserID As Integer, ByVal iBadgeID As Integer, ByRef sErr As String) As Boolean
		Throw NotYet(NameOf(SetTempBadgeToUser))
	End Function

	Public Function AddVisitorToUser(ByVal iUserID As Integer, ByVal sFirstName As String, ByVal sLastName As String, ByVal iBadgeID As Integer, ByRef vd As VisitorData, ByRef sErr As String) As Boolean
		Throw NotYet(NameOf(AddVisitorToUser))
	End Function

	Public Function DeleteVisitor(ByVal iUserID As Integer, ByRef sErr As String) As Boolean
		Throw NotYet(NameOf(DeleteVisitor))
	End Function

	Public Function GetPictures(ByVal lstUserIDs As List(Of Integer), ByVal lstPictureIDs As List(Of Integer), ByVal bPicture As Boolean, ByVal bThumbnail As Boolean, ByVal bTiny As Boolean, ByRef sErr As String) As List(Of PictureData) Implements IXPressEntryAPI.GetPictures
		Throw NotYet(NameOf(GetPictures))
	End Function

	Public Function GetCompanies(ByRef sErr As String) As List(Of CompanyData) Implements IXPressEntryAPI.GetCompanies
		Throw NotYet(NameOf(GetCompanies))
	End Function
End Class
