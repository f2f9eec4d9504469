Option Strict On
Option Explicit On

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class _Global
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '<summary>
    '  Returns the cached ResourceManager instance used by this class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("XPressEntryDatabaseTool.Global", GetType(_Global).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '<summary>
    '  Overrides the current thread's CurrentUICulture property for all
    '  resource lookups using this strongly typed resource class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = Value
        End Set
    End Property
    
    Friend Shared ReadOnly Property cannot_be_empty() As String
        Get
            Return ResourceManager.GetString("cannot_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cAutoExitProcessing_279_Error_during_AutoExit_User_() As String
        Get
            Return ResourceManager.GetString("cAutoExitProcessing_279_Error_during_AutoExit_User_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property clear_all_reference_points() As String
        Get
            Return ResourceManager.GetString("clear_all_reference_points", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property clear_this_map() As String
        Get
            Return ResourceManager.GetString("clear_this_map", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property company_already_added() As String
        Get
            Return ResourceManager.GetString("company_already_added", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property contains_invalid_characters() As String
        Get
            Return ResourceManager.GetString("contains_invalid_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cProgramSettings_18_Error_Filling_Program_Settings_Should_we_throw_an_exception_here_() As String
        Get
            Return ResourceManager.GetString("cProgramSettings_18_Error_Filling_Program_Settings_Should_we_throw_an_exception_here_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property duplicate_company_prompt() As String
        Get
            Return ResourceManager.GetString("duplicate_company_prompt", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frm_map_add_point() As String
        Get
            Return ResourceManager.GetString("frm_map_add_point", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frm_map_edit_point() As String
        Get
            Return ResourceManager.GetString("frm_map_edit_point", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frm_map_image_not_loaded() As String
        Get
            Return ResourceManager.GetString("frm_map_image_not_loaded", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frm_map_please_enter_map_name() As String
        Get
            Return ResourceManager.GetString("frm_map_please_enter_map_name", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frm_map_please_select_map_image() As String
        Get
            Return ResourceManager.GetString("frm_map_please_select_map_image", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frm_map_point() As String
        Get
            Return ResourceManager.GetString("frm_map_point", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frm_map_ref_lat_lng_invalid_please_check() As String
        Get
            Return ResourceManager.GetString("frm_map_ref_lat_lng_invalid_please_check", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAboutBox_119_Error_Copying_Valid_License_File_() As String
        Get
            Return ResourceManager.GetString("frmAboutBox_119_Error_Copying_Valid_License_File_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAboutBox_128_License_File_is_Invalid_() As String
        Get
            Return ResourceManager.GetString("frmAboutBox_128_License_File_is_Invalid_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAboutBox_155_XPressEntry_Must_be_Registered_to_Get_Updates() As String
        Get
            Return ResourceManager.GetString("frmAboutBox_155_XPressEntry_Must_be_Registered_to_Get_Updates", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAboutBox_18_License_Successfully_Copied_from_Clipboard() As String
        Get
            Return ResourceManager.GetString("frmAboutBox_18_License_Successfully_Copied_from_Clipboard", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAboutBox_205_No_value_found_for_requested_registry_key() As String
        Get
            Return ResourceManager.GetString("frmAboutBox_205_No_value_found_for_requested_registry_key", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAboutBox_5_To_register_either__1_Copy_the_license_key_to_the_clipboard_and_activate_this_windowor2_Browse_to_a_valid_license_file() As String
        Get
            Return ResourceManager.GetString("frmAboutBox_5_To_register_either__1_Copy_the_license_key_to_the_clipboard_and_activate_this_windowor2_Browse_to_a_valid_license_file", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAboutBox_63_This_product_is_currently_unregistered() As String
        Get
            Return ResourceManager.GetString("frmAboutBox_63_This_product_is_currently_unregistered", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddCertificateToUser_388_No_Certificates_Selected() As String
        Get
            Return ResourceManager.GetString("frmAddCertificateToUser_388_No_Certificates_Selected", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAddCertificateToUser_42_Abort__cant_find_user() As String
        Get
            Return ResourceManager.GetString("frmAddCertificateToUser_42_Abort__cant_find_user", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmAlarms_No_Alarm_Data_to_display() As String
        Get
            Return ResourceManager.GetString("frmAlarms_No_Alarm_Data_to_display", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmCreateForm_357_Do_you_really_want_to_delete_this_item() As String
        Get
            Return ResourceManager.GetString("frmCreateForm_357_Do_you_really_want_to_delete_this_item", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmCreateForm_366_No_Items_to_Delete() As String
        Get
            Return ResourceManager.GetString("frmCreateForm_366_No_Items_to_Delete", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmDBInfo_99_Could_not_create_database_in_this_location_() As String
        Get
            Return ResourceManager.GetString("frmDBInfo_99_Could_not_create_database_in_this_location_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmEvents_FillUsersZonesGroupsLists_CannotConnectToServer() As String
        Get
            Return ResourceManager.GetString("frmEvents_FillUsersZonesGroupsLists_CannotConnectToServer", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmFingerPrint_121_Fingerprint_Enrollment() As String
        Get
            Return ResourceManager.GetString("frmFingerPrint_121_Fingerprint_Enrollment", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmFingerPrint_133_Fingerprint_Verification() As String
        Get
            Return ResourceManager.GetString("frmFingerPrint_133_Fingerprint_Verification", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmFingerPrint_188_Capture_a_fingerprint_first() As String
        Get
            Return ResourceManager.GetString("frmFingerPrint_188_Capture_a_fingerprint_first", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10010_Error_Showing_Report() As String
        Get
            Return ResourceManager.GetString("frmMain_10010_Error_Showing_Report", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1004_Filling_Filters_and_Settings() As String
        Get
            Return ResourceManager.GetString("frmMain_1004_Filling_Filters_and_Settings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10069_Custom_Message() As String
        Get
            Return ResourceManager.GetString("frmMain_10069_Custom_Message", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10080_This_will_restart_the_device_as_if_youd_pressed_the_reset_button() As String
        Get
            Return ResourceManager.GetString("frmMain_10080_This_will_restart_the_device_as_if_youd_pressed_the_reset_button", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10086_This_will_restart_just_the_handheld_software() As String
        Get
            Return ResourceManager.GetString("frmMain_10086_This_will_restart_just_the_handheld_software", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10092_This_will_Upload_a_copy_of_the_handheld_database_and_validate_the_data_integrity() As String
        Get
            Return ResourceManager.GetString("frmMain_10092_This_will_Upload_a_copy_of_the_handheld_database_and_validate_the_data_integrity", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10098_This_will_compress_and_defragment_the_handheld_dataabse_It_can_take_a_while() As String
        Get
            Return ResourceManager.GetString("frmMain_10098_This_will_compress_and_defragment_the_handheld_dataabse_It_can_take_a_while", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1010_Activity_Occurring_in_Last_() As String
        Get
            Return ResourceManager.GetString("frmMain_1010_Activity_Occurring_in_Last_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10100_bat_or_other_script_file() As String
        Get
            Return ResourceManager.GetString("frmMain_10100_bat_or_other_script_file", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10106_IP_or_Name_of_Remote_Control_Host() As String
        Get
            Return ResourceManager.GetString("frmMain_10106_IP_or_Name_of_Remote_Control_Host", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10126_1_Warning() As String
        Get
            Return ResourceManager.GetString("frmMain_10126_1_Warning", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10126_Message_Type_is_Required() As String
        Get
            Return ResourceManager.GetString("frmMain_10126_Message_Type_is_Required", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1013_Activity() As String
        Get
            Return ResourceManager.GetString("frmMain_1013_Activity", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10141_Must_have_a_reader_selected() As String
        Get
            Return ResourceManager.GetString("frmMain_10141_Must_have_a_reader_selected", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10175_Error_Saving_Message_() As String
        Get
            Return ResourceManager.GetString("frmMain_10175_Error_Saving_Message_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10202_Only_administrators_can_edit_Settings() As String
        Get
            Return ResourceManager.GetString("frmMain_10202_Only_administrators_can_edit_Settings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10213_Only_administrators_can_Manually_EnterExit_Users() As String
        Get
            Return ResourceManager.GetString("frmMain_10213_Only_administrators_can_Manually_EnterExit_Users", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10269_Save_Activity_as_CSV() As String
        Get
            Return ResourceManager.GetString("frmMain_10269_Save_Activity_as_CSV", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10584_1_Muster() As String
        Get
            Return ResourceManager.GetString("frmMain_10584_1_Muster", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10584_Filter_() As String
        Get
            Return ResourceManager.GetString("frmMain_10584_Filter_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10585_Muster_User() As String
        Get
            Return ResourceManager.GetString("frmMain_10585_Muster_User", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10587_1_Filter() As String
        Get
            Return ResourceManager.GetString("frmMain_10587_1_Filter", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10587_User() As String
        Get
            Return ResourceManager.GetString("frmMain_10587_User", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10588_Apply_User_Filter() As String
        Get
            Return ResourceManager.GetString("frmMain_10588_Apply_User_Filter", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10595_This_Evacuation_Has_No_Entries_to_Save() As String
        Get
            Return ResourceManager.GetString("frmMain_10595_This_Evacuation_Has_No_Entries_to_Save", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10635_This_will_put_all_people_in_the_current_filtered_list_back_into_the_location_they_were_before_the_muster__You_will_lose_all_current_mustering_data_Are_you_sure() As String
        Get
            Return ResourceManager.GetString("frmMain_10635_This_will_put_all_people_in_the_current_filtered_list_back_into_the_location_they_were_before_the_muster__You_will_lose_all_current_mustering_data_Are_you_sure", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10652_This_will_cancel_the_entire_muster_and_leave_all_mustered_people_at_the_muster_location__You_will_lose_all_current_mustering_data_Are_you_sure() As String
        Get
            Return ResourceManager.GetString("frmMain_10652_This_will_cancel_the_entire_muster_and_leave_all_mustered_people_at_the_muster_location__You_will_lose_all_current_mustering_data_Are_you_sure", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10764_No_User_found_with_this_badge_number() As String
        Get
            Return ResourceManager.GetString("frmMain_10764_No_User_found_with_this_badge_number", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10809_Error_creating_server_reader_record_in_database() As String
        Get
            Return ResourceManager.GetString("frmMain_10809_Error_creating_server_reader_record_in_database", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10837_First_select_a_manual_muster_zone() As String
        Get
            Return ResourceManager.GetString("frmMain_10837_First_select_a_manual_muster_zone", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10851_Error_Saving_Muster_Activity_() As String
        Get
            Return ResourceManager.GetString("frmMain_10851_Error_Saving_Muster_Activity_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10907_1_Phone_Number_() As String
        Get
            Return ResourceManager.GetString("frmMain_10907_1_Phone_Number_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10907_Sent_Text() As String
        Get
            Return ResourceManager.GetString("frmMain_10907_Sent_Text", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10908_Message_Sent() As String
        Get
            Return ResourceManager.GetString("frmMain_10908_Message_Sent", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10911_Failed_to_send_SMS_() As String
        Get
            Return ResourceManager.GetString("frmMain_10911_Failed_to_send_SMS_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10921_1__users__Would_you_like_to_notify_these_users_the_emergency_muster_has_been_cancelled() As String
        Get
            Return ResourceManager.GetString("frmMain_10921_1__users__Would_you_like_to_notify_these_users_the_emergency_muster_has_been_cancelled", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10921_The_muster_alert_message_was_sent_out_to_() As String
        Get
            Return ResourceManager.GetString("frmMain_10921_The_muster_alert_message_was_sent_out_to_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10964_Sending_Messages() As String
        Get
            Return ResourceManager.GetString("frmMain_10964_Sending_Messages", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_10969_Notification_not_sent() As String
        Get
            Return ResourceManager.GetString("frmMain_10969_Notification_not_sent", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_110_Reader_has_Connected_to_Reader_Stream_() As String
        Get
            Return ResourceManager.GetString("frmMain_110_Reader_has_Connected_to_Reader_Stream_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11019_1__users() As String
        Get
            Return ResourceManager.GetString("frmMain_11019_1__users", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11019_Send_muster_message_to_() As String
        Get
            Return ResourceManager.GetString("frmMain_11019_Send_muster_message_to_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11022_1__users_have_valid_cell_phone_numbers_in_the_database__() As String
        Get
            Return ResourceManager.GetString("frmMain_11022_1__users_have_valid_cell_phone_numbers_in_the_database__", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11022_There_are_() As String
        Get
            Return ResourceManager.GetString("frmMain_11022_There_are_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1106_Updating_Initial_Display() As String
        Get
            Return ResourceManager.GetString("frmMain_1106_Updating_Initial_Display", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11076_There_are_no_missing_Users_with_a_valid_cell_phone_number__Please_give_each_user_a_valid_cell_phone_under_their_contact_info() As String
        Get
            Return ResourceManager.GetString("frmMain_11076_There_are_no_missing_Users_with_a_valid_cell_phone_number__Please_give_each_user_a_valid_cell_phone_under_their_contact_info", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11187_Name_() As String
        Get
            Return ResourceManager.GetString("frmMain_11187_Name_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11189_Last_Seen_Zone_() As String
        Get
            Return ResourceManager.GetString("frmMain_11189_Last_Seen_Zone_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11190_Last_Seen_Time_() As String
        Get
            Return ResourceManager.GetString("frmMain_11190_Last_Seen_Time_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11228_Location_() As String
        Get
            Return ResourceManager.GetString("frmMain_11228_Location_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11229_Came_From_() As String
        Get
            Return ResourceManager.GetString("frmMain_11229_Came_From_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11382_All_() As String
        Get
            Return ResourceManager.GetString("frmMain_11382_All_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11494_Delete_selected_certificates() As String
        Get
            Return ResourceManager.GetString("frmMain_11494_Delete_selected_certificates", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11498_Error_deleting_certificate_() As String
        Get
            Return ResourceManager.GetString("frmMain_11498_Error_deleting_certificate_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11516__activity_records_imported_Check_Server_Log_for_import_errors() As String
        Get
            Return ResourceManager.GetString("frmMain_11516__activity_records_imported_Check_Server_Log_for_import_errors", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11518_Error_Importing_() As String
        Get
            Return ResourceManager.GetString("frmMain_11518_Error_Importing_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11523_Error_Importing_() As String
        Get
            Return ResourceManager.GetString("frmMain_11523_Error_Importing_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11547_No_File_Chosen() As String
        Get
            Return ResourceManager.GetString("frmMain_11547_No_File_Chosen", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11552_File_not_found() As String
        Get
            Return ResourceManager.GetString("frmMain_11552_File_not_found", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11589_No_Activities_found_to_import() As String
        Get
            Return ResourceManager.GetString("frmMain_11589_No_Activities_found_to_import", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11592__Activities_found_in_Handheld_DBPlease_Confirm_you_want_to_import_these() As String
        Get
            Return ResourceManager.GetString("frmMain_11592__Activities_found_in_Handheld_DBPlease_Confirm_you_want_to_import_these", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11595_Would_you_like_to_clear_the_activity_queue_on_this_handheld_DB_nowThis_is_useful_if_youre_going_to_copy_the_file_back_onto_the_handheld() As String
        Get
            Return ResourceManager.GetString("frmMain_11595_Would_you_like_to_clear_the_activity_queue_on_this_handheld_DB_nowThis_is_useful_if_youre_going_to_copy_the_file_back_onto_the_handheld", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11603_Error_Opening_Handheld_File_() As String
        Get
            Return ResourceManager.GetString("frmMain_11603_Error_Opening_Handheld_File_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11639_Would_you_like_to_delete_this_import_file_now() As String
        Get
            Return ResourceManager.GetString("frmMain_11639_Would_you_like_to_delete_this_import_file_now", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11701_Error_Adding_User_Zone_() As String
        Get
            Return ResourceManager.GetString("frmMain_11701_Error_Adding_User_Zone_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11704_User_Given_Permission_for_Zone() As String
        Get
            Return ResourceManager.GetString("frmMain_11704_User_Given_Permission_for_Zone", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11753_Error_Adding_Timezones_User_() As String
        Get
            Return ResourceManager.GetString("frmMain_11753_Error_Adding_Timezones_User_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11756_User_Given_Permission_for_Time() As String
        Get
            Return ResourceManager.GetString("frmMain_11756_User_Given_Permission_for_Time", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11759_User_Already_Has_Permission_for_Time() As String
        Get
            Return ResourceManager.GetString("frmMain_11759_User_Already_Has_Permission_for_Time", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11766_Select_a_Zone_to_Remove_Permission_from() As String
        Get
            Return ResourceManager.GetString("frmMain_11766_Select_a_Zone_to_Remove_Permission_from", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11775_Error_Removing_User_Zone_() As String
        Get
            Return ResourceManager.GetString("frmMain_11775_Error_Removing_User_Zone_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11779_User_Permission_Removed_for_Zone() As String
        Get
            Return ResourceManager.GetString("frmMain_11779_User_Permission_Removed_for_Zone", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11787_Select_a_Timezone_to_Remove_Permission_from() As String
        Get
            Return ResourceManager.GetString("frmMain_11787_Select_a_Timezone_to_Remove_Permission_from", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11796_Error_Removing_timezones_users_() As String
        Get
            Return ResourceManager.GetString("frmMain_11796_Error_Removing_timezones_users_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11800_User_Permission_Removed_for_Timezone() As String
        Get
            Return ResourceManager.GetString("frmMain_11800_User_Permission_Removed_for_Timezone", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11830_1_End() As String
        Get
            Return ResourceManager.GetString("frmMain_11830_1_End", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11830_Name() As String
        Get
            Return ResourceManager.GetString("frmMain_11830_Name", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_119_Reader_has_Disconnected_from_Reader_Stream_() As String
        Get
            Return ResourceManager.GetString("frmMain_119_Reader_has_Disconnected_from_Reader_Stream_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1191_Checking_DB_For_Admins() As String
        Get
            Return ResourceManager.GetString("frmMain_1191_Checking_DB_For_Admins", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1196_Starting_XPE_Services() As String
        Get
            Return ResourceManager.GetString("frmMain_1196_Starting_XPE_Services", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1198_Connecting_to_XPE_Service() As String
        Get
            Return ResourceManager.GetString("frmMain_1198_Connecting_to_XPE_Service", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_11996_Successfully_Changed_Database() As String
        Get
            Return ResourceManager.GetString("frmMain_11996_Successfully_Changed_Database", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12000_Error_Connecting_to_DB__Reverting_to_old_values() As String
        Get
            Return ResourceManager.GetString("frmMain_12000_Error_Connecting_to_DB__Reverting_to_old_values", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1213_Error_Connecting_to_Service() As String
        Get
            Return ResourceManager.GetString("frmMain_1213_Error_Connecting_to_Service", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12259_Hide_Images() As String
        Get
            Return ResourceManager.GetString("frmMain_12259_Hide_Images", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12261_Display_Images() As String
        Get
            Return ResourceManager.GetString("frmMain_12261_Display_Images", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1229_1_Sample_Company() As String
        Get
            Return ResourceManager.GetString("frmMain_1229_1_Sample_Company", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1229_Enter_Company_Name() As String
        Get
            Return ResourceManager.GetString("frmMain_1229_Enter_Company_Name", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12320_Error_Generating_Muster_Report_() As String
        Get
            Return ResourceManager.GetString("frmMain_12320_Error_Generating_Muster_Report_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12328_Error_Generating_Occupancy_Report_() As String
        Get
            Return ResourceManager.GetString("frmMain_12328_Error_Generating_Occupancy_Report_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12343_Edit_() As String
        Get
            Return ResourceManager.GetString("frmMain_12343_Edit_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12393_1__is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_12393_1__is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12393_That_Badge__() As String
        Get
            Return ResourceManager.GetString("frmMain_12393_That_Badge__", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12426_100() As String
        Get
            Return ResourceManager.GetString("frmMain_12426_100", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12428_No_Battery() As String
        Get
            Return ResourceManager.GetString("frmMain_12428_No_Battery", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12473_Successfully_Added_Badge_() As String
        Get
            Return ResourceManager.GetString("frmMain_12473_Successfully_Added_Badge_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12475_Failed_To_Add_Badge_() As String
        Get
            Return ResourceManager.GetString("frmMain_12475_Failed_To_Add_Badge_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12639_Duplicate_wiegand_badge_number() As String
        Get
            Return ResourceManager.GetString("frmMain_12639_Duplicate_wiegand_badge_number", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12702_Failed_to_save_badge() As String
        Get
            Return ResourceManager.GetString("frmMain_12702_Failed_to_save_badge", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1274_Company() As String
        Get
            Return ResourceManager.GetString("frmMain_1274_Company", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1275_Administrator() As String
        Get
            Return ResourceManager.GetString("frmMain_1275_Administrator", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12752_Delete_Successful() As String
        Get
            Return ResourceManager.GetString("frmMain_12752_Delete_Successful", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12757_Failed_To_Delete() As String
        Get
            Return ResourceManager.GetString("frmMain_12757_Failed_To_Delete", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12770_Badges() As String
        Get
            Return ResourceManager.GetString("frmMain_12770_Badges", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12778_Do_you_want_to_clear_this_muster_data_before_you_Import() As String
        Get
            Return ResourceManager.GetString("frmMain_12778_Do_you_want_to_clear_this_muster_data_before_you_Import", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_128_Reader_has_Changed_() As String
        Get
            Return ResourceManager.GetString("frmMain_128_Reader_has_Changed_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12808_Error_Updating_User_Groups_() As String
        Get
            Return ResourceManager.GetString("frmMain_12808_Error_Updating_User_Groups_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12814_User_Added_to_Group() As String
        Get
            Return ResourceManager.GetString("frmMain_12814_User_Added_to_Group", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12832_Select_a_Group_to_Remove() As String
        Get
            Return ResourceManager.GetString("frmMain_12832_Select_a_Group_to_Remove", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12838_Error_Removing_Groups_user_() As String
        Get
            Return ResourceManager.GetString("frmMain_12838_Error_Removing_Groups_user_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12842_User_Removed_from_Group() As String
        Get
            Return ResourceManager.GetString("frmMain_12842_User_Removed_from_Group", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12855_Must_Select_Reader_to_Merge_With() As String
        Get
            Return ResourceManager.GetString("frmMain_12855_Must_Select_Reader_to_Merge_With", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12861_Serious_Error_Selecting_Reader__Contact_supportralvariacom() As String
        Get
            Return ResourceManager.GetString("frmMain_12861_Serious_Error_Selecting_Reader__Contact_supportralvariacom", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12888_Must_Select_Reader_to_Switch_To() As String
        Get
            Return ResourceManager.GetString("frmMain_12888_Must_Select_Reader_to_Switch_To", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12899_This_will_switch_the_GUID_on_these_two_records__Please_verify_the_data_is_correct_and_this_is_what_you_want() As String
        Get
            Return ResourceManager.GetString("frmMain_12899_This_will_switch_the_GUID_on_these_two_records__Please_verify_the_data_is_correct_and_this_is_what_you_want", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12927_Cant_Restore_Externally_Deleted_User() As String
        Get
            Return ResourceManager.GetString("frmMain_12927_Cant_Restore_Externally_Deleted_User", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12934_User_Record_Restored() As String
        Get
            Return ResourceManager.GetString("frmMain_12934_User_Record_Restored", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12936_Error_Restoring_Record_() As String
        Get
            Return ResourceManager.GetString("frmMain_12936_Error_Restoring_Record_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_12954_Badge_Already_Exists() As String
        Get
            Return ResourceManager.GetString("frmMain_12954_Badge_Already_Exists", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1296_frmMain_CriticalError1() As String
        Get
            Return ResourceManager.GetString("frmMain_1296_frmMain_CriticalError1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1297_frmMain_CriticalError2() As String
        Get
            Return ResourceManager.GetString("frmMain_1297_frmMain_CriticalError2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13008_Unexpected_Application_Error__Log_saved_to_desktop_file() As String
        Get
            Return ResourceManager.GetString("frmMain_13008_Unexpected_Application_Error__Log_saved_to_desktop_file", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13009_Please_email_this_file_to_supportralvariacom_and_describe_what_you_were_doing() As String
        Get
            Return ResourceManager.GetString("frmMain_13009_Please_email_this_file_to_supportralvariacom_and_describe_what_you_were_doing", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13031_Critical_Application_Error__Log_saved_to_desktop_file() As String
        Get
            Return ResourceManager.GetString("frmMain_13031_Critical_Application_Error__Log_saved_to_desktop_file", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13111_Inactive() As String
        Get
            Return ResourceManager.GetString("frmMain_13111_Inactive", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13115_Lost() As String
        Get
            Return ResourceManager.GetString("frmMain_13115_Lost", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13119_Returned() As String
        Get
            Return ResourceManager.GetString("frmMain_13119_Returned", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1317_XPressEntry() As String
        Get
            Return ResourceManager.GetString("frmMain_1317_XPressEntry", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13174_Copied_To_Clipboard() As String
        Get
            Return ResourceManager.GetString("frmMain_13174_Copied_To_Clipboard", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13207_1_Mark_All_Read() As String
        Get
            Return ResourceManager.GetString("frmMain_13207_1_Mark_All_Read", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13207_Are_you_sure_you_want_to_mark_ALL_messages_as_read() As String
        Get
            Return ResourceManager.GetString("frmMain_13207_Are_you_sure_you_want_to_mark_ALL_messages_as_read", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13209_1_Mark_Filtered_Messages_Read() As String
        Get
            Return ResourceManager.GetString("frmMain_13209_1_Mark_Filtered_Messages_Read", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13209_Are_you_sure_you_want_to_mark_all_filtered_messages_as_read() As String
        Get
            Return ResourceManager.GetString("frmMain_13209_Are_you_sure_you_want_to_mark_all_filtered_messages_as_read", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13238_Certiciates_added_to_() As String
        Get
            Return ResourceManager.GetString("frmMain_13238_Certiciates_added_to_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13240_Certiciates_not_added_to_user_() As String
        Get
            Return ResourceManager.GetString("frmMain_13240_Certiciates_not_added_to_user_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13268_User_has_no_access() As String
        Get
            Return ResourceManager.GetString("frmMain_13268_User_has_no_access", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13270_User_has_access_to_() As String
        Get
            Return ResourceManager.GetString("frmMain_13270_User_has_access_to_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13367_Please_enter_a_valid_number_in_the_Tag_Collection_Interval_ms_box() As String
        Get
            Return ResourceManager.GetString("frmMain_13367_Please_enter_a_valid_number_in_the_Tag_Collection_Interval_ms_box", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13381_TCPIP_Port_should_be_an_integer() As String
        Get
            Return ResourceManager.GetString("frmMain_13381_TCPIP_Port_should_be_an_integer", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13514_Failed_to_update_badge_() As String
        Get
            Return ResourceManager.GetString("frmMain_13514_Failed_to_update_badge_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_13834_Zone_Not_Selected() As String
        Get
            Return ResourceManager.GetString("frmMain_13834_Zone_Not_Selected", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_14452_Auto_Exit_Interval_must_be_a_valid_Number() As String
        Get
            Return ResourceManager.GetString("frmMain_14452_Auto_Exit_Interval_must_be_a_valid_Number", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_14718_Certificate() As String
        Get
            Return ResourceManager.GetString("frmMain_14718_Certificate", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15083_No_Associated_Reader() As String
        Get
            Return ResourceManager.GetString("frmMain_15083_No_Associated_Reader", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15095_Reader_Connected() As String
        Get
            Return ResourceManager.GetString("frmMain_15095_Reader_Connected", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15099_Antenna_Disconnected() As String
        Get
            Return ResourceManager.GetString("frmMain_15099_Antenna_Disconnected", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15104_Reader_Not_Connected() As String
        Get
            Return ResourceManager.GetString("frmMain_15104_Reader_Not_Connected", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15107_Reader_Disabled() As String
        Get
            Return ResourceManager.GetString("frmMain_15107_Reader_Disabled", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15141_Key_DEFAULT() As String
        Get
            Return ResourceManager.GetString("frmMain_15141_Key_DEFAULT", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15143_Key_IS_SET() As String
        Get
            Return ResourceManager.GetString("frmMain_15143_Key_IS_SET", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15286_Unknown() As String
        Get
            Return ResourceManager.GetString("frmMain_15286_Unknown", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15469_Disable() As String
        Get
            Return ResourceManager.GetString("frmMain_15469_Disable", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15471_Enable() As String
        Get
            Return ResourceManager.GetString("frmMain_15471_Enable", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15508_1_Optional() As String
        Get
            Return ResourceManager.GetString("frmMain_15508_1_Optional", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15508_Required() As String
        Get
            Return ResourceManager.GetString("frmMain_15508_Required", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15722_RFID_Reader_is_Disabled() As String
        Get
            Return ResourceManager.GetString("frmMain_15722_RFID_Reader_is_Disabled", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15728_Attempting_To_Connect() As String
        Get
            Return ResourceManager.GetString("frmMain_15728_Attempting_To_Connect", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15733_Connection_is_Active() As String
        Get
            Return ResourceManager.GetString("frmMain_15733_Connection_is_Active", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15934__Attempting_To_Connect() As String
        Get
            Return ResourceManager.GetString("frmMain_15934__Attempting_To_Connect", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15936___Attempting_To_Connect() As String
        Get
            Return ResourceManager.GetString("frmMain_15936___Attempting_To_Connect", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15938____Attempting_To_Connect() As String
        Get
            Return ResourceManager.GetString("frmMain_15938____Attempting_To_Connect", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15970_Service_Running_in_Application() As String
        Get
            Return ResourceManager.GetString("frmMain_15970_Service_Running_in_Application", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15973_Service_Running_Locally() As String
        Get
            Return ResourceManager.GetString("frmMain_15973_Service_Running_Locally", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15976_Service_Running_on_() As String
        Get
            Return ResourceManager.GetString("frmMain_15976_Service_Running_on_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_15979_Service_Error() As String
        Get
            Return ResourceManager.GetString("frmMain_15979_Service_Error", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16025_Sat() As String
        Get
            Return ResourceManager.GetString("frmMain_16025_Sat", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16162_Details_of_Service_Error() As String
        Get
            Return ResourceManager.GetString("frmMain_16162_Details_of_Service_Error", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16206_Serious_Error_() As String
        Get
            Return ResourceManager.GetString("frmMain_16206_Serious_Error_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16209_User_Already_Exists_with_that_SID_() As String
        Get
            Return ResourceManager.GetString("frmMain_16209_User_Already_Exists_with_that_SID_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16228_Error_Inserting_User_NTID_() As String
        Get
            Return ResourceManager.GetString("frmMain_16228_Error_Inserting_User_NTID_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1623_Before_using_the_program_an_Administrator_must_be_added() As String
        Get
            Return ResourceManager.GetString("frmMain_1623_Before_using_the_program_an_Administrator_must_be_added", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16234_Enter_Qualified_User_Name_USER_or_USERDOMAIN() As String
        Get
            Return ResourceManager.GetString("frmMain_16234_Enter_Qualified_User_Name_USER_or_USERDOMAIN", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16259_Could_not_find_() As String
        Get
            Return ResourceManager.GetString("frmMain_16259_Could_not_find_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16267_1__Not_Found() As String
        Get
            Return ResourceManager.GetString("frmMain_16267_1__Not_Found", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16267_User_() As String
        Get
            Return ResourceManager.GetString("frmMain_16267_User_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16398_Upload_Screenshots_for_this_Session() As String
        Get
            Return ResourceManager.GetString("frmMain_16398_Upload_Screenshots_for_this_Session", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16402_Stop_Sending_Screenshots() As String
        Get
            Return ResourceManager.GetString("frmMain_16402_Stop_Sending_Screenshots", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1645_Only_administrators_can_viewedit_information_at_this_time() As String
        Get
            Return ResourceManager.GetString("frmMain_1645_Only_administrators_can_viewedit_information_at_this_time", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16485_This_will_create_an_exported_version_of_your_search_Press_Yes_to_Continue() As String
        Get
            Return ResourceManager.GetString("frmMain_16485_This_will_create_an_exported_version_of_your_search_Press_Yes_to_Continue", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16534_Backup_File_Created_The_file_location_is_saved_to_your_clipboardWould_you_like_to_open_the_directory_it_is_saved_in() As String
        Get
            Return ResourceManager.GetString("frmMain_16534_Backup_File_Created_The_file_location_is_saved_to_your_clipboardWould_you_like_to_open_the_directory_it_is_saved_in", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16544_Reader_GUID__() As String
        Get
            Return ResourceManager.GetString("frmMain_16544_Reader_GUID__", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16610_Muster_Users() As String
        Get
            Return ResourceManager.GetString("frmMain_16610_Muster_Users", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16614_Mustering_Site__() As String
        Get
            Return ResourceManager.GetString("frmMain_16614_Mustering_Site__", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1668_Cancel_current_edits() As String
        Get
            Return ResourceManager.GetString("frmMain_1668_Cancel_current_edits", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16718_Could_Not_Create_Mustering_Site() As String
        Get
            Return ResourceManager.GetString("frmMain_16718_Could_Not_Create_Mustering_Site", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16741_Not_Yet_Implemented() As String
        Get
            Return ResourceManager.GetString("frmMain_16741_Not_Yet_Implemented", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16751_Enter_Freedom_Key() As String
        Get
            Return ResourceManager.GetString("frmMain_16751_Enter_Freedom_Key", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16770_Switch_to__() As String
        Get
            Return ResourceManager.GetString("frmMain_16770_Switch_to__", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16812_Enter_Freedom_Access_Key() As String
        Get
            Return ResourceManager.GetString("frmMain_16812_Enter_Freedom_Access_Key", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16822_Key_SET() As String
        Get
            Return ResourceManager.GetString("frmMain_16822_Key_SET", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16841__badge_records_with_this_badge_type__Changing_the_wiegand_format_will_update_the_raw_badge_data_for_() As String
        Get
            Return ResourceManager.GetString("frmMain_16841__badge_records_with_this_badge_type__Changing_the_wiegand_format_will_update_the_raw_badge_data_for_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1685_All_Handhelds() As String
        Get
            Return ResourceManager.GetString("frmMain_1685_All_Handhelds", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16851_Failed_to_update_all_Raw_Badge_Types_() As String
        Get
            Return ResourceManager.GetString("frmMain_16851_Failed_to_update_all_Raw_Badge_Types_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16871_This_will_reset_the_freedom_board_activity_memory_Are_you_sure_you_would_like_to_proceed() As String
        Get
            Return ResourceManager.GetString("frmMain_16871_This_will_reset_the_freedom_board_activity_memory_Are_you_sure_you_would_like_to_proceed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16938_1_Are_you_sure() As String
        Get
            Return ResourceManager.GetString("frmMain_16938_1_Are_you_sure", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_16938_This_will_run_a_full_sync_Press_Yes_to_Continue() As String
        Get
            Return ResourceManager.GetString("frmMain_16938_This_will_run_a_full_sync_Press_Yes_to_Continue", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_17008_Error_Adding_File_() As String
        Get
            Return ResourceManager.GetString("frmMain_17008_Error_Adding_File_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_17015_Could_Not_Find_File_() As String
        Get
            Return ResourceManager.GetString("frmMain_17015_Could_Not_Find_File_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_17115_This_setting_will_take_effect_after_you_restart_the_application_Restart_now() As String
        Get
            Return ResourceManager.GetString("frmMain_17115_This_setting_will_take_effect_after_you_restart_the_application_Restart_now", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_17176_Serial_Port() As String
        Get
            Return ResourceManager.GetString("frmMain_17176_Serial_Port", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_17177_Baud_Rate() As String
        Get
            Return ResourceManager.GetString("frmMain_17177_Baud_Rate", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_17181_TCPIP_Address() As String
        Get
            Return ResourceManager.GetString("frmMain_17181_TCPIP_Address", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_17182_TCPIP_Port() As String
        Get
            Return ResourceManager.GetString("frmMain_17182_TCPIP_Port", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1750_Only_administrators_can_viewedit_this_information() As String
        Get
            Return ResourceManager.GetString("frmMain_1750_Only_administrators_can_viewedit_this_information", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1795_Thank_you_for_evaluating_our_product() As String
        Get
            Return ResourceManager.GetString("frmMain_1795_Thank_you_for_evaluating_our_product", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1815_1_seconds() As String
        Get
            Return ResourceManager.GetString("frmMain_1815_1_seconds", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1815_Return_in_() As String
        Get
            Return ResourceManager.GetString("frmMain_1815_Return_in_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_1845_Attachments() As String
        Get
            Return ResourceManager.GetString("frmMain_1845_Attachments", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2018_Send_all_occupants_of_this_zone_outside() As String
        Get
            Return ResourceManager.GetString("frmMain_2018_Send_all_occupants_of_this_zone_outside", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2078_Logged_In_() As String
        Get
            Return ResourceManager.GetString("frmMain_2078_Logged_In_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2556_Error_Updating_Views_() As String
        Get
            Return ResourceManager.GetString("frmMain_2556_Error_Updating_Views_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2602__Unread_Message() As String
        Get
            Return ResourceManager.GetString("frmMain_2602__Unread_Message", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2602_1__Unread_Messages() As String
        Get
            Return ResourceManager.GetString("frmMain_2602_1__Unread_Messages", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2603__Messages_are_Filtered() As String
        Get
            Return ResourceManager.GetString("frmMain_2603__Messages_are_Filtered", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2618_1_Missing_() As String
        Get
            Return ResourceManager.GetString("frmMain_2618_1_Missing_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2618_Scanned_() As String
        Get
            Return ResourceManager.GetString("frmMain_2618_Scanned_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2619_Scanned_() As String
        Get
            Return ResourceManager.GetString("frmMain_2619_Scanned_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2620_Missing_() As String
        Get
            Return ResourceManager.GetString("frmMain_2620_Missing_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2655_1__Inside_() As String
        Get
            Return ResourceManager.GetString("frmMain_2655_1__Inside_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2655_Total_Occupancy_() As String
        Get
            Return ResourceManager.GetString("frmMain_2655_Total_Occupancy_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2949_Last_Change() As String
        Get
            Return ResourceManager.GetString("frmMain_2949_Last_Change", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2972_Status() As String
        Get
            Return ResourceManager.GetString("frmMain_2972_Status", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_2994_Badge_() As String
        Get
            Return ResourceManager.GetString("frmMain_2994_Badge_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3004_Reader() As String
        Get
            Return ResourceManager.GetString("frmMain_3004_Reader", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3016_Area() As String
        Get
            Return ResourceManager.GetString("frmMain_3016_Area", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3023_Time() As String
        Get
            Return ResourceManager.GetString("frmMain_3023_Time", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3138_Database_picture_field_is_corrupt() As String
        Get
            Return ResourceManager.GetString("frmMain_3138_Database_picture_field_is_corrupt", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3139_Images_can_not_display_For_support_contactRalvaria_at_wwwRalvariacom() As String
        Get
            Return ResourceManager.GetString("frmMain_3139_Images_can_not_display_For_support_contactRalvaria_at_wwwRalvariacom", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3141_Error_Loading_Records_() As String
        Get
            Return ResourceManager.GetString("frmMain_3141_Error_Loading_Records_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3142_For_support_contact_Ralvaria_at_wwwRalvariacom() As String
        Get
            Return ResourceManager.GetString("frmMain_3142_For_support_contact_Ralvaria_at_wwwRalvariacom", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3217_Badge_() As String
        Get
            Return ResourceManager.GetString("frmMain_3217_Badge_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3229_Last_Location_() As String
        Get
            Return ResourceManager.GetString("frmMain_3229_Last_Location_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3243_Database_picture_field_is_corruptImages_can_not_display_For_support_contactRalvaria_at_wwwRalvariacom() As String
        Get
            Return ResourceManager.GetString("frmMain_3243_Database_picture_field_is_corruptImages_can_not_display_For_support_contactRalvaria_at_wwwRalvariacom", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_326_Are_you_sure_you_would_like_to_exit() As String
        Get
            Return ResourceManager.GetString("frmMain_326_Are_you_sure_you_would_like_to_exit", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3294_Recent_Activity() As String
        Get
            Return ResourceManager.GetString("frmMain_3294_Recent_Activity", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3296_Occupancy_() As String
        Get
            Return ResourceManager.GetString("frmMain_3296_Occupancy_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3299__Activity_() As String
        Get
            Return ResourceManager.GetString("frmMain_3299__Activity_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3301_Reader_Activity_() As String
        Get
            Return ResourceManager.GetString("frmMain_3301_Reader_Activity_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3635_Error_loading_zonesdoors__() As String
        Get
            Return ResourceManager.GetString("frmMain_3635_Error_loading_zonesdoors__", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3890__Image() As String
        Get
            Return ResourceManager.GetString("frmMain_3890__Image", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3892_Time_Stamp() As String
        Get
            Return ResourceManager.GetString("frmMain_3892_Time_Stamp", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_3928_Failed_to_retrieve_activity_history_from_database_() As String
        Get
            Return ResourceManager.GetString("frmMain_3928_Failed_to_retrieve_activity_history_from_database_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4041_Start_() As String
        Get
            Return ResourceManager.GetString("frmMain_4041_Start_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4042_End_() As String
        Get
            Return ResourceManager.GetString("frmMain_4042_End_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4046_Entry_Granted() As String
        Get
            Return ResourceManager.GetString("frmMain_4046_Entry_Granted", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4154_Time_In_() As String
        Get
            Return ResourceManager.GetString("frmMain_4154_Time_In_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4185_Time_Entered() As String
        Get
            Return ResourceManager.GetString("frmMain_4185_Time_Entered", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4289_Badge__() As String
        Get
            Return ResourceManager.GetString("frmMain_4289_Badge__", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4290_Company_() As String
        Get
            Return ResourceManager.GetString("frmMain_4290_Company_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4297_Entered_() As String
        Get
            Return ResourceManager.GetString("frmMain_4297_Entered_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4297_Last_Seen_() As String
        Get
            Return ResourceManager.GetString("frmMain_4297_Last_Seen_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4318_Error_Loading_ListView_() As String
        Get
            Return ResourceManager.GetString("frmMain_4318_Error_Loading_ListView_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4346_Badge() As String
        Get
            Return ResourceManager.GetString("frmMain_4346_Badge", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4351_Time_in_Zone() As String
        Get
            Return ResourceManager.GetString("frmMain_4351_Time_in_Zone", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4380_Last_Seen() As String
        Get
            Return ResourceManager.GetString("frmMain_4380_Last_Seen", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4401_Failed_to_retrieve_occupancy_records_() As String
        Get
            Return ResourceManager.GetString("frmMain_4401_Failed_to_retrieve_occupancy_records_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4506_Error_Loading_Activity_Records_() As String
        Get
            Return ResourceManager.GetString("frmMain_4506_Error_Loading_Activity_Records_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4597_Activity_() As String
        Get
            Return ResourceManager.GetString("frmMain_4597_Activity_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4633_Muster_Activity_in_Last_() As String
        Get
            Return ResourceManager.GetString("frmMain_4633_Muster_Activity_in_Last_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4666_Filtered_on() As String
        Get
            Return ResourceManager.GetString("frmMain_4666_Filtered_on", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4678_Filter_contains_invalid_characters() As String
        Get
            Return ResourceManager.GetString("frmMain_4678_Filter_contains_invalid_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4681_Filtered_on_() As String
        Get
            Return ResourceManager.GetString("frmMain_4681_Filtered_on_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4984_Capture() As String
        Get
            Return ResourceManager.GetString("frmMain_4984_Capture", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_4989_Snap() As String
        Get
            Return ResourceManager.GetString("frmMain_4989_Snap", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5064_This_new_employee_must_be_saved_before_adding_a_fingerprint() As String
        Get
            Return ResourceManager.GetString("frmMain_5064_This_new_employee_must_be_saved_before_adding_a_fingerprint", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5102_Verified_Success() As String
        Get
            Return ResourceManager.GetString("frmMain_5102_Verified_Success", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5104_Verified_Failure() As String
        Get
            Return ResourceManager.GetString("frmMain_5104_Verified_Failure", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5109_Delete_Fingerprint() As String
        Get
            Return ResourceManager.GetString("frmMain_5109_Delete_Fingerprint", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5249_Again() As String
        Get
            Return ResourceManager.GetString("frmMain_5249_Again", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5277_Adding_New_Record() As String
        Get
            Return ResourceManager.GetString("frmMain_5277_Adding_New_Record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5290_Only_administrators_can_change_passwords() As String
        Get
            Return ResourceManager.GetString("frmMain_5290_Only_administrators_can_change_passwords", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5339_A_user_must_be_added_to_use_XPressEntryWould_you_still_like_to_exit() As String
        Get
            Return ResourceManager.GetString("frmMain_5339_A_user_must_be_added_to_use_XPressEntryWould_you_still_like_to_exit", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5718_The_first_user_entered_into_thedatabase_must_be_an_administrator() As String
        Get
            Return ResourceManager.GetString("frmMain_5718_The_first_user_entered_into_thedatabase_must_be_an_administrator", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5726_Only_administrators_can_change_this_field() As String
        Get
            Return ResourceManager.GetString("frmMain_5726_Only_administrators_can_change_this_field", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5746_Delete_this_users_login_and_password() As String
        Get
            Return ResourceManager.GetString("frmMain_5746_Delete_this_users_login_and_password", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5954_Only_administrators_can_delete_pictures() As String
        Get
            Return ResourceManager.GetString("frmMain_5954_Only_administrators_can_delete_pictures", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5958_Delete_this_image() As String
        Get
            Return ResourceManager.GetString("frmMain_5958_Delete_this_image", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_5977_Only_administrators_can_change_pictures() As String
        Get
            Return ResourceManager.GetString("frmMain_5977_Only_administrators_can_change_pictures", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6005_Error_Loading_Image_() As String
        Get
            Return ResourceManager.GetString("frmMain_6005_Error_Loading_Image_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6013_1_Please_Confirm() As String
        Get
            Return ResourceManager.GetString("frmMain_6013_1_Please_Confirm", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6013_This_will_clear_the_Credential_from_the_selected_reader__This_can_not_be_undone__Are_you_sure() As String
        Get
            Return ResourceManager.GetString("frmMain_6013_This_will_clear_the_Credential_from_the_selected_reader__This_can_not_be_undone__Are_you_sure", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6027_This_will_clear_ALL_Readers_Credentials__This_can_not_be_undone__Are_you_sure() As String
        Get
            Return ResourceManager.GetString("frmMain_6027_This_will_clear_ALL_Readers_Credentials__This_can_not_be_undone__Are_you_sure", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_626_Starting_XPressEntry() As String
        Get
            Return ResourceManager.GetString("frmMain_626_Starting_XPressEntry", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6294_1__Records() As String
        Get
            Return ResourceManager.GetString("frmMain_6294_1__Records", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6294_Loading_() As String
        Get
            Return ResourceManager.GetString("frmMain_6294_Loading_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6359_1__Records_() As String
        Get
            Return ResourceManager.GetString("frmMain_6359_1__Records_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6359_2_0000_seconds() As String
        Get
            Return ResourceManager.GetString("frmMain_6359_2_0000_seconds", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6359_Time_to_Read_() As String
        Get
            Return ResourceManager.GetString("frmMain_6359_Time_to_Read_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6362_There_was_an_error_while_loading_records_() As String
        Get
            Return ResourceManager.GetString("frmMain_6362_There_was_an_error_while_loading_records_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_650_Loading_INI_Settings() As String
        Get
            Return ResourceManager.GetString("frmMain_650_Loading_INI_Settings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6548__Entry_NA() As String
        Get
            Return ResourceManager.GetString("frmMain_6548__Entry_NA", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6549__Updated_NA() As String
        Get
            Return ResourceManager.GetString("frmMain_6549__Updated_NA", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6617_Reader_GUID() As String
        Get
            Return ResourceManager.GetString("frmMain_6617_Reader_GUID", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6618_Freedom_Board() As String
        Get
            Return ResourceManager.GetString("frmMain_6618_Freedom_Board", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6807_Would_you_like_to_login_to_XPressEntry() As String
        Get
            Return ResourceManager.GetString("frmMain_6807_Would_you_like_to_login_to_XPressEntry", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_689_Setting_Up_Service_Communications() As String
        Get
            Return ResourceManager.GetString("frmMain_689_Setting_Up_Service_Communications", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6979_Restore() As String
        Get
            Return ResourceManager.GetString("frmMain_6979_Restore", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_6982_Delete() As String
        Get
            Return ResourceManager.GetString("frmMain_6982_Delete", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7001_Deleted_External_Record() As String
        Get
            Return ResourceManager.GetString("frmMain_7001_Deleted_External_Record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7003_External_Record() As String
        Get
            Return ResourceManager.GetString("frmMain_7003_External_Record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7005_Deleted_Record() As String
        Get
            Return ResourceManager.GetString("frmMain_7005_Deleted_Record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7057_There_was_an_error_reading_from_the_database_() As String
        Get
            Return ResourceManager.GetString("frmMain_7057_There_was_an_error_reading_from_the_database_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7074_1_Tue() As String
        Get
            Return ResourceManager.GetString("frmMain_7074_1_Tue", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7074_2_Wed() As String
        Get
            Return ResourceManager.GetString("frmMain_7074_2_Wed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7074_3_Th() As String
        Get
            Return ResourceManager.GetString("frmMain_7074_3_Th", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7074_4_Fri() As String
        Get
            Return ResourceManager.GetString("frmMain_7074_4_Fri", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7074_5_Sat() As String
        Get
            Return ResourceManager.GetString("frmMain_7074_5_Sat", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7074_6_Sun() As String
        Get
            Return ResourceManager.GetString("frmMain_7074_6_Sun", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7074_Mon() As String
        Get
            Return ResourceManager.GetString("frmMain_7074_Mon", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7076_Start() As String
        Get
            Return ResourceManager.GetString("frmMain_7076_Start", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_722_Checking_Database_Connection_() As String
        Get
            Return ResourceManager.GetString("frmMain_722_Checking_Database_Connection_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_741_This_appears_to_be_the_first_time_XPressEntry_has_been_run() As String
        Get
            Return ResourceManager.GetString("frmMain_741_This_appears_to_be_the_first_time_XPressEntry_has_been_run", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_742_1_Setup_XPressEntry() As String
        Get
            Return ResourceManager.GetString("frmMain_742_1_Setup_XPressEntry", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_742_We_first_need_to_set_the_location_of_your_database() As String
        Get
            Return ResourceManager.GetString("frmMain_742_We_first_need_to_set_the_location_of_your_database", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_751_Will_you_being_viewing_Entry_and_Exit_activities_with_XPressEntry() As String
        Get
            Return ResourceManager.GetString("frmMain_751_Will_you_being_viewing_Entry_and_Exit_activities_with_XPressEntry", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_752_Will_you_being_viewing_Muster_activities_with_XPressEntry() As String
        Get
            Return ResourceManager.GetString("frmMain_752_Will_you_being_viewing_Muster_activities_with_XPressEntry", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7638_Error_while_trying_to_save_record_() As String
        Get
            Return ResourceManager.GetString("frmMain_7638_Error_while_trying_to_save_record_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7755_This_badge_number_is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7755_This_badge_number_is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7760_First_name_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_7760_First_name_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7763_Name_contains_invalid_characters() As String
        Get
            Return ResourceManager.GetString("frmMain_7763_Name_contains_invalid_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7764_BadgeNo_contains_invalid_characters() As String
        Get
            Return ResourceManager.GetString("frmMain_7764_BadgeNo_contains_invalid_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7772_Last_name_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_7772_Last_name_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7781_Role_is_not_set() As String
        Get
            Return ResourceManager.GetString("frmMain_7781_Role_is_not_set", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7789_Login_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_7789_Login_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_779_Could_Not_Connect_to_XPressEntry_Database() As String
        Get
            Return ResourceManager.GetString("frmMain_779_Could_Not_Connect_to_XPressEntry_Database", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7795_Login_must_contain_at_least_one_letter() As String
        Get
            Return ResourceManager.GetString("frmMain_7795_Login_must_contain_at_least_one_letter", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7799_Login_must_be_at_least_3_characters() As String
        Get
            Return ResourceManager.GetString("frmMain_7799_Login_must_be_at_least_3_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_780_Would_you_like_to_set_the_connection_manually__No_will_exit_the_application() As String
        Get
            Return ResourceManager.GetString("frmMain_780_Would_you_like_to_set_the_connection_manually__No_will_exit_the_application", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7805_This_login_is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7805_This_login_is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_781_XPressEntry_Database_Connection_Error() As String
        Get
            Return ResourceManager.GetString("frmMain_781_XPressEntry_Database_Connection_Error", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7813_Password_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_7813_Password_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7817_Password_must_be_at_least_4_characters() As String
        Get
            Return ResourceManager.GetString("frmMain_7817_Password_must_be_at_least_4_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7817_Password_must_be_at_least_8_characters() As String
        Get
            Return ResourceManager.GetString("frmMain_7817_Password_must_be_at_least_8_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7821_Passwords_must_match() As String
        Get
            Return ResourceManager.GetString("frmMain_7821_Passwords_must_match", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7838_This_badge__is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7838_This_badge__is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7847_This_Employee_is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7847_This_Employee_is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7854_Company_name_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_7854_Company_name_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7857_Company_name_contains_invalid_characters() As String
        Get
            Return ResourceManager.GetString("frmMain_7857_Company_name_contains_invalid_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7863_This_company_name_is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7863_This_company_name_is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7871__name_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_7871__name_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7874__IDSCAN_license_exceeded() As String
        Get
            Return ResourceManager.GetString("frmMain_7874__IDSCAN_license_exceeded", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7874__name_contains_invalid_characters() As String
        Get
            Return ResourceManager.GetString("frmMain_7874__name_contains_invalid_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7877_Outside_Zones_must_also_be_muster_points() As String
        Get
            Return ResourceManager.GetString("frmMain_7877_Outside_Zones_must_also_be_muster_points", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7883_This_Zone_name_is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7883_This_Zone_name_is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7891_Room_name_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_7891_Room_name_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7894_Room_must_belong_to_a_zone() As String
        Get
            Return ResourceManager.GetString("frmMain_7894_Room_must_belong_to_a_zone", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_790_Ensuring_Database_Tables_Exist() As String
        Get
            Return ResourceManager.GetString("frmMain_790_Ensuring_Database_Tables_Exist", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7900_This_Room_name_is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7900_This_Room_name_is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7917_Name_is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7917_Name_is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7923_Starting_() As String
        Get
            Return ResourceManager.GetString("frmMain_7923_Starting_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7926_Ending_() As String
        Get
            Return ResourceManager.GetString("frmMain_7926_Ending_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7929__and_ending_() As String
        Get
            Return ResourceManager.GetString("frmMain_7929__and_ending_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7929_1__can_not_be_the_same() As String
        Get
            Return ResourceManager.GetString("frmMain_7929_1__can_not_be_the_same", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_793_1_Do_you_want_to_Continue() As String
        Get
            Return ResourceManager.GetString("frmMain_793_1_Do_you_want_to_Continue", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_793_Problem_creating_database_tables_() As String
        Get
            Return ResourceManager.GetString("frmMain_793_Problem_creating_database_tables_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7948_This_door_tag_number_is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7948_This_door_tag_number_is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7954_This_door_tag_number_is_in_use_at_another_door() As String
        Get
            Return ResourceManager.GetString("frmMain_7954_This_door_tag_number_is_in_use_at_another_door", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7957_This_door_tag_number_is_already_in_use_as_a_badge() As String
        Get
            Return ResourceManager.GetString("frmMain_7957_This_door_tag_number_is_already_in_use_as_a_badge", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7968_Reader_name_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_7968_Reader_name_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7971_Reader_name_contains_invalid_characters() As String
        Get
            Return ResourceManager.GetString("frmMain_7971_Reader_name_contains_invalid_characters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7977_This_reader_name_is_already_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_7977_This_reader_name_is_already_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7983_Must_Set_Door() As String
        Get
            Return ResourceManager.GetString("frmMain_7983_Must_Set_Door", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7987_Must_Set_Reader_Profile() As String
        Get
            Return ResourceManager.GetString("frmMain_7987_Must_Set_Reader_Profile", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7991_Must_Set_Reader_Zone() As String
        Get
            Return ResourceManager.GetString("frmMain_7991_Must_Set_Reader_Zone", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_7996_Group_name_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_7996_Group_name_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8001_Role_name_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_8001_Role_name_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8006_Name_can_not_be_empty() As String
        Get
            Return ResourceManager.GetString("frmMain_8006_Name_can_not_be_empty", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_801_Error_Creating_Default_Database_INI_File() As String
        Get
            Return ResourceManager.GetString("frmMain_801_Error_Creating_Default_Database_INI_File", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8015_1__badge_records__Changing_the_wiegand_format_will_update_the_raw_badge_data_for_() As String
        Get
            Return ResourceManager.GetString("frmMain_8015_1__badge_records__Changing_the_wiegand_format_will_update_the_raw_badge_data_for_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8015_2__many_badges__Are_you_sure_you_would_like_to_proceed() As String
        Get
            Return ResourceManager.GetString("frmMain_8015_2__many_badges__Are_you_sure_you_would_like_to_proceed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8015_You_have_() As String
        Get
            Return ResourceManager.GetString("frmMain_8015_You_have_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8018_Your_raw_badge_data_has_not_been_updated__Please_come_back_and_update_this_at_a_later_date_by_pressing_the_update_button_below() As String
        Get
            Return ResourceManager.GetString("frmMain_8018_Your_raw_badge_data_has_not_been_updated__Please_come_back_and_update_this_at_a_later_date_by_pressing_the_update_button_below", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8044_This_will_restore_this_record__Are_you_sure() As String
        Get
            Return ResourceManager.GetString("frmMain_8044_This_will_restore_this_record__Are_you_sure", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8046_Are_you_sure_you_want_to_delete_this_record() As String
        Get
            Return ResourceManager.GetString("frmMain_8046_Are_you_sure_you_want_to_delete_this_record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8051_No_records_to_delete() As String
        Get
            Return ResourceManager.GetString("frmMain_8051_No_records_to_delete", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8053_No_record_selected() As String
        Get
            Return ResourceManager.GetString("frmMain_8053_No_record_selected", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8078_1__is_already_in_use_by_() As String
        Get
            Return ResourceManager.GetString("frmMain_8078_1__is_already_in_use_by_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8078_2_Delete_Badge_from_Either_User_to_continue() As String
        Get
            Return ResourceManager.GetString("frmMain_8078_2_Delete_Badge_from_Either_User_to_continue", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8078_3_Error_Restoring_User() As String
        Get
            Return ResourceManager.GetString("frmMain_8078_3_Error_Restoring_User", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8078_Badge__() As String
        Get
            Return ResourceManager.GetString("frmMain_8078_Badge__", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8092_You_cant_delete_yourself() As String
        Get
            Return ResourceManager.GetString("frmMain_8092_You_cant_delete_yourself", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8100_This_Record_has_dependent_records__Are_you_sure_you_want_to_delete_it() As String
        Get
            Return ResourceManager.GetString("frmMain_8100_This_Record_has_dependent_records__Are_you_sure_you_want_to_delete_it", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8107_Cant_delete_company_while_editing_a_user() As String
        Get
            Return ResourceManager.GetString("frmMain_8107_Cant_delete_company_while_editing_a_user", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_811_Creating_Backup_Provider() As String
        Get
            Return ResourceManager.GetString("frmMain_811_Creating_Backup_Provider", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8168_Badge_Layout_Not_Valid() As String
        Get
            Return ResourceManager.GetString("frmMain_8168_Badge_Layout_Not_Valid", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_822_This_is_an_unregistered_version_of_XPressEntry() As String
        Get
            Return ResourceManager.GetString("frmMain_822_This_is_an_unregistered_version_of_XPressEntry", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_823_It_may_be_used_for_60_minutes_before_it_closes_automatically() As String
        Get
            Return ResourceManager.GetString("frmMain_823_It_may_be_used_for_60_minutes_before_it_closes_automatically", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8283_1__These_badges_are_currently_in_use() As String
        Get
            Return ResourceManager.GetString("frmMain_8283_1__These_badges_are_currently_in_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8283_Cannot_restore_the_following_badges_() As String
        Get
            Return ResourceManager.GetString("frmMain_8283_Cannot_restore_the_following_badges_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8378_Password_must_contain() As String
        Get
            Return ResourceManager.GetString("frmMain_8378_Password_must_contain", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8506_Exit() As String
        Get
            Return ResourceManager.GetString("frmMain_8506_Exit", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8507_Entry() As String
        Get
            Return ResourceManager.GetString("frmMain_8507_Entry", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8508_Muster() As String
        Get
            Return ResourceManager.GetString("frmMain_8508_Muster", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8509_Verify() As String
        Get
            Return ResourceManager.GetString("frmMain_8509_Verify", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8650_Error_loading_users_for_Activity_History_filter_() As String
        Get
            Return ResourceManager.GetString("frmMain_8650_Error_loading_users_for_Activity_History_filter_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8792_Only_administrators_can_delete_activity_records() As String
        Get
            Return ResourceManager.GetString("frmMain_8792_Only_administrators_can_delete_activity_records", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8796_This_should_only_be_used_to_correct_a_SafetyAttendant_error_Are_you_sure_you_would_like_to_permanently_delete_this_activity_record() As String
        Get
            Return ResourceManager.GetString("frmMain_8796_This_should_only_be_used_to_correct_a_SafetyAttendant_error_Are_you_sure_you_would_like_to_permanently_delete_this_activity_record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8808_Could_not_find_badge_activity_with_id_() As String
        Get
            Return ResourceManager.GetString("frmMain_8808_Could_not_find_badge_activity_with_id_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8831_Record_Count_() As String
        Get
            Return ResourceManager.GetString("frmMain_8831_Record_Count_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8855_This_should_only_be_used_to_correct_a_SafetyAttendant_error_Are_you_sure_you_would_like_to_restore_this_activity_record() As String
        Get
            Return ResourceManager.GetString("frmMain_8855_This_should_only_be_used_to_correct_a_SafetyAttendant_error_Are_you_sure_you_would_like_to_restore_this_activity_record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8912_Only_administrators_can_manually_exit_a_user() As String
        Get
            Return ResourceManager.GetString("frmMain_8912_Only_administrators_can_manually_exit_a_user", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8916_1__from_All_() As String
        Get
            Return ResourceManager.GetString("frmMain_8916_1__from_All_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8916_2() As String
        Get
            Return ResourceManager.GetString("frmMain_8916_2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8916_Are_you_sure_you_would_like_to_Exit_this_() As String
        Get
            Return ResourceManager.GetString("frmMain_8916_Are_you_sure_you_would_like_to_Exit_this_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8922_Exited_manually_on_Server() As String
        Get
            Return ResourceManager.GetString("frmMain_8922_Exited_manually_on_Server", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8963_Only_administrators_can_reverse_travel_direction() As String
        Get
            Return ResourceManager.GetString("frmMain_8963_Only_administrators_can_reverse_travel_direction", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_8967_This_should_only_be_used_to_correct_a_SafetyAttendant_error_Are_you_sure_you_would_like_to_reverse_the_travel_direction_for_this_activity_record() As String
        Get
            Return ResourceManager.GetString("frmMain_8967_This_should_only_be_used_to_correct_a_SafetyAttendant_error_Are_you_sure_you_would_like_to_reverse_the_travel_direction_for_this_activity_record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_9462_Problem_during_database_search_() As String
        Get
            Return ResourceManager.GetString("frmMain_9462_Problem_during_database_search_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_9463_if_problem_persists_contact_Ralvaria_wwwralvariacom() As String
        Get
            Return ResourceManager.GetString("frmMain_9463_if_problem_persists_contact_Ralvaria_wwwralvariacom", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_948_Your_database_is_currently_located_outside_the_Common_Application_Data_folder_() As String
        Get
            Return ResourceManager.GetString("frmMain_948_Your_database_is_currently_located_outside_the_Common_Application_Data_folder_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_9485_No_Activity_Data_to_display() As String
        Get
            Return ResourceManager.GetString("frmMain_9485_No_Activity_Data_to_display", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_949_Without_the_correct_Windows_User_Account_settings_your_database_may_not_have_WRITE_privelegesMoving_your_database_to() As String
        Get
            Return ResourceManager.GetString("frmMain_949_Without_the_correct_Windows_User_Account_settings_your_database_may_not_have_WRITE_privelegesMoving_your_database_to", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_9497_Type_() As String
        Get
            Return ResourceManager.GetString("frmMain_9497_Type_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_9498_Time_() As String
        Get
            Return ResourceManager.GetString("frmMain_9498_Time_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_9499_Data_() As String
        Get
            Return ResourceManager.GetString("frmMain_9499_Data_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_951_will_avoid_this_potential_problemPress_Yes_to_acknowledge_this_is_correctPressing_Yes_will_NOT_modify_or_move_your_database() As String
        Get
            Return ResourceManager.GetString("frmMain_951_will_avoid_this_potential_problemPress_Yes_to_acknowledge_this_is_correctPressing_Yes_will_NOT_modify_or_move_your_database", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_9632_No() As String
        Get
            Return ResourceManager.GetString("frmMain_9632_No", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_9635_Yes() As String
        Get
            Return ResourceManager.GetString("frmMain_9635_Yes", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_966_Setting_Main_Form_View() As String
        Get
            Return ResourceManager.GetString("frmMain_966_Setting_Main_Form_View", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_992_Converting_Pictures_to_Thumbnails_where_needed() As String
        Get
            Return ResourceManager.GetString("frmMain_992_Converting_Pictures_to_Thumbnails_where_needed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_996_Loading_Initial_Datagrid() As String
        Get
            Return ResourceManager.GetString("frmMain_996_Loading_Initial_Datagrid", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_Alarm_Received() As String
        Get
            Return ResourceManager.GetString("frmMain_Alarm_Received", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_Could_not_get_capability_list() As String
        Get
            Return ResourceManager.GetString("frmMain_Could_not_get_capability_list", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_Failed_to_open_camera() As String
        Get
            Return ResourceManager.GetString("frmMain_Failed_to_open_camera", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_Logged_In_Logged_In_() As String
        Get
            Return ResourceManager.GetString("frmMain_Logged_In_Logged_In_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_mnuLogin_Text_Login() As String
        Get
            Return ResourceManager.GetString("frmMain_mnuLogin_Text_Login", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_mnuLogin_Text_Logout() As String
        Get
            Return ResourceManager.GetString("frmMain_mnuLogin_Text_Logout", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_PleaseSaveGroupBeforeConfiguring() As String
        Get
            Return ResourceManager.GetString("frmMain_PleaseSaveGroupBeforeConfiguring", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_Unread_Alarm() As String
        Get
            Return ResourceManager.GetString("frmMain_Unread_Alarm", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_Unread_Alarms() As String
        Get
            Return ResourceManager.GetString("frmMain_Unread_Alarms", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMain_Video_resolution_not_selected() As String
        Get
            Return ResourceManager.GetString("frmMain_Video_resolution_not_selected", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_320_Please_select_a_() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_320_Please_select_a_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_354__Not_Found() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_354__Not_Found", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_361_Error_with_Badge() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_361_Error_with_Badge", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_436_This_user_does_not_have_access_permissions_at_this_door_Reason() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_436_This_user_does_not_have_access_permissions_at_this_door_Reason", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_437_Continue_anyway() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_437_Continue_anyway", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_579_Input_a_name_or_badge_below_and_click_() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_579_Input_a_name_or_badge_below_and_click_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_580__to_() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_580__to_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_584_enter_the_() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_584_enter_the_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_586_exit_the_() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_586_exit_the_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_588_muster_the_() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_588_muster_the_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmManualEnterExit_621_Badge__0_not_found() As String
        Get
            Return ResourceManager.GetString("frmManualEnterExit_621_Badge__0_not_found", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMsgBox_54_Cancel() As String
        Get
            Return ResourceManager.GetString("frmMsgBox_54_Cancel", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMsgBox_55_Ok() As String
        Get
            Return ResourceManager.GetString("frmMsgBox_55_Ok", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMsgBox_77_Must_Set_a_Duration_for_Information_Type_Dialog() As String
        Get
            Return ResourceManager.GetString("frmMsgBox_77_Must_Set_a_Duration_for_Information_Type_Dialog", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMuster_339_old_scans() As String
        Get
            Return ResourceManager.GetString("frmMuster_339_old_scans", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmMusterMaxRecordError() As String
        Get
            Return ResourceManager.GetString("frmMusterMaxRecordError", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmOccupancy_btnHideShowImages() As String
        Get
            Return ResourceManager.GetString("frmOccupancy_btnHideShowImages", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmOccupancy_hideImage_tooltip() As String
        Get
            Return ResourceManager.GetString("frmOccupancy_hideImage_tooltip", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmOccupancy_printCurrentOccupancy_tooltip() As String
        Get
            Return ResourceManager.GetString("frmOccupancy_printCurrentOccupancy_tooltip", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmOccupancy_refresh_tooltip() As String
        Get
            Return ResourceManager.GetString("frmOccupancy_refresh_tooltip", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmOccupancy_settings_tooltip() As String
        Get
            Return ResourceManager.GetString("frmOccupancy_settings_tooltip", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmProgressBar_148_Background_worker_failed_to_get_parameters() As String
        Get
            Return ResourceManager.GetString("frmProgressBar_148_Background_worker_failed_to_get_parameters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmProgressBar_186_Cancelled() As String
        Get
            Return ResourceManager.GetString("frmProgressBar_186_Cancelled", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmProgressBar_188_Error() As String
        Get
            Return ResourceManager.GetString("frmProgressBar_188_Error", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmProgressBar_193_Success() As String
        Get
            Return ResourceManager.GetString("frmProgressBar_193_Success", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmProgressBar_69_Would_you_like_to_cancel_Some_of_the_work_has_already_been_done() As String
        Get
            Return ResourceManager.GetString("frmProgressBar_69_Would_you_like_to_cancel_Some_of_the_work_has_already_been_done", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmReaderStatus_22_Error_Loading_Reader_Streams() As String
        Get
            Return ResourceManager.GetString("frmReaderStatus_22_Error_Loading_Reader_Streams", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmReaderStatus_27_Error_Loading_Reader_List() As String
        Get
            Return ResourceManager.GetString("frmReaderStatus_27_Error_Loading_Reader_List", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSelectFromRecentDBs_56_Please_select_database_to_use() As String
        Get
            Return ResourceManager.GetString("frmSelectFromRecentDBs_56_Please_select_database_to_use", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSelectFromRecentDBs_57_None() As String
        Get
            Return ResourceManager.GetString("frmSelectFromRecentDBs_57_None", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSelectFromRecentDBs_64_Highlighted_database_will_automatically_open_in_0_seconds() As String
        Get
            Return ResourceManager.GetString("frmSelectFromRecentDBs_64_Highlighted_database_will_automatically_open_in_0_seconds", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings__roles_had_client_settings_reset() As String
        Get
            Return ResourceManager.GetString("frmSettings__roles_had_client_settings_reset", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1672_This_will_permanently_delete_this_profile_are_you_sure() As String
        Get
            Return ResourceManager.GetString("frmSettings_1672_This_will_permanently_delete_this_profile_are_you_sure", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1683_Error_deleting_profile() As String
        Get
            Return ResourceManager.GetString("frmSettings_1683_Error_deleting_profile", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1688_Error_updating_readers() As String
        Get
            Return ResourceManager.GetString("frmSettings_1688_Error_updating_readers", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1690__readers_had_profile_set_to_Default() As String
        Get
            Return ResourceManager.GetString("frmSettings_1690__readers_had_profile_set_to_Default", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1697_Cancel_current_Reader_Profile_edits() As String
        Get
            Return ResourceManager.GetString("frmSettings_1697_Cancel_current_Reader_Profile_edits", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1891_Dynamic_Form_Creator_() As String
        Get
            Return ResourceManager.GetString("frmSettings_1891_Dynamic_Form_Creator_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1906_Error_loading_form_data() As String
        Get
            Return ResourceManager.GetString("frmSettings_1906_Error_loading_form_data", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1917_Error_changing_form_data() As String
        Get
            Return ResourceManager.GetString("frmSettings_1917_Error_changing_form_data", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1956_Save_Database_Backup() As String
        Get
            Return ResourceManager.GetString("frmSettings_1956_Save_Database_Backup", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1963_File_backed_up_to_() As String
        Get
            Return ResourceManager.GetString("frmSettings_1963_File_backed_up_to_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1965_Error_saving_file_() As String
        Get
            Return ResourceManager.GetString("frmSettings_1965_Error_saving_file_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_1979_This_will_shrink_the_database_but_can_take_a_long_time_Do_you_want_to_proceed() As String
        Get
            Return ResourceManager.GetString("frmSettings_1979_This_will_shrink_the_database_but_can_take_a_long_time_Do_you_want_to_proceed", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_2225_Port_0_is_not_bound_to_a_certificate_for_SSL() As String
        Get
            Return ResourceManager.GetString("frmSettings_2225_Port_0_is_not_bound_to_a_certificate_for_SSL", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_2233_CRITICAL_ERROR_NO_SETTINGS_AVAILABLE() As String
        Get
            Return ResourceManager.GetString("frmSettings_2233_CRITICAL_ERROR_NO_SETTINGS_AVAILABLE", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_433_Added_Badge_Type_for_Formatted_Date_Please_add_this_to_a_visitor_record() As String
        Get
            Return ResourceManager.GetString("frmSettings_433_Added_Badge_Type_for_Formatted_Date_Please_add_this_to_a_visitor_record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_435_Error_Adding_Formatted_Date_Badge_Type_() As String
        Get
            Return ResourceManager.GetString("frmSettings_435_Error_Adding_Formatted_Date_Badge_Type_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_438_Error_Restoring_Formatted_Date_Badge_Type_() As String
        Get
            Return ResourceManager.GetString("frmSettings_438_Error_Restoring_Formatted_Date_Badge_Type_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_440_Restored_Badge_Type_for_Formatted_Date_Please_add_this_to_a_visitor_record() As String
        Get
            Return ResourceManager.GetString("frmSettings_440_Restored_Badge_Type_for_Formatted_Date_Please_add_this_to_a_visitor_record", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_528_Company() As String
        Get
            Return ResourceManager.GetString("frmSettings_528_Company", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_529_Companies() As String
        Get
            Return ResourceManager.GetString("frmSettings_529_Companies", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_738_This_will_reset_the_Naming_Conventions_to_the_DefaultsUserUsersDoorDoorsZoneZonesCertificateCertificates() As String
        Get
            Return ResourceManager.GetString("frmSettings_738_This_will_reset_the_Naming_Conventions_to_the_DefaultsUserUsersDoorDoorsZoneZonesCertificateCertificates", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_740_Door() As String
        Get
            Return ResourceManager.GetString("frmSettings_740_Door", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_741_Doors() As String
        Get
            Return ResourceManager.GetString("frmSettings_741_Doors", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_743_Users() As String
        Get
            Return ResourceManager.GetString("frmSettings_743_Users", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_744_Zone() As String
        Get
            Return ResourceManager.GetString("frmSettings_744_Zone", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_745_Zones() As String
        Get
            Return ResourceManager.GetString("frmSettings_745_Zones", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_747_Certificates() As String
        Get
            Return ResourceManager.GetString("frmSettings_747_Certificates", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_782_Error() As String
        Get
            Return ResourceManager.GetString("frmSettings_782_Error", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_782_There_can_be_only_one_Default() As String
        Get
            Return ResourceManager.GetString("frmSettings_782_There_can_be_only_one_Default", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings_Error_updating_roles() As String
        Get
            Return ResourceManager.GetString("frmSettings_Error_updating_roles", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeAddEditDisplay() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeAddEditDisplay", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeAlertSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeAlertSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeBadges() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeBadges", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeBadgeSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeBadgeSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeBiometricSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeBiometricSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeClientSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeClientSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeCustomActivityField() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeCustomActivityField", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeCustomDisplay() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeCustomDisplay", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeDatabase() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeDatabase", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeDataManager() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeDataManager", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeDMSoftwareEvents() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeDMSoftwareEvents", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeEmailSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeEmailSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeFunctionalites() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeFunctionalites", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeGeneral() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeGeneral", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeGlobalWiegandFormatData() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeGlobalWiegandFormatData", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeHandheldFunctionalites() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeHandheldFunctionalites", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeKioskSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeKioskSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeLiveLogView() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeLiveLogView", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeLogging() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeLogging", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeMusterAlerts() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeMusterAlerts", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeMusters() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeMusters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeMusterSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeMusterSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeNamingConventions() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeNamingConventions", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodePanicAlertSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodePanicAlertSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodePasswords() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodePasswords", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeRdDoors() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeRdDoors", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeRdFormField() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeRdFormField", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeReaderProfiles() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeReaderProfiles", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeReaderValidations() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeReaderValidations", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeRFID() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeRFID", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeServer() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeServer", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeServiceSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeServiceSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeSmartcard() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeSmartcard", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeSSL() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeSSL", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeTwilioSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeTwilioSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeUserReader() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeUserReader", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeValidationColors() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeValidationColors", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeVelocity() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeVelocity", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeVerificationSettings() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeVerificationSettings", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeVisitors() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeVisitors", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSettings1NodeWiegandFormatData() As String
        Get
            Return ResourceManager.GetString("frmSettings1NodeWiegandFormatData", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSetupSSLCertificate_109_More_than_One_Certificate_Found_This_can_be_a_big_problem() As String
        Get
            Return ResourceManager.GetString("frmSetupSSLCertificate_109_More_than_One_Certificate_Found_This_can_be_a_big_problem", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSetupSSLCertificate_126_Enter_Certificate_Name() As String
        Get
            Return ResourceManager.GetString("frmSetupSSLCertificate_126_Enter_Certificate_Name", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSetupSSLCertificate_126_This_can_only_be_done_once() As String
        Get
            Return ResourceManager.GetString("frmSetupSSLCertificate_126_This_can_only_be_done_once", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSetupSSLCertificate_128_Press_Yes_to_use_SHA5122048_No_to_use_SHA2561024() As String
        Get
            Return ResourceManager.GetString("frmSetupSSLCertificate_128_Press_Yes_to_use_SHA5122048_No_to_use_SHA2561024", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSetupSSLCertificate_91_No_Certificates_found_for_search_parameters() As String
        Get
            Return ResourceManager.GetString("frmSetupSSLCertificate_91_No_Certificates_found_for_search_parameters", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmShowAttachments_57_Error_Saving_Attachments_() As String
        Get
            Return ResourceManager.GetString("frmShowAttachments_57_Error_Saving_Attachments_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmShowAttachments_59_Attachments_Saved_to_() As String
        Get
            Return ResourceManager.GetString("frmShowAttachments_59_Attachments_Saved_to_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSplashScreen_Version_Registered_To_Licensed_To_() As String
        Get
            Return ResourceManager.GetString("frmSplashScreen_Version_Registered_To_Licensed_To_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frmSplashScreen_Version_UnRegistered_Unregistered_() As String
        Get
            Return ResourceManager.GetString("frmSplashScreen_Version_UnRegistered_Unregistered_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property maps() As String
        Get
            Return ResourceManager.GetString("maps", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modDatabaseXPE_1033_Updating_Table_() As String
        Get
            Return ResourceManager.GetString("modDatabaseXPE_1033_Updating_Table_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modDatabaseXPE_1113_Adding_Index_() As String
        Get
            Return ResourceManager.GetString("modDatabaseXPE_1113_Adding_Index_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modDatabaseXPE_1156_Creating_View_for_Badge_Activities() As String
        Get
            Return ResourceManager.GetString("modDatabaseXPE_1156_Creating_View_for_Badge_Activities", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modDatabaseXPE_1173_Ensuring_Database_Initial_Entries_Exist() As String
        Get
            Return ResourceManager.GetString("modDatabaseXPE_1173_Ensuring_Database_Initial_Entries_Exist", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modDatabaseXPE_1179_Committing_DB_Update_Transaction() As String
        Get
            Return ResourceManager.GetString("modDatabaseXPE_1179_Committing_DB_Update_Transaction", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modDatabaseXPE_1204_Error_during_CreateDatabaseTables_() As String
        Get
            Return ResourceManager.GetString("modDatabaseXPE_1204_Error_during_CreateDatabaseTables_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modDatabaseXPE_2150_Running_Migration() As String
        Get
            Return ResourceManager.GetString("modDatabaseXPE_2150_Running_Migration", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_AUTO_ENTRY_EXIT() As String
        Get
            Return ResourceManager.GetString("MODE_AUTO_ENTRY_EXIT", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_CERTIFICATES() As String
        Get
            Return ResourceManager.GetString("MODE_CERTIFICATES", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_ENROLLMENT() As String
        Get
            Return ResourceManager.GetString("MODE_ENROLLMENT", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_ENTRY() As String
        Get
            Return ResourceManager.GetString("MODE_ENTRY", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_EVENTS() As String
        Get
            Return ResourceManager.GetString("MODE_EVENTS", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_EXIT() As String
        Get
            Return ResourceManager.GetString("MODE_EXIT", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_FREEDOM_ENTRY() As String
        Get
            Return ResourceManager.GetString("MODE_FREEDOM_ENTRY", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_FREEDOM_EXIT() As String
        Get
            Return ResourceManager.GetString("MODE_FREEDOM_EXIT", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_HEALTHCHECK() As String
        Get
            Return ResourceManager.GetString("MODE_HEALTHCHECK", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_MULTI_USER() As String
        Get
            Return ResourceManager.GetString("MODE_MULTI_USER", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_MUSTER() As String
        Get
            Return ResourceManager.GetString("MODE_MUSTER", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_SETTINGS() As String
        Get
            Return ResourceManager.GetString("MODE_SETTINGS", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property MODE_VERIFICATION() As String
        Get
            Return ResourceManager.GetString("MODE_VERIFICATION", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXPEFormHelpers_144_Hide_() As String
        Get
            Return ResourceManager.GetString("modXPEFormHelpers_144_Hide_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXPEFormHelpers_397_Error_With_Service_() As String
        Get
            Return ResourceManager.GetString("modXPEFormHelpers_397_Error_With_Service_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXPEFormHelpers_78_1__From_List() As String
        Get
            Return ResourceManager.GetString("modXPEFormHelpers_78_1__From_List", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXPEFormHelpers_78_Select_() As String
        Get
            Return ResourceManager.GetString("modXPEFormHelpers_78_Select_", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_1102_5_Minutes() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_1102_5_Minutes", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_1104_15_Minutes() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_1104_15_Minutes", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_1106_Hour() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_1106_Hour", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_1108_4_Hours() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_1108_4_Hours", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_1110_12_Hours() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_1110_12_Hours", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_1112_Day() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_1112_Day", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_1114_7_Days() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_1114_7_Days", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_1208_Error_loading_from_database() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_1208_Error_loading_from_database", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_1927_Error_One_of_your_badge_numbers_cant_be_matched_for_next_badge_number__Please_contact_supportralvariacom() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_1927_Error_One_of_your_badge_numbers_cant_be_matched_for_next_badge_number__Please_contact_supportralvariacom", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_5608_Starting_TCPIP_Server_for_Handhelds() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_5608_Starting_TCPIP_Server_for_Handhelds", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_5612_Setting_Up_Imports() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_5612_Setting_Up_Imports", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_5616_Starting_Data_Manager() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_5616_Starting_Data_Manager", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_5624_Creating_RFID_Reader_Threads() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_5624_Creating_RFID_Reader_Threads", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property modXpressEntry_5640_Applying_Log_Limits() As String
        Get
            Return ResourceManager.GetString("modXpressEntry_5640_Applying_Log_Limits", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property must_be_selected() As String
        Get
            Return ResourceManager.GetString("must_be_selected", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property name_length_too_long() As String
        Get
            Return ResourceManager.GetString("name_length_too_long", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property only_administrators_can_delete_maps() As String
        Get
            Return ResourceManager.GetString("only_administrators_can_delete_maps", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property please_add_map_image() As String
        Get
            Return ResourceManager.GetString("please_add_map_image", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property please_select_3_reference_points_on_map() As String
        Get
            Return ResourceManager.GetString("please_select_3_reference_points_on_map", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property reader_colon() As String
        Get
            Return ResourceManager.GetString("reader_colon", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property reference_points_already_added() As String
        Get
            Return ResourceManager.GetString("reference_points_already_added", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property select_company_prompt() As String
        Get
            Return ResourceManager.GetString("select_company_prompt", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property select_new_reference_point_on_map() As String
        Get
            Return ResourceManager.GetString("select_new_reference_point_on_map", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property start_date_cannot_be_greater_than_end_date() As String
        Get
            Return ResourceManager.GetString("start_date_cannot_be_greater_than_end_date", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property timezone_cannot_be_saved_without_interval() As String
        Get
            Return ResourceManager.GetString("timezone_cannot_be_saved_without_interval", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zone_colon() As String
        Get
            Return ResourceManager.GetString("zone_colon", resourceCulture)
        End Get
    End Property
End Class
