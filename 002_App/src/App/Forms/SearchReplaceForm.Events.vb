' Event handlers for a search-and-replace form running inside Excel. The target combo, output
' combo, search/replace radio and text/range radios each decide which input and output controls
' are visible and what the status bar says. Two folder pickers share one _folderBrowser, and the
' label colour is picked through Excel's own colour dialog. Both cancel handlers only set
' IsCanceled, which RunSelectedOperation clears before and after each ExecuteSearchAndReplace run.
' Caught exceptions go to ShowMessage.
Imports GalviNor.GrepAddin
Imports NetOffice.ExcelApi

Namespace App.Forms

Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This and BrowseDirectory share _folderBrowser, so its SelectedPath from the last pick is
    ''' where the next dialog starts. The text box is left unchanged on Cancel.
    ''' </summary>
    Private Sub BrowseSaveFolder(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectReplaceFolder.Click

        Try
            If _folderBrowser.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtFileSaveFolder.Text = _folderBrowser.SelectedPath

            End If
        Catch endEx As Exception
            ShowMessage("", endEx, False)

        End Try
    End Sub

    Private Sub PickLabelColor(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelColor.Click
        Try
            ' The form is hidden while Excel's own dialog is up and shown again once the colour
            ' has been read, or when that fails (Finally).
            Me.Hide()

            ' The dialog writes the chosen colour into the active workbook's palette, so the old
            ' slot-40 colour is kept here and written back below, leaving the workbook's palette
            ' as it was.
            Dim Prevcolor = ExcelApp.ActiveWorkbook.Colors(40)
            ' Opens Excel's colour dialog on slot 40 with red (255, 0, 0) as the starting colour;
            ' the result is read back from the palette. Cancel leaves the label's colour as it was.
            Dim picked As Boolean = ExcelApp.Dialogs(Enums.XlBuiltInDialog.xlDialogEditColor).Show(40, 255, 0, 0)
            Dim Newcolor = ExcelApp.ActiveWorkbook.Colors(40)
            ExcelApp.ActiveWorkbook.Colors(40) = Prevcolor

            ' Excel stores colours with red in the low byte, then green, then blue. For example,
            ' 33023 gives r = 255, g = 33023 \ 256 = 128 and b = 0. The \ operator turns 65536.0
            ' into a Long first, so the division stays whole-number.
            Dim dw_r = Newcolor And 255
            Dim dw_g = (Newcolor \ 256) And 255
            Dim dw_b = (Newcolor \ 65536.0) And 255

            If picked Then LabelColor.BackColor = Color.FromArgb(CInt(dw_r), CInt(dw_g), CInt(dw_b))


        Catch ex As Exception
            ShowMessage("", ex, False)
        Finally
            Me.Show()
        End Try

    End Sub


    ''' <summary>
    ''' In search mode, output index 0 hides the colour and save-folder controls. Any other index
    ''' shows them only when the target is index 2 and otherwise leaves them as they were.
    ''' RefreshOutputControls shows them without checking the target.
    ''' </summary>
    Private Sub UpdateModeControls(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOutput.SelectedIndexChanged


        If RadioButtonSearch.Checked Then
            If cmbOutput.SelectedIndex = 0 Then
                LabelColor.Visible = False
                cmdSelectReplaceFolder.Visible = False
                txtFileSaveFolder.Visible = False
            Else
                If cmbTarget.SelectedIndex = 2 Then
                    LabelColor.Visible = True
                    cmdSelectReplaceFolder.Visible = True
                    txtFileSaveFolder.Visible = True
                End If
            End If
            ButtonExecute.Text = Messages(ControlMessage.ButtonSearchText)
        Else
            If cmbTarget.SelectedIndex = 2 Then
                LabelColor.Visible = True
                cmdSelectReplaceFolder.Visible = True
                txtFileSaveFolder.Visible = True
            End If
            ButtonExecute.Text = Messages(ControlMessage.ButtonReplaceText)
        End If

        ' Index 0 is the only output choice that gets the NoOutput status text.
        Select Case cmbOutput.SelectedIndex
            Case 0
                ToolStripStatusLabelSearch.Text = Messages(StatusMessage.NoOutput)
            Case Else
                ToolStripStatusLabelSearch.Text = Messages(StatusMessage.OutputMessage)
        End Select

    End Sub

    ''' <summary>
    ''' A CheckBox raises CheckedChanged before CheckStateChanged, so on an ordinary toggle
    ''' ShowIdleStatus runs after this and its Ready text replaces Not3D.
    ''' </summary>
    Private Sub ShowSearchStatus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D.CheckedChanged
        ToolStripStatusLabelSearch.Text = Messages(StatusMessage.Not3D)
    End Sub

    Private Sub OptionSearchText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionSearchText.CheckedChanged
        ' The event also fires on the button being unchecked; only the newly checked button acts,
        ' and ShowRangeFields shows the opposite set of controls.
        If sender.Checked Then
            txtSearch.Visible = True
            txtReplace.Visible = True
            txtComment.Visible = True
            txtSearchRange.Visible = False
            txtReplaceRange.Visible = False
            txtCommentRange.Visible = False
            PictureSearchRange.Visible = False
            cmdSelectSearchRange.Visible = False
        End If


    End Sub

    Private Sub ShowRangeFields(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionSearchRange.CheckedChanged
        If sender.Checked Then
            txtSearch.Visible = False
            txtReplace.Visible = False
            txtComment.Visible = False
            txtSearchRange.Visible = True
            txtReplaceRange.Visible = True
            txtCommentRange.Visible = True
            PictureSearchRange.Visible = True
            cmdSelectSearchRange.Visible = True

            ' Only range mode puts help text in the status bar; text mode leaves the current
            ' message.
            ToolStripStatusLabelSearch.Text = Messages(StatusMessage.ReplaceRangeHelp)

        End If
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first, since it creates the controls that the Handles clauses
    ''' in this file are wired to.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ConfirmCancelPrimary(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabelStop.Click
        ' Only raises the flag; nothing is stopped here, and ConfirmCancelSecondary does the same
        ' for ButtonCancel.
        If MessageBox.Show(Messages(PromptMessage.Cancel), Messages(PromptMessage.ConfirmTitle), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            IsCanceled = True
        End If
    End Sub

    Private Sub RunSelectedOperation(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExecute.Click
        ' Clearing first keeps a cancel left over from an earlier run from stopping this one.
        ' Clearing again afterwards drops a cancel confirmed near the end of the run. Both
        ' branches make the same call with the same arguments.
        IsCanceled = False
        If RadioButtonSearch.Checked Then
            'Search
            ExecuteSearchAndReplace(sender, e)
        Else
            'Replace
            ExecuteSearchAndReplace(sender, e)

        End If
        IsCanceled = False
    End Sub

    Private Sub RefreshOutputControls(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonSearch.CheckedChanged

        ' The Else branch runs when this button is being unchecked, which happens when the user
        ' switches to replace mode.
        If RadioButtonSearch.Checked Then
            If cmbOutput.SelectedIndex = 0 Then
                LabelColor.Visible = False
                cmdSelectReplaceFolder.Visible = False
                txtFileSaveFolder.Visible = False
            Else
                LabelColor.Visible = True
                cmdSelectReplaceFolder.Visible = True
                txtFileSaveFolder.Visible = True
            End If
            ButtonExecute.Text = Messages(ControlMessage.ButtonSearchText)
        Else
            LabelColor.Visible = True
            cmdSelectReplaceFolder.Visible = True
            txtFileSaveFolder.Visible = True
            ButtonExecute.Text = Messages(ControlMessage.ButtonReplaceText)
        End If

    End Sub

    Private Sub OpenDllFolderLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelRegexHelp.LinkClicked
        Try
            ' The command line is RegexHelpUrl followed by the help file's path under DllFolder,
            ' started in a normal focused window. A failure to start is reported, not thrown.
            Shell(RegexHelpUrl & System.IO.Path.Combine(DllFolder, RegexHelp), AppWinStyle.NormalFocus)

        Catch endEx As Exception
            ShowMessage("", endEx, False)
        End Try


    End Sub

    Private Sub ShowIdleStatus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D.CheckStateChanged
        ToolStripStatusLabelSearch.Text = Messages(StatusMessage.Ready)
    End Sub

    Private Sub ApplySelectAll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckStateChanged
        ' CheckState converts to 0 for Unchecked, 1 for Checked and 2 for Indeterminate.
        ApplyCheckStates(CShort(chkSelectAll.CheckState))

    End Sub

    Private Sub UpdateTargetVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTarget.SelectedIndexChanged
        ' Index 0 hides the folder, filter, sheet-name and save controls. Index 1 adds the
        ' sheet-name option. Index 2 shows everything. Only index 0 sets status text, and any
        ' other index, such as -1, changes nothing.
        Select Case cmbTarget.SelectedIndex
            Case 0
                cmdDir.Visible = False
                ckbSubDir.Visible = False
                txtDirectory.Visible = False
                ckbSearchSheetName.Visible = False
                cmbOutput.Visible = True
                lblOutput.Visible = True
                txtFileFilter.Visible = False
                lblFileFilter.Visible = False
                LabelColor.Visible = False
                cmdSelectReplaceFolder.Visible = False
                txtFileSaveFolder.Visible = False
                ToolStripStatusLabelSearch.Text = Messages(StatusMessage.CurrentSheet)
            Case 1
                cmdDir.Visible = False
                ckbSubDir.Visible = False
                txtDirectory.Visible = False
                ckbSearchSheetName.Visible = True
                cmbOutput.Visible = True
                lblOutput.Visible = True
                txtFileFilter.Visible = False
                lblFileFilter.Visible = False
                LabelColor.Visible = False
                cmdSelectReplaceFolder.Visible = False
                txtFileSaveFolder.Visible = False
            Case 2
                cmdDir.Visible = True
                ckbSubDir.Visible = True
                txtDirectory.Visible = True
                ckbSearchSheetName.Visible = True
                cmbOutput.Visible = True
                lblOutput.Visible = True
                txtFileFilter.Visible = True
                lblFileFilter.Visible = True
                LabelColor.Visible = True
                cmdSelectReplaceFolder.Visible = True
                txtFileSaveFolder.Visible = True
        End Select
    End Sub

    Private Sub BrowseDirectory(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDir.Click

        Try
            ' Same as BrowseSaveFolder, but fills the folder to search instead of the save folder.
            If _folderBrowser.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtDirectory.Text = _folderBrowser.SelectedPath

            End If
        Catch endEx As Exception
            ShowMessage("", endEx, False)

        End Try
    End Sub

    Private Sub ConfirmCancelSecondary(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        If MessageBox.Show(Messages(PromptMessage.Cancel), Messages(PromptMessage.ConfirmTitle), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            IsCanceled = True
        End If
    End Sub

End Class
End Namespace
