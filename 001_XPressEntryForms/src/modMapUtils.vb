' Shows a map image in a scrolling panel. It zooms the image to fit, then redraws a copy with
' coloured reference-point markers and a reader marker. MapInformation holds the original and
' zoomed images with their sizes and converts points between the two. The module also links image
' points to latitude and longitude through a six-coefficient affine transform solved from three
' reference points. getTransformFromRefPoints and CalculateAffineTransform go from image to geo,
' and GeoToImage inverts that result. getMapPointFromGeoCoordinate solves the geo-to-image
' direction directly in Single precision. Zoom values are percentages, and UpdateMap draws the
' original image at 100.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization
Imports Ralvaria.Controls
Imports Ralvaria.Utilities
Imports Ralvaria.Utilities.Logging

Public Module modMapUtils

    ''' <summary>
    ''' File-dialog filter made of description|pattern pairs joined by '|'; the first entry covers
    ''' every listed extension.
    ''' </summary>
    Public m_sImageFilter As String = "All Image Formats (*.png;*.bmp;*.jpg;*.jpeg;*.gif;*.tif)|*.png;*.bmp;*.jpg;*.jpeg;*.gif;*.tif|" +
                                        "Bitmaps (*.bmp)|*.bmp|" +
                                        "GIFs (*.gif)|*.gif|" +
                                        "JPEGs (*.jpg)|*.jpg;*.jpeg|" +
                                        "TIFs (*.tif)|*.tif"

    ''' <summary>
    ''' Only reference-point keys 0 to 2 are drawn, and each key indexes m_mapRefPointColors, so
    ''' this count and the colour array must stay the same length.
    ''' </summary>
    Public Const MAX_REFERENCE_POINTS As Integer = 3
    Public ReadOnly m_mapRefPointColors() As Color = {Color.Red, Color.Green, Color.Blue}


    ''' <summary>
    ''' Picks the largest zoom at which the whole image fits the panel both ways. E.g. a 2000x1000
    ''' image in a 1000x800 panel gives 49 horizontally and 79 vertically, so 49 is used. Any
    ''' exception is caught and ignored, including the overflow from a zero image width.
    ''' </summary>
    Public Sub MaximizeMapInPanel(ByVal mapinfo As MapInformation, ByRef TrackBarZoom As gTrackBar.gTrackBar,
                          ByRef picMap As PictureBox, ByRef pnlMap As CustomPanel)
        Try
            Dim iMaxZoom As Integer = 99

            Dim iHorizontalZoom As Integer = CInt(Fix((pnlMap.Width / mapinfo.iWidth) * iMaxZoom))
            Dim iVerticalZoom As Integer = CInt(Fix((pnlMap.Height / mapinfo.iHeight) * iMaxZoom))

            Dim iZoomTemp As Integer = Math.Min(iHorizontalZoom, iVerticalZoom)
            TrackBarZoom.Value = iZoomTemp
            mapinfo.ZoomImage(TrackBarZoom.Value)

            UpdateMap(pnlMap, picMap, mapinfo, TrackBarZoom.Value)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Makes a fresh bitmap copy of the zoomed image, or of the original at zoom 100, and draws the
    ''' markers onto that copy. MapInformation's own images therefore never carry markers. Errors go
    ''' to the database log instead of being thrown.
    ''' </summary>
    Public Sub UpdateMap(ByRef thisPanel As CustomPanel, ByRef thisMap As PictureBox, ByVal mapInfo As MapInformation, ByVal iZoom As Integer)
        Dim g As Graphics = Nothing
        Dim bmpMap As Bitmap = Nothing
        Dim imgMarker As Image = Nothing


        Try
            ' The displayed image is disposed before it is replaced; the image assigned by this
            ' method is always a new Bitmap copy, so a later call can dispose it.
            If thisMap.Image IsNot Nothing Then
                thisMap.Image.Dispose()
            End If

            If (iZoom <> 100) Then
                ' With no zoomed image the picture box is cleared rather than left pointing at the
                ' image just disposed.
                If (mapInfo.GetZoomedImage() Is Nothing) Then
                    thisMap.Image = Nothing
                    Return
                End If
                bmpMap = New Bitmap(mapInfo.GetZoomedImage())
            Else
                bmpMap = New Bitmap(mapInfo.GetOriginalImage())
            End If

            If (bmpMap Is Nothing) Then
                Throw New Exception("Invalid Map Image")
            End If

            If (thisMap.Image Is Nothing) Then
                thisMap.Image = bmpMap
            End If

            'get the scrollbar index positions and their max values
            Dim currentScrollXIndex As Integer = thisPanel.HorizontalScroll.Value
            ' Scroll positions and maxima are captured here and compared again after drawing, so
            ' the view can be rescaled if the scroll range changed.
            Dim currentScrollYIndex As Integer = thisPanel.VerticalScroll.Value
            Dim MaxScrollX As Integer = thisPanel.HorizontalScroll.Maximum
            Dim MaxScrollY As Integer = thisPanel.VerticalScroll.Maximum

            'Create a new graphics object passing in the new Bitmap
            g = Graphics.FromImage(bmpMap)

            'Enhance the graphics object to get a smoothed drawing effect
            g.SmoothingMode = SmoothingMode.AntiAlias
            ' Reference markers are 20-pixel circles, and an offset of 10 centres each circle on
            ' its point.
            Dim iSize As Integer = 20
            Dim iOffset As Integer = iSize \ 2


            Dim picImage_offsetx As Integer = 0
            Dim picImage_offsety As Integer = 0

            picImage_offsetx = bmpMap.Width
            picImage_offsety = bmpMap.Height

            'Draw Ref Points
            If mapInfo.bShowRefPointsOnMap = True Then
                For Each kvPoint As KeyValuePair(Of Integer, PointF) In mapInfo.refPoints
                    'Calc Zoomed Point
                    Dim pointZoomed As PointF = New PointF()
                    ' The key selects the marker colour, so keys of -1 or of MAX_REFERENCE_POINTS
                    ' and above are skipped.
                    If kvPoint.Key = -1 OrElse kvPoint.Key >= MAX_REFERENCE_POINTS Then
                        Continue For
                    End If

                    If mapInfo.refPoints.ContainsKey(kvPoint.Key) = False Then
                        Continue For
                    End If

                    Dim pointPhysical As PointF = mapInfo.refPoints(kvPoint.Key)
                    ' A coordinate of -1 marks an unset point, which is not drawn.
                    If pointPhysical.X = -1 OrElse pointPhysical.Y = -1 Then
                        Continue For
                    End If
                    pointZoomed = mapInfo.ConvertPointToZoomed(pointPhysical)
                    ' A zoomed coordinate of exactly 0 is also skipped, so a point on the top or
                    ' left edge of the image is not drawn.
                    If (pointZoomed.X = 0 OrElse pointZoomed.Y = 0) Then
                        Continue For
                    End If
                    Using refBrush As New SolidBrush(m_mapRefPointColors(kvPoint.Key))
                        g.FillEllipse(refBrush, pointZoomed.X - iOffset, pointZoomed.Y - iOffset, iSize, iSize)
                    End Using
                Next
            End If

            'Draw Test-Point (Location of the reader)
            iSize = 25
            ' The reader marker is a larger 25-pixel circle; integer division gives an offset of
            ' 12.
            iOffset = iSize \ 2
            ' Comparing with Nothing compares against the default PointF (0, 0), so a reader point
            ' at the origin is not drawn.
            If (mapInfo.testReaderPoint <> Nothing) Then
                If mapInfo.testReaderPoint.X <> -1 AndAlso mapInfo.testReaderPoint.Y <> -1 Then
                    Dim pointZoomed As PointF = mapInfo.ConvertPointToZoomed(mapInfo.testReaderPoint)

                    If (pointZoomed.X <> 0 AndAlso pointZoomed.Y <> 0) Then
                        Using testBrush As New SolidBrush(Color.Orange)
                            g.FillEllipse(testBrush, pointZoomed.X - iOffset, pointZoomed.Y - iOffset, iSize, iSize)
                        End Using
                    End If
                End If
            End If

            If thisPanel.HorizontalScroll.Maximum <> MaxScrollX Then
                ' Scaling by new maximum over old keeps the view over about the same part of the
                ' map; e.g. position 300 of 1000 becomes 600 when the maximum grows to 2000.
                currentScrollXIndex = currentScrollXIndex * (thisPanel.HorizontalScroll.Maximum / MaxScrollX)
            End If
            thisPanel.HorizontalScroll.Value = currentScrollXIndex

            If thisPanel.VerticalScroll.Maximum <> MaxScrollY Then
                currentScrollYIndex = currentScrollYIndex * (thisPanel.VerticalScroll.Maximum / MaxScrollY)
            End If
            thisPanel.VerticalScroll.Value = currentScrollYIndex

            ' The finished copy replaces the displayed image, and Invalidate asks the panel to
            ' repaint.
            thisMap.Image = bmpMap
            thisPanel.Invalidate()

            Return
        Catch ex As Exception

            Dim s As String = ex.Message & vbCr
            s &= "Parmeter Values(" & "__,___,___" & ")"

            DatabaseLogger.AddToDatabaseLog("Error Updating Map: " & s, LOG_TYPE.ERROR_LOG, LOG_SOURCE.SOFTWARE)
            Return
        Finally
            If imgMarker IsNot Nothing Then
                imgMarker.Dispose()
            End If
            ' On success bmpMap is the displayed image, so only the Graphics object is disposed
            ' here.
            If g IsNot Nothing Then
                g.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Converts an image point to latitude and longitude by solving the transform from the three
    ''' reference points and applying it; each call parses and solves again.
    ''' </summary>
    Public Function getGeoCoordinateFromMapPoint(ByVal targetPoint As PointF, ByVal ref1 As ReferencePoint, ByVal ref2 As ReferencePoint, ByVal ref3 As ReferencePoint) As GeoCoordinate
        Dim affine As (Double, Double, Double, Double, Double, Double)
        affine = getTransformFromRefPoints(ref1, ref2, ref3)
        Return ApplyAffineTransform(affine, targetPoint)
    End Function
    ''' <summary>
    ''' Double.Parse uses the invariant culture, as ValidateLatLong does, and throws on text it
    ''' cannot read. ValidateLatLong, by contrast, returns False.
    ''' </summary>
    Public Function getTransformFromRefPoints(ByVal ref1 As ReferencePoint, ByVal ref2 As ReferencePoint, ByVal ref3 As ReferencePoint) As (Double, Double, Double, Double, Double, Double)
        Dim g1 As New GeoCoordinate(Double.Parse(ref1.ref_loc_lat, NumberStyles.Float, CultureInfo.InvariantCulture), Double.Parse(ref1.ref_loc_lng, NumberStyles.Float, CultureInfo.InvariantCulture))
        Dim g2 As New GeoCoordinate(Double.Parse(ref2.ref_loc_lat, NumberStyles.Float, CultureInfo.InvariantCulture), Double.Parse(ref2.ref_loc_lng, NumberStyles.Float, CultureInfo.InvariantCulture))
        Dim g3 As New GeoCoordinate(Double.Parse(ref3.ref_loc_lat, NumberStyles.Float, CultureInfo.InvariantCulture), Double.Parse(ref3.ref_loc_lng, NumberStyles.Float, CultureInfo.InvariantCulture))

        ' The three image points must not lie on one line, because the shared denominator is then
        ' zero.
        Return CalculateAffineTransform(ref1.point, g1,
                                        ref2.point, g2,
                                        ref3.point, g3)
    End Function
    ''' <summary>
    ''' Interpolates from two reference points on each axis separately, X driving longitude and Y
    ''' driving latitude, with no rotation. E.g. refs (0,0)-&gt;(10,20) and (100,200)-&gt;(11,22)
    ''' with target (50,100) give fractions 0.5 and 0.5, so latitude 10.5 and longitude 21.
    ''' </summary>
    Public Function CalculateGeoCoordinate(ByVal refPoint1 As Point, ByVal refGeoCoordinate1 As GeoCoordinate,
                                           ByVal refPoint2 As Point, ByVal refGeoCoordinate2 As GeoCoordinate,
                                           ByVal targetPoint As Point) As GeoCoordinate

        ' The / operator makes the fraction a Double; the two reference points must differ in both
        ' X and Y, or the divisor is zero.
        Dim percentX As Double = (targetPoint.X - refPoint1.X) / (refPoint2.X - refPoint1.X)
        Dim percentY As Double = (targetPoint.Y - refPoint1.Y) / (refPoint2.Y - refPoint1.Y)

        Dim targetLat As Double = refGeoCoordinate1.Latitude + percentY * (refGeoCoordinate2.Latitude - refGeoCoordinate1.Latitude)
        Dim targetLong As Double = refGeoCoordinate1.Longitude + percentX * (refGeoCoordinate2.Longitude - refGeoCoordinate1.Longitude)

        Return New GeoCoordinate(targetLat, targetLong)
    End Function

    Public Structure GeoCoordinate
        Public Latitude As Double
        Public Longitude As Double

        Public Sub New(lat As Double, lon As Double)
            Latitude = lat
            Longitude = lon
        End Sub
    End Structure
    ''' <summary>
    ''' Pairs an image point with latitude and longitude kept as text, which is parsed only when a
    ''' transform or a geo point is needed.
    ''' </summary>
    Public Class ReferencePoint
        Public Property point As PointF
        Public Property ref_loc_lat As String
        Public Property ref_loc_lng As String
        Public Sub New(ByVal ref_point As PointF, ByVal ref_loc_lat As String, ByVal ref_loc_lng As String)
            point = ref_point
            Me.ref_loc_lat = ref_loc_lat
            Me.ref_loc_lng = ref_loc_lng
        End Sub
        ''' <summary>
        ''' Returns latitude as X and longitude as Y, the order getMapPointFromGeoCoordinate reads.
        ''' Text that does not parse under the invariant culture becomes -1. Near 45 degrees, Single
        ''' steps are about 0.000004 degrees.
        ''' </summary>
        Public Function GetGeoPoint() As PointF
            Dim dLat As Single
            If Single.TryParse(ref_loc_lat, NumberStyles.Float, CultureInfo.InvariantCulture, dLat) = False Then
                dLat = -1
            End If
            Dim dLng As Single
            If Single.TryParse(ref_loc_lng, NumberStyles.Float, CultureInfo.InvariantCulture, dLng) = False Then
                dLng = -1
            End If

            Dim geoPoint As PointF = New PointF(dLat, dLng)
            Return geoPoint
        End Function
    End Class
    ''' <summary>
    ''' Solves the geo-to-image affine map from three geo/image pairs, with geo X as latitude and Y
    ''' as longitude as GetGeoPoint returns them. It then applies that map to targetGeoPoint. All
    ''' values are Single, unlike the Double path of CalculateAffineTransform.
    ''' </summary>
    Public Function getMapPointFromGeoCoordinate(ByVal geoPoints() As PointF,
                                                 ByVal imagePoints() As PointF,
                                                 ByVal targetGeoPoint As PointF) As PointF
        ' 1. Solve for the affine transformation matrix
        Dim affineMatrix(5) As Single  ' a, b, c, d, e, f
        Dim denom As Single

        ' Coefficients for latitude
        Dim p1x As Single = geoPoints(0).X, p1y As Single = geoPoints(0).Y
        Dim p2x As Single = geoPoints(1).X, p2y As Single = geoPoints(1).Y
        Dim p3x As Single = geoPoints(2).X, p3y As Single = geoPoints(2).Y

        ' Cramer's rule: denom is the determinant of the rows (lat, lng, 1). Each coefficient
        ' below replaces one column with the image x values (a, b, c) or the image y values (d, e,
        ' f). Geo points on one line give denom 0.
        Dim i1x As Single = imagePoints(0).X, i1y As Single = imagePoints(0).Y
        Dim i2x As Single = imagePoints(1).X, i2y As Single = imagePoints(1).Y
        Dim i3x As Single = imagePoints(2).X, i3y As Single = imagePoints(2).Y

        ' Determinant
        denom = p1x * (p2y - p3y) + p2x * (p3y - p1y) + p3x * (p1y - p2y)

        ' For Latitude (a, b, c)
        affineMatrix(0) = (i1x * (p2y - p3y) + i2x * (p3y - p1y) + i3x * (p1y - p2y)) / denom
        affineMatrix(1) = (i1x * (p3x - p2x) + i2x * (p1x - p3x) + i3x * (p2x - p1x)) / denom
        affineMatrix(2) = (i1x * (p2x * p3y - p3x * p2y) + i2x * (p3x * p1y - p1x * p3y) + i3x * (p1x * p2y - p2x * p1y)) / denom

        ' For Longitude (d, e, f)
        affineMatrix(3) = (i1y * (p2y - p3y) + i2y * (p3y - p1y) + i3y * (p1y - p2y)) / denom
        ' Same numerators as the latitude row, with i1y, i2y and i3y in place of the x values.
        affineMatrix(4) = (i1y * (p3x - p2x) + i2y * (p1x - p3x) + i3y * (p2x - p1x)) / denom
        affineMatrix(5) = (i1y * (p2x * p3y - p3x * p2y) + i2y * (p3x * p1y - p1x * p3y) + i3y * (p1x * p2y - p2x * p1y)) / denom

        ' 2. Approximate the location of a different geo point based on the affine matrix
        Dim targetLat As Single = targetGeoPoint.X
        Dim targetLng As Single = targetGeoPoint.Y

        ' Worked check: geo (0,0), (1,0), (0,1) mapped to image (10,10), (20,10), (10,30) give
        ' a=10, b=0, c=10, d=0, e=20, f=10. Geo (0.5, 0.5) then lands at image (15, 20).
        Dim pointToMapX As Single = affineMatrix(0) * targetLat + affineMatrix(1) * targetLng + affineMatrix(2)
        Dim pointToMapY As Single = affineMatrix(3) * targetLat + affineMatrix(4) * targetLng + affineMatrix(5)

        Return New PointF(pointToMapX, pointToMapY)
    End Function
    ''' <summary>
    ''' Solves lat = a*x + b*y + c and lng = d*x + e*y + f by Cramer's rule, and back-solves c and f
    ''' from the first pair. E.g. image (0,0), (100,0), (0,100) at geo (10,20), (11,20), (10,22)
    ''' give (0.01, 0, 10, 0, 0.02, 20).
    ''' </summary>
    Public Function CalculateAffineTransform(p1 As PointF, g1 As GeoCoordinate, p2 As PointF, g2 As GeoCoordinate, p3 As PointF, g3 As GeoCoordinate) As (Double, Double, Double, Double, Double, Double)
        Dim a, b, c, d, e, f As Double

        ' Solving for latitude coefficients a and b
        a = (g1.Latitude * (p2.Y - p3.Y) + g2.Latitude * (p3.Y - p1.Y) + g3.Latitude * (p1.Y - p2.Y)) / (p1.X * (p2.Y - p3.Y) + p2.X * (p3.Y - p1.Y) + p3.X * (p1.Y - p2.Y))
        b = (g1.Latitude * (p3.X - p2.X) + g2.Latitude * (p1.X - p3.X) + g3.Latitude * (p2.X - p1.X)) / (p1.X * (p2.Y - p3.Y) + p2.X * (p3.Y - p1.Y) + p3.X * (p1.Y - p2.Y))
        c = g1.Latitude - a * p1.X - b * p1.Y

        ' Solving for longitude coefficients d and e
        d = (g1.Longitude * (p2.Y - p3.Y) + g2.Longitude * (p3.Y - p1.Y) + g3.Longitude * (p1.Y - p2.Y)) / (p1.X * (p2.Y - p3.Y) + p2.X * (p3.Y - p1.Y) + p3.X * (p1.Y - p2.Y))
        e = (g1.Longitude * (p3.X - p2.X) + g2.Longitude * (p1.X - p3.X) + g3.Longitude * (p2.X - p1.X)) / (p1.X * (p2.Y - p3.Y) + p2.X * (p3.Y - p1.Y) + p3.X * (p1.Y - p2.Y))
        f = g1.Longitude - d * p1.X - e * p1.Y

        Return (a, b, c, d, e, f)
    End Function


    ''' <summary>
    ''' Item1 to Item3 give latitude and Item4 to Item6 give longitude; with the example transform
    ''' above, image (50, 50) becomes latitude 10.5 and longitude 21.
    ''' </summary>
    Public Function ApplyAffineTransform(transform As (Double, Double, Double, Double, Double, Double), p As PointF) As GeoCoordinate
        Dim newLatitude As Double = transform.Item1 * p.X + transform.Item2 * p.Y + transform.Item3
        Dim newLongitude As Double = transform.Item4 * p.X + transform.Item5 * p.Y + transform.Item6
        Return New GeoCoordinate(newLatitude, newLongitude)
    End Function


    ''' <summary>
    ''' Removes offsets c and f, then inverts the 2x2 linear part. The Double results are rounded to
    ''' Integer for the Point. With the example transform, latitude 10.5 and longitude 21 give det
    ''' 0.0002 and image (50, 50).
    ''' </summary>
    Public Function GeoToImage(transform As (Double, Double, Double, Double, Double, Double), geoPoint As GeoCoordinate) As Point
        ' Solve for the inverse of the affine transformation to convert from geo to image coordinates
        Dim det As Double = transform.Item1 * transform.Item5 - transform.Item2 * transform.Item4
        Dim imageX As Double = (transform.Item5 * (geoPoint.Latitude - transform.Item3) - transform.Item2 * (geoPoint.Longitude - transform.Item6)) / det
        Dim imageY As Double = (transform.Item1 * (geoPoint.Longitude - transform.Item6) - transform.Item4 * (geoPoint.Latitude - transform.Item3)) / det
        Return New Point(imageX, imageY)
    End Function
    ''' <summary>
    ''' Accepts only invariant-culture numbers, with latitude in -90..90 and longitude in -180..180,
    ''' bounds included; e.g. "45.5" passes but "45,5" fails to parse.
    ''' </summary>
    Public Function ValidateLatLong(latitudeStr As String, longitudeStr As String) As Boolean
        Dim latitude As Double
        Dim longitude As Double

        ' Try to parse the latitude string into a double
        If Not Double.TryParse(latitudeStr, NumberStyles.Float, CultureInfo.InvariantCulture, latitude) Then
            Return False ' Latitude is not a valid number
        End If

        ' Try to parse the longitude string into a double
        If Not Double.TryParse(longitudeStr, NumberStyles.Float, CultureInfo.InvariantCulture, longitude) Then
            Return False ' Longitude is not a valid number
        End If

        ' Now that we've confirmed these are valid numbers, check their ranges
        If latitude < -90 Or latitude > 90 Then
            Return False ' Latitude is out of range
        End If

        If longitude < -180 Or longitude > 180 Then
            Return False ' Longitude is out of range
        End If

        ' If we got this far, the inputs should be valid
        Return True
    End Function
    ''' <summary>
    ''' Holds the original image, the current zoomed copy, both sizes, the zoom factor, indexed
    ''' reference points and an optional reader point. ZoomImage must run before the zoomed image is
    ''' used. While the zoom factor is 0, every conversion returns coordinates unchanged.
    ''' </summary>
    Public Class MapInformation
        Public iHeight As Integer = 0
        Public iWidth As Integer = 0

        Public iZoomedHeight As Integer = 0
        Public iZoomedWidth As Integer = 0

        Public iOriginX As Integer = 0
        Public iOriginY As Integer = 0
        Public iCurrentZoomFactor As Integer = 0


        Public imgMapImageOriginal As Image = Nothing
        Public imgMapImageZoomed As Image = Nothing

        Public bShowRefPointsOnMap As Boolean = True
        ''' <summary>
        ''' Nothing here is the default PointF (0, 0), which UpdateMap treats as no reader point.
        ''' </summary>
        Public testReaderPoint As PointF = Nothing
        Private mapRefPointsDictionary As Dictionary(Of Integer, PointF) = New Dictionary(Of Integer, PointF)


        Public Property refPoints() As Dictionary(Of Integer, PointF)
            Set(value As Dictionary(Of Integer, PointF))
                mapRefPointsDictionary = value
            End Set
            Get
                Return mapRefPointsDictionary
            End Get
        End Property

        ''' <summary>
        ''' True when the dictionary is empty or every point is at (0, 0); a point at (-1, -1)
        ''' counts as set here.
        ''' </summary>
        Public Function isReferencePointsEmpty() As Boolean
            For Each kvPoint As KeyValuePair(Of Integer, PointF) In mapRefPointsDictionary
                If kvPoint.Value.X <> 0 OrElse kvPoint.Value.Y <> 0 Then
                    Return False
                End If
            Next

            Return True
        End Function
        ''' <summary>
        ''' Stores the image reference and caches its size, which the zoom conversions divide by.
        ''' </summary>
        Public Sub SetOriginalImage(ByVal imgOriginal As Image)
            Me.imgMapImageOriginal = imgOriginal
            Me.iHeight = imgOriginal.Height
            Me.iWidth = imgOriginal.Width
        End Sub
        Public Function GetOriginalImage() As Image
            Return imgMapImageOriginal
        End Function
        Public Function GetZoomedImage() As Image
            Return imgMapImageZoomed
        End Function
        Public Sub SetZoomedImage(ByVal imgZoomed As Image)
            imgMapImageZoomed = imgZoomed
            iZoomedWidth = imgZoomed.Width
            iZoomedHeight = imgZoomed.Height
        End Sub

        ''' <summary>
        ''' Replaces the zoomed image with a bitmap scaled from the original by iZoomFactor percent,
        ''' then caches its size; e.g. factor 50 on an 800x600 original gives 400x300.
        ''' </summary>
        Public Sub ZoomImage(ByVal iZoomFactor As Integer)
            Me.SetImageZoom(Me.imgMapImageZoomed, Me.imgMapImageOriginal, iZoomFactor)
            iZoomedWidth = imgMapImageZoomed.Width
            iZoomedHeight = imgMapImageZoomed.Height
            iCurrentZoomFactor = iZoomFactor
        End Sub

        Public Sub ConvertXYToZoomed(ByVal xLoc As Integer, ByVal yLoc As Integer, ByRef xZoomed As Integer, ByRef yZoomed As Integer)
            If iCurrentZoomFactor = 0 Then
                xZoomed = xLoc
                yZoomed = yLoc
            Else
                xZoomed = (xLoc / Me.iHeight) * Me.iZoomedHeight
                yZoomed = (yLoc / Me.iWidth) * Me.iZoomedWidth
            End If
        End Sub

        Public Sub ConvertZoomedToXY(ByVal xZoomed As Integer, ByVal yZoomed As Integer, ByRef xLoc As Integer, ByRef yLoc As Integer)
            If iCurrentZoomFactor = 0 Then
                xLoc = xZoomed
                yLoc = yZoomed
            Else
                xLoc = (xZoomed / Me.iZoomedWidth) * Me.iWidth
                yLoc = (yZoomed / Me.iZoomedHeight) * Me.iHeight
            End If
        End Sub

        Public Sub ConvertPointToZoomed(ByVal p As PointF, ByRef pZoomed As PointF)
            If iCurrentZoomFactor = 0 Then
                pZoomed.X = p.X
                pZoomed.Y = p.Y
            Else
                pZoomed.X = (p.X / iHeight) * iZoomedHeight
                pZoomed.Y = (p.Y / iWidth) * iZoomedWidth
            End If
        End Sub
        ''' <summary>
        ''' Function form of the overload above that returns the point instead of writing a ByRef
        ''' argument; UpdateMap calls this form.
        ''' </summary>
        Public Function ConvertPointToZoomed(ByVal p As PointF) As PointF
            Dim pZoomed As PointF
            If iCurrentZoomFactor = 0 Then
                pZoomed.X = p.X
                pZoomed.Y = p.Y
            Else
                pZoomed.X = (p.X / iHeight) * iZoomedHeight
                pZoomed.Y = (p.Y / iWidth) * iZoomedWidth
            End If
            Return pZoomed
        End Function

        Public Sub ConvertZoomedToPoint(ByVal pZoomed As PointF, ByRef p As PointF)
            If iCurrentZoomFactor = 0 Then
                p.X = pZoomed.X
                p.Y = pZoomed.Y
            Else
                p.X = pZoomed.X * iHeight / iZoomedHeight
                p.Y = pZoomed.Y * iWidth / iZoomedWidth
            End If
        End Sub
        ''' <summary>
        ''' Undoes ConvertPointToZoomed's scaling by multiplying before dividing; it needs ZoomImage
        ''' to have set a nonzero zoomed size.
        ''' </summary>
        Public Function ConvertZoomedToPoint(ByVal pZoomed As PointF) As PointF
            Dim p As PointF
            If iCurrentZoomFactor = 0 Then
                p.X = pZoomed.X
                p.Y = pZoomed.Y
            Else
                p.X = pZoomed.X * iHeight / iZoomedHeight
                p.Y = pZoomed.Y * iWidth / iZoomedWidth
            End If
            Return p
        End Function

        ''' <summary>
        ''' zoomLevel is a percent of the source size, rounded by CInt; e.g. 33 on a 1000-pixel
        ''' width gives 330. A zoomLevel of 0 leaves imageToSet untouched. If the bitmap cannot be
        ''' created, the old image is kept.
        ''' </summary>
        Public Sub SetImageZoom(ByRef imageToSet As Image,
                                               ByVal srcImage As Image, ByVal zoomLevel As Integer)
            Dim coef As Double = CDbl(zoomLevel / 100)
            If zoomLevel <> 0 Then
                Dim bmp As Bitmap = Nothing

                Try
                    bmp = New Bitmap(CInt(coef * srcImage.Width),
                                     CInt(coef * srcImage.Height),
                                     Imaging.PixelFormat.Format32bppPArgb)
                Catch ex As Exception
                    Return
                End Try

                ' The old image is disposed only when it is a separate object from the source, so
                ' the source is not disposed here.
                If imageToSet IsNot Nothing AndAlso imageToSet IsNot srcImage Then
                    imageToSet.Dispose()
                End If
                imageToSet = Nothing
                imageToSet = bmp

                ' Drawing the whole source into the full destination rectangle stretches it to the
                ' new size.
                Dim g As Graphics = Graphics.FromImage(bmp)
                g.SmoothingMode = SmoothingMode.HighQuality

                Dim rect As Rectangle = New Rectangle(0, 0, bmp.Width, bmp.Height)
                g.DrawImage(srcImage, rect, 0, 0, srcImage.Width,
                            srcImage.Height, GraphicsUnit.Pixel)
                g.Dispose()
            End If
        End Sub
    End Class

End Module
