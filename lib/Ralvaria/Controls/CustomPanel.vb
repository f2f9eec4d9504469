Imports System.Drawing.Drawing2D

Namespace Controls
	''' <summary>
	''' Which corners of a CustomPanel are rounded. Round rounds the short sides fully.
	''' </summary>
	Public Enum CornerCurveMode
		AllCorners
		All
		Round
		CurveTopLeftAndBottomRight
		LowerBoth
	End Enum

	''' <summary>
	''' Direction of a CustomPanel's colour gradient from BackColor to BackColor2.
	''' </summary>
	Public Enum LinearGradientMode
		Horizontal = Drawing2D.LinearGradientMode.Horizontal
		Vertical = Drawing2D.LinearGradientMode.Vertical
		ForwardDiagonal = Drawing2D.LinearGradientMode.ForwardDiagonal
	End Enum

	''' <summary>
	''' A panel painted with rounded corners, a gradient from BackColor to BackColor2 and a
	''' border BorderWidth pixels wide in a darker shade of BackColor.
	''' </summary>
	Public Class CustomPanel
		Inherits Panel

		Private m_clrBack2 As Color = SystemColors.Control
		Private m_iBorderWidth As Integer = 1
		Private m_iCurvature As Integer = 1
		Private m_eCurveMode As CornerCurveMode = CornerCurveMode.AllCorners
		Private m_eGradientMode As LinearGradientMode = LinearGradientMode.Vertical

		Public Sub New()
			SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
		End Sub

		Public Property BackColor2 As Color
			Get
				Return m_clrBack2
			End Get
			Set(value As Color)
				m_clrBack2 = value
				Invalidate()
			End Set
		End Property

		Public Property BorderWidth As Integer
			Get
				Return m_iBorderWidth
			End Get
			Set(value As Integer)
				m_iBorderWidth = Math.Max(0, value)
				Invalidate()
			End Set
		End Property

		''' <summary>
		''' Corner radius in steps of 4 pixels.
		''' </summary>
		Public Property Curvature As Integer
			Get
				Return m_iCurvature
			End Get
			Set(value As Integer)
				m_iCurvature = Math.Max(0, value)
				Invalidate()
			End Set
		End Property

		Public Property CurveMode As CornerCurveMode
			Get
				Return m_eCurveMode
			End Get
			Set(value As CornerCurveMode)
				m_eCurveMode = value
				Invalidate()
			End Set
		End Property

		Public Property GradientMode As LinearGradientMode
			Get
				Return m_eGradientMode
			End Get
			Set(value As LinearGradientMode)
				m_eGradientMode = value
				Invalidate()
			End Set
		End Property

		Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
			' The corners outside the curves show the parent's colour.
			If Parent IsNot Nothing AndAlso Parent.BackColor.A = 255 Then e.Graphics.Clear(Parent.BackColor) Else MyBase.OnPaintBackground(e)
			Dim rc As New Rectangle(0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
			If rc.Width < 2 OrElse rc.Height < 2 Then Return
			e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
			Using path As GraphicsPath = GetOutline(rc), br As New LinearGradientBrush(ClientRectangle, BackColor, m_clrBack2, CType(m_eGradientMode, Drawing2D.LinearGradientMode))
				e.Graphics.FillPath(br, path)
				If m_iBorderWidth > 0 Then
					Using pen As New Pen(ControlPaint.Dark(BackColor), m_iBorderWidth) With {.Alignment = PenAlignment.Inset}
						e.Graphics.DrawPath(pen, path)
					End Using
				End If
			End Using
		End Sub

		Private Function GetOutline(ByVal rc As Rectangle) As GraphicsPath
			Dim iMax As Integer = Math.Min(rc.Width, rc.Height) \ 2
			Dim iRadius As Integer = If(m_eCurveMode = CornerCurveMode.Round, iMax, Math.Min(iMax, m_iCurvature * 4))
			Dim bAll As Boolean = m_eCurveMode = CornerCurveMode.All OrElse m_eCurveMode = CornerCurveMode.AllCorners OrElse m_eCurveMode = CornerCurveMode.Round
			Dim d As Integer = iRadius * 2
			Dim path As New GraphicsPath
			AddCorner(path, bAll OrElse m_eCurveMode = CornerCurveMode.CurveTopLeftAndBottomRight, New Point(rc.Left, rc.Top), New Rectangle(rc.Left, rc.Top, d, d), 180)
			AddCorner(path, bAll, New Point(rc.Right, rc.Top), New Rectangle(rc.Right - d, rc.Top, d, d), 270)
			AddCorner(path, True, New Point(rc.Right, rc.Bottom), New Rectangle(rc.Right - d, rc.Bottom - d, d, d), 0)
			AddCorner(path, bAll OrElse m_eCurveMode = CornerCurveMode.LowerBoth, New Point(rc.Left, rc.Bottom), New Rectangle(rc.Left, rc.Bottom - d, d, d), 90)
			path.CloseFigure()
			Return path
		End Function

		''' <summary>
		''' Adds a corner: the quarter circle of rcArc from fAngle when bCurved, else the point pt.
		''' </summary>
		Private Shared Sub AddCorner(ByVal path As GraphicsPath, ByVal bCurved As Boolean, ByVal pt As Point, ByVal rcArc As Rectangle, ByVal fAngle As Single)
			If bCurved AndAlso rcArc.Width > 1 Then path.AddArc(rcArc, fAngle, 90) Else path.AddLine(pt, pt)
		End Sub
	End Class
End Namespace
