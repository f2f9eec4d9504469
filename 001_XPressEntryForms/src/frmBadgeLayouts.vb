Imports XPressEntry
Imports Ralvaria.Models
Imports Ralvaria.Controls
Imports Ralvaria.Forms
Imports XPressBadge.Controls

''' <summary>
''' Form for displaying and editing badge layouts.
''' </summary>
Public Class frmBadgeLayouts
    Inherits frmBase
    Sub New(ByVal api As IXPressEntryAPI, ByVal thisParentForm As XPressEntryForms.frmAddEditInfo, ByVal settings As System.Configuration.ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)
        InitializeComponent()
    End Sub
    Dim m_badgeLayoutData As BadgeLayoutData
    Dim m_dv As DrawingViewer = Nothing

    ''' <summary>
    ''' Clears all data fields
    ''' </summary>
    Public Overrides Sub ClearFields()
        Me.m_ID = -1
        m_badgeLayoutData = New BadgeLayoutData
        m_dv = Nothing
        If Me.pb.Image IsNot Nothing Then Me.pb.Image.Dispose()
        Me.pb.Image = Nothing
        Me.ClearDataFields(Me)
    End Sub

    Public Overrides Sub SetFocus()
        Me.txtBadgeLayoutName.Focus()
    End Sub

    ''' <summary>
    ''' Set any fields this form needs to control.
    ''' </summary>
    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        ' This pairs the name box with its label for the VerifyData call in VerifyGoodData.
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtBadgeLayoutName, lblBadgeLayoutName))
        Return True
    End Function
    ''' <summary>
    ''' Set the field data that matches the form. 
    ''' </summary>
    ''' <param name="bd"></param>
    ''' <returns></returns>
    Public Overrides Function LoadRecord(ByVal bd As BaseData, ByRef sErr As String) As Boolean
        LoadRecord = True

        Try
            ' bd must be a BadgeLayoutData. Any other type fails this conversion, and the outer
            ' Catch returns False with the message.
            m_badgeLayoutData = bd
            m_ID = bd.id
            Me.txtBadgeLayoutName.Text = m_badgeLayoutData.name
            Me.txtBadgeLayoutQuerySQL.Text = m_badgeLayoutData.query_string
            If Not pb.Image Is Nothing Then
                pb.Image.Dispose()
                pb.Image = Nothing
            End If
            If m_dv IsNot Nothing Then
                m_dv = Nothing

            End If
            If (Not String.IsNullOrEmpty(m_badgeLayoutData.badge_data)) Then
                Try
                    'Display the Drawing
                    m_dv = New DrawingViewer
                    m_dv.InitializeComponent()
                    m_dv.Parse(m_badgeLayoutData.badge_data, sErr)
                    pb.Image = m_dv.ToBitmap(True, m_Settings.IBadgePrintResolution)

                    ' resize or not?
                    Helpers.SizeImageToArea(m_dv, Me.pnlBadgeLayoutBoarder, Me.cpBoarder)
                Catch ex As Exception
                    ' A parse or render failure leaves no viewer, but the record still loads and
                    ' returns True. The user must browse for a new file before the save check at
                    ' VerifyGoodData will pass.
                    m_dv = Nothing
                End Try
            End If
        Catch ex As Exception
            sErr = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Get the data object populate with form data.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetData() As BaseData
        m_badgeLayoutData.id = m_ID
        m_badgeLayoutData.name = Me.txtBadgeLayoutName.Text.Trim()
        m_badgeLayoutData.query_string = Me.txtBadgeLayoutQuerySQL.Text.Trim()
        ' badge_data always comes from the current viewer, not from the stored record. If no
        ' drawing is loaded, it is saved as Nothing.
        If m_dv IsNot Nothing Then
            m_badgeLayoutData.badge_data = m_dv.GetBadgeXML
        Else
            m_badgeLayoutData.badge_data = Nothing
        End If
        Return m_badgeLayoutData
    End Function
    ''' <summary>
    ''' Check the data for errors and provide any error string information.
    ''' </summary>
    ''' <param name="sErr">Output param as string</param>
    ''' <returns></returns>
    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        ' A name longer than 255 characters returns at once, before any other check runs.
        If Not VerifyNameLength("Badge layout", Me.txtBadgeLayoutName, sErr, 255) Then Return False

        VerifyGoodData = True
        VerifyGoodData = VerifyData(m_lstControlsToValidate, sErr)

        ' A record cannot be saved without a loaded drawing. This check runs after VerifyData, and
        ' its message replaces any message VerifyData set.
        If m_dv Is Nothing Then
            VerifyGoodData = False
            sErr = "Select a badge layout to save the record."
        End If

        ' The duplicate lookup runs only when every earlier check has passed.
        If VerifyGoodData Then
            VerifyGoodData = VerifyDuplicate(m_badgeLayoutData, Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes.BadgeLayoutData, "name", Me.txtBadgeLayoutName.Text, sErr)
        End If
        Return VerifyGoodData
    End Function
    ''' <summary>
    ''' Returns the BadgeLayoutData type.
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function GetApplicationDataType() As modXPEModelDataTypes.ApplicationDataTypes
        Return modXPEModelDataTypes.ApplicationDataTypes.BadgeLayoutData
    End Function
    ''' <summary>
    ''' Returns the name of the data type represented by this form.
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function GetDataTypeName() As String
        Return "Badge Layouts"
    End Function
    ''' <summary>
    ''' Browse for a new badge layout
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnBrowseBadgeLayout_Click(sender As Object, e As EventArgs) Handles btnBrowseBadgeLayout.Click
        Using fd As New OpenFileDialog
            fd.Filter = "Badge Files (*.badge)|*.badge"
            Dim res As DialogResult = fd.ShowDialog
            If res = Windows.Forms.DialogResult.OK Then
                Dim prevDv As DrawingViewer = m_dv
                Try
                    If m_dv IsNot Nothing Then
                        m_dv = Nothing
                    End If
                    'Display the Drawing
                    m_dv = New DrawingViewer
                    m_dv.InitializeComponent()
                    m_dv.Open(fd.FileName)

                    ' The old preview is disposed only after the new file has opened. If Open throws,
                    ' the earlier image stays on screen.
                    If Not pb.Image Is Nothing Then
                        pb.Image.Dispose()
                        pb.Image = Nothing
                    End If
                    pb.Image = m_dv.ToBitmap(True, m_Settings.IBadgePrintResolution)
                    ' resize or not?
                    Helpers.SizeImageToArea(m_dv, Me.pnlBadgeLayoutBoarder, Me.cpBoarder)
                    ' The record is marked dirty only after the new drawing is shown. A failed open
                    ' leaves the flag unchanged.
                    RecordIsDirtySub()
                Catch ex As Exception
                    m_dv = prevDv
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End Using
    End Sub
End Class
