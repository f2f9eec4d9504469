''' <summary>
''' Zones, doors, the occupants of the zones and the activity at them.
''' A member the stand-in does not answer yet throws NotYet.
''' </summary>
Partial Public Class cXPEServer
	Public Sub UserLastZoneHasChanged(ByVal lstUserLastZones As List(Of UserLastZoneData)) Implements IXPressEntryAPI.UserLastZoneHasChanged
		Throw NotYet(NameOf(UserLastZoneHasChanged))
	End Sub

	Public Function GetZones(Optional ByRef sErr As String = "") As List(Of ZoneData) Implements IXPressEntryAPI.GetZones
		Throw NotYet(NameOf(GetZones))
	End Function

	Public Function GetAllDoors(ByRef sErr As String) As List(Of DoorData) Implements IXPressEntryAPI.GetAllDoors
		Throw NotYet(NameOf(GetAllDoors))
	End Function

	Public Function GetReadersForTreeview(ByRef sErr As String) As List(Of ReaderData) Implements IXPressEntryAPI.GetReadersForTreeview
		Throw NotYet(NameOf(GetReadersForTreeview))
	End Function

	Public Function GetBadgeActivity(ByVal adtNodeType As ApplicationDataTypes, ByVal lstIDs As List(Of Integer), ByVal sFilterText As String, ByVal dMoreRecentThan As Date, ByVal iLimit As Integer, ByVal iOffset As Integer, ByRef sErr As String) As List(Of ActivityData) Implements IXPressEntryAPI.GetBadgeActivity
		Throw NotYet(NameOf(GetBadgeActivity))
	End Function

	Public Function GetZoneOccupants(ByVal lstZoneIDs As List(Of Integer), ByVal sFilter As String, ByVal iMaxRecords As Integer, ByRef sErr As String) As List(Of UserData) Implements IXPressEntryAPI.GetZoneOccupants
		Throw NotYet(NameOf(GetZoneOccupants))
	End Function
End Class
