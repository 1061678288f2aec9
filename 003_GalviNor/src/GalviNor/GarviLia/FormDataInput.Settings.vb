' Opens the group settings window when the settings command is clicked, and passes any exception
' to a shared message routine.
Namespace GalviNor.GarviLia
Partial Class FormDataInput
    Inherits System.Windows.Forms.Form

    Private Sub ShowDataInputForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandDataInputSettings.Click

        Try
            Dim settingsForm As New DataGroupSettings.GroupSettingsForm()
            ' Show(Me) makes this form the owner, so the settings window stays in front of it and
            ' the call returns without waiting.
            settingsForm.Show(Me)
        Catch ex As Exception
            ' Keeps exceptions from leaving the click handler.
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

End Class
End Namespace
