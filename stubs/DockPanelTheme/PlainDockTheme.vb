' Stand-in for a DockPanelSuite theme package: DockPanelSuite 3.1.1 refuses to show content while
' DockPanel.Theme is its internal default theme, and no public theme is served. This plain theme
' takes that default theme's factories, whose tab strip is empty, and gives the panes tabs: a
' click shows a page, its x (or the middle button) closes it. It draws no docking targets, so pages
' are not docked elsewhere by dragging (which DockPanelSuite allows only off Mono).
' Set it on a DockPanel before the first Show.
Imports System.Drawing.Drawing2D
Imports System.Reflection

''' <summary>
''' A public theme that copies the factories of DockPanelSuite's internal default theme, with its own
''' tab strip.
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
        Extender.DockPaneStripFactory = New PlainTabStripFactory
    End Sub

    Private Class PlainTabStripFactory
        Implements DockPanelExtender.IDockPaneStripFactory

        Public Function CreateDockPaneStrip(ByVal pane As DockPane) As DockPaneStripBase Implements DockPanelExtender.IDockPaneStripFactory.CreateDockPaneStrip
            ' Without docking targets a drag would fail: pages stay where the program docks them.
            pane.DockPanel.AllowEndUserDocking = False
            Return New PlainTabStrip(pane)
        End Function
    End Class
End Class

''' <summary>
''' A pane's tabs side by side, each with its close mark, the active one highlighted. Showing a
''' page on a click and closing it with the middle button are DockPaneStripBase's own.
''' </summary>
Friend Class PlainTabStrip
    Inherits DockPaneStripBase
    Private Const CLOSE_WIDTH As Integer = 18

    Public Sub New(ByVal pane As DockPane)
        MyBase.New(pane)
    End Sub

    ''' <summary>No tabs on a pane too small for a page under them (as a new pane is): Mono lays some pages out endlessly when they are squeezed.</summary>
    Protected Overrides Function MeasureHeight() As Integer
        Dim iHeight As Integer = Font.Height + 8
        Return If(DockPane.Height < 5 * iHeight, 0, iHeight)
    End Function

    ''' <summary>Tabs as wide as their text and close mark, all narrowed alike when they do not fit.</summary>
    Protected Overrides Function GetTabBounds(ByVal tab As Tab) As Rectangle
        Dim aiWidths() As Integer = Tabs.Select(Function(t) TextRenderer.MeasureText(t.Content.DockHandler.TabText, Font).Width + 8 + CLOSE_WIDTH).ToArray
        Dim dScale As Double = Math.Min(1, Width / Math.Max(1, aiWidths.Sum))
        Dim x As Integer = 0
        For i As Integer = 0 To Tabs.Count - 1
            If Tabs(i) Is tab Then Return New Rectangle(x, 0, CInt(aiWidths(i) * dScale), Height)
            x += CInt(aiWidths(i) * dScale)
        Next
        Return Rectangle.Empty
    End Function

    Protected Overrides Function HitTest(ByVal pt As Point) As Integer
        For i As Integer = 0 To Tabs.Count - 1
            If GetTabBounds(Tabs(i)).Contains(pt) Then Return i
        Next
        Return -1
    End Function

    Protected Overrides Sub EnsureTabVisible(ByVal content As IDockContent)
    End Sub

    Public Overrides Function GetOutline(ByVal index As Integer) As GraphicsPath
        Return New GraphicsPath
    End Function

    Protected Overrides Sub OnRefreshChanges()
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.Clear(SystemColors.Control)
        For Each t As Tab In Tabs
            Dim rc As Rectangle = GetTabBounds(t)
            If t.Content Is DockPane.ActiveContent Then e.Graphics.FillRectangle(SystemBrushes.Window, rc)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
            TextRenderer.DrawText(e.Graphics, t.Content.DockHandler.TabText, Font, New Rectangle(rc.X + 4, rc.Y, rc.Width - CLOSE_WIDTH - 4, rc.Height), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            If t.Content.DockHandler.CloseButton Then TextRenderer.DrawText(e.Graphics, "x", Font, New Rectangle(rc.Right - CLOSE_WIDTH, rc.Y, CLOSE_WIDTH, rc.Height), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
        Next
    End Sub

    ''' <summary>A click on a tab's close mark closes its page.</summary>
    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim i As Integer = HitTest(e.Location)
        If e.Button = MouseButtons.Left AndAlso i >= 0 AndAlso Tabs(i).Content.DockHandler.CloseButton AndAlso e.X >= GetTabBounds(Tabs(i)).Right - CLOSE_WIDTH Then TryCloseTab(i)
    End Sub
End Class
