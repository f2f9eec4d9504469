' Stand-in for XPressBadge.Controls.Helpers (badge designer helpers, not to be had here).
Imports System.Drawing
Imports System.Windows.Forms

Public Class Helpers

    ''' <summary>
    ''' Sizes the preview's frame cp to the badge's proportions, as large as fits in pnlOuter, and
    ''' centres it there. The picture inside cp follows by its anchors. cp is the form's
    ''' Ralvaria.Controls.CustomPanel, typed here as the Panel it is.
    ''' </summary>
    Public Shared Sub SizeImageToArea(dv As DrawingViewer, pnlOuter As Panel, cp As Panel)
        If dv Is Nothing OrElse pnlOuter Is Nothing OrElse cp Is Nothing Then Return
        Dim szBadge As Size = dv.BadgeSize
        If szBadge.IsEmpty Then Return
        Dim rcFit As Rectangle = DrawingViewer.FitInto(szBadge, pnlOuter.ClientRectangle)
        cp.Bounds = rcFit
    End Sub
End Class
