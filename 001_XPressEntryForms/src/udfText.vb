Imports Ralvaria.Models

Public Class udfText : Inherits udfControl
    Private Const CONTROLPadding As Integer = 17
    Private Const STATUSGAP As Integer = 6

    ''' <summary>
    ''' Raised when Text has changed
    ''' </summary>
    ''' <param name="sValue">UDF Value</param>
    ''' <param name="sStatus">UDF Status</param>
    ''' <remarks></remarks>
    Public Event DataChanged(sValue As String, sStatus As String)

    ''' <summary>
    ''' Both boxes share this handler, and WinForms raises TextChanged for code-set text too, so
    ''' filling or clearing the boxes also raises DataChanged.
    ''' </summary>
    Private Sub _TextChanged(sender As Object, e As EventArgs) Handles txtUDFValue.TextChanged, txtUDFStatus.TextChanged
        'We have changed something we need to update the record
        RaiseEvent DataChanged(txtUDFValue.Text, txtUDFStatus.Text)
    End Sub
    Public Sub New(udf As UDFData)
        InitializeComponent()

        'Set the location of the things
        lblUDFName.Location = pLblLocation
        txtUDFValue.Location = pTxtLocation

        'Now place the status controls beside the value box
        lblStatus.Location = New Point(pLblLocation.X + txtUDFValue.Width + STATUSGAP, pLblLocation.Y)
        ' This uses the value box's current width (297 from the designer), so the status column
        ' sits relative to that width.
        txtUDFStatus.Location = New Point(pTxtLocation.X + txtUDFValue.Width + STATUSGAP, pTxtLocation.Y)

        SetUDF(udf)
    End Sub
    ''' <summary>
    ''' Copy the Data From the user Record into the Controls
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub FillDataFromUserUDF()
        txtUDFValue.Text = m_UsersUDF.value
        txtUDFStatus.Text = m_UsersUDF.status
    End Sub

    ''' <summary>
    ''' Sets the UDF details on the screem
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetUDFView()
        ' With no field definition, the designer defaults stay: the label reads "UDF1" and the
        ' status is hidden.
        If m_udfData Is Nothing = False Then
            lblUDFName.Text = m_udfData.name

            'Set the status visible
            lblStatus.Visible = m_udfData.show_status
            txtUDFStatus.Visible = m_udfData.show_status

            If m_udfData.show_status = False Then
                'We are taking up all the space ww have
                txtUDFValue.Width = Me.Width - (CONTROLPadding)
            Else
                ' With the designer sizes, 518 - (17 + 6 + 200) gives a value box 295 wide, or 501 when the status is hidden.
                txtUDFValue.Width = Me.Width - (CONTROLPadding + STATUSGAP + txtUDFStatus.Width)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears the Values from the UDFS
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub ClearValues()
        MyBase.ClearValues()
        txtUDFValue.Text = ""
        ' The value is cleared first, so listeners get ("", old status) and then ("", "").
        txtUDFStatus.Text = ""
    End Sub

#Region "Helper Functions"

    Public Overrides Function GetValue() As String
        Return txtUDFValue.Text
    End Function

    Public Function GetStatus() As String
        Return txtUDFStatus.Text
    End Function

#End Region

End Class
