' Abstract form whose constructors forward to the base and then initialize designer components.
Imports System.Configuration

Public MustInherit Class frmDesignerDebug
    Sub New()
        InitializeComponent()
    End Sub

    Sub New(api As XPressEntry.IXPressEntryAPI, thisParentForm As frmAddEditInfo, settings As ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)
        InitializeComponent()

    End Sub
End Class
