Namespace Controls
	''' <summary>
	''' A button whose picture is scaled to fill the button, less AutoScaleBorder pixels on each
	''' side, with its proportions kept.
	''' </summary>
	Public Class AutoScaleButton
		Inherits Button

		Private m_iBorder As Integer = 4
		Private m_imgSource As Image
		Private m_imgScaled As Image

		Public Property AutoScaleBorder As Integer
			Get
				Return m_iBorder
			End Get
			Set(value As Integer)
				m_iBorder = Math.Max(0, value)
				ScaleImage()
			End Set
		End Property

		Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
			MyBase.OnSizeChanged(e)
			ScaleImage()
		End Sub

		Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
			' A picture set from outside since the last scaling is scaled before it is drawn.
			If Image IsNot m_imgScaled Then ScaleImage()
			MyBase.OnPaint(pevent)
		End Sub

		Private Sub ScaleImage()
			If Image IsNot m_imgScaled Then m_imgSource = Image
			Dim iWidth As Integer = Width - 2 * m_iBorder
			Dim iHeight As Integer = Height - 2 * m_iBorder
			If m_imgSource Is Nothing OrElse iWidth < 1 OrElse iHeight < 1 Then Return
			Dim dScale As Double = Math.Min(iWidth / m_imgSource.Width, iHeight / m_imgSource.Height)
			Dim imgOld As Image = m_imgScaled
			m_imgScaled = New Bitmap(m_imgSource, Math.Max(1, CInt(m_imgSource.Width * dScale)), Math.Max(1, CInt(m_imgSource.Height * dScale)))
			Image = m_imgScaled
			If imgOld IsNot Nothing Then imgOld.Dispose()
		End Sub
	End Class
End Namespace
