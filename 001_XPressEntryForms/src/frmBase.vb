Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports XPressEntry
Imports Ralvaria.Utilities.Logging
Imports Ralvaria.Models
Imports Ralvaria.Forms.modFormFunctions
Imports Ralvaria.Models.modXPEModelDataTypes

''' <summary>
''' Abstract base for record edit forms that are docked into a host control and driven through
''' iCRUDInterface, with subclasses supplying the record-specific loading, data extraction and
''' clearing. On Load it attaches change handlers to nested input controls so that any edit funnels
''' into one dirty notification, which is suppressed while RecordLoading is true. Data access goes
''' through the API service held in m_cXPEAPIService: list queries catch exceptions, log them and
''' return Nothing with the message in sErr. Validation walks registered control/description pairs
''' and checks field uniqueness, and on failure brings the offending control's tab and focus
''' forward. Callers should set RecordLoading to True while filling fields from a record, so that
''' programmatic changes neither mark the record dirty nor fail validation.
''' </summary>
Public MustInherit Class frmBase
    Inherits Ralvaria.Forms.frmRTLBase
    Implements iCRUDInterface


    Protected m_parentForm As frmAddEditInfo = Nothing
    Protected m_cXPEAPIService As IXPressEntryAPI = Nothing
    Protected m_Mysettings As System.Configuration.ApplicationSettingsBase = Nothing
    ''' <summary>
    ''' Set only through UpdateSettings; the constructors leave it Nothing.
    ''' </summary>
    Protected m_Settings As cSettingsVariables = Nothing
    Protected m_ID As Integer
    ''' <summary>
    ''' While True, RecordIsDirtySub does nothing and VerifyData passes without checking anything.
    ''' </summary>
    Protected m_bRecordLoading As Boolean
    ''' <summary>
    ''' Key is the input control and Value is a control whose Text names the field in error
    ''' messages. An empty description means a TextBox may be left blank but is still checked for
    ''' double quotes.
    ''' </summary>
    Protected m_lstControlsToValidate As New List(Of KeyValuePair(Of Control, Control))
    Public Event RecordIsDirty() Implements iCRUDInterface.RecordIsDirty
    Public Property DependenciesRemoved As New List(Of BaseData) Implements iCRUDInterface.DependenciesRemoved

    Public MustOverride Function LoadFormData(ByRef sErr As String) As Boolean Implements iCRUDInterface.LoadFormData
    Public MustOverride Function LoadRecord(ByVal bd As BaseData, ByRef sErr As String) As Boolean Implements iCRUDInterface.LoadRecord
    Public MustOverride Function GetData() As BaseData Implements iCRUDInterface.GetData
    Public MustOverride Sub ClearFields() Implements iCRUDInterface.ClearFields
    Public MustOverride Function GetApplicationDataType() As ApplicationDataTypes Implements iCRUDInterface.GetApplicationDataType
    Public MustOverride Function GetDataTypeName() As String Implements iCRUDInterface.GetDataTypeName
    Public MustOverride Sub SetFocus() Implements iCRUDInterface.SetFocus

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Settings given here go to m_Mysettings, not m_Settings.
    ''' </summary>
    Public Sub New(ByVal api As IXPressEntryAPI, ByVal thisParentForm As frmAddEditInfo, ByVal settings As System.Configuration.ApplicationSettingsBase)
        InitializeComponent()
        m_cXPEAPIService = api
        m_parentForm = thisParentForm
        m_Mysettings = settings
    End Sub

    Property ID() As Integer Implements iCRUDInterface.ID
        Get
            Return m_ID
        End Get
        Set(ByVal Value As Integer)
            m_ID = Value
        End Set
    End Property

    Property RecordLoading() As Boolean Implements iCRUDInterface.RecordLoading
        Get
            Return m_bRecordLoading
        End Get
        Set(value As Boolean)
            m_bRecordLoading = value
        End Set
    End Property

    ''' <summary>
    ''' Runs for every hooked control change: the overridable hook runs first, then RecordIsDirty is
    ''' raised, and both are skipped while a record is loading.
    ''' </summary>
    Sub RecordIsDirtySub()
        If m_bRecordLoading = True Then Exit Sub
        onRecordDirty()
        RaiseEvent RecordIsDirty()
    End Sub
    ''' <summary>
    ''' Override point that runs just before RecordIsDirty is raised.
    ''' </summary>
    Public Overridable Sub onRecordDirty()

    End Sub
    ''' <summary>
    ''' Handlers are attached once per Load, so controls created after Load never mark the record
    ''' dirty.
    ''' </summary>
    Private Sub frm_Load(sender As Object, e As EventArgs) Handles Me.Load
        AddSetRecordDirtyHandlers(Me)
    End Sub

    Public Overridable Function CanWeDeleteThis() As Boolean

        Return True
    End Function
    ''' <summary>
    ''' Passes -1 for both limit and offset, unlike GetPaginatedList, which takes them from the
    ''' caller. sErr may be set by the service itself as well as by the catch block.
    ''' </summary>
    Public Function GetList(ByVal t As ApplicationDataTypes, ByRef sFilter As String, ByVal sOrderBy As String, ByRef sErr As String) As List(Of BaseData)
        Dim lst As List(Of BaseData) = Nothing
        Try
            lst = m_cXPEAPIService.FindDataObjects(t, sFilter, -1, -1, sOrderBy, sErr)
        Catch ex As Exception
            sErr = ex.Message
            DatabaseLogger.AddToDatabaseLog("Error in GetList " & sErr, LOG_TYPE.ERROR)
        End Try
        Return lst
    End Function
    ''' <summary>
    ''' Same as the overload above, but with a fixed filter that returns only rows whose deleted_at
    ''' is NULL.
    ''' </summary>
    Public Function GetList(ByVal t As ApplicationDataTypes, ByVal sOrderBy As String, ByRef sErr As String) As List(Of BaseData)
        Dim lst As List(Of BaseData) = Nothing
        Try
            lst = m_cXPEAPIService.FindDataObjects(t, " deleted_at IS NULL ", -1, -1, sOrderBy, sErr)
        Catch ex As Exception
            sErr = ex.Message
            DatabaseLogger.AddToDatabaseLog("Error in GetList " & sErr, LOG_TYPE.ERROR)
        End Try
        Return lst
    End Function
    ''' <summary>
    ''' Returns Nothing when the service throws, so callers must check for Nothing as well as for an
    ''' empty list.
    ''' </summary>
    Public Function GetPaginatedList(ByVal t As ApplicationDataTypes, ByRef sFilter As String, ByVal iLimit As Integer, ByVal iOffset As Integer, ByVal sOrderBy As String, ByRef sErr As String) As List(Of BaseData)
        Dim lst As List(Of BaseData) = Nothing
        Try
            lst = m_cXPEAPIService.FindDataObjects(t, sFilter, iLimit, iOffset, sOrderBy, sErr)
        Catch ex As Exception
            sErr = ex.Message
            DatabaseLogger.AddToDatabaseLog("Error in GetPaginatedList " & sErr, LOG_TYPE.ERROR)
        End Try
        Return lst
    End Function
    ''' <summary>
    ''' Recursive: a control that has children is descended into and gets no handler of its own. A
    ''' control is skipped when its Name contains "Debug" (case-sensitive) or its string Tag
    ''' contains "skip" in any case, for example Tag "SkipDirty". An exception in these checks is
    ''' swallowed and the control is still processed. Handlers are lambdas that are never removed,
    ''' so calling this twice on the same controls raises the event twice per change.
    ''' </summary>
    Protected Sub AddSetRecordDirtyHandlers(ByVal parent As Control)
        For Each c As Control In parent.Controls
            Try
                If c.Name.Contains("Debug") Then Continue For
                If c Is Nothing Then Continue For
                If TypeOf c.Tag Is String AndAlso c.Tag.ToString().ToLower.Contains("skip") Then Continue For
            Catch ex As Exception

            End Try

            If c.HasChildren = True Then
                AddSetRecordDirtyHandlers(c)
            ElseIf TypeOf (c) Is TextBox Then
                'Add a RecordIsDirty Event Handler to this control
                AddHandler CType(c, TextBox).TextChanged, Sub(sender, args)
                                                              RecordIsDirtySub()
                                                          End Sub
            ElseIf TypeOf (c) Is ComboBox Then
                With CType(c, ComboBox)
                    ' A ComboBox is hooked on both SelectedIndexChanged and TextChanged, so one
                    ' selection can call RecordIsDirtySub more than once.
                    AddHandler CType(c, ComboBox).SelectedIndexChanged, Sub(sender, args)
                                                                            RecordIsDirtySub()
                                                                        End Sub
                    AddHandler CType(c, ComboBox).TextChanged, Sub(sender, args)
                                                                   RecordIsDirtySub()
                                                               End Sub
                End With

                ' Button should not trigger the RecordIsDirty event.

            ElseIf TypeOf (c) Is ListBox Then
            ElseIf TypeOf (c) Is CheckBox Then
                AddHandler CType(c, CheckBox).CheckedChanged, Sub(sender, args)
                                                                  RecordIsDirtySub()
                                                              End Sub
            ElseIf TypeOf (c) Is DateTimePicker Then
                With CType(c, DateTimePicker)
                    AddHandler CType(c, DateTimePicker).ValueChanged, Sub(sender, args)
                                                                          RecordIsDirtySub()
                                                                      End Sub
                    ' KeyDown marks the record dirty on any key press, even one that leaves the
                    ' value unchanged.
                    AddHandler CType(c, DateTimePicker).KeyDown, Sub(sender, args)
                                                                     RecordIsDirtySub()
                                                                 End Sub
                End With

            ElseIf TypeOf (c) Is RadioButton Then
                AddHandler CType(c, RadioButton).CheckedChanged, Sub(sender, args)
                                                                     RecordIsDirtySub()
                                                                 End Sub
            End If

        Next
    End Sub
    ''' <summary>
    ''' TopLevel must be False before Parent is assigned, because WinForms refuses to add a
    ''' top-level form as a child control. Dock Fill then sizes the form to the host's client area.
    ''' </summary>
    Protected Function DockIntoHostFormInternal(ByVal parent As Control, ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True
        Try
            TopLevel = False
            FormBorderStyle = FormBorderStyle.None
            Me.Parent = parent
            Me.Visible = True
            Me.Dock = DockStyle.Fill
            bRet = True

        Catch ex As Exception
            sErr = ex.Message
            bRet = False
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Leaf input types are tested before HasChildren, so only other containers are recursed into.
    ''' A NumericUpDown is reset to its Minimum, not to zero. Controls of any other type, such as
    ''' DateTimePicker or RadioButton, keep their values. An exception ends the whole pass, leaving
    ''' the remaining controls untouched, and is logged only as a warning.
    ''' </summary>
    Public Sub ClearDataFields(ByVal ctlParent As Control)

        Try
            Dim ctl As Object
            For Each ctl In ctlParent.Controls
                If TypeOf ctl Is TextBox Then
                    ctl.Text = ""
                ElseIf TypeOf (ctl) Is ListBox Then
                    CType(ctl, ListBox).SelectedIndex = -1
                ElseIf TypeOf (ctl) Is ComboBox Then
                    CType(ctl, ComboBox).SelectedIndex = -1
                ElseIf TypeOf (ctl) Is CheckBox Then
                    CType(ctl, CheckBox).Checked = False
                ElseIf TypeOf (ctl) Is NumericUpDown Then
                    With CType(ctl, NumericUpDown)
                        .Value = .Minimum
                    End With
                ElseIf ctl.HasChildren Then
                    ClearDataFields(ctl)
                End If
            Next
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Exception in ClearDataFields : " & ex.Message, LOG_TYPE.WARNING)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True only when the query succeeds and finds no other row with the same value. For
    ''' field "name", value "O'Brien" and id 5, the filter is " deleted_at IS NULL AND name
    ''' ='O''Brien' AND id &lt;&gt; 5", since doubling the single quote keeps it inside the literal.
    ''' A Nothing list counts as failure, and sErr then holds whatever GetList set.
    ''' </summary>
    Public Function VerifyDuplicate(ByVal bd As BaseData, ByVal t As ApplicationDataTypes, ByVal sFieldToCheck As String, ByVal sFieldValue As String, ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True

        Try
            Dim sFilter As String = " deleted_at IS NULL AND " & sFieldToCheck & " ='" & Replace(sFieldValue, "'", "''") & "' AND id <> " & bd.id
            Dim lst As List(Of BaseData) = GetList(t, sFilter, "", sErr)

            If lst Is Nothing Then
                bRet = False
            ElseIf lst.Count > 0 Then
                For Each b As BaseData In lst
                    If b.id <> bd.id Then
                        bRet = False
                        sErr = bd.GetSingularName() & " with same " & sFieldToCheck & " already exists. "
                        Exit For
                    End If
                Next

            End If
        Catch ex As Exception
            DatabaseLogger.AddToDatabaseLog("Error in checking duplicate : " & ex.Message, LOG_TYPE.WARNING)
            bRet = False
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Checks pairs in list order and stops at the first failure, so the list order decides which
    ''' error the user sees. TextBox rules: a blank value fails only when a description is given; a
    ''' non-blank value fails if it contains a double quote. ListBox and ComboBox fail when nothing
    ''' is selected and a description is given. Other control types are not checked. Each failure
    ''' selects the enclosing tab, and TextBox and ComboBox failures also move focus to the control.
    ''' </summary>
    Public Function VerifyData(ByVal ctrlList As List(Of KeyValuePair(Of Control, Control)), ByRef sErr As String) As Boolean
        Dim bRet As Boolean = True
        If m_bRecordLoading = True Then Return bRet
        For Each kvp As KeyValuePair(Of Control, Control) In ctrlList
            Dim ctl As Control = kvp.Key
            Dim sDesc As String = kvp.Value.Text

            If TypeOf ctl Is TextBox Then
                If ctl.Text.Trim() = "" Then
                    If sDesc <> "" Then
                        bRet = False
                        sErr = sDesc & " " & GetLocalizedResource("cannot_be_empty")
                        getParentTab(ctl)
                        SetFocusToTextBox(CType(ctl, TextBox))
                        Return bRet
                    End If
                ElseIf InStr(ctl.Text, """") > 0 Then
                    bRet = False
                    sErr = sDesc & " " & GetLocalizedResource("contains_invalid_characters")
                    getParentTab(ctl)
                    SetFocusToTextBox(CType(ctl, TextBox))
                    Return bRet
                End If
            ElseIf TypeOf ctl Is ListBox Then
                If CType(ctl, ListBox).SelectedIndex = -1 Then
                    If sDesc <> "" Then
                        bRet = False
                        sErr = sDesc & " " & GetLocalizedResource("must_be_selected")
                        getParentTab(ctl)
                        Return bRet
                    End If
                End If
            ElseIf TypeOf ctl Is ComboBox Then
                If CType(ctl, ComboBox).SelectedIndex = -1 Then
                    If sDesc <> "" Then
                        bRet = False
                        sErr = sDesc & " " & GetLocalizedResource("must_be_selected")
                        getParentTab(ctl)
                        SetFocusToComboBox(CType(ctl, ComboBox))
                        Return bRet
                    End If
                End If
            End If
        Next

        Return bRet
    End Function
    ''' <summary>
    ''' Walks up the parent chain and selects the nearest enclosing TabPage in its TabControl. Any
    ''' outer TabControl that holds that page is left on its current tab.
    ''' </summary>
    Public Sub getParentTab(ByVal ctl As Control)
        If ctl Is Nothing Then Exit Sub
        If TypeOf ctl Is TabPage Then
            CType(CType(ctl, TabPage).Parent, TabControl).SelectedTab = CType(ctl, TabPage)
        Else
            getParentTab(ctl.Parent)
        End If
    End Sub
    Public Function DockIntoHostForm(ByVal parent As Control, ByRef sErr As String) As Boolean Implements iCRUDInterface.DockIntoHostForm
        Return DockIntoHostFormInternal(parent, sErr)
    End Function

    Public Overridable Sub PostSave() Implements iCRUDInterface.PostSave

    End Sub
    ''' <summary>
    ''' Default validation uses m_lstControlsToValidate, so subclasses that never fill that list
    ''' always pass.
    ''' </summary>
    Public Overridable Function VerifyGoodData(ByRef sErr As String) As Boolean Implements iCRUDInterface.VerifyGoodData
        Return VerifyData(m_lstControlsToValidate, sErr)
    End Function
    ''' <summary>
    ''' Appends to sErr instead of replacing it, so messages from earlier checks are kept. With the
    ''' default iLength of 255, text of 256 characters fails and text of exactly 255 passes.
    ''' </summary>
    Public Function VerifyNameLength(ByVal sTable As String, ByRef txtBox As TextBox, ByRef sErr As String, Optional ByVal iLength As Integer = 255) As Boolean
        If txtBox.Text.Length > iLength Then
            sErr = sErr & sTable & " " & GetLocalizedResource("name_length_too_long")
            SetFocusToTextBox(txtBox)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' The default allows any record to be deleted; subclasses override it to add checks.
    ''' </summary>
    Public Overridable Function VerifyRecordDeletable(ByVal bd As BaseData, ByRef sErr As String) As Boolean Implements iCRUDInterface.VerifyRecordDeletable
        Return True
    End Function
    ''' <summary>
    ''' The default reports no dependent records for parentID.
    ''' </summary>
    Public Overridable Function getDependencyList(ByVal parentID As Integer) As List(Of BaseData) Implements iCRUDInterface.getDependencyList
        Return New List(Of BaseData)
    End Function
    ''' <summary>
    ''' The default filters on the "name" field only.
    ''' </summary>
    Public Overridable Function getFilterFields() As List(Of String) Implements iCRUDInterface.getFilterFields
        Return New List(Of String) From {"name"}
    End Function
    Public Overridable Sub UpdateSettings(ByVal settings As cSettingsVariables) Implements iCRUDInterface.UpdateSettings
        m_Settings = settings
    End Sub
End Class
