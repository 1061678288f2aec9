''' <summary>Answers the add-in's dialogs in a test: each modal dialog that opens while a test
''' runs is closed with the next answer queued (OK when none is left), and its text is kept.</summary>
Public Class DialogAnswers
    Implements IDisposable

    Private ReadOnly _answers As New Queue(Of DialogResult)
    Private ReadOnly _timer As New Timer With {.Interval = 50}
    Public ReadOnly Texts As New List(Of String)

    Public Sub New(ParamArray answers() As DialogResult)
        For Each a In answers
            _answers.Enqueue(a)
        Next
        AddHandler _timer.Tick, AddressOf CloseDialogs
        _timer.Start()
    End Sub

    Private Sub CloseDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal Then
                ' Mono's message box draws its text itself and keeps it in a private field.
                Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Texts.Add(If(message IsNot Nothing, CStr(message.GetValue(f)), f.Text))
                Dim answer = If(_answers.Count > 0, _answers.Dequeue(), DialogResult.OK)
                ' OK goes through the dialog's own accept button, so a file dialog takes its file name.
                If answer = DialogResult.OK AndAlso f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.DialogResult = answer
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub
End Class
