Namespace Controls.ListViewX
	''' <summary>
	''' A flicker-free list view: it paints through a buffer, so frequent updates do not flash.
	''' </summary>
	Public Class ListViewFF
		Inherits ListView

		Public Sub New()
			SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
			DoubleBuffered = True
		End Sub
	End Class
End Namespace
