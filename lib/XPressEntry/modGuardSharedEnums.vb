''' <summary>
''' Names shared by the client's pages.
''' </summary>
Public Module modGuardSharedEnums
	''' <summary>
	''' The client's pages (each one dock window), the modes of the user pages, and the settings
	''' pages.
	''' </summary>
	Public Enum GUARD_PAGES
		GUARD_PAGE_ACTIVITY
		GUARD_PAGE_ALERTS
		GUARD_PAGE_EVENTS
		GUARD_PAGE_USERS
		GUARD_PAGE_VISITORS
		GUARD_PAGE_ADVANCED_USERSEARCH
		GUARD_PAGE_LIST_OCCUPANCY_CHANGES
		GUARD_PAGE_MUSTER
		GUARD_PAGE_OCCUPANCY
		GUARD_PAGE_ALARMS
		GUARD_PAGE_READER_STATUS
		GUARD_PAGE_ADDEDIT_INFO
		ADD_USER
		ISSUE_BADGE
		ENROLL
		VISITOR
		EXTERNAL
		BLUVISIONENROLL
		GUARD_CONFIGURESERVICE
		SETTINGS_PAGE
	End Enum
End Module
