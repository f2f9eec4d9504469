''' <summary>
''' Shared constants and enumerations for the model layer: an id meaning "no record", result codes,
''' update and sync kinds, settings pages, activity kinds and application data types. Holds no logic
''' or state.
''' </summary>
Public Module modXPEModelDataTypes
	''' <summary>
	''' The id of no record: a new record, or a choice left empty.
	''' </summary>
	Public Const InvalidID As Integer = -1
    ''' <summary>
    ''' Negative values mark connection failures and zero marks success; the unnumbered members
    ''' after SUCCESS count up from it, so DATA_ERROR is 1, OTHER_ERROR 2 and NOT_IMPLEMENTED 3.
    ''' </summary>
    Public Enum ACTIVITY_RESULT
        DATABASE_CONNECTION_ERROR = -2
        CONNECTION_ERROR = -1
        SUCCESS = 0
        DATA_ERROR
        OTHER_ERROR
        NOT_IMPLEMENTED
    End Enum
	''' <summary>
	''' UNKNOWN sits at -1, outside the 0 to 2 range used by the three real actions.
	''' </summary>
	Public Enum UpdateType
		UNKNOWN = -1
		CREATE = 0
		UPDATE = 1
		DELETE = 2
	End Enum

	''' <summary>
	''' CARD_AND_PIN takes the next value after CARD_ONLY, which is 1.
	''' </summary>
	Public Enum READER_CARD_MODE
		CARD_ONLY = 0
		CARD_AND_PIN
	End Enum
	'sync types
	Public Enum SyncType
		''' <summary>
		''' Every member has an explicit value, so reordering these lines does not change any
		''' member's number.
		''' </summary>
		CUSTOM_SYNC = 0
		PARTIAL_SYNC = 1
		OCCUPANCY_SYNC = 2
		FULL_SYNC = 3
		PULL_ACTIVITY_SYNC = 4
		PUSH_ACTIVITY_SYNC = 5
	End Enum

#Region "user settings"
	''' <summary>
	''' Numbering starts at 1 and each later member adds one, so GENERAL_ADD_EDIT_DISPLAY is 2 and
	''' GENERAL_BADGES is 3. Inserting a member shifts the value of every member after it.
	''' </summary>
	Public Enum SETTINGS_PAGE
		GENERAL = 1
		GENERAL_ADD_EDIT_DISPLAY 'NOTE: This representation also used client-side for current user settings saving
		GENERAL_BADGES
		GENERAL_RFID
		GENERAL_USER_DEFINED_FIELDS
		GENERAL_MUSTER_SETTINGS
		GENERAL_QUESTIONNAIRES
		GENERAL_LOGGING
		CLIENT_SETTINGS 'NOTE: This is client-side only and should not be saved in the database
        GENERAL_WIEGAND_FORMAT
        SERVER
		SERVER_SERVICE_SETTINGS
		SERVER_DATABASE
		DATA_MANAGER
		READER_PROFILES
		READER_PROFILES_FUNCTIONALITY
		READER_PROFILES_READER_VALIDATIONS
		READER_PROFILES_PASSWORDS
		READER_PROFILES_BADGE_SETTINGS
		READER_PROFILES_CUSTOM_DISPLAY
		READER_PROFILES_VALIDATION_COLORS
		READER_PROFILES_QUESTIONNAIRE_FIELDS
		READER_PROFILES_VISITORS
		READER_PROFILES_DOORS
		READER_PROFILES_TREND_SETTINGS
		READER_PROFILES_MUSTERS
		NOTIFICATION_SETTINGS_GENERAL
		NOTIFICATION_SETTINGS_EMAIL
		NOTIFICATION_SETTINGS_TWILIO
	End Enum
    Public Enum ActivityType
        BADGE_ACTIVITY = 0
        MUSTER_ACTIVITY
        VERIFY_ACTIVITY
        ALARM_ACTIVITY
        ''' <summary>
        ''' Numbering restarts here: BADGE_UPDATE becomes 11, GROUP_USER_UPDATE 12 and
        ''' PICTURE_UPDATE 13. The first group keeps 0 to 3.
        ''' </summary>
        USER_UPDATE = 10
        BADGE_UPDATE
        GROUP_USER_UPDATE
        PICTURE_UPDATE
    End Enum
#End Region

#Region "Flash Memory management"
	''' <summary>
	''' Apart from Unknown at -1, values follow declaration order from 0. HolidayData and the
	''' members after it take the highest numbers, so inserting a member anywhere above them
	''' renumbers everything below it.
	''' </summary>
	Public Enum ApplicationDataTypes
		Unknown = -1
		ActivityFormFieldData = 0
		AlarmData
		AlarmNotificationData
		AlarmTargetData
		AlertsMusterActivityData
		BadgeActivityData
		BadgeData
		BadgeInvalidStatusesData
		BadgeLayoutData
		BadgePrinterData
		BadgeTypeData
		CompanyData
        ClientSettingsData
        DMSyncData
		DoorData
		EventActivityData
		EventData
		EventsCompaniesData
		EventsGroupsData
		EventsUsersData
		EventsZonesData
		FingerprintData
		FreedomMemoryData
		GroupData
		GroupHolidayData
		GroupReaderData
		GroupUserData
		GroupVehicleData
		GroupZoneData
		LDAPConfigData
		LoginData
		LoginsNTIDsData
		MapData
		MusterActivityData
		MusterData
		MapViewData
		MapViewObjectData
		MapViewSummaryData
		MusterSiteData
		MusterSitesReaderData
		MusterSitesMonitoredZonesData
		MusterSitesMusterToZonesData
		PartitionData
		PictureData
		PictureEmebddingData
		PreRegistrationData
		ReaderData
		ReaderProfileData
		ReaderStatusData
		RegistrationSessionData
		RoleData
		TimezoneData
		TimezoneIntervalData
		TimezoneDateData
		TimezonesUserData
		UDFData
		UserData
		UserLastZoneData
		UserProfileData
		UsersUDFsData
		UserVehicleTypeData
		UserZoneData
		ValidationMessageData
		VehicleData
		VehicleTypeData
		VisitorData
		WatchListData
		ZoneData
		HolidayData
		RFIDReaderData
		ReaderLocationData
		UsersNTIDsData
	End Enum

#End Region

End Module
