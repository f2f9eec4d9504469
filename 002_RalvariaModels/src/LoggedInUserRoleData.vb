Imports System.Runtime.Serialization

''' <summary>
''' The server's answer to a log-in: the user, the user's role and the client settings record
''' that applies (the one the user names, else the one the role names; Nothing when neither names
''' one). What the user may do is read from the role and these settings.
''' </summary>
<DataContract()>
Public Class LoggedInUserRoleData
	<DataMember> Public user As UserData
	<DataMember> Public role As RoleData
	<DataMember> Public client_settings As ClientSettingsData
End Class
