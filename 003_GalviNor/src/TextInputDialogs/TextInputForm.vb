Option Strict Off
Option Explicit On
Namespace TextInputDialogs
Friend Class TextInputForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the text the caller passes in through SetResultText, and is overwritten with the
	''' edited text when the form closes.
	''' </summary>
	Private resultText As String

	Public Function GetResultText() As String
		Return resultText
	End Function

	Public Sub SetResultText(ByVal value As String)
		resultText = value '初期化
	End Sub

	Private Sub TextInputForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		' Keeps TextData filling the whole client area at every resize.
		TextData.Width = Me.ClientRectangle.Width
		TextData.Height = Me.ClientRectangle.Height
		TextData.Top = 0
	End Sub
	
	Private Sub TextInputForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' FormClosed runs for every way the form is closed, including ButtonCancel, so the edited
		' text is always stored.
		resultText = TextData.Text '返り値確定
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub
	
    Private Sub TextData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextData.KeyDown
        Dim keyCode As Short = CShort(e.KeyCode)
        ' The modifier flags sit above the key code, so dividing by &H10000 gives Shift=1,
        ' Control=2 and Alt=4. For example, Ctrl+A (&H20041) gives 2, while Ctrl+Shift+A gives 3
        ' and does not match.
        Dim modifiers As Short = CShort(e.KeyData \ &H10000)
		If keyCode = System.Windows.Forms.Keys.A And modifiers = 2 Then
			TextData.SelectionStart = 0
			TextData.SelectionLength = Len(TextData.Text)
			TextData.Focus()
		End If
	End Sub

    ''' <summary>
    ''' Closing here fires TextInputForm_FormClosed.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
		Me.Close()
	End Sub
End Class
End Namespace
