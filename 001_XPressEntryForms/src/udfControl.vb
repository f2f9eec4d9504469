Imports Ralvaria.Models

''' <summary>
''' One user defined field on the user page: it holds the field (udf) and the user's value record
''' (UsersUDFData, Nothing until a value is loaded); udfText, udfCheck and udfDatetime show it.
''' </summary>
Public MustInherit Class udfControl
    Inherits UserControl

    Protected m_udfData As UDFData = Nothing
    Protected m_UsersUDF As UsersUDFsData = Nothing
    ''' <summary>Where the field's name and its value box sit.</summary>
    Protected pLblLocation As New Point(6, 4)
    Protected pTxtLocation As New Point(6, 18)

    Public ReadOnly Property udf As UDFData
        Get
            Return m_udfData
        End Get
    End Property

    Public ReadOnly Property UsersUDFData As UsersUDFsData
        Get
            Return m_UsersUDF
        End Get
    End Property

    ''' <summary>Takes the field's definition and shows it.</summary>
    Public Sub SetUDF(ByVal udf As UDFData)
        m_udfData = udf
        SetUDFView()
    End Sub

    ''' <summary>Takes the user's value record and shows its value.</summary>
    Public Sub SetUsersUDF(ByVal uudf As UsersUDFsData)
        m_UsersUDF = uudf
        If uudf IsNot Nothing Then FillDataFromUserUDF()
    End Sub

    ''' <summary>Forgets the value record, so the next user's value is a new record.</summary>
    Public Overridable Sub ClearValues()
        m_UsersUDF = Nothing
    End Sub

    Public MustOverride Function GetValue() As String
    Protected MustOverride Sub FillDataFromUserUDF()
    Protected MustOverride Sub SetUDFView()
End Class

''' <summary>
''' A yes/no field: the value is "TRUE" when ticked and "" when not, as the enrollment page keeps it.
''' </summary>
Public Class udfCheck
    Inherits udfControl

    Public Event DataChanged(ByVal sValue As String)
    Private WithEvents chkValue As New CheckBox With {.AutoSize = True}

    Public Sub New(ByVal udf As UDFData)
        chkValue.Location = pTxtLocation
        Size = New Size(518, 40)
        Controls.Add(chkValue)
        SetUDF(udf)
    End Sub

    Private Sub chkValue_CheckedChanged(sender As Object, e As EventArgs) Handles chkValue.CheckedChanged
        RaiseEvent DataChanged(GetValue())
    End Sub

    Protected Overrides Sub FillDataFromUserUDF()
        chkValue.Checked = Trim(m_UsersUDF.value) <> ""
    End Sub

    Protected Overrides Sub SetUDFView()
        If m_udfData IsNot Nothing Then chkValue.Text = m_udfData.name
    End Sub

    Public Overrides Sub ClearValues()
        MyBase.ClearValues()
        chkValue.Checked = False
    End Sub

    Public Overrides Function GetValue() As String
        Return If(chkValue.Checked, "TRUE", "")
    End Function
End Class

''' <summary>
''' A date field: the date is typed or picked. A click on the box raises TextClicked with the box
''' as sender, and the page's calendar writes the picked date into it.
''' </summary>
Public Class udfDatetime
    Inherits udfControl

    Public Event DataChanged(ByVal sValue As String)
    Public Event TextClicked(ByVal sender As Object, ByVal e As EventArgs)
    Private lblUDFName As New Label With {.AutoSize = True}
    Private WithEvents txtUDFValue As New TextBox With {.Width = 200}

    Public Sub New(ByVal udf As UDFData)
        lblUDFName.Location = pLblLocation
        txtUDFValue.Location = pTxtLocation
        Size = New Size(518, 44)
        Controls.Add(lblUDFName)
        Controls.Add(txtUDFValue)
        SetUDF(udf)
    End Sub

    Private Sub txtUDFValue_TextChanged(sender As Object, e As EventArgs) Handles txtUDFValue.TextChanged
        RaiseEvent DataChanged(txtUDFValue.Text)
    End Sub

    Private Sub txtUDFValue_Click(sender As Object, e As EventArgs) Handles txtUDFValue.Click
        RaiseEvent TextClicked(txtUDFValue, e)
    End Sub

    Protected Overrides Sub FillDataFromUserUDF()
        txtUDFValue.Text = m_UsersUDF.value
    End Sub

    Protected Overrides Sub SetUDFView()
        If m_udfData IsNot Nothing Then lblUDFName.Text = m_udfData.name
    End Sub

    Public Overrides Sub ClearValues()
        MyBase.ClearValues()
        txtUDFValue.Text = ""
    End Sub

    Public Overrides Function GetValue() As String
        Return txtUDFValue.Text
    End Function
End Class
