' Copies worksheets from each matching workbook in a chosen folder into the active Excel workbook.
' The OK handler stores the form's fields in the registry, and the Load handler reads them back.
' It then saves Excel's screen, calculation, event and alert settings, switches them off for the
' run and restores them in Finally. Files are filtered by a Like pattern. Each file is opened
' read-only unless it is already open, and its matching sheets are appended to the target. A
' shared Globle.IsCanceled flag, set by the stop label and checked after each file, ends the loop
' early.
Imports System.IO

Namespace GalviNor.GarviLia
Public Class FormImportSheetsFromWorkbooks
    Dim mFile_All As Long

    Private Sub CommandCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandCancel.Click
        Globle.IsCanceled = False
        Me.Close()
    End Sub

    Private Sub CommandOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandOK.Click

        Dim TargetBook As NetOffice.ExcelApi.Workbook
        Dim SourceBook As NetOffice.ExcelApi.Workbook
        Dim xlsFiles As List(Of String)
        Dim ActiveBookName As String
        Dim sourceSheet As Object
        Dim sheetName As String

        Dim ScreenUpdating As Boolean
        Dim Calculation As Integer
        Dim EnableEvents As Boolean
        Dim DisplayAlerts As Boolean

        Try
            Dim flag As Boolean
            Dim fileName As String

            Globle.IsCanceled = False
            ' Leaving here, before the settings are read, does no harm because Finally restores
            ' Excel only when ExcelApp exists.
            If Globle.ExcelApp Is Nothing Then
                Exit Sub
            End If

            SaveSetting(Globle.RegistryApp, Globle.RegistrySection, "TextBoxFolderPath", Me.TextBoxFolderPath.Text)
            SaveSetting(Globle.RegistryApp, Globle.RegistrySection, "TextBoxSheetName", Me.TextBoxSheetName.Text)
            SaveSetting(Globle.RegistryApp, Globle.RegistrySection, "TextBoxXlsFileName", Me.TextBoxXlsFileName.Text)
            SaveSetting(Globle.RegistryApp, Globle.RegistrySection, "CheckIncludeSubFolders", Me.CheckIncludeSubFolders.Checked.ToString())

            '保存
            With Globle.ExcelApp
                ' Finally writes these values back, so every exit after this point, including Exit
                ' Sub and GoTo, leaves Excel as it was found.
                ScreenUpdating = .ScreenUpdating
                Calculation = .Calculation
                EnableEvents = .EnableEvents
                DisplayAlerts = .DisplayAlerts
            End With

            '存在しなかったら抜ける
            If IO.Directory.Exists(Me.TextBoxFolderPath.Text) = False Then
                MessageBox.Show("フォルダパス指定が正しくありません。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Exit Sub skips the closing message at EndProc, but Finally still runs.
                Exit Sub
            End If

            '画面の更新を停止
            With Globle.ExcelApp
                .ScreenUpdating = False
                .Calculation = NetOffice.ExcelApi.Enums.XlCalculation.xlCalculationManual
                .EnableEvents = False
                .DisplayAlerts = False
            End With

            'ファイル検索
            xlsFiles = FileHelper.GetFilesRecursive(Me.TextBoxFolderPath.Text, "*.xls*", Not Me.CheckIncludeSubFolders.Checked)
            If xlsFiles.Count = 0 Then
                MessageBox.Show("エクセルファイルがありません。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' When more files are found than Globle.MAX_PROCESS_FILES allows, nothing is copied.
            If xlsFiles.Count > Globle.MAX_PROCESS_FILES Then
                Common.ShowLicenseMessage()
                Exit Sub
            End If

            'プログレスバー初期化
            Me.ToolStripProgressBarProcessing.Minimum = 0
            ' Maximum equals the file count because Value goes up once for each listed file,
            ' including files the name filters skip.
            Me.ToolStripProgressBarProcessing.Maximum = xlsFiles.Count
            Me.ToolStripProgressBarProcessing.Value = 0

            'キャンセルされればループを抜ける
            TargetBook = Globle.ExcelApp.ActiveWorkbook
            ActiveBookName = TargetBook.Name
            For Each fileName In xlsFiles
                ' A blank file pattern becomes *, so every name passes; Report* would accept
                ' Report_A.xlsx. Names starting with ~$ are Excel lock files and are left out.
                If Path.GetFileName(fileName) Like IIf(Me.TextBoxXlsFileName.Text = "", "*", Me.TextBoxXlsFileName.Text) And _
                    Path.GetFileName(fileName).StartsWith("~$") = False Then
                    flag = False
                    ' A workbook already open in Excel is reused and flagged so it stays open
                    ' afterwards. Other files open with UpdateLinks False and ReadOnly True.
                    If Common.IsWorkbookAlreadyOpen(Globle.ExcelApp, Path.GetFileName(fileName)) Then
                        SourceBook = Globle.ExcelApp.Workbooks(Path.GetFileName(fileName))
                        flag = True
                    Else
                        SourceBook = Globle.ExcelApp.Workbooks.Open(fileName, False, True)
                    End If
                    If SourceBook Is Nothing Or TargetBook Is Nothing Then Exit For

                    For Each sourceSheet In SourceBook.Worksheets
                        ' A blank sheet pattern copies every worksheet. Otherwise Like applies, so
                        ' Sheet? matches Sheet1 but not Sheet10.
                        If Me.TextBoxSheetName.Text = "" _
                            Or sourceSheet.Name Like Me.TextBoxSheetName.Text Then
                            ' A source book with the target's name is skipped, so the target's own
                            ' sheets are never copied into itself.
                            If SourceBook.Name.Equals(ActiveBookName) = False Then
                                SourceBook.Activate() '操作対象をアクティブに
                                ' Each sheet is copied after the current last worksheet, so imported
                                ' sheets keep their source order and the source book keeps its own.
                                SourceBook.Sheets(sourceSheet.Name).Copy(After:=TargetBook.Sheets(TargetBook.Worksheets.Count))
                            End If
                        End If
                    Next

                    If flag = False Then
                        ' Only workbooks that this loop opened are closed, without saving.
                        SourceBook.Close(False)
                    End If
                End If

                Me.ToolStripProgressBarProcessing.Value += 1
                ' DoEvents lets the stop label's click handler run, and the flag it sets is
                ' checked right after.
                System.Windows.Forms.Application.DoEvents()

                If Globle.IsCanceled Then
                    ' Jumping out of the Try block runs Finally first, so Excel's settings are
                    ' restored before the cancel message appears.
                    GoTo EndProc
                End If
            Next

        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
            ' After the error message, control still reaches EndProc, whose message depends only
            ' on the cancel flag.
            GoTo EndProc
        Finally
            If Globle.ExcelApp IsNot Nothing Then
                With Globle.ExcelApp
                    .ScreenUpdating = ScreenUpdating
                    .Calculation = Calculation
                    .EnableEvents = EnableEvents
                    .DisplayAlerts = DisplayAlerts
                End With
            End If
        End Try
EndProc:
        If Globle.IsCanceled Then
            MessageBox.Show("キャンセルされました。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("終了しました。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub CommandSelectFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSelectFolder.Click

        Try
            If Me.FolderBrowserDialogOutputFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.TextBoxFolderPath.Text = Me.FolderBrowserDialogOutputFolder.SelectedPath
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try

    End Sub

    Private Sub ToolStripStatusLabelStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabelStop.Click
        ' This only sets the flag, so the import stops after the file being processed is finished.
        If MessageBox.Show("処理を中止しますか？", "情報", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Globle.IsCanceled = True
        End If
    End Sub

    Private Sub FormImportSheetsFromWorkbooks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.TextBoxFolderPath.Text = GetSetting(Globle.RegistryApp, Globle.RegistrySection, "TextBoxFolderPath", "")
        Me.TextBoxSheetName.Text = GetSetting(Globle.RegistryApp, Globle.RegistrySection, "TextBoxSheetName", "")
        Me.TextBoxXlsFileName.Text = GetSetting(Globle.RegistryApp, Globle.RegistrySection, "TextBoxXlsFileName", "")

        ' The value was stored with Boolean.ToString, so CBool reads back True or False. With
        ' nothing stored, the checkbox starts checked.
        Me.CheckIncludeSubFolders.Checked = CBool(GetSetting(Globle.RegistryApp, Globle.RegistrySection, "CheckIncludeSubFolders", "True"))

    End Sub

End Class
End Namespace
