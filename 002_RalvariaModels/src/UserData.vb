Imports System.Runtime.Serialization

''' <summary>
''' A person: employee, visitor, host or operator. Where the user is comes in user_occupancy (a
''' UserLastZoneData); the current_zone and last_seen members read it. A password travels only
''' as new_password, with update_password set, when it is to change.
''' </summary>
<ParentTable("users", "last_name ASC", "last_name")>
<DataContract()>
Public Class UserData
	Inherits BaseData
	''' <summary>
	''' These strings and the address and external ones below are each read with an empty-string
	''' fallback.
	''' </summary>
	<DataMember> Public first_name, last_name, mi, login, employee_no, email, telephone, telephone_cell As String
	<DataMember> Public address_line_1, address_line_2, address_city, address_zip, state As String
	<DataMember> Public external_data, external_data_2 As String
	''' <summary>
	''' Links to other records, each read with -1 as its fallback.
	''' </summary>
	<DataMember> Public company_id, role_id, client_settings_id, picture_id, watch_list_id, host_id As Integer
	<DataMember> Public is_visitor, is_host As Boolean
	<DataMember> Public alerts_on_data_manager, alerts_on_muster, alerts_on_rfid, alerts_on_panic As Boolean
	''' <summary>
	''' Nullable, unlike HolidayData's dates, so any of these three may have no value (HasValue
	''' False).
	''' </summary>
	<DataMember> Public start_date, end_date, last_form_field_response As Nullable(Of Date)
	''' <summary>
	''' Ids of the users who created and last updated the record, each read with -1 as its fallback.
	''' </summary>
	<DataMember> Public created_by, updated_by As Integer
	''' <summary>
	''' Display values from joined tables. Fill sets them only when the query supplied those
	''' columns; otherwise they stay Nothing on a new object.
	''' </summary>
	<FieldNotSynchronized> <DataMember> Public company_name, host_name, badge_no As String
	<FieldNotSynchronized> <DataMember> Public update_password As Boolean
	<FieldNotSynchronized> <DataMember> Public new_password As String
	''' <summary>
	''' Created by the field initializer, which runs before any constructor body, so Fill can write
	''' into it without a Nothing check. Its current_zone_id and last_seen_reader_id start at -1
	''' from UserLastZoneData's own initializers.
	''' </summary>
	<FieldNotSynchronized> <DataMember> Public user_occupancy As UserLastZoneData = New UserLastZoneData
	''' <summary>
	''' Fill never touches this list, so it is Nothing right after New(dr).
	''' </summary>
	<FieldNotSynchronized> <DataMember> Public lUsersUDFs As List(Of UsersUDFsData)

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' The user's own columns are required; the company, host and badge names and the occupancy
	''' columns are read when the query joined them.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		' The id copied into user_occupancy below is read after this call, so it reflects whatever
		' the base took from dr.
		MyBase.Fill(dr)
		' Every column from here to updated_by is required: dr must hold each one or the indexer
		' throws.
		first_name = modSafeCasts.NullToString(dr("first_name"), "")
		last_name = modSafeCasts.NullToString(dr("last_name"), "")
		mi = modSafeCasts.NullToString(dr("mi"), "")
		login = modSafeCasts.NullToString(dr("login"), "")
		employee_no = modSafeCasts.NullToString(dr("employee_no"), "")
		email = modSafeCasts.NullToString(dr("email"), "")
		telephone = modSafeCasts.NullToString(dr("telephone"), "")
		telephone_cell = modSafeCasts.NullToString(dr("telephone_cell"), "")
		address_line_1 = modSafeCasts.NullToString(dr("address_line_1"), "")
		address_line_2 = modSafeCasts.NullToString(dr("address_line_2"), "")
		address_city = modSafeCasts.NullToString(dr("address_city"), "")
		address_zip = modSafeCasts.NullToString(dr("address_zip"), "")
		state = modSafeCasts.NullToString(dr("state"), "")
		external_data = modSafeCasts.NullToString(dr("external_data"), "")
		external_data_2 = modSafeCasts.NullToString(dr("external_data_2"), "")
		company_id = modSafeCasts.NullToInteger(dr("company_id"), -1)
		role_id = modSafeCasts.NullToInteger(dr("role_id"), -1)
		client_settings_id = modSafeCasts.NullToInteger(dr("client_settings_id"), -1)
		picture_id = modSafeCasts.NullToInteger(dr("picture_id"), -1)
		watch_list_id = modSafeCasts.NullToInteger(dr("watch_list_id"), -1)
		host_id = modSafeCasts.NullToInteger(dr("host_id"), -1)
		is_visitor = modSafeCasts.NullToBoolean(dr("is_visitor"))
		is_host = modSafeCasts.NullToBoolean(dr("is_host"))
		alerts_on_data_manager = modSafeCasts.NullToBoolean(dr("alerts_on_data_manager"))
		alerts_on_muster = modSafeCasts.NullToBoolean(dr("alerts_on_muster"))
		alerts_on_rfid = modSafeCasts.NullToBoolean(dr("alerts_on_rfid"))
		alerts_on_panic = modSafeCasts.NullToBoolean(dr("alerts_on_panic"))
		' NullableToDate keeps these three dates Nullable, matching their field types.
		start_date = modSafeCasts.NullableToDate(dr("start_date"))
		end_date = modSafeCasts.NullableToDate(dr("end_date"))
		last_form_field_response = modSafeCasts.NullableToDate(dr("last_form_field_response"))
		created_by = modSafeCasts.NullToInteger(dr("created_by"), -1)
		updated_by = modSafeCasts.NullToInteger(dr("updated_by"), -1)
		' The joined display columns are optional. A Contains check guards each one, so rows from
		' queries without those joins still fill.
		If dr.Table.Columns.Contains("company_name") Then company_name = modSafeCasts.NullToString(dr("company_name"), "")
		If dr.Table.Columns.Contains("host_name") Then host_name = modSafeCasts.NullToString(dr("host_name"), "")
		If dr.Table.Columns.Contains("badge_no") Then badge_no = modSafeCasts.NullToString(dr("badge_no"), "")
		' The occupancy record takes this user's id, so it stands for the same user. This runs
		' whether or not any occupancy columns came with dr.
		user_occupancy.id = id
		' Each occupancy field is set only if its column is present. A missing one keeps its
		' current value: -1 or Nothing on a new object, or the earlier value when Fill runs again
		' on an existing one.
		If dr.Table.Columns.Contains("current_zone_id") Then user_occupancy.current_zone_id = modSafeCasts.NullToInteger(dr("current_zone_id"), -1)
		If dr.Table.Columns.Contains("current_zone") Then user_occupancy.current_zone = modSafeCasts.NullToString(dr("current_zone"), "")
		If dr.Table.Columns.Contains("current_zone_timestamp") Then user_occupancy.current_zone_timestamp = modSafeCasts.NullableToDate(dr("current_zone_timestamp"))
		If dr.Table.Columns.Contains("last_seen_reader_id") Then user_occupancy.last_seen_reader_id = modSafeCasts.NullToInteger(dr("last_seen_reader_id"), -1)
		If dr.Table.Columns.Contains("last_seen_reader_name") Then user_occupancy.last_seen_reader_name = modSafeCasts.NullToString(dr("last_seen_reader_name"), "")
		If dr.Table.Columns.Contains("last_seen_timestamp") Then user_occupancy.last_seen_timestamp = modSafeCasts.NullableToDate(dr("last_seen_timestamp"))
	End Sub

	''' <summary>
	''' The six properties below read straight through user_occupancy. They carry no DataMember, so
	''' serialization sends these values once, inside user_occupancy.
	''' </summary>
	Public ReadOnly Property current_zone_id As Integer
		Get
			Return user_occupancy.current_zone_id
		End Get
	End Property

	Public ReadOnly Property current_zone As String
		Get
			Return user_occupancy.current_zone
		End Get
	End Property

	Public ReadOnly Property current_zone_timestamp As Nullable(Of Date)
		Get
			Return user_occupancy.current_zone_timestamp
		End Get
	End Property

	Public ReadOnly Property last_seen_reader_id As Integer
		Get
			Return user_occupancy.last_seen_reader_id
		End Get
	End Property

	Public ReadOnly Property last_seen_reader_name As String
		Get
			Return user_occupancy.last_seen_reader_name
		End Get
	End Property

	Public ReadOnly Property last_seen_timestamp As Nullable(Of Date)
		Get
			Return user_occupancy.last_seen_timestamp
		End Get
	End Property

	''' <summary>
	''' "Last, First", as the lists show a user.
	''' </summary>
	Public Function full_name() As String
		' last_name "Smith" and first_name "Ann" give "Smith, Ann". An empty first_name gives
		' "Smith, ", and both empty give ", ".
		Return last_name & ", " & first_name
	End Function

	''' <summary>
	''' Both wrappers hand the Nullable timestamp to UserLastZoneData.AsLocalTime. An unset
	''' timestamp yields ""; a set one is converted to local time, then formatted with sFormat, such
	''' as "g".
	''' </summary>
	Public Function GetCurrentZoneTimestampAsLocalTime(ByVal sFormat As String) As String
		Return UserLastZoneData.AsLocalTime(current_zone_timestamp, sFormat)
	End Function

	Public Function GetLastSeenTimestampAsLocalTime(ByVal sFormat As String) As String
		Return UserLastZoneData.AsLocalTime(last_seen_timestamp, sFormat)
	End Function

	''' <summary>
	''' Anything that formats the user through ToString shows full_name().
	''' </summary>
	Public Overrides Function ToString() As String
		Return full_name()
	End Function

	Public Overrides Function GetSingularName() As String
		Return "User"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Users"
	End Function
End Class
