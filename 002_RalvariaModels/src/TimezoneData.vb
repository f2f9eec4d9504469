Imports System.Runtime.Serialization

<ParentTable("timezones", "name ASC", "name")>
<DataContract()>
Public Class TimezoneData
	Inherits BaseData
	''' <summary>
	''' Name, description and warning_message, each read with an empty-string fallback.
	''' </summary>
	<DataMember> Public name, description, warning_message As String
	<DataMember> Public enable_date_ranges, issues_warning As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Base columns first, then five columns that dr must all contain. TimezoneDateData,
	''' TimezoneIntervalData and TimezonesUserData rows point back here by timezone_id.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		description = modSafeCasts.NullToString(dr("description"), "")
		warning_message = modSafeCasts.NullToString(dr("warning_message"), "")
		enable_date_ranges = modSafeCasts.NullToBoolean(dr("enable_date_ranges"))
		issues_warning = modSafeCasts.NullToBoolean(dr("issues_warning"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Timezone"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Timezones"
	End Function
End Class
