' Shared definitions for the entry forms. They cover enums for running and startup modes, the
' thumbnail image size, polygon table kinds, function-name strings, highlight colors as ARGB
' integers, and the default Wiegand text read from a file.
Imports System.Drawing
Imports Ralvaria.Utilities

Public Module modXPressEntryConstants
    ''' <summary>
    ''' Values skip 11. The same names carry different numbers in StartupMode (MODE_SETTINGS is 5
    ''' here and 3 there), so a value cannot be cast between the two enums.
    ''' </summary>
    Public Enum EntryMode
        MODE_NOTSET = -1
        MODE_EXIT = 0
        MODE_ENTRY = 1
        MODE_LOGIN = 2
        MODE_MUSTER = 3
        MODE_MUSTER_ONLY = 4
        MODE_SETTINGS = 5
        MODE_ENROLLMENT = 6
        MODE_CERTIFICATES = 7
        MODE_VERIFICATION = 8
        MODE_FREEDOM_ENTRY = 9
        MODE_FREEDOM_EXIT = 10
        MODE_AUTO_ENTRY_EXIT = 12
        MODE_DOOR_CHANGE = 13
        MODE_ZONE_CHANGE = 14
    End Enum


    Public Enum StartupMode
        MODE_EXIT = 0
        MODE_ENTRY = 1
        MODE_AUTO_ENTRY_EXIT = 2
        MODE_SETTINGS = 3
        MODE_ENROLLMENT = 4
        MODE_MUSTER = 6
        MODE_VERIFICATION = 7
        MODE_EVENTS = 8
        MODE_FREEDOM_ENTRY = 9
        MODE_FREEDOM_EXIT = 10
        MODE_HEALTHCHECK = 11
        MODE_MULTI_USER = 12
        MODE_ENTRY_EXIT_ITEM = 13
    End Enum

    ''' <summary>
    ''' Picture sizes the pages ask of the server; SMALL_IMG is the thumbnail
    ''' (cSharedClientHelpers.IMAGE_TYPES.THUMBNAIL).
    ''' </summary>
    Public Enum IMAGE_SIZE
        SMALL_IMG = cSharedClientHelpers.IMAGE_TYPES.THUMBNAIL
    End Enum

    Public Enum PolyTable
        DOOR = 1
        READER = 2
        ZONE = 3
    End Enum

    Public Const APP_FUNCTIONS_ENTRY_EXIT As String = "Entry / Exit"
    Public Const APP_FUNCTIONS_MUSTER As String = "Muster"
    Public Const APP_FUNCTIONS_EVENTS As String = "Events"
    Public Const APP_FUNCTIONS_QUESTIONNAIRE As String = "Questionnaire"
    Public Const APP_FUNCTIONS_ALARMS As String = "Alarms"

    ''' <summary>
    ''' FromArgb with three components gives an opaque color (alpha 255). These are public fields,
    ''' not constants, so any code can reassign them.
    ''' </summary>
    Public OCCUPANT_HIGHLIGHT_1 As Integer = Color.FromArgb(255, 255, 153).ToArgb()
    Public OCCUPANT_HIGHLIGHT_2 As Integer = Color.FromArgb(255, 215, 118).ToArgb()
    Public OCCUPANT_HIGHLIGHT_3 As Integer = Color.FromArgb(255, 99, 99).ToArgb()

    ''' <summary>
    ''' Reads WF.INI from the executable's path on every call; nothing is cached.
    ''' </summary>
    Public Function DEFAULT_WIEGAND() As String
        Return GetFileContents(GetApplicationExecutablePath() + "WF.INI", "")
    End Function

End Module
