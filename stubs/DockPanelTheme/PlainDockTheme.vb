' Stand-in for a DockPanelSuite theme package: DockPanelSuite 3.1.1 refuses to show content while
' DockPanel.Theme is its internal default theme, and no public theme is served. This plain theme
' draws like that default theme. Set it on a DockPanel before the first Show.
Imports System.Reflection

''' <summary>
''' A public theme that copies the factories of DockPanelSuite's internal default theme.
''' </summary>
Public Class PlainDockTheme
    Inherits ThemeBase

    Public Sub New()
        Dim tDefault As Type = GetType(ThemeBase).Assembly.GetType("WeifenLuo.WinFormsUI.Docking.DefaultTheme", True)
        Dim themeDefault As ThemeBase = CType(Activator.CreateInstance(tDefault, True), ThemeBase)
        For Each pi As PropertyInfo In GetType(DockPanelExtender).GetProperties(BindingFlags.Public Or BindingFlags.Instance)
            If pi.CanRead AndAlso pi.CanWrite Then
                Dim oFactory As Object = pi.GetValue(themeDefault.Extender, Nothing)
                If oFactory IsNot Nothing Then pi.SetValue(Me.Extender, oFactory, Nothing)
            End If
        Next
    End Sub
End Class
