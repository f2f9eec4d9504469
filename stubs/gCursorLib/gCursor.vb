' Stand-in for gCursorLib.gCursor (third-party drag-and-drop cursor maker, not served here). It
' draws a text box (and the dragged item's image) into a bitmap and makes a real Cursor of it,
' marked with the drag effect.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' A drag cursor showing a text in a box, optionally beside the dragged item's image. Set the
''' properties, call MakeCursor, then read gCursor; setting gEffect afterwards redraws the mark.
''' </summary>
Public Class gCursor

    Public Enum eTextAutoFit
        None
        All
    End Enum

    Public Enum eTextFade
        Solid
    End Enum

    Public Enum eEffect
        None
        MoveCursor
        CopyCursor
        NoDropCursor
    End Enum

    ''' <summary>
    ''' How the text's shadow is drawn when gTextShadow is on.
    ''' </summary>
    Public Class TextShadower
        Public Property Font As Font
        Public Property Blur As Single
        ''' <summary>Shadow transparency in percent (0 opaque, 100 invisible).</summary>
        Public Property ShadowTransp As Integer
        Friend m_fOffset As Single = 2.0F

        ''' <summary>
        ''' Sets the shadow's offset, the same to the right and down.
        ''' </summary>
        Public Sub OffsetXY(fOffset As Single)
            m_fOffset = fOffset
        End Sub
    End Class

    ''' <summary>The .cur header holds sizes below 256, and Mono reads the size from there.</summary>
    Private Const MAX_CURSOR_SIZE As Integer = 248
    Private Const EFFECT_SIZE As Integer = 14

    Private ReadOnly m_imgItem As Image = Nothing
    Private ReadOnly m_rcImageBox As Rectangle
    Private m_rcTextBox As Rectangle
    Private ReadOnly m_iTextMargin As Integer
    Private m_bDrawEffect As Boolean = False
    Private m_bMade As Boolean = False
    Private m_eEffect As eEffect = eEffect.None
    Private m_curMade As Cursor = Nothing

    Public Property gFont As Font = SystemFonts.DefaultFont
    Public Property gText As String = ""
    Public Property gTextAutoFit As eTextAutoFit = eTextAutoFit.None
    Public Property gHotSpot As ContentAlignment = ContentAlignment.TopLeft
    Public Property gTextAlignment As ContentAlignment = ContentAlignment.MiddleCenter
    Public Property gTextMultiline As Boolean = False
    Public Property gTextColor As Color = Color.Black
    Public Property gTextShadowColor As Color = Color.Gray
    Public Property gTextBoxColor As Color = Color.White
    Public Property gTextBorderColor As Color = Color.Black
    Public Property gImageBorderColor As Color = Color.Black
    Public Property gImageBoxColor As Color = Color.White
    Public Property gShowTextBox As Boolean = True
    ''' <summary>True fills the cursor's background black instead of leaving it transparent.</summary>
    Public Property gBlackBitBack As Boolean = False
    Public Property gShowImageBox As Boolean = True
    Public Property gBoxShadow As Boolean = False
    Public Property gTextShadow As Boolean = False
    Public Property gTextFade As eTextFade = eTextFade.Solid
    ''' <summary>Text, image and text box transparency in percent (0 opaque, 100 invisible).</summary>
    Public Property gTTransp As Integer = 0
    Public Property gITransp As Integer = 0
    Public Property gTBTransp As Integer = 0
    Public ReadOnly Property gTextShadower As New TextShadower

    ''' <summary>
    ''' A cursor for a list item: its image in the image box and its text in the text box, each
    ''' box given by size and position in the cursor.
    ''' </summary>
    Public Sub New(lvi As ListViewItem, iImageBoxWidth As Integer, iImageBoxHeight As Integer, iImageBoxX As Integer, iImageBoxY As Integer,
                   iTextBoxWidth As Integer, iTextBoxHeight As Integer, iTextBoxX As Integer, iTextBoxY As Integer)
        m_rcImageBox = New Rectangle(iImageBoxX, iImageBoxY, iImageBoxWidth, iImageBoxHeight)
        m_rcTextBox = New Rectangle(iTextBoxX, iTextBoxY, iTextBoxWidth, iTextBoxHeight)
        If lvi IsNot Nothing Then
            gText = lvi.Text
            Dim il As ImageList = lvi.ImageList
            If il IsNot Nothing Then
                If lvi.ImageIndex >= 0 AndAlso lvi.ImageIndex < il.Images.Count Then
                    m_imgItem = il.Images(lvi.ImageIndex)
                ElseIf Not String.IsNullOrEmpty(lvi.ImageKey) AndAlso il.Images.ContainsKey(lvi.ImageKey) Then
                    m_imgItem = il.Images(lvi.ImageKey)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A text-only cursor: the text box's size and the margin kept around the text.
    ''' </summary>
    Public Sub New(sText As String, iTextBoxWidth As Integer, iTextBoxHeight As Integer, iTextMargin As Integer)
        gText = sText
        gShowImageBox = False
        m_rcTextBox = New Rectangle(0, 0, iTextBoxWidth, iTextBoxHeight)
        m_iTextMargin = iTextMargin
    End Sub

    ''' <summary>
    ''' The drag effect the cursor shows. Changing it remakes a cursor made with its mark.
    ''' </summary>
    Public Property gEffect As eEffect
        Get
            Return m_eEffect
        End Get
        Set(value As eEffect)
            If value <> m_eEffect Then
                m_eEffect = value
                If m_bMade AndAlso m_bDrawEffect Then MakeCursor(True)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The cursor made by MakeCursor (the default cursor before that).
    ''' </summary>
    Public ReadOnly Property gCursor As Cursor
        Get
            Return If(m_curMade, Cursors.Default)
        End Get
    End Property

    ''' <summary>
    ''' Draws the cursor from the current settings. bDrawEffect marks it with gEffect.
    ''' </summary>
    Public Sub MakeCursor(bDrawEffect As Boolean)
        m_bDrawEffect = bDrawEffect
        Dim fnt As Font = If(gFont, SystemFonts.DefaultFont)
        Dim sfText As New StringFormat With {.Alignment = CType(AlignmentColumn(gTextAlignment), StringAlignment),
                                             .LineAlignment = CType(AlignmentRow(gTextAlignment), StringAlignment)}
        If Not gTextMultiline Then sfText.FormatFlags = StringFormatFlags.NoWrap
        Dim rcText As Rectangle = m_rcTextBox
        If gTextAutoFit = eTextAutoFit.All Then
            Dim szText As Size
            Using bmpMeasure As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmpMeasure)
                szText = Size.Ceiling(g.MeasureString(If(gText, ""), fnt, If(gTextMultiline, MAX_CURSOR_SIZE, Integer.MaxValue), sfText))
            End Using
            rcText.Size = New Size(szText.Width + 2 * m_iTextMargin + 6, szText.Height + 2 * m_iTextMargin + 4)
        End If
        m_rcTextBox = rcText
        Dim rcAll As Rectangle = rcText
        If gShowImageBox Then rcAll = Rectangle.Union(rcAll, m_rcImageBox)
        Dim iShadow As Integer = If(gBoxShadow, 3, 0)
        ' Whole bytes of mask per row and column: Mono's X11 cursor code fails on other sizes.
        Dim iWidth As Integer = Math.Min(MAX_CURSOR_SIZE, ((Math.Max(1, rcAll.Right + iShadow + If(bDrawEffect, EFFECT_SIZE, 0)) + 7) \ 8) * 8)
        Dim iHeight As Integer = Math.Min(MAX_CURSOR_SIZE, ((Math.Max(1, rcAll.Bottom + iShadow + If(bDrawEffect, EFFECT_SIZE, 0)) + 7) \ 8) * 8)

        Using bmp As New Bitmap(iWidth, iHeight, Imaging.PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.Clear(If(gBlackBitBack, Color.Black, Color.Transparent))
                If gShowImageBox Then DrawBox(g, m_rcImageBox, gImageBoxColor, gImageBorderColor, gITransp, iShadow)
                If gShowImageBox AndAlso m_imgItem IsNot Nothing Then g.DrawImage(m_imgItem, m_rcImageBox)
                If gShowTextBox Then DrawBox(g, rcText, gTextBoxColor, gTextBorderColor, gTBTransp, iShadow)
                Dim rcInner As RectangleF = Rectangle.Inflate(rcText, -m_iTextMargin - 2, -m_iTextMargin - 1)
                If gTextShadow Then
                    Dim fOff As Single = gTextShadower.m_fOffset
                    Using brShadow As New SolidBrush(Fade(gTextShadowColor, gTextShadower.ShadowTransp))
                        For Each fBlur As Single In If(gTextShadower.Blur > 0, {-gTextShadower.Blur, 0, gTextShadower.Blur}, {0.0F})
                            Dim rcShadow As RectangleF = rcInner
                            rcShadow.Offset(fOff + fBlur, fOff + fBlur)
                            g.DrawString(gText, If(gTextShadower.Font, fnt), brShadow, rcShadow, sfText)
                        Next
                    End Using
                End If
                Using brText As New SolidBrush(Fade(gTextColor, gTTransp))
                    g.DrawString(gText, fnt, brText, rcInner, sfText)
                End Using
                If bDrawEffect Then DrawEffect(g, New Rectangle(iWidth - EFFECT_SIZE, iHeight - EFFECT_SIZE, EFFECT_SIZE - 1, EFFECT_SIZE - 1))
            End Using
            Dim ptHot As Point = HotSpotIn(New Size(iWidth, iHeight))
            Dim curOld As Cursor = m_curMade
            m_curMade = New Cursor(New MemoryStream(ToCursorFile(bmp, ptHot)))
            If curOld IsNot Nothing Then curOld.Dispose()
        End Using
        m_bMade = True
    End Sub

    Private Shared Sub DrawBox(g As Graphics, rc As Rectangle, clrFill As Color, clrBorder As Color, iTransp As Integer, iShadow As Integer)
        If iShadow > 0 Then
            Using brShadow As New SolidBrush(Fade(Color.Black, 60))
                g.FillRectangle(brShadow, rc.X + iShadow, rc.Y + iShadow, rc.Width, rc.Height)
            End Using
        End If
        Using brFill As New SolidBrush(Fade(clrFill, iTransp)), penBorder As New Pen(Fade(clrBorder, iTransp))
            g.FillRectangle(brFill, rc)
            g.DrawRectangle(penBorder, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
        End Using
    End Sub

    ''' <summary>
    ''' Marks the corner: a plus for copy, an arrow for move, a barred circle for no drop.
    ''' </summary>
    Private Sub DrawEffect(g As Graphics, rc As Rectangle)
        If m_eEffect = eEffect.None Then Return
        g.FillRectangle(Brushes.White, rc)
        g.DrawRectangle(Pens.Black, rc)
        Dim iMidX As Integer = rc.X + rc.Width \ 2, iMidY As Integer = rc.Y + rc.Height \ 2
        Select Case m_eEffect
            Case eEffect.CopyCursor
                Using pen As New Pen(Color.Black, 2)
                    g.DrawLine(pen, rc.X + 3, iMidY, rc.Right - 3, iMidY)
                    g.DrawLine(pen, iMidX, rc.Y + 3, iMidX, rc.Bottom - 3)
                End Using
            Case eEffect.MoveCursor
                Using pen As New Pen(Color.Black, 2) With {.EndCap = LineCap.ArrowAnchor}
                    g.DrawLine(pen, rc.X + 3, rc.Y + 3, rc.Right - 3, rc.Bottom - 3)
                End Using
            Case eEffect.NoDropCursor
                Using pen As New Pen(Color.Red, 2)
                    g.DrawEllipse(pen, Rectangle.Inflate(rc, -2, -2))
                    g.DrawLine(pen, rc.X + 4, rc.Y + 4, rc.Right - 4, rc.Bottom - 4)
                End Using
        End Select
    End Sub

    Private Function HotSpotIn(sz As Size) As Point
        Dim iCol As Integer = AlignmentColumn(gHotSpot), iRow As Integer = AlignmentRow(gHotSpot)
        Return New Point(iCol * (sz.Width - 1) \ 2, iRow * (sz.Height - 1) \ 2)
    End Function

    ''' <summary>0 left, 1 center, 2 right.</summary>
    Private Shared Function AlignmentColumn(ca As ContentAlignment) As Integer
        Select Case ca
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter : Return 1
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : Return 2
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>0 top, 1 middle, 2 bottom.</summary>
    Private Shared Function AlignmentRow(ca As ContentAlignment) As Integer
        Select Case ca
            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight : Return 1
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight : Return 2
            Case Else : Return 0
        End Select
    End Function

    Private Shared Function Fade(clr As Color, iTransp As Integer) As Color
        Return Color.FromArgb(CInt(clr.A * (100 - Math.Max(0, Math.Min(100, iTransp))) / 100), clr)
    End Function

    ''' <summary>
    ''' A .cur file of the bitmap: 32-bit colour with alpha, plus the transparency mask.
    ''' </summary>
    Private Shared Function ToCursorFile(bmp As Bitmap, ptHot As Point) As Byte()
        Dim iW As Integer = bmp.Width, iH As Integer = bmp.Height
        Dim iMaskStride As Integer = ((iW + 31) \ 32) * 4
        Dim iImageSize As Integer = iW * iH * 4 + iMaskStride * iH
        Using ms As New MemoryStream, bw As New BinaryWriter(ms)
            bw.Write(0S) : bw.Write(2S) : bw.Write(1S)
            bw.Write(CByte(iW)) : bw.Write(CByte(iH)) : bw.Write(CByte(0)) : bw.Write(CByte(0))
            bw.Write(CShort(ptHot.X)) : bw.Write(CShort(ptHot.Y)) : bw.Write(40 + iImageSize) : bw.Write(22)
            bw.Write(40) : bw.Write(iW) : bw.Write(iH * 2) : bw.Write(1S) : bw.Write(32S) : bw.Write(0) : bw.Write(iImageSize)
            bw.Write(0) : bw.Write(0) : bw.Write(0) : bw.Write(0)
            For iY As Integer = iH - 1 To 0 Step -1
                For iX As Integer = 0 To iW - 1
                    Dim clr As Color = bmp.GetPixel(iX, iY)
                    bw.Write(clr.B) : bw.Write(clr.G) : bw.Write(clr.R) : bw.Write(clr.A)
                Next
            Next
            For iY As Integer = iH - 1 To 0 Step -1
                Dim baRow(iMaskStride - 1) As Byte
                For iX As Integer = 0 To iW - 1
                    If bmp.GetPixel(iX, iY).A < 128 Then baRow(iX \ 8) = baRow(iX \ 8) Or CByte(&H80 >> (iX Mod 8))
                Next
                bw.Write(baRow)
            Next
            Return ms.ToArray()
        End Using
    End Function
End Class
