Namespace Forms
	''' <summary>
	''' A small modal prompt for one line of text.
	''' </summary>
	Public Class frmInputBox
		Inherits Form

		Private ReadOnly m_txtInput As New TextBox
		Private ReadOnly m_btnOK As New Button With {.Text = "OK", .DialogResult = Windows.Forms.DialogResult.OK}
		Private ReadOnly m_iMinLength As Integer
		Private ReadOnly m_iMaxLength As Integer

		''' <summary>
		''' Asks for a text with sPrompt in a window of iWidth x iHeight. OK is enabled while the
		''' text has between iMinLength and iMaxLength characters (-1: no upper limit). result
		''' tells how the window was closed; the text is returned for OK and "" otherwise.
		''' </summary>
		Public Shared Function ShowInputForm(ByVal sPrompt As String, ByVal bPassword As Boolean, ByVal sDefault As String, ByVal sTitle As String, ByRef result As DialogResult, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal iMinLength As Integer, ByVal iMaxLength As Integer) As String
			Using frm As New frmInputBox(sPrompt, bPassword, sDefault, sTitle, iWidth, iHeight, iMinLength, iMaxLength)
				result = frm.ShowDialog()
				Return If(result = Windows.Forms.DialogResult.OK, frm.m_txtInput.Text, "")
			End Using
		End Function

		Private Sub New(ByVal sPrompt As String, ByVal bPassword As Boolean, ByVal sDefault As String, ByVal sTitle As String, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal iMinLength As Integer, ByVal iMaxLength As Integer)
			m_iMinLength = iMinLength
			m_iMaxLength = iMaxLength
			Text = sTitle
			Size = New Size(iWidth, iHeight)
			FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
			MinimizeBox = False
			MaximizeBox = False
			ShowInTaskbar = False
			StartPosition = FormStartPosition.CenterParent
			Dim iInner As Integer = ClientSize.Width - 24
			Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = Windows.Forms.DialogResult.Cancel, .Size = New Size(75, 23), .Location = New Point(ClientSize.Width - 87, ClientSize.Height - 31)}
			m_btnOK.Size = btnCancel.Size
			m_btnOK.Location = New Point(btnCancel.Left - 81, btnCancel.Top)
			m_txtInput.SetBounds(12, 28, iInner, 20)
			m_txtInput.UseSystemPasswordChar = bPassword
			If iMaxLength > 0 Then m_txtInput.MaxLength = iMaxLength
			m_txtInput.Text = sDefault
			AddHandler m_txtInput.TextChanged, Sub() CheckLength()
			Controls.AddRange({New Label With {.Text = sPrompt, .Location = New Point(12, 8), .Size = New Size(iInner, 18)}, m_txtInput, m_btnOK, btnCancel})
			AcceptButton = m_btnOK
			CancelButton = btnCancel
			CheckLength()
		End Sub

		Private Sub CheckLength()
			Dim iLen As Integer = m_txtInput.TextLength
			m_btnOK.Enabled = iLen >= m_iMinLength AndAlso (m_iMaxLength < 0 OrElse iLen <= m_iMaxLength)
		End Sub
	End Class
End Namespace
