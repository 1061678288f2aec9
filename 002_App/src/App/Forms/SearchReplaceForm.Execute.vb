' Checks the chosen output folder, then starts the search or replace run and reports when it
' finishes. When the target combo is at index 2 and the output combo text differs from one
' resource string, the folder text must not be blank, the folder must exist, and it must hold no
' files or subfolders. Each failed check shows an error and stops. If all checks pass, the shared
' Globle.IsCanceled flag is cleared and ExecuteSearch is called. Its Boolean result decides
' whether the completion message appears.
Imports GalviNor.GrepAddin

Namespace App.Forms
Partial Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses.
    ''' </summary>
    Public WithEvents OptionSearchRange As System.Windows.Forms.RadioButton
    Public WithEvents OptionSearchText As System.Windows.Forms.RadioButton
    Public WithEvents chkRegExp As System.Windows.Forms.CheckBox
    Public WithEvents ckbCaseSensitive As System.Windows.Forms.CheckBox
    Public WithEvents txtReplaceRange As System.Windows.Forms.TextBox
    Public WithEvents txtSearchRange As System.Windows.Forms.TextBox
    Public WithEvents txtCommentRange As System.Windows.Forms.TextBox
    Public WithEvents PictureSearchRange As System.Windows.Forms.PictureBox
    Public WithEvents cmdSelectSearchRange As System.Windows.Forms.Button
    Public WithEvents txtComment As System.Windows.Forms.TextBox
    Public WithEvents txtSearch As System.Windows.Forms.TextBox
    Public WithEvents txtReplace As System.Windows.Forms.TextBox
    Public WithEvents LabelReplace As System.Windows.Forms.Label
    Public WithEvents LabelComment As System.Windows.Forms.Label
    Public WithEvents LabelSearch As System.Windows.Forms.Label
    Public WithEvents cmbTarget As System.Windows.Forms.ComboBox
    Friend WithEvents _folderBrowser As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents _toolTip As System.Windows.Forms.ToolTip
    Public WithEvents cmdSelectReplaceFolder As System.Windows.Forms.Button
    Public WithEvents txtFileSaveFolder As System.Windows.Forms.TextBox
    Public WithEvents ButtonExecute As System.Windows.Forms.Button
    Public WithEvents RadioButtonReplace As System.Windows.Forms.RadioButton
    Public WithEvents RadioButtonSearch As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' The signature matches EventHandler, so this can serve as a Click handler. Each failed check
    ''' leaves through Exit Sub before any search starts.
    ''' </summary>
    Private Sub ExecuteSearchAndReplace(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try

            'ファイル出力の場合、出力先フォルダが空ならエラー
            If cmbTarget.SelectedIndex = 2 And Not cmbOutput.Text = StringResources.ResourceStrings.GetString(18730) Then
                ' A blank path gets its own message before the existence test.
                If txtFileSaveFolder.Text = "" Then
                    MessageBox.Show(Me, StringResources.ResourceStrings.GetString(18744), StringResources.ResourceStrings.GetString(2916),
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' Existence is confirmed before listing, because GetDirectories and GetFiles throw
                ' on a missing folder, which would send control to the Catch instead of this
                ' message.
                If Not IO.Directory.Exists(txtFileSaveFolder.Text) Then
                    MessageBox.Show(Me, StringResources.ResourceStrings.GetString(18810), StringResources.ResourceStrings.GetString(2916),
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtFileSaveFolder.Focus()
                    Exit Sub
                End If

                ' Or does not short-circuit, so both listings are read. A folder holding even one
                ' stray file is rejected.
                If IO.Directory.GetDirectories(txtFileSaveFolder.Text).Length > 0 Or
                   IO.Directory.GetFiles(txtFileSaveFolder.Text).Length > 0 Then
                    MessageBox.Show(Me, StringResources.ResourceStrings.GetString(18876), StringResources.ResourceStrings.GetString(2916),
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtFileSaveFolder.Focus()
                    Exit Sub

                End If
            End If

            ' Cleared before each run so that a cancel left over from an earlier run cannot stop
            ' this one.
            Globle.IsCanceled = False
            ' The completion message appears only when ExecuteSearch returns True; a False result closes
            ' the dialog flow silently.
            If ExecuteSearch() Then
                System.Windows.Forms.MessageBox.Show(Me,
                                                     StringResources.ResourceStrings.GetString(18924),
                                                     StringResources.ResourceStrings.GetString(2916),
                                                     System.Windows.Forms.MessageBoxButtons.OK,
                                                     System.Windows.Forms.MessageBoxIcon.Information)

            End If

        Catch ex As Exception
            ' Any exception from the checks or the run is passed here with an empty string and
            ' False.
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub
End Class
End Namespace
