' A dockable form, built on the docking library's DockContent, that implements IUserDockInterface
' by declaring its four user events. It holds the user being edited, settings, a UDF list, picture
' rectangles and a capture device. Dispose frees the designer component container before the base
' form.
Imports Ralvaria.Models

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEnroll

 Inherits WeifenLuo.WinFormsUI.Docking.DockContent
 Implements IUserDockInterface

#Region " Objects "

 Private components As System.ComponentModel.IContainer
 Friend WithEvents colBadgeType As DataGridViewComboBoxColumn
  Friend WithEvents txtUDFStatus As TextBox
  Friend WithEvents lblUDFStatus As Label
#End Region

#Region " Variables "

 Private m_uData As UserData
 Private m_Settings As XPressEntry.cSettingsVariables
    Private m_UDFs As List(Of UDFData)
    Private m_picEmpRect As Rectangle
    Private m_picFp1Rect As Rectangle
    Private m_picFp2Rect As Rectangle

#End Region

#Region " Events "

#Region " User Interface Dock Interface "

#End Region

#Region " User Added "
 ''' <summary>
 ''' The handler types of all four events come from IUserDockInterface, so the signatures are fixed
 ''' by that interface.
 ''' </summary>
 Public Event UserAdded As IUserDockInterface.UserAddedEventHandler Implements IUserDockInterface.UserAdded
#End Region

#Region " User Updated "
 Public Event UserUpdated As IUserDockInterface.UserUpdatedEventHandler Implements IUserDockInterface.UserUpdated
#End Region

#Region " User Deleted "
 Public Event UserDeleted As IUserDockInterface.UserDeletedEventHandler Implements IUserDockInterface.UserDeleted
#End Region

#Region " Reload User List "
 Public Event ReloadUserList As IUserDockInterface.ReloadUserListEventHandler Implements IUserDockInterface.ReloadUserList
#End Region

#Region " Record Dirty "
#End Region

#End Region

#Region "Camera"
    Dim videoSource As AForge.Video.DirectShow.VideoCaptureDevice
    Private m_sender As Object

#End Region

 <System.Diagnostics.DebuggerNonUserCode()>
 Protected Overrides Sub Dispose(ByVal disposing As Boolean)
  Try
   ' Only an explicit Dispose call (disposing True) releases managed components; components stays
   ' Nothing when no designer components were created.
   If disposing AndAlso components IsNot Nothing Then
    components.Dispose()
   End If
  Finally
   ' Being in Finally, base disposal still runs even if components.Dispose throws.
   MyBase.Dispose(disposing)
  End Try
 End Sub
End Class
