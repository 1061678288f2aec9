' Merges many text files from a folder into one result: either a single text file built by
' appending the files, or one new Excel workbook holding one sheet per file. CommandOK_Click
' drives a run. It finds the files, enforces the file and row limits, and saves every option for
' FormMutipleTextToOne_Load to read back. It then calls MutipleTextFileToOneFileKeepHead for text
' output, or opens each file with Excel's OpenText and moves its sheet into the new workbook. The
' IsCanceled flag is shared: the stop label sets it, and the loops check it after
' Application.DoEvents. Excel's screen, calculation, event and alert settings are turned off for
' the Excel work and restored in a Finally block, while the CheckedChanged handlers keep the
' visible options in step with the chosen mode.
Imports System.IO
Imports System.Text
Imports NetOffice.ExcelApi.Enums

Namespace GalviNor.GarviLia
Public Class FormMutipleTextToOne

#Region "変数エリア"
    Private m_dwAppStartTimeticks As Long
#End Region

#Region "プロパティ"
    Private TargetWorkbook As NetOffice.ExcelApi.Workbook

#End Region

#Region "サブルーチン"
    ''' <summary>
    ''' Casts the passed object to a NetOffice workbook and keeps it in TargetWorkbook; an object of
    ''' another type makes CType throw InvalidCastException before anything is stored.
    ''' </summary>
    Friend Sub SetExcelWorkbook(ByVal Value As Object)
        TargetWorkbook = CType(Value, NetOffice.ExcelApi.Workbook)
    End Sub
#End Region


