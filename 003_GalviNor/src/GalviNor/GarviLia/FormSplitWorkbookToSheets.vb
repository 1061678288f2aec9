' Splits the active Excel workbook by sheet in one of two ways: it saves each worksheet as its own
' .xlsx in a chosen folder, or it copies the sheets into every existing workbook there whose name
' matches a pattern, optionally walking subfolders. The OK handler checks the folder and stores
' the options with SaveSetting. It then switches off Excel's screen updating, calculation, events
' and alerts, runs one of the two branches, and puts Excel's settings back in Finally. Load reads
' the same registry values back into the controls. The stop label and the folder walk share
' Globle.IsCanceled, which the walk polls between files and folders.
Imports System.IO
Imports NetOffice.ExcelApi.Enums

Namespace GalviNor.GarviLia
Public Class FormSplitWorkbookToSheets

    ''' <summary>
    ''' Number of matching files counted for the add-to-existing branch; it becomes the progress
    ''' bar's maximum.
    ''' </summary>
    Private fileCount As Long

    ''' <summary>
    ''' Closes the dialog without processing, leaving the shared cancel flag cleared.
    ''' </summary>
    Private Sub CommandCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandCancel.Click
        Globle.IsCanceled = False
        Me.Close() 'キャンセルの時の処理
    End Sub

    ''' <summary>
    ''' Runs the whole split. Every Exit Sub inside the Try still passes through Finally, so Excel's
    ''' settings are restored, but it skips the status message at the end.
    ''' </summary>
    Private Sub CommandOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandOK.Click
        Dim oldScreenUpdating As Boolean
        Dim oldEnableEvents As Boolean
        Dim oldDisplayAlerts As Boolean
        Dim oldCalculation As Integer
        Try
            Globle.IsCanceled = False
            If Globle.ExcelApp Is Nothing Then
                Exit Sub
            End If
            With Globle.ExcelApp
                ' Captured before anything changes so Finally can put them back; if ExcelApp was
                ' Nothing the method has already left, and Finally skips the restore.
                oldScreenUpdating = .ScreenUpdating
                oldCalculation = .Calculation
                oldEnableEvents = .EnableEvents
                oldDisplayAlerts = .DisplayAlerts
            End With
            ' The folder is validated before the settings are saved, so a path that does not exist
            ' is never stored.
            If IO.Directory.Exists(Me.TextBoxFolderPath.Text) = False Then
                MessageBox.Show(Me, My.Resources.ERR01, My.Resources.GARVILIA, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Booleans are stored as "True"/"False" text, which the Load handler turns back into
            ' Booleans with CBool.
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "TextBoxFolderPath", Me.TextBoxFolderPath.Text)
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "TextBoxFileName", Me.TextBoxFileName.Text)
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "CheckSelectedSheetsOnly", Me.CheckSelectedSheetsOnly.Checked.ToString)
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "CheckAddToExistFiles", Me.CheckAddToExistFiles.Checked.ToString)
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "CheckIncludeSubFolders", Me.CheckIncludeSubFolders.Checked.ToString)
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optBefore", Me.optBefore.Checked.ToString)
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optAfter", Me.optAfter.Checked.ToString)
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optUwagaki", Me.optUwagaki.Checked.ToString)
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optError", Me.optError.Checked.ToString)
            SaveSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optRenban", Me.optRenban.Checked.ToString)

            '途中でWorkbookが閉じられたらエラーになるよ

            Dim objWb As NetOffice.ExcelApi.Workbook
            ' Held before any copying, because each Worksheet.Copy with no arguments makes the new
            ' one-sheet workbook the active one.
            objWb = Globle.ExcelApp.ActiveWorkbook
            ' 画面更新停止
            With Globle.ExcelApp
                ' Manual calculation and disabled alerts stop each copy, save and close from
                ' recalculating or prompting while the loop runs.
                .ScreenUpdating = False
                .Calculation = NetOffice.ExcelApi.Enums.XlCalculation.xlCalculationManual
                .EnableEvents = False
                .DisplayAlerts = False
            End With

            If (Me.CheckAddToExistFiles.Checked = True) Then
                '既存ファイルにシートを追加する場合
                Dim pFiles As Integer
                ' Top-level files and subfolders are counted together, so a folder holding only
                ' subfolders still passes this check.
                pFiles = IO.Directory.GetFiles(Me.TextBoxFolderPath.Text).Length
                pFiles = pFiles + IO.Directory.GetDirectories(Me.TextBoxFolderPath.Text).Length
                If 0 = pFiles Then
                    'ファイルが一個もない場合
                    MessageBox.Show(Me, My.Resources.ERR02, My.Resources.GARVILIA, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' Zeroed because the field keeps its value from an earlier click.
                fileCount = 0

                ' A blank name pattern becomes "*", so every file is counted.
                Call Common.GetFilesCount(Me.TextBoxFolderPath.Text, IIf(Me.TextBoxFileName.Text.Trim = "", "*", Me.TextBoxFileName.Text.Trim), fileCount)
                ' The limit is checked before any workbook is opened, so nothing is changed when
                ' it is exceeded.
                If (fileCount > Globle.MAX_PROCESS_FILES) Then
                    Common.ShowLicenseMessage()
                    Exit Sub
                End If

                If (fileCount > 0) Then
                    ToolStripProgressBarProcessing.Minimum = 0
                    ToolStripProgressBarProcessing.Maximum = fileCount
                    ToolStripProgressBarProcessing.Value = 0
                    ' The folder path goes in as the sender argument; the walk raises the progress
                    ' value by one per processed file.
                    Call OpenAndWriteSheets(Me.TextBoxFolderPath.Text, objWb)
                    ' Set to the end whether the walk finished, was cancelled or stopped on an
                    ' error.
                    ToolStripProgressBarProcessing.Value = fileCount
                Else
                    MessageBox.Show(Me, My.Resources.ERR02, My.Resources.GARVILIA, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

            Else
                '新規ファイル作成
                ToolStripProgressBarProcessing.Minimum = 0
                ' IIf evaluates both branches, so both the SelectedSheets and Worksheets counts
                ' are read whichever box is ticked.
                ToolStripProgressBarProcessing.Maximum = IIf(Me.CheckSelectedSheetsOnly.Checked, objWb.Application.ActiveWindow.SelectedSheets.Count, objWb.Worksheets.Count)
                ToolStripProgressBarProcessing.Value = 0

                If objWb.Application.ActiveWindow.SelectedSheets.Count > Globle.MAX_PROCESS_WORKSHEETS Then
                    Common.ShowLicenseMessage()
                    Exit Sub
                End If

                ' For each sheet a one-sheet workbook is created, saved under the sheet's name and
                ' closed; the progress bar moves one step per sheet whether or not a file was
                ' written.
                For Each objSheet As NetOffice.ExcelApi.Worksheet In IIf(Me.CheckSelectedSheetsOnly.Checked, objWb.Application.ActiveWindow.SelectedSheets, objWb.Worksheets)
                    objSheet.Copy()
                    Dim splitWorkbook As NetOffice.ExcelApi.Workbook
                    splitWorkbook = Globle.ExcelApp.ActiveWorkbook
                    ' A sheet named Sales becomes Sales.xlsx directly inside the chosen folder;
                    ' subfolders play no part in this branch.
                    Dim strFilePath As String = System.IO.Path.Combine(Me.TextBoxFolderPath.Text, objSheet.Name & ".xlsx")
                    If (File.Exists(strFilePath) = True) Then
                        If (Me.optUwagaki.Checked = True) Then
                            ' 上書き
                            File.Delete(strFilePath)
                            ' The old file was deleted just before, so SaveAs writes to a free
                            ' path.
                            splitWorkbook.SaveAs(strFilePath)
                            splitWorkbook.Close(False)
                        ElseIf (Me.optError.Checked = True) Then
                            ' 確認
                            Dim resp As Integer
                            ' Yes overwrites, No closes the new workbook unsaved and moves on, and
                            ' Cancel stops the loop.
                            resp = MessageBox.Show(Me, String.Format(My.Resources.ERR03, strFilePath), My.Resources.GARVILIA, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                            ' DialogResult and MsgBoxResult share the numbers for Yes (6) and
                            ' Cancel (2), so comparing them works.
                            If (resp = MsgBoxResult.Yes) Then
                                File.Delete(strFilePath)
                                splitWorkbook.SaveAs(strFilePath)
                                splitWorkbook.Close(False)
                            ElseIf (resp = MsgBoxResult.Cancel) Then
                                ' Setting the flag makes the status message after the Try report
                                ' cancellation.
                                Globle.IsCanceled = True
                                Exit For
                            Else
                                splitWorkbook.Close(False)
                            End If
                        End If
                    Else
                        splitWorkbook.SaveAs(strFilePath)
                        splitWorkbook.Close(False)
                    End If
                    ToolStripProgressBarProcessing.Value = ToolStripProgressBarProcessing.Value + 1
                    ' Lets the form repaint the progress bar and handle clicks between sheets.
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If

        Catch ex As Exception
            Globle.ShowMessage("", ex, False)

        Finally
            ' 画面更新再開
            If Not Globle.ExcelApp Is Nothing Then
                ' Excelの動作を復帰
                With Globle.ExcelApp
                    ' Calculation was kept as an Integer and is converted back to the enum on
                    ' assignment.
                    .ScreenUpdating = oldScreenUpdating
                    .Calculation = oldCalculation
                    .EnableEvents = oldEnableEvents
                    .DisplayAlerts = oldDisplayAlerts
                End With
            End If
        End Try

        ' Reached after a full run, a cancel or a caught exception; an early Exit Sub leaves
        ' before this point.
        If (Globle.IsCanceled = True) Then
            MessageBox.Show(Me, My.Resources.STATUS_CANCELED, My.Resources.GARVILIA, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(Me, My.Resources.STATUS_NORMAL_END, My.Resources.GARVILIA, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CommandSelectFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSelectFolder.Click
        If Me.FolderBrowserDialogOutputFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.TextBoxFolderPath.Text = Me.FolderBrowserDialogOutputFolder.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Adds the source sheets to every matching workbook in the folder given as sender, then
    ''' recurses into subfolders when that option is ticked. Each call has its own Try, so an error
    ''' in one folder is reported and that call returns, while the caller's loop moves on to the
    ''' next subfolder.
    ''' </summary>
    Private Sub OpenAndWriteSheets(ByVal sender As Object, ByVal targetWb As NetOffice.ExcelApi.Workbook)

        Try
            Dim objWb As Object

            If Globle.IsCanceled = True Then
                Exit Sub
            End If

            ' Only this folder's files are listed; deeper folders are handled by the recursive
            ' calls below.
            For Each objFile As Object In IO.Directory.GetFiles(CStr(sender))
                ' Uses VB Like on the file name alone: "*.xlsx" matches "a.xlsx" but not "a.xls",
                ' and a blank pattern means "*".
                If (System.IO.Path.GetFileName(objFile) Like IIf(Me.TextBoxFileName.Text.Trim = "", "*", Me.TextBoxFileName.Text.Trim)) Then
                    ' Opened with link updating off and not read-only, so the added sheets can be
                    ' saved in place.
                    objWb = targetWb.Application.Workbooks.Open(objFile, False, False)
                    ' Opening a file makes it active, so the selection is read from targetWb's own
                    ' first window instead of ActiveWindow.
                    For Each objSheet As NetOffice.ExcelApi.Worksheet In IIf(Me.CheckSelectedSheetsOnly.Checked, targetWb.Windows(1).SelectedSheets, targetWb.Worksheets)
                        ' Before puts each copy at the front, so sheets A then B end up as B, A,
                        ' followed by the original sheets; after appends them in order, giving the
                        ' original sheets followed by A, B.
                        If (Me.optBefore.Checked = True) Then
                            objSheet.Copy(objWb.Worksheets(1))
                        Else
                            objSheet.Copy(Nothing, objWb.Worksheets(objWb.Sheets.Count))
                        End If
                    Next
                    objWb.Save()
                    ' Already saved, so it is closed without saving again.
                    objWb.Close(False)
                    ToolStripProgressBarProcessing.Value = ToolStripProgressBarProcessing.Value + 1
                End If

                ' Gives the stop label a chance to set the cancel flag, which is checked right
                ' after each file.
                System.Windows.Forms.Application.DoEvents()
                If Globle.IsCanceled = True Then
                    Exit Sub
                End If
            Next

            ' Subfolders are walked only after all files in the current folder, and each call
            ' checks the flag on entry.
            If Me.CheckIncludeSubFolders.Checked = True Then
                For Each objDir As String In IO.Directory.GetDirectories(CStr(sender))
                    Call OpenAndWriteSheets(objDir, targetWb)
                Next
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Asks before stopping; the flag only takes effect where the folder walk checks it.
    ''' </summary>
    Private Sub ToolStripStatusLabelStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabelStop.Click
        If MessageBox.Show(Me, My.Resources.Q_STOP_PROCESS, My.Resources.GARVILIA, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Globle.IsCanceled = True
        End If
    End Sub
 
    ''' <summary>
    ''' Restores the options saved by the OK handler; Common's default constants apply when no value
    ''' has been stored yet.
    ''' </summary>
    Private Sub FormSplitWorkbookToSheets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'レジストリから値を復元
        Me.TextBoxFolderPath.Text = GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "TextBoxFolderPath", "")
        Me.TextBoxFileName.Text = GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "TextBoxFileName", "")
        Me.CheckSelectedSheetsOnly.Checked = CBool(GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "CheckSelectedSheetsOnly", Common.REG_VAL_DEFAULT_TRUE))
        Me.CheckAddToExistFiles.Checked = CBool(GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "CheckAddToExistFiles", Common.REG_VAL_DEFAULT_TRUE))
        Me.CheckIncludeSubFolders.Checked = CBool(GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "CheckIncludeSubFolders", Common.REG_VAL_DEFAULT_TRUE))
        Me.optBefore.Checked = CBool(GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optBefore", Common.REG_VAL_DEFAULT_FALSE))
        Me.optAfter.Checked = CBool(GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optAfter", Common.REG_VAL_DEFAULT_TRUE))
        Me.optUwagaki.Checked = CBool(GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optUwagaki", Common.REG_VAL_DEFAULT_FALSE))
        Me.optError.Checked = CBool(GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optError", Common.REG_VAL_DEFAULT_TRUE))
        Me.optRenban.Checked = CBool(GetSetting(Common.REG_KEY_PREFIX, Common.REG_KEY_SPLITBOOK, "optRenban", Common.REG_VAL_DEFAULT_FALSE))

    End Sub
End Class
End Namespace
