' Stand-in for the XPressReports window (the reports browser of the reports service, not to be had
' here): a plain window listing the reports the user may run, each generated as a PDF.
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms

Public Module modXPressReports

    ''' <summary>
    ''' Opens the reports window with the enabled reports. False with sError when it cannot.
    ''' </summary>
    Public Function ShowXPressReports(xpr As IXPressReports, lstEnabledReports As IEnumerable(Of String), sCulture As String, ByRef sError As String) As Boolean
        Try
            If xpr Is Nothing Then
                sError = "The reports connection is not set up."
                Return False
            End If
            Dim xprOwn As XPressReports = TryCast(xpr, XPressReports)
            If xprOwn IsNot Nothing AndAlso xprOwn.IsShutDown Then
                sError = "The reports connection is shut down."
                Return False
            End If
            Dim ci As CultureInfo = If(String.IsNullOrEmpty(sCulture), CultureInfo.CurrentCulture, New CultureInfo(sCulture))
            Dim frm As New frmXPressReports(xpr, If(lstEnabledReports, Enumerable.Empty(Of String)()), ci)
            frm.Show()
            Return True
        Catch ex As Exception
            sError = ex.Message
            Return False
        End Try
    End Function

End Module

''' <summary>
''' The reports window: the list of reports and a Generate button that writes the chosen report's
''' PDF to the temp folder.
''' </summary>
Friend Class frmXPressReports
    Inherits Form

    Friend ReadOnly m_xpr As IXPressReports
    Private ReadOnly m_ci As CultureInfo
    Private ReadOnly lstReports As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Private ReadOnly btnGenerate As New Button With {.Text = "Generate", .Dock = DockStyle.Right, .Enabled = False}
    Private ReadOnly lblStatus As New Label With {.Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleLeft}

    Public Sub New(xpr As IXPressReports, lstEnabledReports As IEnumerable(Of String), ci As CultureInfo)
        m_xpr = xpr
        m_ci = ci
        Text = "Reports" & If(xpr.g_AllowReportsChanges, "", " (read only)")
        Size = New Drawing.Size(420, 320)
        Dim pnlBottom As New Panel With {.Dock = DockStyle.Bottom, .Height = 32}
        pnlBottom.Controls.Add(lblStatus)
        pnlBottom.Controls.Add(btnGenerate)
        Controls.Add(lstReports)
        Controls.Add(pnlBottom)
        lstReports.Items.AddRange(lstEnabledReports.Where(Function(s) Not String.IsNullOrWhiteSpace(s)).Cast(Of Object).ToArray())
        lblStatus.Text = If(lstReports.Items.Count = 0, "No reports are enabled for this role.", "")
        AddHandler lstReports.SelectedIndexChanged, Sub() btnGenerate.Enabled = lstReports.SelectedItem IsNot Nothing
        AddHandler lstReports.DoubleClick, Sub() GenerateSelected()
        AddHandler btnGenerate.Click, Sub() GenerateSelected()
    End Sub

    Private Sub GenerateSelected()
        If lstReports.SelectedItem Is Nothing Then Return
        Dim sError As String = ""
        Dim sName As String = CStr(lstReports.SelectedItem)
        Dim ri As ReportInformation = m_xpr.LoadReportByName(sName, "")
        Dim sFile As String = Path.Combine(Path.GetTempPath(), m_xpr.BuildDefaultReportName(sName) & ".pdf")
        Dim baReport As Byte() = Nothing
        If ri IsNot Nothing AndAlso m_xpr.GenerateReport(ri, ri.BuildDefaultReportValues(), GenerationModes.Generate, baReport, sFile, False, sError) Then
            lblStatus.Text = String.Format(m_ci, "{0:T}: {1}", Date.Now, sFile)
        Else
            lblStatus.Text = "Report not generated: " & If(ri Is Nothing, "not found", sError)
        End If
    End Sub
End Class