#Region "ボタンを押下時の処理一覧"
    ''' <summary>
    ''' Closes the form without processing, leaving IsCanceled False.
    ''' </summary>
    Private Sub CommandCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandCancel.Click
        IsCanceled = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs one merge: validates the folder and file list, saves the options, then does the text
    ''' merge and/or the Excel work. Any Exit Sub inside the Try still runs the Finally, so Excel's
    ''' settings are restored, but it skips the closing message at the bottom.
    ''' </summary>
    Private Sub CommandOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandOK.Click

        Dim csvFile As String

        ' A missing or empty folder path stops the run here, before any file search is made or any
        ' setting is saved.
        If IO.Directory.Exists(Me.TextBoxFolderPath.Text) = False Then
            MessageBox.Show(Me, "フォルダが存在しません。", "ご案内", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' The file name box doubles as the search pattern for FileHelper.GetFilesRecursive, and
        ' the subfolder check decides whether the search goes below the top folder; the same
        ' trimmed text is matched again with Like in the Excel loop.
        Dim TargetFiles As List(Of String) = FileHelper.GetFilesRecursive(Me.TextBoxFolderPath.Text, Me.TextBoxXlsFileName.Text.Trim(), Me.CheckIncludeSubFolders.Checked)

        If TargetFiles.Count = 0 Then
            MessageBox.Show(Me, String.Format("選択されたフォルダ内に該当するテキストファイル（{0}）が存在しません。", Me.TextBoxXlsFileName.Text.Trim()), "ご案内", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' Too many files stops the run with the licence message before any setting is saved or
        ' output written; exactly Globle.MAX_PROCESS_FILES files is still allowed.
        If TargetFiles.Count > Globle.MAX_PROCESS_FILES Then
            Common.ShowLicenseMessage()
            Exit Sub
        End If

        'プログス処理の開始設定
        Me.ToolStripProgressBarProcessing.Minimum = 0
        ' The bar's maximum is the file count, so the loops below can set Value straight from
        ' their file index.
        Me.ToolStripProgressBarProcessing.Maximum = TargetFiles.Count
        Me.ToolStripProgressBarProcessing.Value = 0

        ' Each option is stored under the same application, section and key names that
        ' FormMutipleTextToOne_Load reads back, so renaming a key here without changing Load loses
        ' that setting. Checked values are stored as their True/False text, which Load turns back
        ' into Booleans with Boolean.Parse.
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxFolderPath", Me.TextBoxFolderPath.Text)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonOutputExcel", Me.RadioButtonOutputExcel.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonOutputText", Me.RadioButtonOutputText.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckIncludeSubFolders", Me.CheckIncludeSubFolders.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxXlsFileName", Me.TextBoxXlsFileName.Text)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxStartRow", Me.TextBoxStartRow.Text)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonDelimited", Me.RadioButtonDelimited.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonFixedWidth", Me.RadioButtonFixedWidth.Checked)
        ' SelectedValue is the integer Key of the bound dictionary entry; it is saved as text and
        ' restored with CInt in Load.
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "ComboBoxTextQualifier", Me.ComboBoxTextQualifier.SelectedValue)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxComma", Me.CheckBoxComma.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxTab", Me.CheckBoxTab.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxSemicolon", Me.CheckBoxSemicolon.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxOther", Me.CheckBoxOther.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxOther", Me.TextBoxOther.Text)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxConsecutiveDelimiter", Me.CheckBoxConsecutiveDelimiter.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxFieldInfor", Me.TextBoxFieldInfor.Text)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonGeneralFormat", Me.RadioButtonGeneralFormat.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonTextFormat", Me.RadioButtonTextFormat.Checked)
        SaveSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "ComboBoxCodePage", Me.ComboBoxCodePage.SelectedValue)

        ' Text output joins the files into one file picked in the save dialog. Cancelling the
        ' dialog returns from the whole handler. Otherwise execution continues into the Excel
        ' section below, where the joined file is opened in Excel if CheckBoxOpenByExcel is
        ' ticked.
        If Me.RadioButtonOutputText.Checked = True Then

            Try
                Me.SaveFileDialogCsv.Filter = "TEXT(*.txt)|*.txt"
                Me.SaveFileDialogCsv.InitialDirectory = Me.TextBoxFolderPath.Text
                If Me.SaveFileDialogCsv.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
                csvFile = Me.SaveFileDialogCsv.FileName
                Dim startRow As Integer
                ' The box holds a 1-based first data row, turned into a count of leading lines to
                ' skip in each file after the first: "3" gives 2, "1" gives 0, and text that does
                ' not parse keeps every line.
                If Integer.TryParse(Me.TextBoxStartRow.Text, startRow) Then
                    MutipleTextFileToOneFileKeepHead(TargetFiles.ToArray(), csvFile, startRow - 1)
                Else
                    MutipleTextFileToOneFileKeepHead(TargetFiles.ToArray(), csvFile, 0)
                End If


            Catch ex As Exception
                ' A failure in the text merge is shown here, and the code still carries on into
                ' the Excel section.
                ShowMessage("", ex, False)
            End Try

        End If

        '（Excelに出力の時）

        Dim arrFieldInfor() As String = Nothing
        ' For fixed-width input this holds one row per field: column 0 is the running start
        ' position and column 1 is the column data type; it stays Nothing for delimited input.
        Dim intFieldInfor(,) As Integer = Nothing
        Dim intDataFirstRow As Integer


        ' The four Excel application settings are read first so the Finally block can restore
        ' exactly the values the user had.
        Dim oldScreenUpdating As Boolean
        Dim oldCalculation As Integer
        Dim oldEnableEvents As Boolean
        Dim oldDisplayAlerts As Boolean

        Try
            With ExcelApp
                oldScreenUpdating = .ScreenUpdating
                oldCalculation = .Calculation
                oldEnableEvents = .EnableEvents
                oldDisplayAlerts = .DisplayAlerts
            End With


            ' Cleared at the start of each run, so only a stop requested during this run ends the
            ' loops below.
            IsCanceled = False

            If ExcelApp Is Nothing Then
                Exit Sub
            End If

            Dim blnComma As Boolean
            Dim blnSemicolon As Boolean
            Dim blnTab As Boolean
            Dim blnSpace As Boolean
            Dim tmpQueryString As String

            Dim blnOther As Boolean
            Dim strOther As String
            Dim blnConsecutive_delimiter As Boolean
            Dim strTextQualifier As Integer

            Dim xlDelimited As Integer
            Dim PageCodes As Integer

            ' The run goes no further unless at least one of the six delimiter and
            ' consecutive-delimiter boxes is ticked; this check does not look at the parsing-mode
            ' radio buttons.
            If Not (Me.CheckBoxComma.Checked) AndAlso Not (Me.CheckBoxTab.Checked) AndAlso Not (Me.CheckBoxSemicolon.Checked) AndAlso Not (Me.CheckBoxSpace.Checked) AndAlso Not (Me.CheckBoxOther.Checked) AndAlso Not (Me.CheckBoxConsecutiveDelimiter.Checked) Then
                MessageBox.Show(Me, "Excel設定が選択されていません。", "ご案内", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            Dim intStartRow As Long

            If Me.TextBoxStartRow.Text.Trim() <> "" Then

                Try
                    Integer.TryParse(Me.TextBoxStartRow.Text.Trim(), intStartRow)
                Catch ex As Exception

                End Try

                If intStartRow = 0 Then
                    intStartRow = 1
                End If
            Else
                intStartRow = 1
            End If

            ' Screen updating, recalculation, events and alerts are switched off only after the
            ' validation above. The Finally restores the saved values whether the work ends
            ' normally, by Exit Sub or by an exception.
            With ExcelApp
                .ScreenUpdating = False
                .Calculation = XlCalculation.xlCalculationManual
                .EnableEvents = False
                .DisplayAlerts = False
            End With

            ' Origin value 2 is what fixed-width parsing passes to OpenText; the delimited branch
            ' replaces it with the chosen code page number.
            PageCodes = 2
            ' The start row text is passed to OpenText as the first row to import; text that is
            ' empty or not a number makes CInt throw, and the Catch below reports it.
            intDataFirstRow = CInt(Me.TextBoxStartRow.Text)

            If Me.RadioButtonDelimited.Checked Then
                ' 1 and 2 are the DataType values handed to OpenText for delimited and fixed-width
                ' parsing.
                xlDelimited = 1

                PageCodes = Me.ComboBoxCodePage.SelectedValue

                ' The qualifier key from the combo box is passed to OpenText unchanged; the three
                ' possible keys are set up in Load.
                strTextQualifier = Me.ComboBoxTextQualifier.SelectedValue
                blnConsecutive_delimiter = Me.CheckBoxConsecutiveDelimiter.Checked

                blnTab = Me.CheckBoxTab.Checked
                blnComma = Me.CheckBoxComma.Checked
                blnSemicolon = Me.CheckBoxSemicolon.Checked
                blnSpace = Me.CheckBoxSpace.Checked
                blnOther = Me.CheckBoxOther.Checked
                strOther = Me.TextBoxOther.Text
            Else
                xlDelimited = 2

                ' Without a comma the whole text is one width, so a single-element array is built
                ' instead of splitting. An empty box gives one empty entry, which the IsNumeric
                ' check below rejects.
                If Me.TextBoxFieldInfor.Text.IndexOf(",") < 0 Then
                    ReDim arrFieldInfor(0)
                    arrFieldInfor(0) = Me.TextBoxFieldInfor.Text
                Else
                    arrFieldInfor = Strings.Split(Me.TextBoxFieldInfor.Text, ",")
                End If
                ' Sized n rows by 2 columns for n widths, since VB array bounds are inclusive
                ' upper bounds.
                ReDim intFieldInfor(arrFieldInfor.Length - 1, 1)

                ' Every entry is checked before any is converted, so one bad width stops the run
                ' with no FieldInfo built; the Exit Sub here still passes through the Finally.
                For Each tmpQueryString In arrFieldInfor
                    If Not IsNumeric(tmpQueryString) Then
                        MessageBox.Show(Me, "フィールド幅は、「1,3,4」  のように半角数字とカンマで入力してください。", "ご案内", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Exit Sub
                    End If
                Next
                ' Widths become running start positions: "1,3,4" gives positions 1, 4 and 8. Each
                ' position is paired with 1 when the general format button is on, or 2 otherwise,
                ' so every column gets the same type.
                For i = 0 To arrFieldInfor.Length - 1
                    If i = 0 Then
                        intFieldInfor(i, 0) = CInt(arrFieldInfor(i))
                    Else
                        intFieldInfor(i, 0) = intFieldInfor(i - 1, 0) + CInt(arrFieldInfor(i))
                    End If
                    If Me.RadioButtonGeneralFormat.Checked Then
                        intFieldInfor(i, 1) = 1
                    Else
                        intFieldInfor(i, 1) = 2
                    End If
                Next

            End If

            ' csvFile holds the joined file's path only when text output was chosen, because the
            ' save dialog path returns otherwise. The joined file is then opened with the same
            ' parsing options the Excel mode uses.
            If Me.RadioButtonOutputText.Checked And Me.CheckBoxOpenByExcel.Checked Then
                ExcelApp.Workbooks.OpenText(csvFile, PageCodes, intDataFirstRow, xlDelimited, strTextQualifier, blnConsecutive_delimiter, blnTab, blnSemicolon, blnComma, blnSpace, blnOther, strOther, intFieldInfor)

            End If

            ' Excel output opens each file as its own workbook and moves its active sheet to the
            ' end of one new workbook, so the result has one sheet per file after the new
            ' workbook's initial sheets.
            If Me.RadioButtonOutputExcel.Checked = True Then


                ' Excel のブックを作成
                Dim wkTarget As NetOffice.ExcelApi.Workbook = ExcelApp.Workbooks.Add

                ' lngFileCnt drives the progress bar. Hidden files skip the increment because
                ' Continue For jumps past it, while files that fail the name match are still
                ' counted.
                Dim lngFileCnt As Long = 0
                Dim ioFileInfo As FileInfo
                For Each TextFile In TargetFiles

                    ioFileInfo = New FileInfo(TextFile)

                    Dim fa As FileAttributes
                    fa = ioFileInfo.Attributes()

                    ' Hidden files are left out of the Excel result.
                    If (fa And FileAttributes.Hidden) > 0 Then
                        Continue For
                    End If

                    ' The name is matched again with VB Like; a blank pattern falls back to
                    ' Const_TARGET_ALL.
                    If System.IO.Path.GetFileName(TextFile) Like IIf(Me.TextBoxXlsFileName.Text.Trim() = "", Const_TARGET_ALL, Me.TextBoxXlsFileName.Text.Trim()) Then

                        ' Progress is set before the file is opened, and DoEvents lets a click on
                        ' the stop label set IsCanceled before the next file. A stop leaves the
                        ' sheets already moved in the new workbook.
                        Me.ToolStripProgressBarProcessing.Value = lngFileCnt
                        Application.DoEvents()

                        If IsCanceled Then
                            Exit For
                        End If

                        ' OpenText makes the opened file the active workbook, and the next lines
                        ' rely on that to find its sheet.
                        ExcelApp.Workbooks.OpenText(TextFile, PageCodes, intDataFirstRow, xlDelimited, strTextQualifier, blnConsecutive_delimiter, blnTab, blnSemicolon, blnComma, blnSpace, blnOther, strOther, intFieldInfor)

                        ' A sheet with more used rows than MAX_PROCESS_ROWS stops the whole run
                        ' with the licence message. That file's workbook is left open, and earlier
                        ' sheets stay in the new workbook.
                        If ExcelApp.ActiveWorkbook.ActiveSheet.UsedRange.Rows.Count > MAX_PROCESS_ROWS Then
                            Common.ShowLicenseMessage()
                            Exit Sub
                        End If

                        With ExcelApp.ActiveWorkbook
                            ' Moving after the last sheet of wkTarget keeps the sheets in
                            ' processing order; the source is then closed with False, so it is not
                            ' saved.
                            .ActiveSheet.Move(Nothing, After:=wkTarget.Sheets(wkTarget.Sheets.Count))
                            .Close(False)
                        End With

                    End If

                    lngFileCnt += 1
                Next

            End If

            ' ↑ Excel に出力時


            Me.ToolStripProgressBarProcessing.Value = TargetFiles.Count

        Catch ex As Exception
            ' Errors from Excel, from the encoding or from the start row conversion land here;
            ' after the message, execution still reaches the completion message below.
            ShowMessage("", ex, False)
        Finally
            ' ExcelApp is checked here because the Finally runs even when the run leaves early.
            If ExcelApp IsNot Nothing Then
                With ExcelApp
                    .ScreenUpdating = oldScreenUpdating
                    .Calculation = oldCalculation
                    .EnableEvents = oldEnableEvents
                    .DisplayAlerts = oldDisplayAlerts
                End With
            End If
        End Try

        ' IsCanceled is True only when the stop label was confirmed during this run.
        If IsCanceled Then
            MessageBox.Show(Me, "処理を中断しました", "ご案内", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(Me, Globle.msgProcessComplete, "ご案内", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If



    End Sub
    ''' <summary>
    ''' Copies the chosen folder into the path box; a cancelled dialog leaves the box unchanged.
    ''' </summary>
    Private Sub CommandSelectFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandSelectFolder.Click
        Try
            If Me.FolderBrowserDialogOutputFolder.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            Me.TextBoxFolderPath.Text = CStr(Me.FolderBrowserDialogOutputFolder.SelectedPath)
        Catch ex As Exception
            ShowMessage("", ex, False)
        End Try
        Exit Sub

    End Sub

#End Region


    ''' <summary>
    ''' Only sets IsCanceled after a Yes. The merge and Excel loops check the flag after their next
    ''' Application.DoEvents, which happens between files, so the file currently being processed
    ''' finishes first.
    ''' </summary>
    Private Sub ToolStripStatusLabelStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabelStop.Click
        If MessageBox.Show(Me, "処理を中止してよろしいでしょうか？ " & Chr(13) & Chr(10) &
                           "  ※途中で停止した除きたい読込みファイルがある場合は、Excelに出力ではなく、テキストに出力した後にExcelで開いて行って下さい。", "ご案内", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            IsCanceled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills both combo boxes first, then restores the saved options. The combos must be bound
    ''' before their SelectedValue is restored, because SelectedValue is matched against the Key of
    ''' the bound entries.
    ''' </summary>
    Private Sub FormMutipleTextToOne_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Keys are the values passed unchanged as OpenText's TextQualifier; the Value strings are
        ' display text only.
        Dim ComboBoxTextQualifierDataSource As New Dictionary(Of Integer, String)
        ComboBoxTextQualifierDataSource.Add(1, "'")
        ComboBoxTextQualifierDataSource.Add(2, """")
        ComboBoxTextQualifierDataSource.Add(XlTextQualifier.xlTextQualifierNone, "なし")

        Me.ComboBoxTextQualifier.Items.Clear()
        Me.ComboBoxTextQualifier.DataSource = New BindingSource(ComboBoxTextQualifierDataSource, Nothing)
        Me.ComboBoxTextQualifier.DisplayMember = "Value"
        Me.ComboBoxTextQualifier.ValueMember = "Key"


        ' Keys are Windows code page numbers, used by Encoding.GetEncoding in the text merge and
        ' as OpenText's origin in delimited mode. Dictionary.Add throws on a repeated key, so each
        ' number may appear only once.
        Dim ComboBoxCodePageDataSource As New Dictionary(Of Integer, String)
        ComboBoxCodePageDataSource.Add(932, "日本語 Shift-JIS")
        ComboBoxCodePageDataSource.Add(65001, "ユニコード （UTF-8）")
        ComboBoxCodePageDataSource.Add(51932, "日本語 EUC")
        ComboBoxCodePageDataSource.Add(1200, "ユニコード （UTF-16）")
        ComboBoxCodePageDataSource.Add(12000, "ユニコード （UTF-32、リトルエンディアン）")
        ComboBoxCodePageDataSource.Add(936, "簡体字中国語（GBK）")
        ComboBoxCodePageDataSource.Add(65000, "ユニコード （UTF-7）")
        ComboBoxCodePageDataSource.Add(50220, "日本語（JIS）")
        ComboBoxCodePageDataSource.Add(50221, "日本語（ 半角 カナ付き）")
        ComboBoxCodePageDataSource.Add(50222, "日本語（シフト JIS）")
        ComboBoxCodePageDataSource.Add(37, "IBM EBCDIC（US-カナダ）")
        ComboBoxCodePageDataSource.Add(437, "OEM 米国")
        ComboBoxCodePageDataSource.Add(500, "IBM EBCDIC（インターナショナル）")
        ComboBoxCodePageDataSource.Add(708, "アラビア語 （ASMO 708）")
        ComboBoxCodePageDataSource.Add(709, "アラビア語 （ASMO 449＋、BCON V4）")
        ComboBoxCodePageDataSource.Add(710, "アラビア語（透過アラビア語）")
        ComboBoxCodePageDataSource.Add(720, "アラビア語（ASMO-708 Arabic（ISO 順でのシャドウ付き））")
        ComboBoxCodePageDataSource.Add(737, "ギリシャ語（ギリシャ語 437 G）")
        ComboBoxCodePageDataSource.Add(775, "OEM バルト語（DOS）")
        ComboBoxCodePageDataSource.Add(850, "OEM 多言語ラテン語 1")
        ComboBoxCodePageDataSource.Add(852, "OEM 多言語ラテン語 2")
        ComboBoxCodePageDataSource.Add(855, "キリル語 （OEM-キリル）")
        ComboBoxCodePageDataSource.Add(857, "OEM トルコ語")
        ComboBoxCodePageDataSource.Add(858, "OEM 多言語ラテン語 1 ＋ 50220（ユーロ）")
        ComboBoxCodePageDataSource.Add(860, "OEM ポルトガル語")
        ComboBoxCodePageDataSource.Add(861, "OEM アイスランド語")
        ComboBoxCodePageDataSource.Add(862, "ヘブライ語 （DOS 第 5 版）")
        ComboBoxCodePageDataSource.Add(863, "OEM フランス語（カナダ）")
        ComboBoxCodePageDataSource.Add(864, "アラビア語（OpenDoc）")
        ComboBoxCodePageDataSource.Add(865, "OEM ノルウェー語")
        ComboBoxCodePageDataSource.Add(866, "OEM ロシア語")
        ComboBoxCodePageDataSource.Add(869, "現代ギリシア語")
        ComboBoxCodePageDataSource.Add(870, "IBM EBCDIC（ラテン語多国語 2）")
        ComboBoxCodePageDataSource.Add(874, "タイ語")
        ComboBoxCodePageDataSource.Add(875, "IBM EBCDIC（現代のギリシャ語）")
        ComboBoxCodePageDataSource.Add(949, "韓国語")
        ComboBoxCodePageDataSource.Add(950, "繁体字中国語")
        ComboBoxCodePageDataSource.Add(1026, "IBM EBCDIC（ラテン語 5 トルコ語）")
        ComboBoxCodePageDataSource.Add(1047, "IBM EBCDIC（ラテン語 1 オープン システム）")
        ComboBoxCodePageDataSource.Add(1140, "IBM EBCDIC（US-カナダ＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1141, "IBM EBCDIC（ドイツ＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1142, "IBM EBCDIC（デンマーク語-ノルウェー語＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1143, "IBM EBCDIC（フィンランド語-スウェーデン語＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1144, "IBM EBCDIC（イタリア語＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1145, "IBM EBCDIC（スペイン語＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1146, "IBM EBCDIC（UK＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1147, "IBM EBCDIC（フランス語＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1148, "IBM EBCDIC（国際＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1149, "IBM EBCDIC（アイスランド語＋ユーロ）")
        ComboBoxCodePageDataSource.Add(1201, "ユニコード （UTF-16、ビッグエンディアン）")
        ComboBoxCodePageDataSource.Add(1250, "中央ヨーロッパ （Windows）")
        ComboBoxCodePageDataSource.Add(1251, "キリル語 （Windows）")
        ComboBoxCodePageDataSource.Add(1252, "西ヨーロッパ （Windows）")
        ComboBoxCodePageDataSource.Add(1253, "ギリシャ語 （Windows）")
        ComboBoxCodePageDataSource.Add(1254, "トルコ語 （Windows）")
        ComboBoxCodePageDataSource.Add(1255, "ヘブライ語（Windows）")
        ComboBoxCodePageDataSource.Add(1256, "アラビア語（Windows）")
        ComboBoxCodePageDataSource.Add(1257, "バルト語（Windows）")
        ComboBoxCodePageDataSource.Add(1258, "ベトナム語（Windows）")
        ComboBoxCodePageDataSource.Add(1361, "韓国語（Johab）")
        ComboBoxCodePageDataSource.Add(10000, "西ヨーロッパ （Mac）")
        ComboBoxCodePageDataSource.Add(10001, "日本語 （Mac）")
        ComboBoxCodePageDataSource.Add(10002, "繁体字中国語（Mac）")
        ComboBoxCodePageDataSource.Add(10003, "韓国語（Mac）")
        ComboBoxCodePageDataSource.Add(10004, "アラビア語（Mac）")
        ComboBoxCodePageDataSource.Add(10005, "ヘブライ語（Mac）")
        ComboBoxCodePageDataSource.Add(10006, "ギリシャ語 （Mac）")
        ComboBoxCodePageDataSource.Add(10007, "キリル語 （Mac）")
        ComboBoxCodePageDataSource.Add(10008, "簡体字中国語（Mac）")
        ComboBoxCodePageDataSource.Add(10010, "ルーマニア語（Mac）")
        ComboBoxCodePageDataSource.Add(10017, "ウクライナ語（Mac）")
        ComboBoxCodePageDataSource.Add(10021, "タイ語（Mac）")
        ComboBoxCodePageDataSource.Add(10029, "中央ヨーロッパ言語 （Mac）")
        ComboBoxCodePageDataSource.Add(10079, "アイスランド語（Mac）")
        ComboBoxCodePageDataSource.Add(10081, "トルコ語 （Mac）")
        ComboBoxCodePageDataSource.Add(10082, "クロアチア語（Mac）")
        ComboBoxCodePageDataSource.Add(12001, "ユニコード （UTF-32、ビッグエンディアン）")
        ComboBoxCodePageDataSource.Add(20000, "繁体字中国語（CNS）")
        ComboBoxCodePageDataSource.Add(20001, "繁体字中国語（TCA）")
        ComboBoxCodePageDataSource.Add(20002, "繁体字中国語（追加リスト IBM5550）")
        ComboBoxCodePageDataSource.Add(20003, "繁体字中国語（IBM5550）")
        ComboBoxCodePageDataSource.Add(20004, "繁体字中国語（TeleText）")
        ComboBoxCodePageDataSource.Add(20005, "繁体字中国語（Wang）")
        ComboBoxCodePageDataSource.Add(20105, "西ヨーロッパ （IA5）")
        ComboBoxCodePageDataSource.Add(20106, "ドイツ語 （IA5）")
        ComboBoxCodePageDataSource.Add(20107, "スウェーデン語 （IA5）")
        ComboBoxCodePageDataSource.Add(20108, "イタリア語 （IA5）")
        ComboBoxCodePageDataSource.Add(20127, "西ヨーロッパ （US-ASCII）")
        ComboBoxCodePageDataSource.Add(20261, "西ヨーロッパ（T.61）")
        ComboBoxCodePageDataSource.Add(20269, "アイスランド語 （ISO 6937）")
        ComboBoxCodePageDataSource.Add(20273, "IBM EBCDIC（ドイツ語）")
        ComboBoxCodePageDataSource.Add(20277, "IBM EBCDIC（デンマーク語-ノルウェー語）")
        ComboBoxCodePageDataSource.Add(20278, "IBM EBCDIC（フィンランド語-スウェーデン語）")
        ComboBoxCodePageDataSource.Add(20280, "IBM EBCDIC（イタリア語）")
        ComboBoxCodePageDataSource.Add(20284, "IBM EBCDIC（スペイン語）")
        ComboBoxCodePageDataSource.Add(20285, "IBM EBCDIC（UK）")
        ComboBoxCodePageDataSource.Add(20290, "IBM EBCDIC（日本語カタカナ）")
        ComboBoxCodePageDataSource.Add(20297, "IBM EBCDIC（フランス語）")
        ComboBoxCodePageDataSource.Add(20420, "IBM EBCDIC（アラビア語）")
        ComboBoxCodePageDataSource.Add(20423, "IBM EBCDIC（ギリシア語）")
        ComboBoxCodePageDataSource.Add(20424, "IBM EBCDIC（ヘブライ語）")
        ComboBoxCodePageDataSource.Add(20833, "IBM EBCDIC（コリア語拡張）")
        ComboBoxCodePageDataSource.Add(20838, "IBM EBCDIC（タイ語）")
        ComboBoxCodePageDataSource.Add(20866, "キリル語 （KOI8-R）")
        ComboBoxCodePageDataSource.Add(20871, "IBM EBCDIC（アイスランド語）")
        ComboBoxCodePageDataSource.Add(20880, "IBM EBCDIC（キリル語（ロシア））")
        ComboBoxCodePageDataSource.Add(20905, "IBM EBCDIC（トルコ語）")
        ComboBoxCodePageDataSource.Add(20924, "ユニコード （UTF-8）")
        ComboBoxCodePageDataSource.Add(20932, "日本語（JIS 0208-1990 および 0121-1990）")
        ComboBoxCodePageDataSource.Add(20936, "簡体字中国語（GB2312-80）")
        ComboBoxCodePageDataSource.Add(20949, "索引付き韓国語")
        ComboBoxCodePageDataSource.Add(21025, "クロアチア語（IBM EBCDIC RDZ）")
        ComboBoxCodePageDataSource.Add(21027, "拡張アルファベットラテン語")
        ComboBoxCodePageDataSource.Add(21866, "キリル語 （KOI8-U）")
        ComboBoxCodePageDataSource.Add(28591, "西ヨーロッパ （ISO）")
        ComboBoxCodePageDataSource.Add(28592, "中央ヨーロッパ語YT（ISO）")
        ComboBoxCodePageDataSource.Add(28593, "ラテン語 3 （ISO）")
        ComboBoxCodePageDataSource.Add(28594, "バルトラテン 4（ISO）")
        ComboBoxCodePageDataSource.Add(28595, "キリル語 （ISO）")
        ComboBoxCodePageDataSource.Add(28596, "アラビア語 （ISO）")
        ComboBoxCodePageDataSource.Add(28597, "ギリシャ語 （ISO）")
        ComboBoxCodePageDataSource.Add(28598, "ヘブライ語 （ISO-視覚順）")
        ComboBoxCodePageDataSource.Add(28599, "ターキッシュ 5（ISO）")
        ComboBoxCodePageDataSource.Add(28603, "エストニア語 9（ISO）")
        ComboBoxCodePageDataSource.Add(28605, "コードページ 28605")
        ComboBoxCodePageDataSource.Add(29001, "ユーロ文字")
        ComboBoxCodePageDataSource.Add(38598, "ヘブライ語 （ISO-論理順）")
        ComboBoxCodePageDataSource.Add(50225, "韓国語（ISO）")
        ComboBoxCodePageDataSource.Add(50227, "簡体字中国語（ISO-2022）")
        ComboBoxCodePageDataSource.Add(50229, "繁体字中国語（ISO-2022）")
        ComboBoxCodePageDataSource.Add(50930, "IBM EBCDIC（日本語および韓国語拡張）")
        ComboBoxCodePageDataSource.Add(50931, "IBM EBCDIC（US-カナダおよび日本語）")
        ComboBoxCodePageDataSource.Add(50933, "IBM EBCDIC（韓国語拡張および韓国語）")
        ComboBoxCodePageDataSource.Add(50935, "IBM EBCDIC（繁体字中国語拡張および簡体字中国語）")
        ComboBoxCodePageDataSource.Add(50936, "IBM EBCDIC（繁体字中国語拡張および繁体字中国語）")
        ComboBoxCodePageDataSource.Add(50937, "IBM EBCDIC（US-カナダおよび繁体字中国語）")
        ComboBoxCodePageDataSource.Add(50939, "IBM EBCDIC（日本語（ラテン語拡張）および日本語）")
        ComboBoxCodePageDataSource.Add(51936, "簡体字中国語（EUC）")
        ComboBoxCodePageDataSource.Add(51949, "韓国語（EUC）")
        ComboBoxCodePageDataSource.Add(51950, "台湾語（Euc）")
        ComboBoxCodePageDataSource.Add(52936, "簡体字中国語（HZ-GB2312）")
        ComboBoxCodePageDataSource.Add(54936, "簡体字中国語（GB18030）")
        ComboBoxCodePageDataSource.Add(57002, "Devanagari（ISCII）")
        ComboBoxCodePageDataSource.Add(57003, "Bengali（ISCII）")
        ComboBoxCodePageDataSource.Add(57004, "Tamil（ISCII）")
        ComboBoxCodePageDataSource.Add(57005, "Telugu（ISCII）")
        ComboBoxCodePageDataSource.Add(57006, "Assamese ISCII）")
        ComboBoxCodePageDataSource.Add(57007, "オリヤー語（ISCII）")
        ComboBoxCodePageDataSource.Add(57008, "Kannada（ISCII）")
        ComboBoxCodePageDataSource.Add(57009, "Malayalam（ISCII）")
        ComboBoxCodePageDataSource.Add(57010, "グジャラート語（ISCII）")
        ComboBoxCodePageDataSource.Add(57011, "パンジャブ語（ISCII）")

        Me.ComboBoxCodePage.Items.Clear()
        ' Binding through a BindingSource over the dictionary shows each KeyValuePair's Value and
        ' returns its Key as SelectedValue.
        Me.ComboBoxCodePage.DataSource = New BindingSource(ComboBoxCodePageDataSource, Nothing)
        Me.ComboBoxCodePage.DisplayMember = "Value"
        Me.ComboBoxCodePage.ValueMember = "Key"


        ' Each GetSetting default below applies on the first run. Boolean.Parse throws if a stored
        ' value is not True or False text, so these keys must only be written by the SaveSetting
        ' calls in CommandOK_Click.
        Me.TextBoxFolderPath.Text = GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxFolderPath", "")


        Me.RadioButtonOutputExcel.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonOutputExcel", Boolean.FalseString))
        Me.RadioButtonOutputText.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonOutputText", Boolean.TrueString))
        Me.CheckIncludeSubFolders.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckIncludeSubFolders", Boolean.FalseString))
        Me.TextBoxXlsFileName.Text = GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxXlsFileName", "混合.xlsx")
        ' The start row default is whatever text the box already holds when the form loads.
        Me.TextBoxStartRow.Text = GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxStartRow", Me.TextBoxStartRow.Text)
        ' Setting a radio button from storage raises its CheckedChanged handler when the value
        ' changes, and that handler sets the visibility of the option controls.
        Me.RadioButtonDelimited.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonDelimited", Boolean.TrueString))
        Me.RadioButtonFixedWidth.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonFixedWidth", Boolean.FalseString))
        Me.ComboBoxTextQualifier.SelectedValue = CInt(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "ComboBoxTextQualifier", CStr(1)))
        Me.CheckBoxComma.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxComma", Boolean.TrueString))
        Me.CheckBoxTab.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxTab", Boolean.FalseString))
        Me.CheckBoxSemicolon.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxSemicolon", Boolean.FalseString))
        Me.CheckBoxOther.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxOther", Boolean.FalseString))
        Me.TextBoxOther.Text = GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxOther", "")
        Me.CheckBoxConsecutiveDelimiter.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "CheckBoxConsecutiveDelimiter", Boolean.FalseString))
        Me.TextBoxFieldInfor.Text = GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "TextBoxFieldInfor", "")

        Me.RadioButtonGeneralFormat.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonGeneralFormat", Boolean.FalseString))
        Me.RadioButtonTextFormat.Checked = Boolean.Parse(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "RadioButtonTextFormat", Boolean.TrueString))

        ' Code page 932 is the default when nothing is stored.
        Me.ComboBoxCodePage.SelectedValue = CInt(GetSetting(My.Resources.ApplicationShortName, My.Resources.msgFormMutiExcelToOneText, "ComboBoxCodePage", 932))

    End Sub

    ''' <summary>
    ''' Delimited mode shows the delimiter boxes and hides the width entry; the other state does the
    ''' reverse, so only one of the two sets is visible.
    ''' </summary>
    Private Sub RadioButtonDelimited_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDelimited.CheckedChanged

        If Me.RadioButtonDelimited.Checked Then
            Me.CheckBoxComma.Visible = True
            Me.CheckBoxTab.Visible = True
            Me.CheckBoxSemicolon.Visible = True
            Me.CheckBoxSpace.Visible = True
            Me.CheckBoxOther.Visible = True
            Me.CheckBoxConsecutiveDelimiter.Visible = True
            Me.TextBoxOther.Visible = True
            Me.LabelDelimiter.Visible = True
            Me.LabelColumnLength.Visible = False
            Me.TextBoxFieldInfor.Visible = False
            Me.LabelFieldInforSample.Visible = False

        Else
            Me.CheckBoxComma.Visible = False
            Me.CheckBoxTab.Visible = False
            Me.CheckBoxSemicolon.Visible = False
            Me.CheckBoxSpace.Visible = False
            Me.CheckBoxOther.Visible = False
            Me.CheckBoxConsecutiveDelimiter.Visible = False
            Me.TextBoxOther.Visible = False
            Me.LabelDelimiter.Visible = False
            Me.LabelColumnLength.Visible = True
            Me.TextBoxFieldInfor.Visible = True
            Me.LabelFieldInforSample.Visible = True

        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Joins srcPaths into outPath. The first file is copied byte for byte, header included, and
    ''' each later file is appended line by line after dropping its first startRowIndexA lines. With
    ''' startRowIndexA 1 and three files of 10 lines each, the output holds 10 + 9 + 9 lines.
    ''' </summary>
    Private Sub MutipleTextFileToOneFileKeepHead(ByVal srcPaths() As String, ByVal outPath As String, Optional ByVal startRowIndexA As Integer = 0)

        ' The combo's code page is used to read and write every appended file; GetEncoding throws
        ' for a code page the system does not support, and the caller's Catch reports it.
        Dim enc As Encoding = Encoding.GetEncoding(Me.ComboBoxCodePage.SelectedValue)

        '結合されるテキストファイルのパスを配列で指定する
        Dim lngRowCount As Long

        ' An empty array leaves outPath untouched.
        If srcPaths.Length > 0 Then
            ' Any existing output is deleted first because File.Copy without the overwrite flag
            ' throws when the target exists.
            If System.IO.File.Exists(outPath) = True Then
                System.IO.File.Delete(outPath)
            End If
            System.IO.File.Copy(srcPaths(0), outPath)

            For i As Integer = 1 To srcPaths.Length - 1
                ' Line counting restarts for each source file, so the skip applies to every file
                ' after the first.
                lngRowCount = 0
                ' Progress uses the file index, and DoEvents lets the stop label be clicked; a
                ' stop leaves a partly joined file.
                Me.ToolStripProgressBarProcessing.Value = i
                Application.DoEvents()

                If IsCanceled Then
                    Exit For
                End If
                ' The writer opens in append mode once per file, and both the writer and the
                ' reader are disposed before the next file, so outPath is never open twice at
                ' once.
                Using writer As New StreamWriter(outPath, True, enc)

                    Using readerA As New StreamReader(srcPaths(i), enc)
                        '２つめ以降の書き込み処理
                        While Not readerA.EndOfStream
                            Dim strLine As String = readerA.ReadLine()
                            lngRowCount += 1
                            If lngRowCount > startRowIndexA Then
                                '書き込み実行
                                writer.WriteLine(strLine)
                            End If
                        End While
                    End Using
                End Using
            Next
        End If


    End Sub

    ''' <summary>
    ''' Excel mode shows the option group and disables the open-in-Excel box; text mode hides the
    ''' group and enables the box.
    ''' </summary>
    Private Sub RadioButtonOutputExcel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonOutputExcel.CheckedChanged

        If Me.RadioButtonOutputExcel.Checked Then
            Me.GroupBoxExcelOptions.Visible = True
            Me.CheckBoxOpenByExcel.Enabled = False
        Else
            Me.GroupBoxExcelOptions.Visible = False
            Me.CheckBoxOpenByExcel.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reads RadioButtonOutputExcel rather than this button, so both handlers give the same result
    ''' for the final state whichever one fires.
    ''' </summary>
    Private Sub RadioButtonOutputText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonOutputText.CheckedChanged

        If Me.RadioButtonOutputExcel.Checked Then
            Me.GroupBoxExcelOptions.Visible = True
            Me.CheckBoxOpenByExcel.Enabled = False
        Else
            Me.GroupBoxExcelOptions.Visible = False
            Me.CheckBoxOpenByExcel.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' In text mode, ticking the box shows the parsing options used when the joined text file is
    ''' opened in Excel, and unticking hides them again.
    ''' </summary>
    Private Sub CheckBoxOpenByExcel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOpenByExcel.CheckedChanged

        If Me.CheckBoxOpenByExcel.Checked Then
            Me.GroupBoxExcelOptions.Visible = True
        Else
            Me.GroupBoxExcelOptions.Visible = False
        End If
    End Sub

    Private Sub GroupBoxExcelOptions_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBoxExcelOptions.Enter

    End Sub
End Class
End Namespace
