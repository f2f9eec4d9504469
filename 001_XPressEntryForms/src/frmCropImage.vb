''' <summary>
''' Crops a picture: the picture is shown fitted in the window, the user drags the part to keep,
''' and OK hands back that part.
''' </summary>
Public Class frmCropImage
    Inherits Form

    Private WithEvents picImage As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .BackColor = Color.Black, .Cursor = Cursors.Cross}
    Private WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
    Private m_bmp As Bitmap
    Private m_bSquare As Boolean
    Private m_ptStart As Point
    ''' <summary>The part dragged, in the picture box's coordinates (empty: none).</summary>
    Private m_rectSelection As Rectangle = Rectangle.Empty

    Public Sub New()
        Text = "Crop Image"
        ClientSize = New Size(480, 520)
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(picImage)
        Controls.Add(pnlButtons)
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Shows bmp for cropping (bSquare keeps the part square). Returns the part kept, bmp itself
    ''' when OK is pressed with nothing dragged, and Nothing when cancelled.
    ''' </summary>
    Public Function GetCroppedImage(ByVal bmp As Bitmap, Optional ByVal bSquare As Boolean = False) As Bitmap
        m_bmp = bmp
        m_bSquare = bSquare
        picImage.Image = bmp
        If ShowDialog() <> DialogResult.OK Then Return Nothing
        Dim rectSource As Rectangle = ToImageRectangle(m_rectSelection)
        If rectSource.Width < 2 OrElse rectSource.Height < 2 Then Return bmp
        Return bmp.Clone(rectSource, bmp.PixelFormat)
    End Function

    ''' <summary>The part of the picture under a rectangle of the picture box.</summary>
    Private Function ToImageRectangle(ByVal rect As Rectangle) As Rectangle
        If m_bmp Is Nothing OrElse rect.IsEmpty Then Return Rectangle.Empty
        Dim dScale As Double = Math.Min(picImage.ClientSize.Width / m_bmp.Width, picImage.ClientSize.Height / m_bmp.Height)
        Dim iLeft As Integer = CInt((picImage.ClientSize.Width - m_bmp.Width * dScale) / 2)
        Dim iTop As Integer = CInt((picImage.ClientSize.Height - m_bmp.Height * dScale) / 2)
        Dim rectImage As New Rectangle(CInt((rect.X - iLeft) / dScale), CInt((rect.Y - iTop) / dScale), CInt(rect.Width / dScale), CInt(rect.Height / dScale))
        rectImage.Intersect(New Rectangle(0, 0, m_bmp.Width, m_bmp.Height))
        Return rectImage
    End Function

    Private Sub picImage_MouseDown(sender As Object, e As MouseEventArgs) Handles picImage.MouseDown
        m_ptStart = e.Location
        m_rectSelection = Rectangle.Empty
        picImage.Invalidate()
    End Sub

    Private Sub picImage_MouseMove(sender As Object, e As MouseEventArgs) Handles picImage.MouseMove
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim iWidth As Integer = Math.Abs(e.X - m_ptStart.X)
        Dim iHeight As Integer = Math.Abs(e.Y - m_ptStart.Y)
        If m_bSquare Then
            iWidth = Math.Min(iWidth, iHeight)
            iHeight = iWidth
        End If
        m_rectSelection = New Rectangle(If(e.X < m_ptStart.X, m_ptStart.X - iWidth, m_ptStart.X), If(e.Y < m_ptStart.Y, m_ptStart.Y - iHeight, m_ptStart.Y), iWidth, iHeight)
        picImage.Invalidate()
    End Sub

    Private Sub picImage_Paint(sender As Object, e As PaintEventArgs) Handles picImage.Paint
        If m_rectSelection.IsEmpty Then Exit Sub
        Using pen As New Pen(Color.Yellow, 2) With {.DashStyle = Drawing2D.DashStyle.Dash}
            e.Graphics.DrawRectangle(pen, m_rectSelection)
        End Using
    End Sub
End Class
