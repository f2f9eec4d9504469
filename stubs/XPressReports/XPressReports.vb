' Stand-in for XPressReports (the reports service on port 29999 and its client library, not to be
' had here). It contacts no service: a report is known by its name, and generating it writes a
' simple one-page PDF naming the report, who made it and when, and its filter values.
Imports System.Globalization
Imports System.IO
Imports System.Text

''' <summary>
''' How a report is produced.
''' </summary>
Public Enum GenerationModes
    Generate
End Enum

''' <summary>
''' A report filter and its value.
''' </summary>
Public Class XPRFilter
    Public name As String
    Public value As String

    Public Sub New(sName As String, sValue As String)
        name = sName
        value = sValue
    End Sub
End Class

''' <summary>
''' The values a report is generated with.
''' </summary>
Public Class XPRReportValues
    Public lstFilterDatas As New List(Of XPRFilter)
End Class

''' <summary>
''' A report: its name and its filters with their default values.
''' </summary>
Public Class ReportInformation
    Public name As String
    Public lstFilters As New List(Of XPRFilter)

    ''' <summary>
    ''' The report's filters, each with its default value, ready to be changed and generated.
    ''' </summary>
    Public Function BuildDefaultReportValues() As XPRReportValues
        Dim rv As New XPRReportValues
        For Each f As XPRFilter In lstFilters
            rv.lstFilterDatas.Add(New XPRFilter(f.name, f.value))
        Next
        Return rv
    End Function
End Class

''' <summary>
''' The reports service as the client uses it.
''' </summary>
Public Interface IXPressReports
    ''' <summary>Whether the user may change reports (admins).</summary>
    Property g_AllowReportsChanges As Boolean
    Sub ShutdownXPressReports()
    Function LoadReportByName(sReportName As String, sFolder As String) As ReportInformation
    Function BuildDefaultReportName(sBaseName As String) As String
    Function GenerateReport(ri As ReportInformation, rv As XPRReportValues, gmMode As GenerationModes, ByRef baReport As Byte(), sOutputFile As String, bOpenReport As Boolean, ByRef sError As String) As Boolean
End Interface

''' <summary>
''' The client's connection to the reports service. The stand-in keeps the connection details,
''' reaches nothing, and makes the reports itself.
''' </summary>
Public Class XPressReports
    Implements IXPressReports

    Private ReadOnly m_sMachineName As String
    Private ReadOnly m_iPort As Integer
    Private ReadOnly m_sUserName As String
    Private ReadOnly m_sClientName As String
    Private m_bShutDown As Boolean = False

    ''' <summary>
    ''' oCallback (report changes) and bConnectNow are kept for the real service's sake; the
    ''' stand-in has no service to connect to or to call back.
    ''' </summary>
    Public Sub New(sMachineName As String, iPort As Integer, sUserName As String, sPassword As String, sClientName As String,
                   bValidateCertificate As Boolean, sCertificateID As String, oCallback As Object, bConnectNow As Boolean)
        m_sMachineName = sMachineName
        m_iPort = iPort
        m_sUserName = sUserName
        m_sClientName = sClientName
    End Sub

    Public Property g_AllowReportsChanges As Boolean Implements IXPressReports.g_AllowReportsChanges

    Friend ReadOnly Property IsShutDown As Boolean
        Get
            Return m_bShutDown
        End Get
    End Property

    ''' <summary>
    ''' Ends the connection and closes the reports windows; nothing more can be generated.
    ''' </summary>
    Public Sub ShutdownXPressReports() Implements IXPressReports.ShutdownXPressReports
        m_bShutDown = True
        For Each frm As frmXPressReports In Windows.Forms.Application.OpenForms.OfType(Of frmXPressReports).ToList()
            If frm.m_xpr Is Me Then frm.Close()
        Next
    End Sub

    ''' <summary>
    ''' The report of that name, Nothing for an empty name or after shutdown.
    ''' </summary>
    Public Function LoadReportByName(sReportName As String, sFolder As String) As ReportInformation Implements IXPressReports.LoadReportByName
        If m_bShutDown OrElse String.IsNullOrWhiteSpace(sReportName) Then Return Nothing
        Return New ReportInformation With {.name = sReportName.Trim()}
    End Function

    ''' <summary>
    ''' A file name for a report made now: the base name and the date and time.
    ''' </summary>
    Public Function BuildDefaultReportName(sBaseName As String) As String Implements IXPressReports.BuildDefaultReportName
        Dim sName As String = String.Format("{0} {1:yyyy-MM-dd HHmmss}", sBaseName, Date.Now)
        For Each c As Char In Path.GetInvalidFileNameChars()
            sName = sName.Replace(c, "_"c)
        Next
        Return sName
    End Function

    ''' <summary>
    ''' Makes the report as a PDF into baReport; also writes it to sOutputFile when one is given
    ''' and opens it when bOpenReport. False with sError when it cannot be made.
    ''' </summary>
    Public Function GenerateReport(ri As ReportInformation, rv As XPRReportValues, gmMode As GenerationModes, ByRef baReport As Byte(), sOutputFile As String, bOpenReport As Boolean, ByRef sError As String) As Boolean Implements IXPressReports.GenerateReport
        If m_bShutDown Then
            sError = "The reports connection is shut down."
            Return False
        End If
        If ri Is Nothing Then
            sError = "No report was given."
            Return False
        End If
        Try
            Dim lstLines As New List(Of String) From {
                String.Format(CultureInfo.CurrentCulture, "Generated {0:G} by {1} ({2})", Date.Now, m_sUserName, m_sClientName),
                String.Format("Reports service: {0}:{1}", m_sMachineName, m_iPort), "", "Filters:"}
            If rv Is Nothing OrElse rv.lstFilterDatas.Count = 0 Then
                lstLines.Add("  (none)")
            Else
                For Each f As XPRFilter In rv.lstFilterDatas
                    lstLines.Add(String.Format("  {0}: {1}", f.name, f.value))
                Next
            End If
            baReport = BuildPdf(ri.name, lstLines)
            If Not String.IsNullOrEmpty(sOutputFile) Then File.WriteAllBytes(sOutputFile, baReport)
            If bOpenReport AndAlso Not String.IsNullOrEmpty(sOutputFile) Then Process.Start(sOutputFile)
            Return True
        Catch ex As Exception
            sError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A one-page PDF (Letter, Helvetica): the title, then one text line each. Lines that do not
    ''' fit on the page are left out.
    ''' </summary>
    Friend Shared Function BuildPdf(sTitle As String, lstLines As List(Of String)) As Byte()
        Dim sbContent As New StringBuilder
        sbContent.Append("BT /F1 18 Tf 72 720 Td (").Append(PdfText(sTitle)).Append(") Tj /F1 11 Tf 16 TL T*")
        For Each sLine As String In lstLines.Take(50)
            sbContent.Append(" (").Append(PdfText(sLine)).Append(") '")
        Next
        sbContent.Append(" ET")
        Dim lstObjects As New List(Of String) From {
            "<< /Type /Catalog /Pages 2 0 R >>",
            "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
            String.Format("<< /Length {0} >>" & vbLf & "stream" & vbLf & "{1}" & vbLf & "endstream", sbContent.Length, sbContent)}
        Dim sbPdf As New StringBuilder("%PDF-1.4" & vbLf)
        Dim lstOffsets As New List(Of Integer)
        For i As Integer = 0 To lstObjects.Count - 1
            lstOffsets.Add(sbPdf.Length)
            sbPdf.Append(i + 1).Append(" 0 obj" & vbLf).Append(lstObjects(i)).Append(vbLf & "endobj" & vbLf)
        Next
        Dim iXref As Integer = sbPdf.Length
        sbPdf.Append("xref" & vbLf & "0 ").Append(lstObjects.Count + 1).Append(vbLf & "0000000000 65535 f " & vbLf)
        For Each iOffset As Integer In lstOffsets
            sbPdf.Append(iOffset.ToString("D10")).Append(" 00000 n " & vbLf)
        Next
        sbPdf.Append("trailer" & vbLf & "<< /Size ").Append(lstObjects.Count + 1).Append(" /Root 1 0 R >>" & vbLf)
        sbPdf.Append("startxref" & vbLf).Append(iXref).Append(vbLf & "%%EOF" & vbLf)
        ' Every character was made one byte by PdfText, so offsets in characters are offsets in bytes.
        Return Encoding.GetEncoding(28591).GetBytes(sbPdf.ToString())
    End Function

    ''' <summary>
    ''' Text for a PDF string: Latin-1 only (others become ?), with \ ( ) escaped.
    ''' </summary>
    Private Shared Function PdfText(sText As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In If(sText, "")
            If c = "\"c OrElse c = "("c OrElse c = ")"c Then sb.Append("\"c)
            sb.Append(If(AscW(c) > 255 OrElse AscW(c) < 32, "?"c, c))
        Next
        Return sb.ToString()
    End Function
End Class
