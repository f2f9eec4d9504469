Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO

Namespace Forms
	''' <summary>
	''' Photos of people: showing them in a picture box and storing them as bytes.
	''' </summary>
	Public Module modImageProcessing
		''' <summary>
		''' Shows img in pic, scaled to fit rect (the box's original bounds) with its proportions
		''' kept and centred in it. Nothing clears the box.
		''' </summary>
		Public Sub setImageIntoPicRect(ByVal img As Image, ByVal pic As PictureBox, ByVal rect As Rectangle)
			pic.Image = img
			If img Is Nothing OrElse rect.Width <= 0 OrElse rect.Height <= 0 Then Return
			If pic.Dock <> DockStyle.None Then
				pic.SizeMode = PictureBoxSizeMode.Zoom
				Return
			End If
			Dim dScale As Double = Math.Min(rect.Width / img.Width, rect.Height / img.Height)
			Dim sz As New Size(Math.Max(1, CInt(img.Width * dScale)), Math.Max(1, CInt(img.Height * dScale)))
			pic.SizeMode = PictureBoxSizeMode.StretchImage
			pic.Bounds = New Rectangle(rect.X + (rect.Width - sz.Width) \ 2, rect.Y + (rect.Height - sz.Height) \ 2, sz.Width, sz.Height)
		End Sub

		''' <summary>
		''' The image as PNG bytes; Nothing for no image.
		''' </summary>
		Public Function ConvertImageToByteArray(ByVal img As Image) As Byte()
			If img Is Nothing Then Return Nothing
			Using bmp As New Bitmap(img), ms As New MemoryStream
				bmp.Save(ms, ImageFormat.Png)
				Return ms.ToArray()
			End Using
		End Function

		''' <summary>
		''' The picture in ba as a JPEG of quality iJpegQuality whose longer side is at most
		''' iMaxSize pixels (a smaller picture keeps its size). bSquare first cuts the centred
		''' square out of it. The last two arguments are taken for the callers that pass them
		''' (always Nothing) and not used.
		''' </summary>
		Public Function ConvertPictureToThumbnail(ByVal ba As Byte(), ByVal iMaxSize As Integer, ByVal iJpegQuality As Integer, Optional ByVal bSquare As Boolean = False, Optional ByVal oUnused1 As Object = Nothing, Optional ByVal oUnused2 As Object = Nothing) As Byte()
			If ba Is Nothing OrElse ba.Length = 0 Then Return ba
			Using msIn As New MemoryStream(ba), imgSrc As Image = Image.FromStream(msIn)
				Dim rcSrc As New Rectangle(0, 0, imgSrc.Width, imgSrc.Height)
				If bSquare Then
					Dim iSide As Integer = Math.Min(imgSrc.Width, imgSrc.Height)
					rcSrc = New Rectangle((imgSrc.Width - iSide) \ 2, (imgSrc.Height - iSide) \ 2, iSide, iSide)
				End If
				Dim dScale As Double = Math.Min(1.0, iMaxSize / Math.Max(rcSrc.Width, rcSrc.Height))
				Using bmp As New Bitmap(Math.Max(1, CInt(rcSrc.Width * dScale)), Math.Max(1, CInt(rcSrc.Height * dScale)))
					Using g As Graphics = Graphics.FromImage(bmp)
						g.InterpolationMode = InterpolationMode.HighQualityBicubic
						g.DrawImage(imgSrc, New Rectangle(0, 0, bmp.Width, bmp.Height), rcSrc, GraphicsUnit.Pixel)
					End Using
					Dim encJpeg As ImageCodecInfo = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
					Dim eps As New EncoderParameters(1)
					eps.Param(0) = New EncoderParameter(Imaging.Encoder.Quality, CLng(iJpegQuality))
					Using msOut As New MemoryStream
						bmp.Save(msOut, encJpeg, eps)
						Return msOut.ToArray()
					End Using
				End Using
			End Using
		End Function

		''' <summary>
		''' The picture in ba, or Nothing for no bytes.
		''' </summary>
		Public Function ByteArrayToImage(ByVal ba As Byte()) As Image
			If ba Is Nothing OrElse ba.Length = 0 Then Return Nothing
			Using ms As New MemoryStream(ba), img As Image = Image.FromStream(ms)
				Return New Bitmap(img)
			End Using
		End Function

		Public Sub ClearPictureBox(ByVal pic As PictureBox)
			pic.Image = Nothing
		End Sub

		''' <summary>
		''' Copies the photo of pic to the clipboard and shows sMsg in txt, in fnt, for a second.
		''' </summary>
		Public Sub CopyImageToClipboard(ByVal pic As PictureBox, ByVal txt As TextBox, ByVal fnt As Font, ByVal sMsg As String)
			If pic.Image Is Nothing Then Return
			Clipboard.SetImage(pic.Image)
			txt.Font = fnt
			txt.Visible = True
			txt.BringToFront()
			FlashResult(sMsg, txt, txt.BackColor, 1000)
			txt.Visible = False
		End Sub
	End Module
End Namespace
