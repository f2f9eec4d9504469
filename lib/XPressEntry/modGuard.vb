''' <summary>
''' What the core offers the client as XPressEntry.modGuard; the client's own modGuard
''' (XPressEntryClient) holds the shell and the navigation. A class of Shared members, not a Module,
''' so that Imports XPressEntry does not bring GetLocalizedResource in beside the forms library's
''' one (files importing XPressEntry and XPressEntryForms call it bare).
''' </summary>
Public NotInheritable Class modGuard
	Private Shared s_frmLocalizer As Ralvaria.Forms.frmRTLBase

	Private Sub New()
	End Sub

	''' <summary>The text sKey names in the program's resources, found as every form of the program finds it.</summary>
	Public Shared Function GetLocalizedResource(ByVal sKey As String) As String
		If s_frmLocalizer Is Nothing Then s_frmLocalizer = New Ralvaria.Forms.frmRTLBase
		Return s_frmLocalizer.GetLocalizedResource(sKey)
	End Function
End Class
