' Stand-in for XPressBadge.Controls.DrawingViewer (the badge designer's viewer control, not to be
' had here). It holds a badge layout in this stand-in's own XML format and draws it:
'   <badge width="213" height="338" background="White">        size in hundredths of an inch
'     <rect x="0" y="0" width="213" height="40" fill="#003366" border="Black"/>
'     <text x="10" y="5" width="193" height="30" font="Arial" size="14" bold="true" italic="false"
'           color="White" align="center">{first_name} {last_name}</text>
'     <image x="56" y="50" width="100" height="120" field="picture"/>   or data="(base64 image)"
'   </badge>
' A {name} in a text, and an image's field, take the value of that field when the badge is printed
' for a user (BadgePrinter); in the designer preview they show as written.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Xml.Linq

''' <summary>
''' A control that holds one badge layout and renders it to a bitmap.
''' </summary>
Public Class DrawingViewer
    Inherits Control

    Private m_xBadge As XElement = Nothing

    ''' <summary>
    ''' Field values by name (case ignored) filled into the layout; Nothing shows the fields as
    ''' written. A picture is a Byte() or an Image.
    ''' </summary>
    Friend Property FieldValues As Dictionary(Of String, Object) = Nothing

    Public Sub InitializeComponent()
        BackColor = Color.Gray
        Size = New Size(213, 338)
    End Sub

    ''' <summary>
    ''' Loads a layout from its XML. On a fault sErr says why, the viewer holds no layout, and
    ''' False is returned.
    ''' </summary>
    Public Function Parse(sXml As String, ByRef sErr As String) As Boolean
        m_xBadge = Nothing
        Try
            Dim xBadge As XElement = XElement.Parse(sXml)
            If xBadge.Name.LocalName <> "badge" Then Throw New FormatException("The layout's root element must be <badge>.")
            If ReadInt(xBadge, "width", 0) <= 0 OrElse ReadInt(xBadge, "height", 0) <= 0 Then Throw New FormatException("The badge needs a positive width and height.")
            m_xBadge = xBadge
            Return True
        Catch ex As Exception
            sErr = "Badge layout not readable: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads a layout from a .badge file; throws when it cannot be read.
    ''' </summary>
    Public Sub Open(sFileName As String)
        Dim sErr As String = ""
        If Not Parse(File.ReadAllText(sFileName), sErr) Then Throw New InvalidDataException(sErr)
    End Sub

    ''' <summary>
    ''' The XML of the layout held, as saved to a badge layout record.
    ''' </summary>
    Public Function GetBadgeXML() As String
        Return If(m_xBadge Is Nothing, Nothing, m_xBadge.ToString(SaveOptions.DisableFormatting))
    End Function

    ''' <summary>
    ''' The badge's size in hundredths of an inch (empty without a layout).
    ''' </summary>
    Friend ReadOnly Property BadgeSize As Size
        Get
            If m_xBadge Is Nothing Then Return Size.Empty
            Return New Size(ReadInt(m_xBadge, "width", 0), ReadInt(m_xBadge, "height", 0))
        End Get
    End Property

    ''' <summary>
    ''' Renders the badge at iDpi dots per inch; bHighQuality smooths shapes, text and images.
    ''' Throws when no layout is held.
    ''' </summary>
    Public Function ToBitmap(bHighQuality As Boolean, iDpi As Integer) As Bitmap
        If m_xBadge Is Nothing Then Throw New InvalidOperationException("No badge layout is loaded.")
        If iDpi <= 0 Then iDpi = 300
        Dim szBadge As Size = BadgeSize
        Dim fScale As Single = iDpi / 100.0F
        Dim bmp As New Bitmap(Math.Max(1, CInt(szBadge.Width * fScale)), Math.Max(1, CInt(szBadge.Height * fScale)))
        bmp.SetResolution(iDpi, iDpi)
        Using g As Graphics = Graphics.FromImage(bmp)
            If bHighQuality Then
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
            End If
            g.ScaleTransform(fScale, fScale)
            g.Clear(ReadColor(m_xBadge, "background", Color.White))
            For Each xItem As XElement In m_xBadge.Elements()
                Dim rc As New Rectangle(ReadInt(xItem, "x", 0), ReadInt(xItem, "y", 0), ReadInt(xItem, "width", 0), ReadInt(xItem, "height", 0))
                Select Case xItem.Name.LocalName
                    Case "rect"
                        Using br As New SolidBrush(ReadColor(xItem, "fill", Color.Transparent))
                            g.FillRectangle(br, rc)
                        End Using
                        If xItem.Attribute("border") IsNot Nothing Then
                            Using pen As New Pen(ReadColor(xItem, "border", Color.Black))
                                g.DrawRectangle(pen, rc)
                            End Using
                        End If
                    Case "text"
                        DrawText(g, xItem, rc)
                    Case "image"
                        Using img As Image = GetImage(xItem)
                            If img IsNot Nothing Then g.DrawImage(img, FitInto(img.Size, rc))
                        End Using
                End Select
            Next
        End Using
        Return bmp
    End Function

    Private Sub DrawText(g As Graphics, xItem As XElement, rc As Rectangle)
        Dim sText As String = Regex.Replace(xItem.Value, "\{(\w+)\}", Function(m As Match) FieldText(m))
        Dim fsStyle As FontStyle = If(ReadBool(xItem, "bold"), FontStyle.Bold, FontStyle.Regular) Or If(ReadBool(xItem, "italic"), FontStyle.Italic, FontStyle.Regular)
        ' Points to hundredths of an inch, the drawing's unit.
        Dim fSize As Single = ReadSingle(xItem, "size", 10) * 100.0F / 72.0F
        Dim sAlign As String = If(CStr(xItem.Attribute("align")), "left").ToLowerInvariant()
        Using fnt As New Font(If(CStr(xItem.Attribute("font")), FontFamily.GenericSansSerif.Name), fSize, fsStyle, GraphicsUnit.Pixel),
              br As New SolidBrush(ReadColor(xItem, "color", Color.Black)),
              sf As New StringFormat With {.LineAlignment = StringAlignment.Center,
                                           .Alignment = If(sAlign = "center", StringAlignment.Center, If(sAlign = "right", StringAlignment.Far, StringAlignment.Near))}
            g.DrawString(sText, fnt, br, rc, sf)
        End Using
    End Sub

    ''' <summary>
    ''' A {field}'s text: its value when values are given (empty when that field has none),
    ''' else the placeholder as written.
    ''' </summary>
    Private Function FieldText(m As Match) As String
        If FieldValues Is Nothing Then Return m.Value
        Dim oValue As Object = Nothing
        If Not FieldValues.TryGetValue(m.Groups(1).Value, oValue) OrElse oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
        Return Convert.ToString(oValue, CultureInfo.CurrentCulture)
    End Function

    ''' <summary>
    ''' The image of an image element: its field's picture, else its inline data; Nothing when
    ''' there is none (a placeholder frame is drawn in the designer preview).
    ''' </summary>
    Private Function GetImage(xItem As XElement) As Image
        Dim oValue As Object = Nothing
        Dim sField As String = CStr(xItem.Attribute("field"))
        If sField IsNot Nothing AndAlso FieldValues IsNot Nothing Then FieldValues.TryGetValue(sField, oValue)
        If oValue Is Nothing AndAlso xItem.Attribute("data") IsNot Nothing Then oValue = Convert.FromBase64String(CStr(xItem.Attribute("data")))
        If TypeOf oValue Is Image Then Return New Bitmap(DirectCast(oValue, Image))
        If TypeOf oValue Is Byte() AndAlso DirectCast(oValue, Byte()).Length > 0 Then
            Using ms As New MemoryStream(DirectCast(oValue, Byte()))
                Return New Bitmap(Image.FromStream(ms))
            End Using
        End If
        If FieldValues IsNot Nothing Then Return Nothing
        Dim bmpFrame As New Bitmap(100, 100)
        Using g As Graphics = Graphics.FromImage(bmpFrame)
            g.Clear(Color.WhiteSmoke)
            g.DrawRectangle(Pens.DarkGray, 0, 0, 99, 99)
            g.DrawLine(Pens.DarkGray, 0, 0, 99, 99)
            g.DrawLine(Pens.DarkGray, 0, 99, 99, 0)
        End Using
        Return bmpFrame
    End Function

    ''' <summary>
    ''' The largest rectangle of the image's proportions centred in rc.
    ''' </summary>
    Friend Shared Function FitInto(szImage As Size, rc As Rectangle) As Rectangle
        If szImage.Width <= 0 OrElse szImage.Height <= 0 Then Return rc
        Dim dScale As Double = Math.Min(rc.Width / szImage.Width, rc.Height / szImage.Height)
        Dim iW As Integer = CInt(szImage.Width * dScale), iH As Integer = CInt(szImage.Height * dScale)
        Return New Rectangle(rc.X + (rc.Width - iW) \ 2, rc.Y + (rc.Height - iH) \ 2, iW, iH)
    End Function

    Private Shared Function ReadInt(xItem As XElement, sName As String, iDefault As Integer) As Integer
        Return CInt(Math.Round(ReadSingle(xItem, sName, iDefault)))
    End Function

    Private Shared Function ReadSingle(xItem As XElement, sName As String, fDefault As Single) As Single
        Dim xa As XAttribute = xItem.Attribute(sName)
        Return If(xa Is Nothing, fDefault, Single.Parse(xa.Value, CultureInfo.InvariantCulture))
    End Function

    Private Shared Function ReadBool(xItem As XElement, sName As String) As Boolean
        Dim xa As XAttribute = xItem.Attribute(sName)
        Return xa IsNot Nothing AndAlso Boolean.Parse(xa.Value)
    End Function

    Private Shared Function ReadColor(xItem As XElement, sName As String, clrDefault As Color) As Color
        Dim xa As XAttribute = xItem.Attribute(sName)
        Return If(xa Is Nothing, clrDefault, ColorTranslator.FromHtml(xa.Value))
    End Function
End Class
