' Declares the state that the user editing form keeps between its event handlers. This covers the
' lists of badge types, zones, timezones, groups, UDFs, dependencies and NT IDs tied to a user,
' along with the selected user, role, picture and fingerprint. It also holds the webcam capture
' objects. The picture box geometry fields start with fixed numbers, but the constructor
' overwrites them from picEmp.
Imports AForge.Video.DirectShow
Imports System.Drawing.Imaging
Imports Ralvaria.Utilities.Utils
Imports XPressEntry

Partial Public Class frmUsers
    Dim m_lstBadgeTypes As New List(Of Ralvaria.Models.BaseData)
    Dim m_lstZonesUsers As New List(Of Ralvaria.Models.BaseData)
    Dim m_lstTimezoneUsers As New List(Of Ralvaria.Models.BaseData)
    Dim m_lstGroupUsers As New List(Of Ralvaria.Models.BaseData)
    Dim m_lstUserUDFs As New List(Of Ralvaria.Models.BaseData)
    Dim m_lstUserDependencies As New List(Of Ralvaria.Models.BaseData)
    Dim m_lstUserNTIDs As New List(Of Ralvaria.Models.BaseData)
    Dim m_dgvUserNTIDBindingSource As New BindingSource
    Dim lstUserFingerprints As New List(Of Ralvaria.Models.FingerprintData)
    ''' <summary>
    ''' The starting value of -1 lies below every list index, so no fingerprint counts as selected
    ''' until one is set.
    ''' </summary>
    Dim m_iSelectedFingerprint As Integer = -1
    Dim m_SelectedUserRoleData As Ralvaria.Models.RoleData = Nothing
    Dim m_hostData As Ralvaria.Models.UserData = Nothing
    Dim iDefaultRoleID As Integer = -1
    ''' <summary>
    ''' WithEvents lets methods of this class handle the badge window's events through Handles
    ''' clauses.
    ''' </summary>
    Dim WithEvents frmShowBadgesUsers As frmShowBadges = Nothing
    ''' <summary>
    ''' These numbers are only defaults, because the constructor replaces left, top, width and
    ''' height with picEmp's designer values.
    ''' </summary>
    Dim m_picLeft As Integer = 0
    Dim m_picTop As Integer = 2
    Dim m_picHeight As Integer = 215
    Dim m_bImageChanged As Boolean = False
    Dim m_bDirtyBeforeSnap As Boolean = False
    Dim m_bAllowUpdateBadge As Boolean = False
    Dim m_UDFs As List(Of Ralvaria.Models.BaseData) = Nothing
    Dim m_lstGroups As List(Of Ralvaria.Models.BaseData) = Nothing
    Dim m_lstZones As List(Of Ralvaria.Models.BaseData) = Nothing
    Dim m_lstTimezones As List(Of Ralvaria.Models.BaseData) = Nothing
    Dim m_lstRoles As List(Of Ralvaria.Models.BaseData) = Nothing
    Dim m_lstClientSettings As List(Of Ralvaria.Models.BaseData) = Nothing
    Dim m_lstGrpDefault As List(Of Ralvaria.Models.BaseData) = Nothing
    Dim m_SelectedUserData As Ralvaria.Models.UserData = Nothing
    Dim m_userLastZone As Ralvaria.Models.UserLastZoneData = Nothing
    Dim m_picture As Ralvaria.Models.PictureData = Nothing
    Dim m_picEmpRect As Rectangle = New Rectangle
    Dim m_picWidth As Integer = 180
    Dim videoSource As VideoCaptureDevice = Nothing
    ''' <summary>
    ''' The type name of the admin program's main window: hosted there, badges may always be edited;
    ''' elsewhere (the guard client) the logged-in user's permission decides.
    ''' </summary>
    Const mainref As String = "frmMain"
    ''' <summary>
    ''' The room a UDF control leaves in the width of flpUDF: its margins and the scroll bar.
    ''' </summary>
    Const CONTROLPADDING As Integer = 25


#Region "WebCam"

    ''' <summary>
    ''' The delegate is created as each form instance is built, before the constructor body runs,
    ''' and it is bound to VideoSource_NewFrame.
    ''' </summary>
    Dim eh As New AForge.Video.NewFrameEventHandler(AddressOf VideoSource_NewFrame)

#End Region


    Dim m_recFP1OriginalRect As Rectangle = New Rectangle

End Class
