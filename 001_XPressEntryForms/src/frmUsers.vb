' Builds the user editing form on top of frmBase. The constructor wires up the badge printer,
' records the picture box's starting geometry and hooks control events. Whenever the printer
' settings change, they are saved back into the application settings that were passed in. The
' class also stops the logged-in account from deleting its own record, and it supplies the column
' expressions searched when users are filtered.
Partial Public Class frmUsers
    Inherits frmBase

    Dim m_bChangingPassword As Boolean = False
    Dim m_lstBadges As New List(Of Ralvaria.Models.BaseData)

    ''' <summary>
    ''' Save persists the setting at once, so a printer change survives the next start of the
    ''' program.
    ''' </summary>
    Private Sub PrinterSettingsChangedHandler(SerializedPrinterSetting As String)
        m_Mysettings("SerializedPrinterSettings") = SerializedPrinterSetting
        m_Mysettings.Save()
    End Sub


    Public Sub New(api As XPressEntry.IXPressEntryAPI, thisParentForm As frmAddEditInfo, settings As System.Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        bp = New cBadgePrinting(api, CStr(settings("SerializedPrinterSettings")))
        AddHandler bp.PrinterSettingsChanged, AddressOf PrinterSettingsChangedHandler

        ' This must run after InitializeComponent, so that picEmp exists and carries its designer
        ' position and size.
        m_picLeft = picEmp.Left
        m_picTop = picEmp.Top
        m_picWidth = picEmp.Width
        m_picHeight = picEmp.Height

        AddHandler Me.Load, AddressOf frmUsers_Load
        AddHandler btnChangePassword.Click, AddressOf btnChangePassword_Click
        AddHandler CaptureNewImageToolStripMenuItem.Click, AddressOf CaptureNewImageToolStripMenuItem_Click
        AddHandler SelectExistingImageToolStripMenuItem.Click, AddressOf SelectExistingImageToolStripMenuItem_Click
        ' Both date pickers share one handler, so changing either end of the date range runs the
        ' same code.
        AddHandler dtpUserEndDate.ValueChanged, AddressOf dtpUserStartDate_ValueChanged
        AddHandler dtpUserStartDate.ValueChanged, AddressOf dtpUserStartDate_ValueChanged
        AddHandler btnAllowUsertoTimezone.Click, AddressOf btnAllowUsertoTimezone_Click
        AddHandler monthCalUserUDF.DateSelected, AddressOf monthCalUserUDF_DateSelected
        AddHandler monthCalUserUDF.LostFocus, AddressOf monthCalendarSelector_LostFocus
    End Sub
#Region "Delete Routines"
    Public Overrides Function VerifyRecordDeletable(bd As Ralvaria.Models.BaseData, ByRef sErr As String) As Boolean
        Dim retval As Boolean = True
        ' Only ids are compared here, so every other account passes and sErr is left unchanged.
        If bd.id = XPressEntry.modLoggedInUser.LoggedInUser.UserID Then
            sErr = "User account cannot be deleted by the logged in account"
            Return False
        End If
        Return retval
    End Function
#End Region
#Region "Searchables"
    Public Overrides Function getFilterFields() As List(Of String)
        ' Each string is an expression over user columns, so a search can match the full name in
        ' either order, the employee number, or either name part alone.
        Return New List(Of String) From {"first_name + ' ' + last_name", "last_name + ', ' + first_name", "employee_no", "last_name", "first_name"}
    End Function
#End Region
End Class
