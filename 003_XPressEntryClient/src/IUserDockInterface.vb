Imports XPressEntry

''' <summary>
''' Interface to impliment for the User Listing Module.
''' It will make it easyer to be updated if any changes.
''' This interface is expaned to allow initilisation of the User Listing area and any additional stuff without having
''' to add additional events/functions in a Base Class
''' </summary>
''' <remarks></remarks>
Public Interface IUserDockInterface

#Region " Public Events "

    ''' <summary>
    ''' Raised when a New User is added
    ''' </summary>
    ''' <param name="iUserID">The Id of the new user added</param>
    ''' <remarks></remarks>
    Event UserAdded(ByVal iUserID As Integer)

    ''' <summary>
    ''' Raised when a User is updated
    ''' </summary>
    ''' <param name="iUserID">The Id of the user added</param>
    ''' <param name="sUserName">The User Name</param>
    ''' <remarks></remarks>
    Event UserUpdated(ByVal iUserID As Integer, ByVal sUserName As String)

    ''' <summary>
    ''' Raised when a user is Deleted
    ''' </summary>
    ''' <param name="iUserID">The ID of the user deleted</param>
    ''' <remarks></remarks>
    Event UserDeleted(ByVal iUserID As Integer)

    ''' <summary>
    ''' Raised to request the user list be reloaded
    ''' </summary>
    ''' <remarks></remarks>
    Event ReloadUserList()

    ''' <summary>
    ''' Raised with True at the first unsaved change of the loaded record, and with False when it is saved or dropped
    ''' </summary>
    Event RecordIsDirty As RecordIsDirtyEventHandler

#End Region

    ''' <summary>
    ''' Nested in the interface, so implementers share one signature taking a single Boolean flag
    ''' and refer to it as IUserDockInterface.RecordIsDirtyEventHandler.
    ''' </summary>
    Delegate Sub RecordIsDirtyEventHandler(ByVal bDirty As Boolean)

    ''' <summary>
    ''' Loads the details specifed if ID = -1 a new user is loaded
    ''' </summary>
    ''' <param name="iUserID">to be loaded</param>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Sub LoadUserRecord(ByVal iUserID As Integer)

    ''' <summary>
    ''' Updalets all Obejct if there has been a configuration change
    ''' </summary>
    ''' <param name="settings">The settings to be used across the object. This handles any settings changes</param>
    ''' <remarks>
    ''' 1. Called when any setting varible change is made
    ''' 2. Will be called when loading a client application so must be able to cope with  missing/invalid settings set.
    ''' </remarks>
    Sub SettingsChanged(ByVal settings As cSettingsVariables)

    ''' <summary>
    ''' The list of UDFs has changed and we need to recreate the screen
    ''' </summary>
    ''' <param name="lUDFs">The new list of UDFs</param>
    ''' <remarks></remarks>
    Sub UDFsChanged(ByVal lUDFs As List(Of Ralvaria.Models.UDFData))

    ''' This Control is docked inside the host form panel.
    ''' It is important that you call this function passing the active host panel
    ''' window (passing the Controls property of the panel) control 
    ''' and the control is loaded. 
    ''' <paramref name="parent">Required: Container control the user control 
    ''' is to be docked into.</paramref>
    ''' <paramref>Required: Container control the user control 
    ''' is to be docked into.</paramref>
    ''' <returns>
    ''' In the event the User Control is unable to dock itself into the
    ''' specified parent control an error message is returned. 	</returns>
    Function DockIntoHostForm(ByVal parent As Windows.Forms.Control, _
                              ByRef sErr As String) As Boolean
End Interface
