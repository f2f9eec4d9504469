' Shows a modal, styled message dialog and returns which button the user pressed, or Abort when it
' closes itself after a set time. MessageBox stores the message, style, colors, font size,
' optional caller bounds and duration in fields, then blocks in ShowDialog. The Load handler reads
' those fields to label and show buttons and apply layout, so they must be set before ShowDialog
' runs. The click handler or the timer then sets m_bRet and closes the form, and MessageBox
' returns that value.
Imports Ralvaria.Controls
Imports Ralvaria.Forms

Public Class frmMsgBox
    Inherits frmRTLBase

    Dim m_iMsgBoxStyle As MsgBoxStyle = MsgBoxStyle.OkOnly
    Dim m_sMsg As String = ""
    ''' <summary>
    ''' Holds the answer MessageBox returns. It keeps its default of zero if the form closes without
    ''' a button or the timer setting it.
    ''' </summary>
    Dim m_bRet As MsgBoxResult
    Dim m_dtFormLoad As Date
    Dim m_iFontSize As Integer
    Dim m_ForeColor As Color
    Dim m_BackColor As Color
    Dim m_BorderColor As Color
    Dim m_CallingFormBounds As Rectangle
    Dim m_iTimeToShowInSec As Integer
    Public Function MessageBox(sMsg As String,
                               Optional iMsgBoxStyle As MsgBoxStyle = MsgBoxStyle.OkOnly,
                               Optional iFontSize As Integer = 10,
                               Optional cBackColor As Color? = Nothing,
                               Optional cBorderColor As Color? = Nothing,
                               Optional cForeColor As Color? = Nothing,
                               Optional callingForm As Form = Nothing,
                               Optional iTimeToShowInSec As Integer = 0) As MsgBoxResult
        ' Load applies these bounds only when width and height are both positive, so without a
        ' calling form the dialog keeps its own size.
        If Not callingForm Is Nothing Then m_CallingFormBounds = callingForm.Bounds
        m_iTimeToShowInSec = iTimeToShowInSec
        ' Unset colors default to a black background, an aqua border and white text.
        If cBackColor Is Nothing Then
            m_BackColor = Color.Black
        Else
            m_BackColor = CType(cBackColor, Color)
        End If

        If cBorderColor Is Nothing Then
            m_BorderColor = Color.Aqua
        Else
            m_BorderColor = CType(cBorderColor, Color)
        End If

        If cForeColor Is Nothing Then
            m_ForeColor = Color.White
        Else
            m_ForeColor = CType(cForeColor, Color)
        End If

        ' Critical is treated as OkOnly, so it shows a single Ok button. Styles with no Case in
        ' Load change no buttons.
        If iMsgBoxStyle = MsgBoxStyle.Critical Then iMsgBoxStyle = MsgBoxStyle.OkOnly

        m_iMsgBoxStyle = iMsgBoxStyle
        m_sMsg = sMsg
        m_iFontSize = iFontSize
        ' Blocks until a button or the timer calls Close, after which m_bRet holds the result.
        ShowDialog()
        Return m_bRet
    End Function
    Private Sub frmMsgBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ApplyRTL()

        ' The first button always carries Cancel or No, or the single Ok; the affirmative caption
        ' goes on a later button.
        Select Case m_iMsgBoxStyle
            Case MsgBoxStyle.OkCancel
                btn1.Text = GetLocalizedResource("frmMsgBox_54_Cancel")
                btn1.Show()
                btn2.Text = GetLocalizedResource("frmMsgBox_55_Ok")
                btn2.Show()
                btn3.Hide()
            Case MsgBoxStyle.OkOnly
                btn1.Text = GetLocalizedResource("frmMsgBox_55_Ok")
                btn1.Show()
                btn2.Hide()
                btn3.Hide()
            Case MsgBoxStyle.YesNo
                btn1.Text = GetLocalizedResource("frmMain_9632_No")
                btn1.Show()
                btn2.Text = GetLocalizedResource("frmMain_9635_Yes")
                btn2.Show()
                btn3.Hide()
            Case MsgBoxStyle.YesNoCancel
                btn1.Text = GetLocalizedResource("frmMsgBox_54_Cancel")
                btn1.Show()
                btn2.Text = GetLocalizedResource("frmMain_9632_No")
                btn2.Show()
                btn3.Text = GetLocalizedResource("frmMain_9635_Yes")
                btn3.Show()
            Case MsgBoxStyle.Information
                btn1.Hide()
                btn2.Hide()
                btn3.Hide()
                ' Information shows no buttons, so the timer is its only way to close. Without a
                ' positive duration it throws instead.
                If m_iTimeToShowInSec <= 0 Then Throw New Exception(GetLocalizedResource("frmMsgBox_77_Must_Set_a_Duration_for_Information_Type_Dialog"))
            Case Else

        End Select

        If m_iTimeToShowInSec > 0 Then tmrAutoClose.Enabled = True
        If m_CallingFormBounds.Height > 0 AndAlso m_CallingFormBounds.Width > 0 Then
            Me.Bounds = m_CallingFormBounds
        End If
        lblMsg.ForeColor = m_ForeColor
        lblMsg.BackColor = m_BackColor
        BackColor = m_BorderColor
        pnlButtons.BackColor = m_BackColor
        ' Matches the button panel to the label's width and left edge so the buttons line up under
        ' the message.
        pnlButtons.Width = lblMsg.Width
        pnlButtons.Left = lblMsg.Left
        lblMsg.Text = m_sMsg
        lblMsg.Font = New Font(lblMsg.Font.Name, m_iFontSize, FontStyle.Regular)
        ' Start time that the timer measures the display duration from.
        m_dtFormLoad = Now
    End Sub
    Private Sub ButtonClicked(sender As Button, e As EventArgs) Handles btn1.Click, btn2.Click, btn3.Click
        ' The result is picked by the button's displayed text, so only the localized "Ok",
        ' "Cancel", "Yes" and "No" captions set it. Any other text leaves m_bRet as it was.
        Select Case sender.Text
            Case GetLocalizedResource("frmMsgBox_55_Ok") : m_bRet = MsgBoxResult.Ok
            Case GetLocalizedResource("frmMsgBox_54_Cancel") : m_bRet = MsgBoxResult.Cancel
            Case GetLocalizedResource("frmMain_9635_Yes") : m_bRet = MsgBoxResult.Yes
            Case GetLocalizedResource("frmMain_9632_No") : m_bRet = MsgBoxResult.No
            Case Else :
        End Select
        Close()
    End Sub
    Private Sub tmrAutoClose_Tick(sender As Object, e As EventArgs) Handles tmrAutoClose.Tick
        ' With a duration of 5, ticks before 5 seconds have passed do nothing. The first tick at
        ' or after that mark closes the form, so the real delay rounds up to the timer's interval.
        If m_iTimeToShowInSec > 0 AndAlso (Now - m_dtFormLoad >= New TimeSpan(0, 0, m_iTimeToShowInSec)) Then
            tmrAutoClose.Enabled = False
            ' Abort lets callers tell an automatic close from a button press.
            m_bRet = MsgBoxResult.Abort
            Close()
        End If
    End Sub

End Class
