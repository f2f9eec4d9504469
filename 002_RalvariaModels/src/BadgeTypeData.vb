Imports System.Runtime.Serialization

<ParentTable("badge_types", "name ASC", "name")>
<DataContract()>
Public Class BadgeTypeData
	Inherits BaseData
	<DataMember> Public name, wiegand_format_name As String
	''' <summary>
	''' Seven flags, each read with NullToBoolean, which takes no fallback argument unlike the
	''' integer and string reads.
	''' </summary>
	<DataMember> Public is_uhf, visitor, guest, temporary, auto_exit_on_interval, badges_contain_battery, uses_default_facility_code As Boolean
	''' <summary>
	''' Both integers use -1 as the fallback, so a -1 in auto_exit_interval or default_facility_code
	''' can come from an empty column rather than a stored interval or code.
	''' </summary>
	<DataMember> Public auto_exit_interval, default_facility_code As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Every column is read directly, so a row missing any of them makes dr(...) throw; of the
	''' models here only BadgeData guards extra columns with Columns.Contains.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		wiegand_format_name = modSafeCasts.NullToString(dr("wiegand_format_name"), "")
		is_uhf = modSafeCasts.NullToBoolean(dr("is_uhf"))
		visitor = modSafeCasts.NullToBoolean(dr("visitor"))
		guest = modSafeCasts.NullToBoolean(dr("guest"))
		temporary = modSafeCasts.NullToBoolean(dr("temporary"))
		auto_exit_on_interval = modSafeCasts.NullToBoolean(dr("auto_exit_on_interval"))
		badges_contain_battery = modSafeCasts.NullToBoolean(dr("badges_contain_battery"))
		uses_default_facility_code = modSafeCasts.NullToBoolean(dr("uses_default_facility_code"))
		auto_exit_interval = modSafeCasts.NullToInteger(dr("auto_exit_interval"), -1)
		default_facility_code = modSafeCasts.NullToInteger(dr("default_facility_code"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Badge Type"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Badge Types"
	End Function
End Class
