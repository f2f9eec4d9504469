' Stand-in for XPressBadge.Controls.BadgePrinter (the badge printer, not to be had here). It
' renders the badge for a user through DrawingViewer and writes it to an image file in the temp
' folder, badge_user<user id>_badge<badge id>.png, instead of sending it to a printer. The program's
' cBadgePrinting inherits it and answers the hooks from the XPressEntry API.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq

''' <summary>
''' Prints a user's badge with a badge layout. The data comes through the MustOverride hooks.
''' </summary>
Public MustInherit Class BadgePrinter

    ''' <summary>
    ''' Raised with the serialized printer settings when they change: when a badge is printed
    ''' without saved settings, the settings used are raised for the caller to keep.
    ''' </summary>
    Public Event PrinterSettingsChanged(sSerializedPrinterSetting As String)

    ''' <summary>The resolution badges are rendered at.</summary>
    Private Const PRINT_DPI As Integer = 300

    Private m_sSerializedPrinterSettings As String

    Protected Sub New(sSerializedPrinterSettings As String)
        m_sSerializedPrinterSettings = sSerializedPrinterSettings
    End Sub

    ''' <summary>
    ''' Hook: whether the badge data can be reached (the database behind the API).
    ''' </summary>
    Protected MustOverride Function CheckDb(ByRef sErr As String) As Boolean

    ''' <summary>
    ''' Hook: the layout XML (badge_data) of a badge layout; Nothing or "" with sErr when it
    ''' cannot be had.
    ''' </summary>
    Protected MustOverride Function GetBadgeLayoutXml(iLayoutID As Integer, ByRef sErr As String) As String

    ''' <summary>
    ''' Hook: the user's and the badge's field values by the names the layouts use, the picture as
    ''' Byte(); Nothing with sErr when they cannot be had.
    ''' </summary>
    Protected MustOverride Function GetBadgeFieldValues(iBadgeID As Integer, iUserID As Integer, ByRef sErr As String) As Dictionary(Of String, Object)

    ''' <summary>
    ''' True when the data can be reached and a badge can be rendered; else False with sErr.
    ''' </summary>
    Public Function CheckDbAndDrawingViewer(ByRef sErr As String) As Boolean
        If Not CheckDb(sErr) Then Return False
        Try
            Using dv As New DrawingViewer
                dv.InitializeComponent()
                If Not dv.Parse("<badge width=""213"" height=""338""/>", sErr) Then Return False
                dv.ToBitmap(False, 10).Dispose()
            End Using
            Return True
        Catch ex As Exception
            sErr = "Badge drawing is not available: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Renders the badge of iBadgeID for iUserID with layout iLayoutID and writes it to the
    ''' temp folder. False with sErr when the data or the layout fails.
    ''' </summary>
    Public Function PrepareAndPrintBadge(iLayoutID As Integer, iBadgeID As Integer, iUserID As Integer, ByRef sErr As String) As Boolean
        Try
            Dim sLayoutXml As String = GetBadgeLayoutXml(iLayoutID, sErr)
            If String.IsNullOrEmpty(sLayoutXml) Then
                If String.IsNullOrEmpty(sErr) Then sErr = "Badge layout " & iLayoutID & " has no design."
                Return False
            End If
            Dim dicValues As Dictionary(Of String, Object) = GetBadgeFieldValues(iBadgeID, iUserID, sErr)
            If dicValues Is Nothing Then Return False
            Using dv As New DrawingViewer
                dv.InitializeComponent()
                If Not dv.Parse(sLayoutXml, sErr) Then Return False
                dv.FieldValues = New Dictionary(Of String, Object)(dicValues, StringComparer.OrdinalIgnoreCase)
                Using bmp As Bitmap = dv.ToBitmap(True, PRINT_DPI)
                    bmp.Save(Path.Combine(Path.GetTempPath(), String.Format("badge_user{0}_badge{1}.png", iUserID, iBadgeID)), ImageFormat.Png)
                End Using
            End Using
            If String.IsNullOrEmpty(m_sSerializedPrinterSettings) Then
                m_sSerializedPrinterSettings = SerializePrintObject(New PageSettings())
                RaiseEvent PrinterSettingsChanged(m_sSerializedPrinterSettings)
            End If
            Return True
        Catch ex As Exception
            sErr = "Badge printing failed: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Serializes printer settings to a string to be saved: XML of the object's public
    ''' read-write properties, nested objects included. Properties that cannot be read (a
    ''' printer that is not there) are left out.
    ''' </summary>
    Public Function SerializePrintObject(Of T)(o As T) As String
        Return ToXml(GetType(T).Name, o, 0).ToString(SaveOptions.DisableFormatting)
    End Function

    Private Shared Function ToXml(sName As String, o As Object, iDepth As Integer) As XElement
        Dim xe As New XElement(sName)
        If o Is Nothing Then Return xe
        Dim t As Type = o.GetType()
        If t.IsPrimitive OrElse t.IsEnum OrElse TypeOf o Is String OrElse TypeOf o Is Decimal OrElse TypeOf o Is Date Then
            xe.Value = Convert.ToString(o, CultureInfo.InvariantCulture)
        ElseIf iDepth < 3 Then
            For Each pi As PropertyInfo In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If pi.CanRead AndAlso pi.CanWrite AndAlso pi.GetIndexParameters().Length = 0 Then
                    Try
                        xe.Add(ToXml(pi.Name, pi.GetValue(o, Nothing), iDepth + 1))
                    Catch ex As Exception
                    End Try
                End If
            Next
        End If
        Return xe
    End Function
End Class
