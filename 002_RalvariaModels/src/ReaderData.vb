' Maps a row of the readers table, of any width, onto a serializable reader object. Fill(DataRow)
' reads the base columns, then always reads partition_id, name, guid and door_id, and reads every
' other column only when the row's table contains it. This lets queries that select fewer columns
' still fill the object, and absent columns keep their field initializers. Status columns go into
' the nested reader_status object rather than top-level fields. Fill(DataRow, Boolean) runs the
' first overload and, when asked, adds four session columns that must then be present.
Imports System.Runtime.Serialization

<ParentTable("readers", "name ASC", "name")>
<DataContract()>
Public Class ReaderData
	Inherits BaseData
	''' <summary>
	''' Read without a column check in Fill, so every row passed to Fill must contain partition_id.
	''' NULL gives -1.
	''' </summary>
	<FieldNotSynchronized(useInSDK:=True)> <DataMember> Public partition_id As Integer
	<NotEmpty> <DataMember> <MaxStringLength(max_length:=255)> Public name As String
	''' <summary>
	''' -1 is both the initializer and the value Fill writes for a NULL door_id, so -1 means "no
	''' door" whichever way the object was built.
	''' </summary>
	<NotEmpty> <DataMember> Public door_id As Integer = -1
	<DataMember> Public zone_id As Integer = -1
	<DataMember> Public rfid_reader_id As Integer = -1
	<DataMember> Public guid As String = ""
	<NotEmpty> <DataMember> Public profile_id As Integer = -1
    <DataMember> Public external_data_2 As String
    <DataMember> Public external_data_3 As String


    ''' <summary>
    ''' Created for each instance by its initializer, which runs before any constructor body. This
    ''' lets Fill write last_synced_at, last_sync_version, last_ip_address and battery_level into it
    ''' without a null check.
    ''' </summary>
    <FieldNotSynchronized> <DataMember> Public reader_status As ReaderStatusData = New ReaderStatusData
    ''' <summary>
    ''' The default of 0 differs from the -1 Fill writes for a NULL cell. A row without this column
    ''' leaves 0, while a row with the column but a NULL value gives -1, so both values can mean
    ''' "not set".
    ''' </summary>
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public card_and_pin_mode As Integer = 0
	<FieldNotSynchronized(useInSDK:=True)> <DataMember> Public timezone_info As String
	<FieldNotSynchronized(useInSDK:=True)> <DataMember> Public daylight_savings As Boolean


	''' <summary>
	''' These four session fields are filled only by Fill(DataRow, True). Otherwise they keep their
	''' type defaults of 0 or Nothing.
	''' </summary>
	<FieldNotSynchronized> <DataMember> Public current_user_id As Integer
	<FieldNotSynchronized> <DataMember> Public inactivity_time As Integer
	<FieldNotSynchronized> <DataMember> Public last_checked_in_at As String
	<FieldNotSynchronized> <DataMember> Public logged_in_user_name As String

    'Freedom device values
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public freedom_name As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public freedom_key As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public freedom_ip As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public freedom_port As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public freedom_success As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public freedom_response_type As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public freedom_relay_sense As Boolean
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public freedom_debug As Boolean
    <FieldNotSynchronized> <DataMember> Public freedom_enqueue_requests As Boolean
    <FieldNotSynchronized> <DataMember> Public switch_to_muster As Boolean
    <FieldNotSynchronized> <DataMember> Public muster_mode As Boolean
    <FieldNotSynchronized> <DataMember> Public server_reader As Boolean
    <FieldNotSynchronized> <DataMember> Public external_reader As Boolean
	<FieldNotSynchronized(useInSDK:=True)> <DataMember> Public enable_same_zone_entry As Boolean
	<FieldNotSynchronized(useInSDK:=True)> <DataMember> Public rfid_entry_mode As Integer
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public antenna_port As Integer


    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public external_muster_reader_id As Integer
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public is_external_muster_reader As Boolean
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public muster_to_zone As Integer

    ' ID Scan Values
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public id_scan_license As String
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public id_scan_mrz_license As String
    'Support the ability to include reader parameters in PIVCheck messages
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public credential As String = ""
    <FieldNotSynchronized> <DataMember> Public update_credential As Boolean
    <FieldNotSynchronized> <DataMember> Public clear_credential As Boolean
    ''' <summary>
    ''' Defaults to True, so a reader loaded from a query that does not select notify_offline counts
    ''' as opted in to offline notification.
    ''' </summary>
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public notify_offline As Boolean = True
	''' <summary>
	''' Like card_and_pin_mode, 0 is kept when the column is absent, and -1 is written when the
	''' column is present but NULL.
	''' </summary>
	<FieldNotSynchronized(useInSDK:=True)> <DataMember> Public approval_status As Integer = 0

    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public device_model As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public manufacturer As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public android_version As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public app_package As String = ""
    <FieldNotSynchronized(useInSDK:=True)> <DataMember> Public app_version As String = ""

    ''' <summary>
    ''' Sets door_id to -1 again, the same value as its initializer, so an empty reader starts with
    ''' no door.
    ''' </summary>
    Public Sub New()
		door_id = -1
	End Sub

	''' <summary>
	''' Field initializers have already run when Fill starts here, so columns missing from drReader
	''' leave values such as zone_id -1, guid "" and notify_offline True.
	''' </summary>
	Public Sub New(ByVal drReader As DataRow)
		Fill(drReader)
	End Sub

	''' <summary>
	''' Passing True requires the row to contain current_user_id, inactivity_time,
	''' last_checked_in_at and logged_in_user_name, because those are read without a column check.
	''' </summary>
	Public Sub New(ByVal drReader As DataRow, bFillAdditionalData As Boolean)
		Fill(drReader, bFillAdditionalData)
	End Sub


	''' <summary>
	''' Base columns are read first. The four unguarded reads that follow make partition_id, name,
	''' guid and door_id required columns: the DataRow indexer throws ArgumentException for a column
	''' name the table lacks.
	''' </summary>
	Overloads Overrides Sub Fill(drReader As DataRow)
        MyBase.Fill(drReader)
		partition_id = modSafeCasts.NullToInteger(drReader("partition_id"), -1)
        name = modSafeCasts.NullToString(drReader("name"), "")
        guid = modSafeCasts.NullToString(drReader("guid"), "")
        door_id = modSafeCasts.NullToInteger(drReader("door_id"), -1)
        ' Each Contains guard leaves the field untouched when the column is absent. On a new
        ' object that means the initializer value, and on an object filled again it means the
        ' previous row's value.
        If drReader.Table.Columns.Contains("zone_id") Then zone_id = modSafeCasts.NullToInteger(drReader("zone_id"), -1)
        If drReader.Table.Columns.Contains("rfid_reader_id") Then rfid_reader_id = modSafeCasts.NullToInteger(drReader("rfid_reader_id"), -1)
		If drReader.Table.Columns.Contains("rfid_entry_mode") Then rfid_entry_mode = modSafeCasts.NullToInteger(drReader("rfid_entry_mode"), -1)
        If drReader.Table.Columns.Contains("external_data_2") Then external_data_2 = modSafeCasts.NullToString(drReader("external_data_2"), "")
        If drReader.Table.Columns.Contains("external_data_3") Then external_data_3 = modSafeCasts.NullToString(drReader("external_data_3"), "")
        ' These four status columns are written into the nested reader_status object, which the
        ' field initializer guarantees is not Nothing.
        If drReader.Table.Columns.Contains("last_synced_at") Then reader_status.last_synced_at = modSafeCasts.NullToDate(drReader("last_synced_at"))
        If drReader.Table.Columns.Contains("last_sync_version") Then reader_status.last_sync_version = modSafeCasts.NullToString(drReader("last_sync_version"), "")
        If drReader.Table.Columns.Contains("last_ip_address") Then reader_status.last_ip_address = modSafeCasts.NullToString(drReader("last_ip_address"), "")
        If drReader.Table.Columns.Contains("battery_level") Then reader_status.battery_level = modSafeCasts.NullToInteger(drReader("battery_level"), -1)
        If drReader.Table.Columns.Contains("profile_id") Then profile_id = modSafeCasts.NullToInteger(drReader("profile_id"), -1)
        If drReader.Table.Columns.Contains("timezone_info") Then timezone_info = modSafeCasts.NullToString(drReader("timezone_info"), "")
        If drReader.Table.Columns.Contains("daylight_savings") Then daylight_savings = modSafeCasts.NullToBoolean(drReader("daylight_savings"))
        'Freedom Device
        If drReader.Table.Columns.Contains("freedom_name") Then freedom_name = modSafeCasts.NullToString(drReader("freedom_name"), "")
        If drReader.Table.Columns.Contains("freedom_key") Then freedom_key = modSafeCasts.NullToString(drReader("freedom_key"), "")
        If drReader.Table.Columns.Contains("freedom_ip") Then freedom_ip = modSafeCasts.NullToString(drReader("freedom_ip"), "")
        If drReader.Table.Columns.Contains("freedom_port") Then freedom_port = modSafeCasts.NullToString(drReader("freedom_port"), "")
        If drReader.Table.Columns.Contains("freedom_success") Then freedom_success = modSafeCasts.NullToString(drReader("freedom_success"), "")
        If drReader.Table.Columns.Contains("freedom_response_type") Then freedom_response_type = modSafeCasts.NullToString(drReader("freedom_response_type"), "")
        If drReader.Table.Columns.Contains("freedom_relay_sense") Then freedom_relay_sense = modSafeCasts.NullToBoolean(drReader("freedom_relay_sense"))
        If drReader.Table.Columns.Contains("freedom_debug") Then freedom_debug = modSafeCasts.NullToBoolean(drReader("freedom_debug"))
        If drReader.Table.Columns.Contains("freedom_enqueue_requests") Then freedom_enqueue_requests = modSafeCasts.NullToBoolean(drReader("freedom_enqueue_requests"))
        If drReader.Table.Columns.Contains("switch_to_muster") Then switch_to_muster = modSafeCasts.NullToBoolean(drReader("switch_to_muster"))
        If drReader.Table.Columns.Contains("muster_mode") Then muster_mode = modSafeCasts.NullToBoolean(drReader("muster_mode"))
        If drReader.Table.Columns.Contains("server_reader") Then server_reader = modSafeCasts.NullToBoolean(drReader("server_reader"))
        If drReader.Table.Columns.Contains("external_reader") Then external_reader = modSafeCasts.NullToBoolean(drReader("external_reader"))
        If drReader.Table.Columns.Contains("credential") Then credential = modSafeCasts.NullToString(drReader("credential"), "")
		If drReader.Table.Columns.Contains("enable_same_zone_entry") Then enable_same_zone_entry = modSafeCasts.NullToBoolean(drReader("enable_same_zone_entry"))
		If drReader.Table.Columns.Contains("external_muster_reader_id") Then external_muster_reader_id = modSafeCasts.NullToInteger(drReader("external_muster_reader_id"), -1)
		If drReader.Table.Columns.Contains("is_external_muster_reader") Then is_external_muster_reader = modSafeCasts.NullToBoolean(drReader("is_external_muster_reader"))
		If drReader.Table.Columns.Contains("muster_to_zone") Then muster_to_zone = modSafeCasts.NullToInteger(drReader("muster_to_zone"), -1)
        ' Worked cases for card_and_pin_mode: column not selected gives 0 from the initializer,
        ' column NULL gives -1, and column 2 gives 2.
        If drReader.Table.Columns.Contains("card_and_pin_mode") Then card_and_pin_mode = modSafeCasts.NullToInteger(drReader("card_and_pin_mode"), -1)
		If drReader.Table.Columns.Contains("antenna_port") Then antenna_port = modSafeCasts.NullToInteger(drReader("antenna_port"), -1)
        'ID Scan
        If drReader.Table.Columns.Contains("id_scan_license") Then id_scan_license = modSafeCasts.NullToString(drReader("id_scan_license"), "")
        If drReader.Table.Columns.Contains("id_scan_mrz_license") Then id_scan_mrz_license = modSafeCasts.NullToString(drReader("id_scan_mrz_license"), "")
		'   Offline Notification Opt-Out (PB2-128)
		If drReader.Table.Columns.Contains("notify_offline") Then notify_offline = modSafeCasts.NullToBoolean(drReader("notify_offline"))
		'   Reader Approval Status (PB2-1980)
		If drReader.Table.Columns.Contains("approval_status") Then approval_status = modSafeCasts.NullToInteger(drReader("approval_status"), -1)

        ' Device and app description fields all default to "" and also become "" when the column
        ' is present but NULL, so an empty string cannot tell a missing column from a NULL cell.
        If drReader.Table.Columns.Contains("device_model") Then device_model = modSafeCasts.NullToString(drReader("device_model"), "")
        If drReader.Table.Columns.Contains("manufacturer") Then manufacturer = modSafeCasts.NullToString(drReader("manufacturer"), "")
        If drReader.Table.Columns.Contains("android_version") Then android_version = modSafeCasts.NullToString(drReader("android_version"), "")
        If drReader.Table.Columns.Contains("app_package") Then app_package = modSafeCasts.NullToString(drReader("app_package"), "")
        If drReader.Table.Columns.Contains("app_version") Then app_version = modSafeCasts.NullToString(drReader("app_version"), "")

    End Sub

    ''' <summary>
    ''' Calls the one-argument Fill first, so all base and reader columns are set before the
    ''' optional session columns.
    ''' </summary>
    Overloads Sub Fill(drReader As DataRow, bFillAdditionalData As Boolean)
        Call Fill(drReader)
        If bFillAdditionalData Then
            ' NULL integers become -1 and NULL strings become "", the same conventions the main
            ' Fill uses.
            Me.current_user_id = modSafeCasts.NullToInteger(drReader("current_user_id"), -1)
            Me.inactivity_time = modSafeCasts.NullToInteger(drReader("inactivity_time"), -1)
            Me.last_checked_in_at = modSafeCasts.NullToString(drReader("last_checked_in_at"), "")
            Me.logged_in_user_name = modSafeCasts.NullToString(drReader("logged_in_user_name"), "")
        End If
    End Sub

    ''' <summary>
    ''' Returns "" after Fill with a NULL name, but Nothing for an object made with the empty
    ''' constructor, since name has no initializer.
    ''' </summary>
    Overrides Function ToString() As String
		Return name
	End Function

	Overrides Function GetSingularName() As String
		Return "Reader"
	End Function

	Overrides Function GetPluralName() As String
		Return "Readers"
	End Function
End Class
