' Runs one search pass from the form's inputs over Excel. It saves every option to the registry,
' checks the inputs, and builds parallel arrays of search, replacement and comment strings, either
' from a one-column sheet range or from the text boxes. It then searches the active sheet, every
' sheet of the active workbook, or every workbook under a folder. Each string is compiled as a
' regular expression and passed to SearchSheet. A nonzero _resultCount afterwards triggers
' ExportToExcel before the counters are cleared for the next string. Folder mode uses
' CountMatchingFiles and SearchDirectory with a second Excel instance. The host Excel's display,
' calculation and alert settings are switched off only while searching.
Imports System.Text.RegularExpressions

Imports NetOffice
Imports NetOffice.ExcelApi
Imports NetOffice.ExcelApi.Enums

Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the selected search mode runs to its end. Every rejected input, every
    ''' user cancel and every caught exception returns False, usually after a message box.
    ''' </summary>
    Private Function ExecuteSearch() As Boolean
        ' Serves both as the registry application name for SaveSetting and as the caption of the
        ' message boxes.
        Const AppName As String = "GalviNor.GrepAddin"
        ' These three locals must be filled before anything else runs, because the outer Finally
        ' writes them back unconditionally.
        Dim ScreenUpdating As Boolean
        Dim Calculation As Integer
        Dim DisplayAlerts As Boolean
        ' The user's ScreenUpdating, Calculation and DisplayAlerts are read before anything
        ' changes. Finally restores all three on every exit, including early returns.
        Try
            With GalviNor.GarviLia.Globle.ExcelApp
                ScreenUpdating = .ScreenUpdating
                Calculation = .Calculation
                DisplayAlerts = .DisplayAlerts
            End With
            ' Cleared at the start of each run, so a value set during an earlier run does not
            ' carry over.
            Me._ignoreErrors = False
            ' 検索文字列などをレジストリに保存する
            SaveSetting(AppName, "Option", "SearchString", txtSearch.Text)
            ' Settings are written before any validation. The inputs are therefore remembered even
            ' when the run is rejected further down. Radio states are stored as "True"/"False",
            ' while CheckState and SelectedIndex values are stored as their numbers.
            SaveSetting(AppName, "Option", "ReplaceString", Me.txtReplace.Text)
            SaveSetting(AppName, "Option", "CommentString", Me.txtComment.Text)
            SaveSetting(AppName, "Option", "Range", CStr(OptionSearchRange.Checked))
            SaveSetting(AppName, "Option", "Text", CStr(OptionSearchText.Checked))
            SaveSetting(AppName, "Option", "SearchTarget", CStr(cmbTarget.SelectedIndex))
            SaveSetting(AppName, "Option", "Output", CStr(cmbOutput.SelectedIndex))
            SaveSetting(AppName, "Option", "FolderPath", Me.txtDirectory.Text)
            SaveSetting(AppName, "Option", "CaseSensitive", CStr(Me.ckbCaseSensitive.CheckState))
            SaveSetting(AppName, "Option", "SearchPrintAreaOnly", CStr(Me.ckbSearchPrintAreaOnly.CheckState))
            SaveSetting(AppName, "Option", "SubDir", CStr(Me.ckbSubDir.CheckState))
            SaveSetting(AppName, "Option", "SelectAll", CStr(Me.chkSelectAll.CheckState))
            SaveSetting(AppName, "Option", "SearchCells", CStr(Me.ckbSearchCells.CheckState))
            SaveSetting(AppName, "Option", "SearchFormula", CStr(Me.ckbSearchFormula.CheckState))
            SaveSetting(AppName, "Option", "SearchShape", CStr(Me.ckbSearchShape.CheckState))
            SaveSetting(AppName, "Option", "SearchComment", CStr(Me.ckbSearchComment.CheckState))
            SaveSetting(AppName, "Option", "SearchName", CStr(Me.ckbSearchName.CheckState))
            SaveSetting(AppName, "Option", "SearchSheetName", CStr(Me.ckbSearchSheetName.CheckState))
            SaveSetting(AppName, "Option", "SearchHyperLink", CStr(Me.ckbSearchLink.CheckState))
            SaveSetting(AppName, "Option", "SearchHeader", CStr(Me.ckbSearchHeader.CheckState))
            SaveSetting(AppName, "Option", "SearchChart", CStr(Me.ckbSearchGraph.CheckState))
            SaveSetting(AppName, "Option", "Columns", Me.txtColumns.Text)
            SaveSetting(AppName, "Option", "Rows", Me.txtRows.Text)
            SaveSetting(AppName, "Option", "RegExp", CStr(Me.chkRegExp.CheckState))
            ' The password is kept encrypted for the current user; LoadSettings decrypts it.
            SaveSetting(AppName, "Option", "PassWord", Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(Me.txtPassword.Text), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser)))

            Dim WorkBook As Object
            Try
                ' The workbook to search is the host Excel's active workbook. Having no workbook
                ' and the property throwing are both reported with the same message, and the run
                ' stops.
                WorkBook = GalviNor.GarviLia.Globle.ExcelApp.ActiveWorkbook
                If WorkBook Is Nothing Then
                    MessageBox.Show(Me, "Grepを実行するワークブックがありません。" & vbNewLine &
                                    "何も開かれていない場合には新しいワークブックを作成してから実行してください。",
                                    AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Catch ex As Exception
                MessageBox.Show(Me, "Grepを実行するワークブックがありません。" & vbNewLine &
                                    "何も開かれていない場合には新しいワークブックを作成してから実行してください。",
                                    AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
            Dim WorkBooks
            Try
                ' The active sheet of that workbook is kept in WorkBooks. Active-sheet mode
                ' searches it, and its name can become the target sheet name.
                WorkBooks = WorkBook.ActiveSheet
            Catch ex As Exception
                MessageBox.Show(Me, "複数のワークブックが開かれていません。",
                                    AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
            Dim Searchs(), Replaces(), Comments() As String
            Dim SearchRange As Range
            ' Range mode reads the search strings from cells, while text mode uses the single
            ' string in txtSearch.
            If OptionSearchRange.Checked = True Then
                ' When the stored target sheet name equals _outputPath and active-sheet mode is
                ' chosen, the user must confirm before the run continues. Either way, the target
                ' sheet name is then reset to the active sheet's name.
                If Me._targetSheetName = Me._outputPath Then
                    If cmbTarget.SelectedIndex = 0 Then
                        If MessageBox.Show(Me, "アクティブなシートが " & Me._targetSheetName & " ではありません。このシートで処理をしますか？",
                                           AppName,
                                           MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                            Return False
                        End If
                    End If
                    Me._targetSheetName = WorkBooks.Name
                End If
                ' Only the search range text decides whether a sheet qualifier is missing. The
                ' texts that are not blank are then prefixed together, so "A1:A5" becomes the
                ' _outputPath value followed by "!A1:A5", and a blank one stays blank.
                If InStr(1, Me.txtSearchRange.Text, "!") <= 0 Then
                    Me.txtSearchRange.Text = Me._outputPath & "!" & Me.txtSearchRange.Text
                    If Trim(Me.txtReplaceRange.Text) <> "" Then Me.txtReplaceRange.Text = Me._outputPath & "!" & Me.txtReplaceRange.Text
                    If Trim(Me.txtCommentRange.Text) <> "" Then Me.txtCommentRange.Text = Me._outputPath & "!" & Me.txtCommentRange.Text
                End If
                ' An empty address, or the bare default "$A$1", counts as no range chosen. Focus
                ' then moves to the range picker button.
                If Me.txtSearchRange.Text = "" Or Me.txtSearchRange.Text = "$A$1" Then
                    MessageBox.Show(Me, "検索範囲の指定がありません。検索範囲を指定して下さい。", AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.cmdSelectSearchRange.Focus()
                    Return False
                End If
                Try
                    ' The address is upper-cased and resolved by Excel. An address Excel cannot
                    ' parse throws, and that is reported the same way as a Nothing result.
                    SearchRange = GalviNor.GarviLia.Globle.ExcelApp.Range(UCase(Me.txtSearchRange.Text))
                Catch ex As Exception
                    MessageBox.Show(Me, "検索範囲の指定が不正です(Searchrange)", AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
                If SearchRange Is Nothing Then
                    MessageBox.Show(Me, "検索範囲の指定が不正です", AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
                ' The search strings must come from exactly one column. For example, A1:B5 is
                ' rejected, while A1:A5 passes.
                If SearchRange.Columns.Count <> 1 Then
                    MessageBox.Show(Me, "検索範囲の指定が不正です", AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.cmdSelectSearchRange.Focus()
                    Return False

                End If
                Dim CommentRange As Range
                Dim ReplaceRange As Range
                ' A replacement range is only parsed in replace mode, and only when it is neither
                ' blank nor "$A$1". Otherwise ReplaceRange stays Nothing, and no replacement text
                ' is read from cells.
                If Me.RadioButtonReplace.Checked AndAlso Trim(Me.txtReplaceRange.Text) <> "" And Trim(Me.txtReplaceRange.Text) <> "$A$1" Then
                    Try
                        ReplaceRange = GalviNor.GarviLia.Globle.ExcelApp.Range(UCase(Me.txtReplaceRange.Text))
                    Catch ex As Exception
                        MessageBox.Show(Me, "置換文字列の範囲に指定が不正です(ReplaceRange)", AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End Try
                    If ReplaceRange Is Nothing Then
                        MessageBox.Show(Me, "置換文字列の範囲に指定が不正です(ReplaceRange)", AppName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                    ' The replacement range must be a single column with the same number of rows
                    ' as the search range. For example, a five-row search range needs a five-row
                    ' replacement range.
                    If ReplaceRange.Columns.Count > 1 Then
                        MessageBox.Show(Me, "置換文字列の範囲の指定が不正です", AppName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.cmdSelectSearchRange.Focus()
                        Return False
                    End If
                    If SearchRange.Rows.Count <> ReplaceRange.Rows.Count Then
                        MessageBox.Show(Me, "置換え文字列の範囲の指定は検索範囲と同一行である必要があります", AppName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If

                End If
                ' The comment range is read in both search and replace modes whenever its text is
                ' not blank. It follows the same single-column and equal-row-count rules as the
                ' replacement range.
                If Trim(Me.txtCommentRange.Text) <> "" Then
                    Try
                        CommentRange = GalviNor.GarviLia.Globle.ExcelApp.Range(UCase(Me.txtCommentRange.Text))
                    Catch ex As Exception
                        MessageBox.Show(Me, "コメント範囲の指定が不正です(CommentRange)", AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End Try
                    If CommentRange Is Nothing Then
                        MessageBox.Show(Me, "コメント範囲の指定が不正です(CommentRange)", AppName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                    If CommentRange.Columns.Count > 1 Then
                        MessageBox.Show(Me, "コメント範囲の指定が不正です", AppName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                    If SearchRange.Rows.Count <> CommentRange.Rows.Count Then
                        MessageBox.Show(Me, "コメント範囲の指定は検索範囲と同一行である必要があります", AppName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If

                End If
                ' The three arrays stay the same length. Each always ends with one unused slot,
                ' which is why every later loop stops at UBound - 1.
                ReDim Searchs(0), Replaces(0), Comments(0)
                ' A search range with more rows than MAX_PROCESS_FILES shows the license message
                ' and stops before any cell is read.
                If SearchRange.Rows.Count > GalviNor.GarviLia.Globle.MAX_PROCESS_FILES Then
                    GalviNor.GarviLia.Common.ShowLicenseMessage()
                    Return False
                End If
                ' 検索範囲から検索文字列、置換文字列、説明文字列を記録して行く
                For i As Long = SearchRange.Row To SearchRange.Row + SearchRange.Rows.Count - 1
                    If SearchRange.Worksheet.Cells(i, SearchRange.Column).Text <> "" Then
                        Dim Doubled As Boolean = False
                        ' 同一文字列が検索範囲内にあるか調べる
                        For j As Long = LBound(Searchs) To UBound(Searchs) - 1
                            If Searchs(j) <> "" Then
                                If Searchs(j) = SearchRange.Worksheet.Cells(i, SearchRange.Column).Text Then
                                    ' 既に同じものがあればDoubledにTrueをセットしてこのループを抜ける
                                    Doubled = True
                                    Exit For
                                End If
                            End If
                        Next j
                        ' 同一文字列が既にない場合は、配列に検索文字列、置換文字列を記録する
                        If Not Doubled Then
                            Searchs(UBound(Searchs)) = SearchRange.Worksheet.Cells(i, SearchRange.Column).Text
                            If Not ReplaceRange Is Nothing Then
                                ' The replacement is read from row i of the search range's sheet,
                                ' in ReplaceRange's column. The row therefore always matches the
                                ' search string's row, and only the replacement range's column is
                                ' used.
                                Replaces(UBound(Replaces)) = SearchRange.Worksheet.Cells(i, ReplaceRange.Column).Text
                            End If
                            If Not CommentRange Is Nothing Then
                                Comments(UBound(Comments)) = SearchRange.Worksheet.Cells(i, CommentRange.Column).Text
                            End If
                        Else
                            ' 既に同じものがあれば、メッセージを表示して終了する
                            MessageBox.Show(Me, "検索範囲内に同じものが指定されています。" + vbNewLine + "(" &
                                            SearchRange.Worksheet.Cells(i, SearchRange.Column).Text & ")",
                                            AppName,
                                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        End If
                        ' Grows all three arrays after every accepted row. For example, three
                        ' accepted rows give arrays 0..3, with entries 0 to 2 filled and slot 3
                        ' empty.
                        ReDim Preserve Searchs(UBound(Searchs) + 1)
                        ReDim Preserve Replaces(UBound(Replaces) + 1)
                        ReDim Preserve Comments(UBound(Comments) + 1)

                    Else
                        MessageBox.Show(Me, String.Format("セル {0}{1}に検索文字列の指定がありません。検索文字列を指定して下さい", i, SearchRange.Column), AppName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                Next i
            Else
                ' 文字列指定の場合
                If Me.txtSearch.Text <> "" Then
                    ' Text mode builds the same layout from one string: slot 0 holds the text box
                    ' values and slot 1 is the empty trailing slot.
                    ReDim Searchs(0)
                    ReDim Replaces(0)
                    ReDim Comments(0)
                    Searchs(UBound(Searchs)) = Me.txtSearch.Text
                    Replaces(UBound(Replaces)) = Me.txtReplace.Text
                    Comments(UBound(Comments)) = Me.txtComment.Text
                    ReDim Preserve Searchs(UBound(Searchs) + 1)
                    ReDim Preserve Replaces(UBound(Replaces) + 1)
                    ReDim Preserve Comments(UBound(Comments) + 1)

                Else
                    MessageBox.Show(Me, "検索文字列の指定がありません。検索文字列を指定して下さい", AppName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtSearch.Focus()
                    Return False
                End If
            End If
            ' 検索文字列などの入力チェック終了
            ' 検索件数を0にする
            Me._totalHits = 0
            ' どの検索も指定されていなければエラー
            If Not Me.ckbSearchCells.Checked And Not Me.ckbSearchFormula.Checked And Not Me.ckbSearchShape.Checked And Not Me.ckbSearchComment.Checked And Not Me.ckbSearchLink.Checked And Not Me.ckbSearchGraph.Checked And Not Me.ckbSearchHeader.Checked And Not Me.ckbSearchName.Checked And Not Me.ckbSearchSheetName.Checked Then
                MessageBox.Show(Me, "検索対象には「セル値」、「数式」、「オートシェイプ」、「コメント」、「ハイパーリンク」、「印刷：ヘッダー/フッター」、「印刷：名前」、「印刷: シート名」、「グラフ」のいずれかを選択してください。", AppName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' SelectedIndex chooses the Select Case branch further down: 0 is the active sheet, 1
            ' is every sheet of the active workbook, and 2 is a folder.
            If Me.cmbTarget.Text = "" Or Me.cmbTarget.SelectedIndex = -1 Then
                MessageBox.Show(Me, "検索対象範囲を指定してください。", AppName,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.cmbTarget.Focus()
                Return False
            End If
            ' フィルタオプションを設定する
            If ckbCaseSensitive.Checked Then
                ' These comparison settings are stored on the form before any search starts.
                ' Case-sensitive matching uses binary comparison and the culture-sensitive
                ' StringComparison. Otherwise text comparison and the ignore-case variant are
                ' used.
                Me._compareMode = CompareMethod.Binary
                Me._matchCase = True
                ' 大文字小文字を判断する
                Me._stringComparison = StringComparison.CurrentCulture
            Else
                Me._compareMode = CompareMethod.Text
                Me._matchCase = False
                ' 大文字小文字を判断する
                Me._stringComparison = StringComparison.CurrentCultureIgnoreCase
            End If

            ' Without case sensitivity the options become IgnoreCase Or Multiline, and with it
            ' just Multiline. This lets ^ and $ match at each line break inside a cell's text.
            Dim RegexOption As RegexOptions = IIf(Not ckbCaseSensitive.Checked, RegexOptions.IgnoreCase, RegexOptions.None) Or RegexOptions.Multiline
            Dim Index As Long
            ' Every search string is compiled once here as a check. An invalid pattern throws in
            ' the Regex constructor, so the run stops before Excel's settings are changed or any
            ' sheet is touched.
            For Index = Searchs.GetLowerBound(0) To Searchs.GetUpperBound(0) - 1
                If Searchs(Index) = "" Then
                    MessageBox.Show(Me, "検索文字列に不正な文字列が含まれているため処理を続行できません。", vbInformation)
                    Return False
                Else
                    Try
                        Dim Regex = New Regex(Searchs(Index), RegexOption)
                        Regex.IsMatch("")
                    Catch ex As Exception
                        MessageBox.Show(Me, String.Format("検索文字列の指定「{0}」に不正な正規表現が含まれている為、処理が続行できません。",
                                                          Searchs(Index)),
                                        AppName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End Try

                End If
            Next Index
            ' Screen updating, automatic calculation and alerts are switched off only from here
            ' on. The outer Finally restores the values read at the start.
            With GalviNor.GarviLia.Globle.ExcelApp
                .ScreenUpdating = False
                .Calculation = XlCalculation.xlCalculationManual
                .DisplayAlerts = False
            End With
            Select Case Me.cmbTarget.SelectedIndex
                Case 0
                    ' A used range of exactly one cell triggers a confirmation. Answering No ends
                    ' the run.
                    If WorkBooks.UsedRange.Cells.Rows.Count = 1 And WorkBooks.UsedRange.Cells.Columns.Count = 1 Then
                        If MessageBox.Show(Me, "複数シートを含んでいます。アクティブシートのみ処理してよろしいですか？",
                                           AppName,
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Return False
                        End If
                    End If

                    For Index = LBound(Searchs) To UBound(Searchs) - 1
                        ' Line feeds are removed from the stored pattern before it is compiled.
                        ' The array entry itself is changed, so later uses see the stripped text.
                        Searchs(Index) = Replace(Searchs(Index), vbLf, "")
                        Dim Regex = New Regex(Searchs(Index), RegexOption)
                        ' Cleared for each string, so earlier hits are not exported again.
                        Me._resultCount = 0
                        Me._results = Nothing
                        ' A False result from SearchSheet ends the whole run with False, before
                        ' any export for that string.
                        If Not SearchSheet(WorkBooks, Searchs(Index), Replaces(Index), Comments(Index), Regex) Then
                            Return False
                        End If
                        If Me._resultCount > 0 Then
                            ExportToExcel(WorkBooks)
                            Me._totalHits += Me._resultCount
                        End If
                    Next
                    ' _workbook is re-activated after the searches when it is set, so Excel ends
                    ' up showing it.
                    If Not Me._workbook Is Nothing Then
                        Me._workbook.Activate()
                    End If
                Case 1
                    ' UBound(Searchs) equals the number of search strings because of the trailing
                    ' empty slot. For example, four sheets and three strings give a maximum of 12.
                    ' Sheets that are skipped never advance the bar.
                    Me.ToolStripProgressBarProcessing.Maximum = (WorkBook.Sheets.Count * UBound(Searchs))
                    Me.ToolStripProgressBarProcessing.Minimum = 0
                    Me.ToolStripProgressBarProcessing.Value = 0
                    For Each sh In WorkBook.Sheets
                        ' The sheet whose name equals _outputPath is never searched. The name
                        ' filter uses Like on upper-cased text, so "DATA*" matches "Data_Jan". A
                        ' blank filter matches every sheet.
                        If sh.Name <> Me._outputPath Then
                            If Trim(Me.txtSheetName.Text) = "" Or UCase(sh.Name) Like UCase(Me.txtSheetName.Text) Then
                                For Index = LBound(Searchs) To UBound(Searchs) - 1
                                    ' Cancellation is checked before each search and again after
                                    ' each DoEvents, at string, sheet and loop level. A cancel
                                    ' seen right after a search skips that string's export and
                                    ' leaves the sheet loop too.
                                    If GalviNor.GarviLia.Globle.IsCanceled Then
                                        Return False
                                    End If
                                    Searchs(Index) = Replace(Searchs(Index), vbLf, "")
                                    Dim Regex = New Regex(Searchs(Index), RegexOption)
                                    ' These are cleared per sheet and search string so that earlier
                                    ' hits are not carried into the next export.
                                    Me._resultCount = 0
                                    Me._results = Nothing
                                    If Not SearchSheet(sh, Searchs(Index), Replaces(Index), Comments(Index), Regex) Then
                                        Return False
                                    End If
                                    Me.ToolStripProgressBarProcessing.Value += 1
                                    ' DoEvents lets the form repaint the progress bar and handle a
                                    ' cancel click while the loop runs.
                                    System.Windows.Forms.Application.DoEvents()
                                    If GalviNor.GarviLia.Globle.IsCanceled Then
                                        Exit For
                                    End If
                                    If Me._resultCount > 0 Then
                                        ExportToExcel(sh)
                                        Me._totalHits += Me._resultCount
                                    End If
                                Next
                                System.Windows.Forms.Application.DoEvents()
                                If GalviNor.GarviLia.Globle.IsCanceled Then
                                    Exit For
                                End If
                            End If
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        If GalviNor.GarviLia.Globle.IsCanceled Then
                            Exit For
                        End If
                    Next
                    If Not Me._workbook Is Nothing Then
                        Me._workbook.Activate()
                    End If
                Case 2
                    ' A blank folder path is rejected at once. Otherwise the user must confirm
                    ' processing every workbook beneath the folder.
                    If Trim(Me.txtDirectory.Text) <> "" Then
                        Dim cTotalFiles As Long = 0
                        Dim cProcessedFiles As Long = 0
                        If MessageBox.Show(Me, "指定されたフォルダ配下の全てのExcelブックを処理します。よろしいですか？",
                        AppName, MessageBoxButtons.YesNo,
                                                                      MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Me.ToolStripStatusLabelSearch.Text = ""
                            Return False
                        Else
                            If System.IO.Directory.Exists(Me.txtDirectory.Text) Then
                                Me.ToolStripStatusLabelSearch.Text = "フォルダ配下の全てのブックを対象にファイル数を数えています・・・"
                                ' cTotalFiles starts at zero and is passed to CountMatchingFiles.
                                ' If it is still zero afterwards, no workbook was found and the
                                ' run stops without creating a second Excel instance.
                                CountMatchingFiles(Me.txtDirectory.Text, Searchs, Replaces, Comments, cTotalFiles)
                                If cTotalFiles = 0 Then
                                    MessageBox.Show(Me, "指定されたフォルダにExcelブックが一つもありません。処理を中止します。" & vbCrLf &
                                                    "※処理対象はxls及びxlsxのブックです。", AppName,
                                                                                           MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Return False
                                Else
                                    ' Folder mode opens its workbooks in a new Excel Application,
                                    ' not in the host instance. That instance's own settings are
                                    ' saved so that Finally can restore them before it quits.
                                    Dim wkApplicationForSearch As NetOffice.ExcelApi.Application = New NetOffice.ExcelApi.Application
                                    Dim wkScreenUpdating As Boolean
                                    Dim wkCalculation As Integer
                                    Dim wkDisplayAlerts As Boolean
                                    Try
                                        With wkApplicationForSearch
                                            wkScreenUpdating = .ScreenUpdating()
                                            wkCalculation = .Calculation()
                                            wkDisplayAlerts = .DisplayAlerts()
                                        End With
                                        ' Results are cleared once for the whole folder search
                                        ' instead of once per string. The progress bar counts
                                        ' files, so its maximum is the counted total.
                                        Me._results = Nothing
                                        Me._resultCount = 0
                                        Me.ToolStripProgressBarProcessing.Maximum = cTotalFiles
                                        Me.ToolStripProgressBarProcessing.Minimum = 0
                                        Me.ToolStripProgressBarProcessing.Value = 0

                                        Me.ToolStripStatusLabelSearch.Text = "ブックを順に開いて処理対象のシートを検索しています・・・"
                                        ' A False result from SearchDirectory is treated as a
                                        ' cancel. The status line says so, and the run ends.
                                        If Not SearchDirectory(wkApplicationForSearch, Me.txtDirectory.Text, Searchs, Replaces, Comments, cProcessedFiles, RegexOption) Then
                                            Me.ToolStripStatusLabelSearch.Text = "キャンセルされました。"
                                            Return False
                                        End If


                                        Me.ToolStripStatusLabelSearch.Text = String.Format("該当ファイル：{0}件中{1}件を処理しました。", cTotalFiles,
                                                                                           cProcessedFiles)
                                    Catch ex As Exception
                                        ' The rethrown exception still passes through the Finally
                                        ' below, so the second Excel instance is quit. The outer
                                        ' Catch then reports it.
                                        Throw ex
                                    Finally
                                        ' Calculation is only written back while this instance has
                                        ' a workbook open, as with the host instance. The instance
                                        ' is then quit, disposed and set to Nothing.
                                        If Not wkApplicationForSearch Is Nothing Then
                                            With wkApplicationForSearch
                                                .ScreenUpdating = wkScreenUpdating
                                                If wkApplicationForSearch.Workbooks.Count > 0 Then
                                                    .Calculation = wkCalculation
                                                End If
                                                .DisplayAlerts = wkDisplayAlerts
                                            End With
                                            If Not wkApplicationForSearch Is Nothing Then
                                                wkApplicationForSearch.Quit()
                                                wkApplicationForSearch.Dispose()
                                                wkApplicationForSearch = Nothing
                                            End If
                                        End If

                                    End Try
                                End If
                                If Not Me._workbook Is Nothing Then
                                    Me._workbook.Activate()
                                End If
                                ' A cancel during the folder search still re-activates _workbook
                                ' first, then returns False.
                                If GalviNor.GarviLia.Globle.IsCanceled Then
                                    Return False
                                End If
                            Else
                                ' This branch is reached when the folder path does not exist. It
                                ' shows the matching message, moves focus to the folder box and
                                ' stops the run.
                                If "".Equals(Me.txtDirectory.Text.Trim) Then
                                    MessageBox.Show(Me, "処理対象のフォルダが選択されていません。選択して下さい",
                                                    AppName, MessageBoxButtons.OK,
                                                                                      MessageBoxIcon.Error)
                                Else
                                    MessageBox.Show(Me, String.Format("選択されているフォルダ「{0}」が存在しません。存在するフォルダを選択して下さい",
                                                                      Me.txtDirectory.Text), AppName,
                                                                      MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                                Me.txtDirectory.Focus()
                                Return False
                            End If
                        End If
                    Else
                        MessageBox.Show(Me, "処理対象のフォルダが選択されていません。選択して下さい", AppName, MessageBoxButtons.OK,
                                                                                          MessageBoxIcon.Error)
                        Return False
                    End If
            End Select
            ' Reached only when the chosen branch finishes without returning early.
            Return True
        Catch ex As Exception
            ' Any unexpected exception is shown through the shared ShowMessage and turned into a
            ' False result. The Finally below still restores Excel's settings.
            GalviNor.GarviLia.Globle.ShowMessage("", ex, False)
            Return False
        Finally
            ' Runs on every exit, success, failure or early return, and puts back the three values
            ' read at the start. Excel rejects setting Calculation while no workbook is open, hence
            ' the count check.
            If Not GalviNor.GarviLia.Globle.ExcelApp Is Nothing Then
                With GalviNor.GarviLia.Globle.ExcelApp
                    .ScreenUpdating = ScreenUpdating
                    .DisplayAlerts = DisplayAlerts
                    If .Workbooks.Count > 0 Then .Calculation = Calculation
                End With
            End If
        End Try
    End Function
End Class
End Namespace
