Imports System.Reflection

''' <summary>Runs a form's own event handlers the way a click or a keystroke would, by name.</summary>
Public Module FormDriver
    Public Sub Run(form As Form, handler As String, Optional sender As Object = Nothing)
        form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(form, New Object() {sender, EventArgs.Empty})
    End Sub

    Public Function Field(form As Form, name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function
End Module
