' Stores printer settings as a serialized string in the user's application settings whenever bp
' raises PrinterSettingsChanged, so the chosen setup carries into later sessions.
Imports XPressEntryClient.XPressEntryAPI

Imports XPressEntryClient.Entities

Imports AForge.Video.DirectShow
Imports XPressEntryForms
Imports Ralvaria.Forms
Imports System.Drawing.Printing

Partial Public Class frmEducationEnroll
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IUserDockInterface

#Region "Badge Printing"

    Private Sub PrinterSettingsChanged(SerializedPrinterSetting As String) Handles bp.PrinterSettingsChanged
        ' The string is stored exactly as received, without checking or parsing.
        My.Settings.SerializedPrinterSettings = SerializedPrinterSetting
        ' Saving at once keeps the value even if the application does not close normally.
        My.Settings.Save()
    End Sub

#End Region '' Badge Printing

    

#Region "Selected User managment"


#Region "Interface Plumbing"


#End Region '' Interface Plumbing


#End Region 'Selected User managment

End Class
' End Namespace XPressEntryClient
