Imports System.Runtime.Serialization

<ParentTable("roles", "name ASC", "name")>
<DataContract()>
Public Class RoleData
	Inherits BaseData
	<DataMember> Public name As String
	''' <summary>
	''' Nine flags, each read through NullToBoolean. is_admin and is_default sit with them though
	''' they are not can_ permissions.
	''' </summary>
	<DataMember> Public is_admin, is_default, can_view_records, can_edit_records, can_enter_exit_users, can_login_guard_app, can_login_handheld, can_print_badges, can_set_badge_status As Boolean
	''' <summary>
	''' badge_layout_id and client_settings_id point at records of their own, and each is read with
	''' -1 as its fallback.
	''' </summary>
	<DataMember> Public badge_layout_id, client_settings_id As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base columns first, then the name, the nine flags and the two ids. Every one of these twelve
	''' columns must be in dr, or the indexer throws.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		is_admin = modSafeCasts.NullToBoolean(dr("is_admin"))
		is_default = modSafeCasts.NullToBoolean(dr("is_default"))
		can_view_records = modSafeCasts.NullToBoolean(dr("can_view_records"))
		can_edit_records = modSafeCasts.NullToBoolean(dr("can_edit_records"))
		can_enter_exit_users = modSafeCasts.NullToBoolean(dr("can_enter_exit_users"))
		can_login_guard_app = modSafeCasts.NullToBoolean(dr("can_login_guard_app"))
		can_login_handheld = modSafeCasts.NullToBoolean(dr("can_login_handheld"))
		can_print_badges = modSafeCasts.NullToBoolean(dr("can_print_badges"))
		can_set_badge_status = modSafeCasts.NullToBoolean(dr("can_set_badge_status"))
		badge_layout_id = modSafeCasts.NullToInteger(dr("badge_layout_id"), -1)
		client_settings_id = modSafeCasts.NullToInteger(dr("client_settings_id"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Role"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Roles"
	End Function
End Class
