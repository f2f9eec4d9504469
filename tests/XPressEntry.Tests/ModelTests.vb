Imports System.Reflection
Imports System.Runtime.Serialization

''' <summary>
''' The model rules every page rests on: reading a record from a row and finding a record's class.
''' </summary>
Public Class ModelTests
	<Fact>
	Public Sub FillReadsNullAndMissingBaseColumns()
		Dim dt As New DataTable
		dt.Columns.Add("id", GetType(Integer))
		dt.Columns.Add("deleted_at", GetType(String))
		dt.Rows.Add(7, DBNull.Value)
		Dim bd As New BaseData(dt.Rows(0))
		Assert.Equal(7, bd.id)
		Assert.True(String.IsNullOrEmpty(bd.deleted_at))
		Assert.Null(bd.external_id)
	End Sub

	''' <summary>
	''' A row as the server keeps a model: one column per simple DataMember, all NULL but the id.
	''' </summary>
	Private Shared Function NullRowFor(ByVal t As Type) As DataRow
		Dim simple As Type() = {GetType(String), GetType(Integer), GetType(Boolean), GetType(Date), GetType(Decimal), GetType(Byte()), GetType(Date?)}
		Dim dt As New DataTable
		For Each m As MemberInfo In t.GetMembers()
			Dim mt As Type = If(TypeOf m Is FieldInfo, DirectCast(m, FieldInfo).FieldType, If(TypeOf m Is PropertyInfo, DirectCast(m, PropertyInfo).PropertyType, Nothing))
			If mt IsNot Nothing AndAlso simple.Contains(mt) AndAlso m.IsDefined(GetType(DataMemberAttribute), True) Then dt.Columns.Add(m.Name)
		Next
		Dim dr As DataRow = dt.Rows.Add()
		dr("id") = 5
		Return dr
	End Function

	<Fact>
	Public Sub EveryModelFillsFromANullRowOfItsColumns()
		For Each t As Type In GetType(BaseData).Assembly.GetTypes()
			If Not GetType(BaseData).IsAssignableFrom(t) Then Continue For
			Dim bd As BaseData = Activator.CreateInstance(t, NullRowFor(t))
			Assert.Equal(5, bd.id)
		Next
	End Sub

	''' <summary>
	''' NULL columns give the defaults; the occupancy columns, joined only by some queries, are
	''' missing here and leave the user nowhere.
	''' </summary>
	<Fact>
	Public Sub UserFillsFromUsersRow()
		Dim dr As DataRow = NullRowFor(GetType(UserData))
		dr("first_name") = "Ann" : dr("last_name") = "Lee" : dr("is_visitor") = "True"
		Dim ud As New UserData(dr)
		Assert.Equal("Lee, Ann", ud.full_name())
		Assert.True(ud.is_visitor)
		Assert.Null(ud.start_date)
		Assert.Equal(-1, ud.company_id)
		Assert.Equal(-1, ud.current_zone_id)
		Assert.Equal("", ud.GetCurrentZoneTimestampAsLocalTime("HH:mm"))
	End Sub

	<Fact>
	Public Sub TypeFromApplicationDataType()
		Assert.Equal(GetType(MapData), BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.MapData))
		Assert.Null(BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.Unknown))
		' The record pages save and delete dependencies through the enum member named like their class.
		For Each t As Type In {GetType(BadgeData), GetType(GroupUserData), GetType(UserZoneData), GetType(TimezonesUserData), GetType(UsersUDFsData),
				GetType(UsersNTIDsData), GetType(PictureData), GetType(UserLastZoneData), GetType(GroupReaderData), GetType(GroupZoneData),
				GetType(GroupHolidayData), GetType(TimezoneIntervalData), GetType(TimezoneDateData), GetType(MusterSitesReaderData),
				GetType(MusterSitesMonitoredZonesData), GetType(MusterSitesMusterToZonesData)}
			Assert.Equal(t, BaseData.GetTypeFromApplicationDataType([Enum].Parse(GetType(ApplicationDataTypes), t.Name)))
		Next
	End Sub

	''' <summary>
	''' A granted scan moves its user: the zone change built from it is what the user then shows.
	''' </summary>
	<Fact>
	Public Sub ZoneChangeFromActivity()
		Dim a As New BadgeActivityData With {.user_id = 9, .zone_end_id = 4, .zone_end_name = "Lab", .reader_id = 2, .badge_no = "77", .timestamp = New Date(2024, 5, 1, 8, 0, 0, DateTimeKind.Utc)}
		Dim ud As New UserData With {.id = 9}
		ud.user_occupancy = New UserLastZoneData(a)
		Assert.Equal(9, ud.user_occupancy.id)
		Assert.Equal(4, ud.current_zone_id)
		Assert.Equal("Lab", ud.current_zone)
		Assert.Equal(2, ud.last_seen_reader_id)
		Assert.Equal("77", ud.user_occupancy.external_data)
		Assert.Equal(a.timestamp.ToLocalTime.ToString("yyyy-MM-dd HH:mm"), ud.GetLastSeenTimestampAsLocalTime("yyyy-MM-dd HH:mm"))
	End Sub
End Class
