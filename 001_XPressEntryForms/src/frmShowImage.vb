' A window that shows one image with an optional caption. The user drags it with the left mouse
' button over the form or the picture, and resizing keeps the width in the image's height-to-width
' ratio. ShowImage disposes the previous image and takes over the new one, which is disposed with
' the form. Double-clicking the picture closes it. m_bLoading keeps Resize from adjusting the
' width until the first image has been shown.
Imports Ralvaria.Forms


Public Class frmShowImage
    Private m_ImageSize As Size
    ''' <summary>
    ''' Image height divided by width; 0 until ShowImage runs, and Resize skips the correction while
    ''' it is 0.
    ''' </summary>
    Private height_width_ratio As Double = 0
    Dim m_bLoading As Boolean = True
    Dim m_Text As String = ""

    Public MoveForm As Boolean
    Public MoveForm_MousePosition As Point

    Public Sub MoveForm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown, picImage.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            MoveForm = True
            Me.Cursor = Cursors.NoMove2D
            ' Stores where the button went down, in the coordinates of the control under the
            ' mouse; MouseMove shifts the form by how far the pointer has moved from here.
            MoveForm_MousePosition = e.Location
        End If
    End Sub

    Public Sub MoveForm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove, picImage.MouseMove
        If MoveForm Then
            ' Pressed at (10,10), pointer now at (15,12): the form moves by (5,2), which puts the
            ' pointer back at (10,10) relative to the form.
            Me.Location = Me.Location + (e.Location - MoveForm_MousePosition)
        End If
    End Sub

    Public Sub MoveForm_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp, picImage.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            MoveForm = False
            Me.Cursor = Cursors.Default
        End If
    End Sub


    Public Sub ShowImage(ByVal img As Image, ByVal sText As String)
        If picImage.Image IsNot Nothing Then
            ' The old image is disposed, so a caller must not keep using an Image after passing it
            ' in.
            picImage.Image.Dispose()
            picImage.Image = Nothing
        End If

        m_ImageSize = img.Size
        If String.IsNullOrEmpty(sText) Then
            TextBox1.Hide()
        Else
            TextBox1.Show()
            TextBox1.Text = sText
        End If

        picImage.Image = img
        ' A 600x400 image gives 400 / 600 ≈ 0.667; VB's / divides as Double even for integer
        ' sizes.
        height_width_ratio = img.Height / img.Width
        Me.Show()
        Me.BringToFront()
        m_bLoading = False
    End Sub
    Private Sub frmShowImage_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If m_bLoading = False Then
            If Me.Height / Me.Width <> height_width_ratio AndAlso height_width_ratio > 0 Then
                ' Height drives width: with ratio 0.667, a form 300 high becomes 450 wide.
                Me.Width = Me.Height / height_width_ratio
            End If
        End If
    End Sub

    Private Sub frmShowImage_ResizeBegin(ByVal sender As Object,
        ByVal e As System.EventArgs) Handles Me.ResizeBegin

        ' Turn off layout logic for the duration of the resize.
        Me.SuspendLayout()

    End Sub

    Private Sub frmShowImage_ResizeEnd(ByVal sender As Object,
        ByVal e As System.EventArgs) Handles Me.ResizeEnd

        ' Turn on layout logic.
        Me.ResumeLayout()

    End Sub

    Private Sub picImage_DoubleClick(sender As Object, e As EventArgs) Handles picImage.DoubleClick
        Me.Close()
    End Sub

    Private Sub frmShowImage_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' The form owns the last image it shows (see ShowImage).
        If picImage.Image IsNot Nothing Then picImage.Image.Dispose()
    End Sub
End Class
