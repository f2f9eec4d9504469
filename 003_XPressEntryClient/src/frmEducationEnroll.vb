' Declares the designer-managed part of a dockable enrollment form: its controls and grid columns,
' the per-record state fields, a badge printer, the video capture fields and the events the form
' exposes through IUserDockInterface. The form's own Dispose override releases the designer
' component container before handing off to the base class.
Imports Ralvaria.Models
Imports System.ComponentModel
Imports Ralvaria.Controls
Imports Ralvaria.Utilities
Imports XPressEntry
Imports XPressEntryForms
Imports Newtonsoft
Imports XpressReports
Imports XPressReportsBackend
Imports XPressEntryAPIServiceInterface
Imports Ralvaria.Encryption
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports WeifenLuo.WinFormsUI.Docking

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEducationEnroll

    Inherits DockContent
    Implements IUserDockInterface

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so any method with a Handles clause on one of these fields attaches
    ''' when the field is assigned and detaches from the old control when the field is reassigned.
    ''' </summary>
    Friend WithEvents txtBadgeNumber As TextBox
    Friend WithEvents cboBadgeType As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents cboAccessGroup As ComboBox
    Friend WithEvents lblBadgeType As Label
    Friend WithEvents pnlFirstAndMiddle As Panel
    Friend WithEvents pnlLastName As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents pnlClassroom As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents cboCompany As ComboBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents cmsSetInvalid As ContextMenuStrip
    Friend WithEvents SetInvalidFieldToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn2 As DataGridViewComboBoxColumn
    ''' <summary>
    ''' colInvalid and colBadgeType are combo-box columns, so their cells show a drop-down list,
    ''' while the other grid columns here are plain text cells.
    ''' </summary>
    Friend WithEvents colExternalID As DataGridViewTextBoxColumn
    Friend WithEvents colRowId As DataGridViewTextBoxColumn
    Friend WithEvents colBadges As DataGridViewTextBoxColumn
    Friend WithEvents colActivatedDate As DataGridViewTextBoxColumn
    Friend WithEvents colExpiredDate As DataGridViewTextBoxColumn
    Friend WithEvents colInvalid As DataGridViewComboBoxColumn
    Friend WithEvents colBattery As DataGridViewTextBoxColumn
    Friend WithEvents colFacilityCode As DataGridViewTextBoxColumn
    Friend WithEvents colBadgeType As DataGridViewComboBoxColumn
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents pnlCloneTextBox As Panel
    Friend WithEvents lblTextBoxClone As Label
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents pnlCloneCheckBox As Panel
    Friend WithEvents chkClone As CheckBox
    Friend WithEvents pnlCloneDTP As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents monthCalUserUDF As MonthCalendar
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents picVideoPreview As PictureBox
    Friend WithEvents SetUpCameraToolStripMenuItem As ToolStripMenuItem

    Private m_uData As UserData
    ''' <summary>
    ''' Rectangle is a value type, so each of these starts as an empty rectangle at the origin until
    ''' it is assigned.
    ''' </summary>
    Private m_picEmpRect As Rectangle
    Private m_picFp1Rect As Rectangle
    Private m_picFp2Rect As Rectangle
    ''' <summary>
    ''' Because bp is WithEvents, any Handles bp methods attach when bp is assigned. Reassigning bp
    ''' detaches them from the previous instance. Built once when the form is created, from the printer settings saved then.
    ''' </summary>
    Private WithEvents bp As cBadgePrinting = New cBadgePrinting(g_cXPEAPIService, My.Settings.SerializedPrinterSettings)

    ''' <summary>
    ''' These events implement the interface's events, so a host that only holds the form as
    ''' IUserDockInterface can subscribe; they fire only through RaiseEvent in this class.
    ''' </summary>
    Public Event UserAdded As IUserDockInterface.UserAddedEventHandler Implements IUserDockInterface.UserAdded
    Public Event UserUpdated As IUserDockInterface.UserUpdatedEventHandler Implements IUserDockInterface.UserUpdated
    Public Event UserDeleted As IUserDockInterface.UserDeletedEventHandler Implements IUserDockInterface.UserDeleted
    Public Event ReloadUserList As IUserDockInterface.ReloadUserListEventHandler Implements IUserDockInterface.ReloadUserList
    Public Event RecordDirty As IUserDockInterface.RecordIsDirtyEventHandler Implements IUserDockInterface.RecordIsDirty

    Private m_Settings As cSettingsVariables

    ''' <summary>
    ''' Has no initializer, so it stays Nothing until assigned.
    ''' </summary>
    Private m_UDFs As List(Of UDFData)
    ''' <summary>
    ''' Not WithEvents, so its frame events must be attached explicitly with AddHandler, for example
    ''' with eh.
    ''' </summary>
    Private videoSource As VideoCaptureDevice
    ''' <summary>
    ''' Field initializers run before the constructor body, so this delegate, bound to
    ''' VideoSource_NewFrame on this form instance, exists before any capture device is created.
    ''' </summary>
    Private eh As New NewFrameEventHandler(AddressOf VideoSource_NewFrame)
    Private m_sender As Object

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base-class Dispose run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, and managed objects are
            ' not touched; components is Nothing when nothing was added to the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Lets DockContent and the form base classes release the window handle and the child
            ' controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
