Imports System.Runtime.Serialization

''' <summary>
''' Settings of the client that a role (or a user) names. activity_columns lists the activity
''' page's visible columns separated by ';' (empty: the page's defaults), enabled_reports the reports
''' the user may run; bdf_display shows the badge data fields and allow_update_badge lets the user add
''' and remove badges.
''' </summary>
<ParentTable("client_settings", "name ASC", "name")>
<DataContract()>
Public Class ClientSettingsData
	Inherits BaseData
	<DataMember> Public name, activity_columns, enabled_reports As String
	<DataMember> Public bdf_display, allow_update_badge As Boolean

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		name = modSafeCasts.NullToString(dr("name"), "")
		activity_columns = modSafeCasts.NullToString(dr("activity_columns"), "")
		enabled_reports = modSafeCasts.NullToString(dr("enabled_reports"), "")
		bdf_display = modSafeCasts.NullToBoolean(dr("bdf_display"))
		allow_update_badge = modSafeCasts.NullToBoolean(dr("allow_update_badge"))
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Client Settings"
	End Function

	Public Overrides Function GetPluralName() As String
		Return "Client Settings"
	End Function
End Class
