' Collects a source folder, file and sheet name patterns, an optional header row range and a
' password, then passes each matching workbook to SheetConsolidator.CopyMatchingSheets with the
' first sheet of one new workbook as the target. The OK handler saves Excel's display,
' calculation, event and alert settings, checks the inputs, stores them with SaveSetting, turns
' those Excel settings off, walks the files, and restores the settings in its Finally block. The
' Stop label and the loop share Globle.IsCanceled, which is read after DoEvents once per processed
' file. SetActiveWorkbook must run before the header-range button is used.
Imports System.IO
Imports Excel = NetOffice.ExcelApi

Namespace GalviNor.GarviLia
Public Class FormMutipleBooksToOneSheet

    Private processCount As Long   'process Count
    ''' <summary>
    ''' Assigned only by SetActiveWorkbook; the header-range picker reaches Excel through this
    ''' workbook's Application.
    ''' </summary>
    Private _workBook As Excel.Workbook

    Private Sub CommandCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandCancel.Click
        ' Clears the shared stop flag before the form closes.
        Globle.IsCanceled = False
        Me.Close()
    End Sub

    Private Sub CommandOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandOK.Click

        Dim Calculation As Integer
        Dim ScreenUpdating, EnableEvents, DisplayAlerts As Boolean
        Try

            With Globle.ExcelApp
                ' Captured before anything changes, so the outer Finally can put the user's Excel
                ' settings back after every later exit, including the early Exit Sub returns.
                ScreenUpdating = .ScreenUpdating
                Calculation = .Calculation
                EnableEvents = .EnableEvents
                DisplayAlerts = .DisplayAlerts
            End With

            Globle.IsCanceled = False
            If Globle.ExcelApp Is Nothing Then Exit Sub

            If Not Directory.Exists(TextBoxFolderPath.Text) Then
                MessageBox.Show(Me, "檔案資料夾不存在", "警告", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If

            Dim rng As Excel.Range = Nothing
            Dim processStartrow As Long


            If TextBoxHeaderRange.Text.Trim <> "" Then
                Try
                    ' Resolved against Excel's active sheet; text Excel cannot parse throws, the
                    ' error is swallowed, and rng stays Nothing so the warning below is shown.
                    rng = Globle.ExcelApp.Range(TextBoxHeaderRange.Text.Trim)
                Catch ex As Exception

                End Try
                If rng Is Nothing Then

                    MessageBox.Show(Me, "複製範圍不正確", "警告", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                End If
                If Trim(rng.Address) <> "" Then
                    ' Copying starts on the row after the header, e.g. "$1:$3" gives row 1 plus 3
                    ' rows, so processStartrow = 4.
                    processStartrow = rng.Cells(1, 1).Row + rng.Rows.Count
                Else
                    processStartrow = 1
                End If
            Else
                processStartrow = 1
            End If

            Dim newWb As Excel.Workbook = Globle.ExcelApp.Workbooks.Add()


            Dim targetSheet As Excel.Worksheet = newWb.ActiveSheet
            targetSheet.Name = "sheet1"


            With Globle.ExcelApp
                .ScreenUpdating = False
                ' Screen updates, recalculation, events and alert dialogs are turned off while
                ' many workbooks are opened and closed.
                .Calculation = NetOffice.ExcelApi.Enums.XlCalculation.xlCalculationManual
                .EnableEvents = False
                .DisplayAlerts = False
            End With

            ' "*.xls*" matches .xls, .xlsx and .xlsm; hidden files and the name filter are applied
            ' later, inside the loop.
            Dim files As List(Of String) = FileHelper.GetFilesRecursive(TextBoxFolderPath.Text, "*.xls*", CheckIncludeSubFolders.Checked)

            If files.Count = 0 Then
                MessageBox.Show(Me, "資料夾內沒有Excel活頁簿", "警告", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If

            ' The limit is checked against every file found, including ones the loop would later
            ' skip.
            If files.Count > Globle.MAX_PROCESS_FILES Then
                Common.ShowLicenseMessage()
                Exit Sub
            End If

            'Save Setting
            SaveSetting(Globle.GalviNorSettingAppName, Me.Name, "TextBoxFolderPath", TextBoxFolderPath.Text)
            SaveSetting(Globle.GalviNorSettingAppName, Me.Name, "TextBoxSheetName", TextBoxSheetName.Text)
            SaveSetting(Globle.GalviNorSettingAppName, Me.Name, "TextBoxXlsFileName", TextBoxXlsFileName.Text)
            SaveSetting(Globle.GalviNorSettingAppName, Me.Name, "TextBoxHeaderRange", TextBoxHeaderRange.Text)

            ' Booleans are stored as "True" or "False" text so the Load handler can read them back
            ' with CBool.
            SaveSetting(Globle.GalviNorSettingAppName, Me.Name, "CheckIncludeSubFolders", CheckIncludeSubFolders.Checked.ToString)
            SaveSetting(Globle.GalviNorSettingAppName, Me.Name, "CheckOutputOriginalNames", CheckOutputOriginalNames.Checked.ToString)

            SaveSetting(Globle.GalviNorSettingAppName, Me.Name, "RadioButtonCopyFormulas", RadioButtonCopyFormulas.Checked.ToString)
            SaveSetting(Globle.GalviNorSettingAppName, Me.Name, "RadioButtonCopyValues", RadioButtonCopyValues.Checked.ToString)



            ToolStripProgressBarProcessing.Minimum = 0
            ' One step per found file; hidden files jump to loop1 past the increment, so the bar
            ' can stop short of Maximum.
            ToolStripProgressBarProcessing.Maximum = files.Count
            ToolStripProgressBarProcessing.Value = 0

            Dim newTargetSheet As Excel.Worksheet = newWb.ActiveSheet
            Dim newXlsFileName As String = newWb.Name
            Dim isFirstFile As Boolean = True

            For Each f As String In files

                Dim fi As New FileInfo(f)
                Dim fas As FileAttributes = fi.Attributes

                If (fas And FileAttributes.Hidden) > 0 Then GoTo loop1      '過濾隱藏檔案

                ' VB's Like matches the file name against the pattern, treating an empty box as
                ' "*.*"; names starting with "~$" are skipped.
                If Path.GetFileName(f) Like IIf(TextBoxXlsFileName.Text.Trim = "", "*.*", TextBoxXlsFileName.Text.Trim) And Not Path.GetFileName(f).StartsWith("~$") Then
                    Dim wb As Excel.Workbook
                    Dim isAlreadyOpen As Boolean = False
                    ' Matched by file name only; a workbook already open is reused as it is and is
                    ' not closed afterwards.
                    If Common.IsWorkbookAlreadyOpen(Globle.ExcelApp, Path.GetFileName(f)) Then          'if the workbook were openning
                        wb = Globle.ExcelApp.Workbooks.Item(Path.GetFileName(f))
                        isAlreadyOpen = True
                    Else

                        If TextBoxPassword.Text = "" Then
                            ' Opened without updating links and read-only.
                            wb = Globle.ExcelApp.Workbooks.Open(f, False, True)
                        Else
                            Try
                                ' If opening with the typed password fails, the file is retried
                                ' without one, so unprotected workbooks still open when a password
                                ' is entered.
                                wb = Globle.ExcelApp.Workbooks.Open(f, False, True, Nothing, TextBoxPassword.Text)
                            Catch ex As Exception
                                wb = Globle.ExcelApp.Workbooks.Open(f, False, True)
                            End Try
                        End If
                    End If

                    ' A missing workbook ends the whole run rather than skipping one file.
                    If wb Is Nothing Or newWb Is Nothing Then Exit For
                    Try
                        ' An empty sheet pattern becomes "*"; the radio button selects formulas
                        ' over values.
                        ExcelSheetConsolidation.SheetConsolidator.CopyMatchingSheets(wb, newTargetSheet, RadioButtonCopyFormulas.Checked, processStartrow, IIf(TextBoxSheetName.Text.Trim = "", "*", TextBoxSheetName.Text.Trim), isFirstFile, CheckOutputOriginalNames.Checked)
                    Finally
                        ' Only workbooks this loop opened are closed, also after an error, and
                        ' changes are never saved. Workbooks that were already open stay as the
                        ' user had them.
                        If isAlreadyOpen = False Then
                            'close this targetBook
                            wb.Close(SaveChanges:=False)
                            wb = Nothing
                        End If
                    End Try
                End If
                ToolStripProgressBarProcessing.Value = ToolStripProgressBarProcessing.Value + 1
                ' DoEvents lets a Stop click run and set IsCanceled, which is checked right after.
                System.Windows.Forms.Application.DoEvents()
                If Globle.IsCanceled Then Exit For
loop1:

            Next f
        Catch ex As Exception
            ' Any error ends the loop; the Finally below still restores Excel's settings.
            Globle.ShowMessage("", ex, False)
        Finally
            Try
                ' Without an Excel instance there is nothing to restore.
                If Globle.ExcelApp Is Nothing Then Exit Try
                With Globle.ExcelApp
                    .ScreenUpdating = ScreenUpdating
                    .Calculation = Calculation
                    .EnableEvents = EnableEvents
                    .DisplayAlerts = DisplayAlerts
                End With
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
            End Try
        End Try

        ' Reached after a full run, a stop or a caught error; the early Exit Sub returns skip
        ' these messages.
        If Globle.IsCanceled = True Then
            MessageBox.Show(Me, "已停止", "警告", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(Me, "完成", "警告", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CommandSelectFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSelectFolder.Click
        Try
            If FolderBrowserDialogOutputFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.TextBoxFolderPath.Text = FolderBrowserDialogOutputFolder.SelectedPath
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    Private Sub ToolStripStatusLabelStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabelStop.Click
        ' Only a confirmed Yes sets the flag; the running loop sees it after its current file.
        If MessageBox.Show(Me, "確定要停止?", "警告", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Globle.IsCanceled = True
        End If
    End Sub

    Private Sub RadioButtonCopyValues_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonCopyValues.CheckedChanged
        ' The label text is shown only while the values option is selected.
        If RadioButtonCopyValues.Checked Then
            Me.LabelDescription.Text = "在不同活頁簿串連資料時，原活頁簿資料不會同步異動"
        Else
            Me.LabelDescription.Text = ""
        End If
    End Sub

    Private Sub ButtonSelectHeaderRange_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSelectHeaderRange.Click
        Try
            ' The form is hidden so the user can select cells in Excel.
            Me.Hide()
            Dim rng As Excel.Range

            Dim firstAddress As String
            If Me._workBook.Application.Selection IsNot Nothing Then
                firstAddress = Me._workBook.Application.Selection.Address
            Else
                firstAddress = ""
            End If


            Me.Hide()

            ' Type 8 makes InputBox return a Range; cancelling returns False instead of a Range.
            rng = Me._workBook.Application.InputBox("請選擇要複製的範圍", "選擇範圍", firstAddress, Type:=8)
            If rng IsNot Nothing And rng <> False Then
                ' Only the row span is kept, e.g. a selection of B2:D4 becomes "$2:$4", which the
                ' OK handler treats as full rows and starts copying at row 5.
                Me.TextBoxHeaderRange.Text = "$" & CStr(rng.Row) & ":$" & CStr(rng.Row + rng.Rows.Count - 1)
            End If


            Me.Show()

        Catch ex As Exception
            Me.Show()
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    Private Sub FormMutipleBooksToOneSheet_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' On first run the stored values are empty, which overwrites the designer's "*.*". Empty
        ' file patterns are later treated as "*.*", empty sheet patterns as "*".
        Me.TextBoxFolderPath.Text = GetSetting(Globle.GalviNorSettingAppName, Me.Name, "TextBoxFolderPath", "")
        Me.TextBoxSheetName.Text = GetSetting(Globle.GalviNorSettingAppName, Me.Name, "TextBoxSheetName", "")
        Me.TextBoxXlsFileName.Text = GetSetting(Globle.GalviNorSettingAppName, Me.Name, "TextBoxXlsFileName", "")
        Me.TextBoxHeaderRange.Text = GetSetting(Globle.GalviNorSettingAppName, Me.Name, "TextBoxHeaderRange", "")

        ' Missing values default to "False"; text other than a Boolean string makes CBool throw.
        Me.CheckIncludeSubFolders.Checked = CBool(GetSetting(Globle.GalviNorSettingAppName, Me.Name, "CheckIncludeSubFolders", "False"))
        Me.CheckOutputOriginalNames.Checked = CBool(GetSetting(Globle.GalviNorSettingAppName, Me.Name, "CheckOutputOriginalNames", "False"))

        ' Both options default to unchecked on first run, so the consolidator then receives False
        ' for formulas.
        Me.RadioButtonCopyFormulas.Checked = CBool(GetSetting(Globle.GalviNorSettingAppName, Me.Name, "RadioButtonCopyFormulas", "False"))
        Me.RadioButtonCopyValues.Checked = CBool(GetSetting(Globle.GalviNorSettingAppName, Me.Name, "RadioButtonCopyValues", "False"))

    End Sub

    Friend Sub SetActiveWorkbook(ByVal value As Object)
        ' Anything that is not a workbook makes CType throw; Nothing is stored as is.
        Me._workBook = CType(value, Excel.Workbook)
    End Sub
End Class
End Namespace
