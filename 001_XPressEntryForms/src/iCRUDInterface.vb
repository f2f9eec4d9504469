Imports Ralvaria.Models
''' <summary>
''' Contract for a record-editing form, so one host can dock it, load records, validate, save and
''' delete it through the same members. Boolean members report failure by returning False and
''' filling sErr by reference. LoadFormData is documented to run once, while LoadRecord, GetData and
''' VerifyGoodData work on one record at a time. DependenciesRemoved holds child records removed
''' during a save, so PostSave can delete them afterwards. VerifyRecordDeletable is the check to
''' pass before a delete; getDependencyList lists the records that block it.
''' </summary>
Public Interface iCRUDInterface
    ''' <summary>
    ''' Get and Set the record being updated
    ''' </summary>
    ''' <returns></returns>
    Property ID As Integer

    ''' <summary>
    ''' Set to false when loading is complete
    ''' </summary>
    ''' <returns></returns>
    Property RecordLoading As Boolean

    ''' <summary>
    ''' If item is parented, and has child records removed as part of this save event, these items are stored here.
    '''  This is most commonly used in saving Transport Links (If multiple Ftp Links w/same IPAddress and different ports
    '''  are being deleted as 1, meaning the parent object is deleted.  These child records should be deleted in the PostSave Method.
    ''' </summary>
    ''' <returns></returns>
    Property DependenciesRemoved As List(Of BaseData)

    ''' <summary>
    ''' Dock the "Form into the Parent Container"
    ''' </summary>
    ''' <param name="parent">Generally TabPageX Host Container from the UX</param>
    ''' <param name="sErr">Error Message.. If Fails</param>
    ''' <returns>False if Failed to Dock</returns>
    Function DockIntoHostForm(ByVal parent As Control, ByRef sErr As String) As Boolean

    ''' <summary>
    ''' Load and operations init that are only performed ONCE.  Or at the Startup of the App.
    ''' </summary>
    ''' <param name="sErr">Compete with error Message if False.</param>
    ''' <returns>False is the form Failed to Load</returns>
    Function LoadFormData(ByRef sErr As String) As Boolean

    ''' <summary>
    ''' Load a selected record into the DataFields for editing and display.
    ''' </summary>
    ''' <param name="bd">Any type of Basedata model</param>
    ''' <param name="sErr">Error Message.. if Fails</param>
    ''' <returns>False is the form failed to initiate or Load</returns>
    Function LoadRecord(ByVal bd As BaseData, ByRef sErr As String) As Boolean

    ''' <summary>
    ''' Gathers data on the Form, based on the Field MODELNAME, and RETURNS IT!
    ''' </summary>
    ''' <returns>MODELNAME inherits from Basedata</returns>
    Function GetData() As BaseData

    ''' <summary>
    ''' Compares of the Form Fields on the Form to acceptable values.
    ''' </summary>
    ''' <param name="sErr">Blank or ErrMsg. Based on the return value.</param>
    ''' <returns>TRUE if field values are acceptable.  FALSE if not.</returns>
    Function VerifyGoodData(ByRef sErr As String) As Boolean

    ''' <summary>
    ''' Performs Base, and MODEL level checks to ensure dependencies for the current model are satisfied
    '''  and the record can be deleted.  IE. Model, IP Camera and some other XPress models do not allow 
    '''  themselves to be deleted if they are linked from a RFID Device.  This call will ensure MODEL
    '''  does not delete the record if depending on if other dependencies are met. 
    ''' </summary>
    ''' <param name="bd">The Model that is going to be deleted, and needs to be checked as deletable.</param>
    ''' <param name="sErr">Error Message.  If Validation Fails.</param>
    ''' <returns>TRUE if the Model is ok to delete, and Dependencies ARE NOT defined</returns>
    Function VerifyRecordDeletable(ByVal bd As BaseData, ByRef sErr As String) As Boolean

    ''' <summary>
    ''' Get a list of all "Dependencies" from other modules that "depend" on the current FORM MODEL. 
    '''  Lets take an Antenna for example.  It is a parent of a ControllerDevice.  Also, it is "dependent",
    '''   on a reader/Device.  In this case -  
    '''   Controller Device -> Dependent on -> Antenna
    '''   Reader -> Dependent on -> Antenna
    ''' </summary>
    ''' <param name="parentID">ID of the Record with Dependencies.. Ie. The controller the antenna is on</param>
    ''' <returns>List of Models that are parent that the CURRENT RECORD is dependent on.</returns>
    Function getDependencyList(ByVal parentID As Integer) As List(Of BaseData)

    ''' <summary>
    ''' When working with large number of records you can have the complete list of records for the current model in a dynamic 
    ''' Grid format.  In the high-level List of Results, you can View what fields to search when using the "Search" option.
    ''' The good thing about the Search is that it searches 2 or more fields.  This is done using a LIKE Field1 Like Field2 
    ''' AND Field2 Like Field2. (Joined).  So no matter what the foreign model is, or how many fields you have, you can just use
    ''' FIELD1 OR Field2.  
    ''' </summary>
    ''' <returns>Fields to search when filtering in the grid control</returns>
    Function getFilterFields() As List(Of String)

    ''' <summary>
    ''' Calls on Post Save from Controls.crudControlBase to Child objects
    '''  Used to perform operations after a save event.  Generally when child record's parent 
    '''  record information was incomplete and the object in memory was not complete (IE- SelectedIndex = -1)
    ''' </summary>
    Sub PostSave()

    ''' <summary>
    ''' Sets The Focus to the main area/control for the CRUD
    ''' </summary>
    Sub SetFocus()

    ''' <summary>
    ''' Clear the Fields in the CRUD Form
    ''' </summary>
    Sub ClearFields()

    ''' <summary>
    ''' Updates the Forms Settings Used by the OS
    ''' </summary>
    ''' <param name="settings"></param>
    Sub UpdateSettings(settings As XPressEntry.cSettingsVariables)


    Function GetApplicationDataType() As modXPEModelDataTypes.ApplicationDataTypes

    Function GetDataTypeName() As String


    ''' <summary>
    ''' Declared without arguments, so a handler learns only that the record changed, not which
    ''' field.
    ''' </summary>
    Event RecordIsDirty()

End Interface
