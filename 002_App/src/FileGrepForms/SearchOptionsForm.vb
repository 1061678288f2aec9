' Lists the files of a chosen folder, and optionally of its subfolders, that match up to five
' wildcard patterns onto a new worksheet added to Excel's active workbook. The run button checks
' the inputs, builds the pattern list, resets the run counters and calls OutputFolder.
' OutputFolder recurses through the folders and shares writeRow, folderLevel, fileCount and
' licenseMessageShown across its calls, so rows follow one another and tree columns indent by
' depth. Each folder's files are filtered by size, zero length and modified date, optionally
' sorted, then written in the layout the check boxes select. Settings are reloaded at load and
' saved under section "3" after each run, and the stop label sets a shared cancel flag that the
' traversal polls after DoEvents.
Imports System.IO
Imports System.Windows.Forms
Imports GalviNor.GrepAddin

Namespace FileGrepForms
Friend Class SearchOptionsForm

    ''' <summary>
    ''' Non-blank patterns from the five pattern boxes, rebuilt by SetPatternToList before each run;
    ''' OutputFolder passes each one to Directory.GetFiles for every folder.
    ''' </summary>
    Private patternList As List(Of String)
    ''' <summary>
    ''' Last worksheet row written. It is zeroed per run and shared across recursive OutputFolder
    ''' calls, so each folder and file takes the next free row.
    ''' </summary>
    Private writeRow As Long
    ''' <summary>
    ''' Running total of files kept after filtering, summed over every folder visited in a run and
    ''' compared with Globle.MAX_PROCESS_FILES.
    ''' </summary>
    Private fileCount As Long
    ''' <summary>
    ''' Depth of the folder being listed, 1 for the root. In tree layout it is the folder's column,
    ''' and its files go one column to the right.
    ''' </summary>
    Private folderLevel As Long
    ''' <summary>
    ''' Set once the file limit message has been shown, so the message appears at most once per run.
    ''' </summary>
    Private licenseMessageShown As Boolean

    ''' <summary>
    ''' Attribute columns are written only in the unsplit full path layout, so turning them on
    ''' clears the split-to-cells option; the handler below does the reverse, keeping at most one of
    ''' the two checked.
    ''' </summary>
    Private Sub chkOutPutAttributes_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles chkOutPutAttributes.CheckStateChanged

        If chkOutPutAttributes.Checked Then
            chkSplitToCells.CheckState = CheckState.Unchecked
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the handler above; unchecking either box leaves the other unchanged.
    ''' </summary>
    Private Sub chkSplitToCells_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles chkSplitToCells.CheckStateChanged

        If chkSplitToCells.Checked Then
            chkOutPutAttributes.CheckState = CheckState.Unchecked
        End If

    End Sub

    Private Sub cmdClose_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' All input checks run before any sheet is created, so a rejected run leaves the workbook
    ''' untouched, and an early Exit Sub still passes through Finally, which turns the buttons back
    ''' on. The settings are saved after the listing, including when it was stopped.
    ''' </summary>
    Private Sub cmdOutputList_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdOutputList.Click

        Try
            Globle.IsCanceled = False
            ' While a run goes on, neither it nor the close button can be started again (Finally
            ' enables both).
            cmdOutputList.Enabled = False
            cmdClose.Enabled = False

            Dim oBook As Object
            Dim oSheet As Object

            ' The active workbook is read first, but a sheet is added to it only once a non-empty
            ' pattern list exists.
            oBook = Globle.ExcelApp.ActiveWorkbook

            If System.IO.Directory.Exists(txtFolderPath.Text) = False Then
                MsgBox("指定したフォルダが存在しません。", vbCritical)
                txtFolderPath.Focus()
                Exit Sub
            End If

            If chkDateFlag.Checked = True Then
                ' A range end counts as missing only when both its date text and its time text are
                ' blank.
                If Trim(StartDate.Text) = "" And Trim(StartTime.Text) = "" Then
                    MsgBox("終了更新日時の開始を指定してください。", vbCritical)
                    Exit Sub
                End If
                If Trim(EndDate.Text) = "" And Trim(EndTime.Text) = "" Then
                    MsgBox("終了更新日時の終了を指定してください。", vbCritical)
                    Exit Sub
                End If

            End If

            If chkSizeSetting.Checked Then

                If Trim(chkSize.Text) = "" Then
                    MsgBox("ファイルサイズを指定してください。", vbCritical)
                    chkSize.Focus()
                    Exit Sub
                ElseIf Not IsNumeric(Trim(chkSize.Text)) Then
                    MsgBox("ファイルサイズには数字のみ指定可能です。", vbCritical)
                    chkSize.Focus()
                    Exit Sub
                End If

            End If


            ' SetPatternToList refills patternList, which OutputFolder reads in every folder it
            ' visits.
            SetPatternToList()
            If patternList.Count > 0 Then
                ' Every run writes to a freshly added sheet.
                oSheet = oBook.Sheets.Add
            Else
                MsgBox("抽出パターンを指定してください。", vbCritical)
                txtPattern1.Focus()
                Exit Sub
            End If
            ' Screen updating stays off for the whole traversal; it is turned back on below and
            ' again in Finally, so an exception during the run does not leave Excel without
            ' redraws.
            oSheet.Application.ScreenUpdating = False

            ' These four fields carry state through OutputFolder's recursion and must be reset
            ' here before each run.
            folderLevel = 1        'フォルダの階層を定義
            writeRow = 0      '書き込みカウンターをゼロクリア
            fileCount = 0     'ファイルの数
            licenseMessageShown = False     'ライセンスマスクフラグ

            OutputFolder(txtFolderPath.Text, oSheet)

            '保存する設定値をセットする
            Try
                ' Saving has its own Try that swallows errors, so a failed write does not report
                ' the finished listing as failed; keys after the failing one are simply not saved.
                SaveSetting(Me.ProductName, "3", "txtFolderPath", txtFolderPath.Text)             '抽出元フォルダパス
                SaveSetting(Me.ProductName, "3", "txtPattern1", txtPattern1.Text)            '抽出ファイルパターン1
                SaveSetting(Me.ProductName, "3", "txtPattern2", txtPattern2.Text)            '抽出ファイルパターン2
                SaveSetting(Me.ProductName, "3", "txtPattern3", txtPattern3.Text)             '抽出ファイルパターン3
                SaveSetting(Me.ProductName, "3", "txtPattern4", txtPattern4.Text)            '抽出ファイルパターン4
                SaveSetting(Me.ProductName, "3", "txtPattern5", txtPattern5.Text)            '抽出ファイルパターン5


                ' Booleans are stored as their text, True or False, which the Load handler reads
                ' back with Boolean.Parse.
                SaveSetting(Me.ProductName, "3", "chkSizeSetting", Me.chkSizeSetting.Checked)                   'ファイルサイズ制限チェックボックス
                SaveSetting(Me.ProductName, "3", "chkSize", Me.chkSize.Text)                    '数量制限（KB）
                SaveSetting(Me.ProductName, "3", "chkExcludeZeroByteFiles", Me.chkExcludeZeroByteFiles.Checked)        '0KBのファイルも含めるチェックボックス

                SaveSetting(Me.ProductName, "3", "chkOnlyFile", Me.chkOnlyFile.Checked)           'ファイルのみ抽出するチェックボックス
                SaveSetting(Me.ProductName, "3", "chkSubFolder", Me.chkSubFolder.Checked)          'サブフォルダ含むチェックボックス
                SaveSetting(Me.ProductName, "3", "chkOutputPath", Me.chkOutputPath.Checked)          '絶対パスで出力するチェックボックス
                SaveSetting(Me.ProductName, "3", "chkOutputLink", Me.chkOutputLink.Checked)          'リンクで出力するチェックボックス
                SaveSetting(Me.ProductName, "3", "chkOutPutAttributes", Me.chkOutPutAttributes.Checked)        '属性一覧を出力するチェックボックス
                SaveSetting(Me.ProductName, "3", "chkSplitToCells", Me.chkSplitToCells.Checked)        'セル単位で出力するチェックボックス
                SaveSetting(Me.ProductName, "3", "chkOutputTree", Me.chkOutputTree.Checked)             '階層で出力するチェックボックス

                SaveSetting(Me.ProductName, "3", "chkSortByDate", Me.chkSortByDate.Checked)            '更新日時でリスト整列するチェックボックス
                SaveSetting(Me.ProductName, "3", "optAsc", Me.optAsc.Checked)           '引数１:昇順ラジオボタン   
                SaveSetting(Me.ProductName, "3", "optDesc", Me.optDesc.Checked)           '引数２:降順ラジオボタン


                Dim DateORG1 As Date
                Dim DateORG2 As Date

                ' The date pickers' days are saved with the time pickers' times. ToShortTimeString
                ' drops the seconds, so 14:05:37 is stored as 14:05:00.
                Date.TryParse(Me.StartDate.Value.ToShortDateString() + " " + Me.StartTime.Value.ToShortTimeString, DateORG1)
                Date.TryParse(Me.EndDate.Value.ToShortDateString() + " " + Me.EndTime.Value.ToShortTimeString, DateORG2)

                ' Both stamps are stored in a fixed pattern that the Load handler parses back with
                ' Date.TryParse.
                SaveSetting(Me.ProductName, "3", "StartDate", DateORG1.ToString("yyyy/MM/dd HH:mm:ss"))           'チェックボックス０用開始日付
                SaveSetting(Me.ProductName, "3", "EndDate", DateORG2.ToString("yyyy/MM/dd HH:mm:ss"))          'チェックボックス０用終了日付
                SaveSetting(Me.ProductName, "3", "chkDateFlag", Me.chkDateFlag.Checked)          '日付使用するチェックボックス


            Catch ex As Exception

            End Try

            oSheet.Application.ScreenUpdating = True
            oSheet = Nothing

            ' The cancel flag is cleared so a stop pressed during this run does not carry into the
            ' next one.
            Globle.IsCanceled = False
            MsgBox("終了", vbInformation, Me.ProductName)

        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        Finally
            Globle.ExcelApp.ScreenUpdating = True
            cmdOutputList.Enabled = True
            cmdClose.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' フォルダの解析と書き込み
    ''' </summary>
    ''' <param name="argFoldername">解析するフォルダのパス </param>
    ''' <param name="argSheet">シートオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub OutputFolder(argFoldername As String, argSheet As NetOffice.ExcelApi.Worksheet)

        ' OutputFolder writes the folder's own row when the layout has one, then its filtered and
        ' sorted files, then recurses into each subfolder when that option is on. It checks
        ' Globle.IsCanceled after DoEvents on entry, for each pattern and for each file, and
        ' returns at once when it is set; ancestor calls then go on with their remaining
        ' subfolders, each of which returns at its own entry check.
        Dim StrFName As String           'ファイル名を保存する変数
        Dim i As Integer
        Dim TmpFindFileName As String
        Dim tmpStrArray() As String

        Dim ColumnCount As Integer

        Try

            Application.DoEvents()               'イベントを処理する
            If Globle.IsCanceled = True Then
                Exit Sub
            End If

            'ルートフォルダーパスを書き込む
            If chkOutputTree.Checked = True Then
                ' Tree layout: the root row holds the full path in column 1, and each deeper
                ' folder holds only its name in column folderLevel, so a folder named logs at
                ' depth 2 appears as logs in column 2.
                writeRow = writeRow + 1
                If folderLevel = 1 Then
                    argSheet.Cells(writeRow, folderLevel).Value = argFoldername
                Else
                    argSheet.Cells(writeRow, folderLevel).Value = System.IO.Path.GetFileName(argFoldername)
                End If
            ElseIf chkOnlyFile.Checked = True Then
                ' File.Exists is false for a folder path, so in the files-only layout no row is
                ' written for the folder itself.
                If System.IO.File.Exists(argFoldername) = True Then
                    writeRow = writeRow + 1
                    If chkSplitToCells.Checked Then
                        ' Splitting on backslash puts each path segment in its own column, e.g.
                        ' C:\data\logs fills columns 1 to 3 with C:, data and logs.
                        tmpStrArray = Split(argFoldername, "\")
                        For i = LBound(tmpStrArray) To UBound(tmpStrArray)
                            argSheet.Cells(writeRow, i + 1).Value = tmpStrArray(i)
                        Next
                    Else
                        argSheet.Cells(writeRow, 1).Value = argFoldername
                    End If
                End If
            Else
                ' Default layout writes the folder path on its own row above its files.
                writeRow = writeRow + 1
                If chkSplitToCells.Checked Then
                    tmpStrArray = Split(argFoldername, "\")
                    For i = LBound(tmpStrArray) To UBound(tmpStrArray)
                        argSheet.Cells(writeRow, i + 1).Value = tmpStrArray(i)
                    Next
                Else
                    argSheet.Cells(writeRow, 1).Value = argFoldername
                End If
            End If

            ColumnCount = argSheet.UsedRange.Columns.Count
            If ColumnCount < 5 Then ColumnCount = 5
            If ColumnCount > 20 Then ColumnCount = 20

            Dim fileList As New List(Of FileInfo)

            ' Each pattern is matched separately against this folder only, so a file matching two
            ' patterns is added once per match and listed twice.
            For Each StrFName In patternList

                Application.DoEvents()      'イベントを処理する
                If Globle.IsCanceled = True Then
                    Exit Sub
                End If

                For Each TmpFindFileName In System.IO.Directory.GetFiles(argFoldername, StrFName)
                    fileList.Add(New FileInfo(TmpFindFileName))
                Next

            Next

            If chkExcludeZeroByteFiles.Checked Then
                ' When checked, files of length 0 are dropped and every other file is kept.
                fileList = fileList.Where(Function(o) o.Length > 0).ToList()
            End If

            ' Each range end combines the date picker's day with the time picker's time of day, so
            ' a start day D with 09:30:15 gives D at 09:30:15; unlike the saved values, seconds
            ' are kept here.
            Dim rangeStart As Date = StartDate.Value.Date + StartTime.Value.TimeOfDay
            Dim rangeEnd As Date = EndDate.Value.Date + EndTime.Value.TimeOfDay
            If chkDateFlag.Checked And chkSizeSetting.Checked Then

                ' The text box is in KB and the limit is inclusive. For example, 10000 means a
                ' file may be at most 10,240,000 bytes. Both ends of the date range are inclusive
                ' and take their days from the date pickers and their times from the time pickers.
                fileList = fileList.Where(Function(o) o.Length <= (chkSize.Text * 1024) And (o.LastWriteTime >= rangeStart) And (o.LastWriteTime <= rangeEnd)).ToList()

            ElseIf chkDateFlag.Checked Then

                fileList = fileList.Where(Function(o) (o.LastWriteTime >= rangeStart) And (o.LastWriteTime <= rangeEnd)).ToList()

            ElseIf chkSizeSetting.Checked Then

                ' The multiplication converts the text to a number; cmdOutputList_Click has
                ' already checked that it is numeric.
                fileList = fileList.Where(Function(o) o.Length <= (chkSize.Text * 1024)).ToList()

            End If

            If chkSortByDate.Checked Then
                If optAsc.Checked Then
                    ' Sorting happens within one folder, so the order across folders follows the
                    ' traversal. The sort key is LastWriteTime, the date that is listed.
                    fileList = fileList.OrderBy(Function(o) o.LastWriteTime).ToList()
                Else
                    fileList = fileList.OrderByDescending(Function(o) o.LastWriteTime).ToList()
                End If
            End If

            ' fileCount adds up across all folders of the run. The first folder that pushes the
            ' total above Globle.MAX_PROCESS_FILES shows the message and returns before writing
            ' its files or visiting its subfolders.
            fileCount += fileList.Count()
            If (fileCount > Globle.MAX_PROCESS_FILES And licenseMessageShown = False) Then
                licenseMessageShown = True
                Common.ShowLicenseMessage()
                Exit Sub
            End If

            If fileList.Count > 0 Then

                For Each TmpFileInfo As FileInfo In fileList

                    Application.DoEvents()      'イベントを処理する
                    If Globle.IsCanceled = True Then
                        Exit Sub
                    End If

                    ' The status bar shows the file being written; the DoEvents call above lets it
                    ' repaint.
                    ToolStripStatusLabelCurrentFile.Text = TmpFileInfo.FullName

                    writeRow = writeRow + 1

                    ' Tree layout: the file name goes one column to the right of its folder's
                    ' name.
                    If chkOutputTree.Checked = True Then
                        argSheet.Cells(writeRow, folderLevel + 1).Value = TmpFileInfo.Name
                    ElseIf chkOutputPath.Checked = True Then

                        If chkSplitToCells.Checked Then
                            tmpStrArray = Split(TmpFileInfo.FullName, "\")
                            For i = LBound(tmpStrArray) To UBound(tmpStrArray)
                                argSheet.Cells(writeRow, i + 1).Value = tmpStrArray(i)
                            Next
                            ' After the loop, i is one past the last index, so the date lands in
                            ' the column after the last segment: C:\a\b.txt fills columns 1 to 3
                            ' and its date goes in column 4.
                            If chkSortByDate.Checked Then
                                argSheet.Cells(writeRow, i + 1).Value = TmpFileInfo.LastWriteTime()
                            End If
                        Else
                            argSheet.Cells(writeRow, 1).Value = TmpFileInfo.FullName
                            If chkOutputLink.Checked = True Then
                                ' The hyperlink's address and its display text are both the full
                                ' path.
                                argSheet.Cells(writeRow, 1).Hyperlinks.Add(argSheet.Cells(writeRow, 1), TmpFileInfo.FullName, TmpFileInfo.FullName)

                            End If

                            If chkSortByDate.Checked Then
                                argSheet.Cells(writeRow, 2).Value = TmpFileInfo.LastWriteTime()
                            End If

                            ' Attributes fill columns 3 to 11; column 2 holds the modified date
                            ' only when sorting by date is on.
                            If chkOutPutAttributes.Checked Then
                                argSheet.Cells(writeRow, 3).Value = TmpFileInfo.CreationTime()
                                argSheet.Cells(writeRow, 4).Value = TmpFileInfo.LastWriteTime()
                                argSheet.Cells(writeRow, 5).Value = TmpFileInfo.LastAccessTime()
                                argSheet.Cells(writeRow, 6).Value = TmpFileInfo.Length()
                                argSheet.Cells(writeRow, 7).Value = TmpFileInfo.Extension()

                                argSheet.Cells(writeRow, 8).Value = TmpFileInfo.Name()
                                argSheet.Cells(writeRow, 9).Value = TmpFileInfo.Extension()
                                argSheet.Cells(writeRow, 10).Value = TmpFileInfo.FullName()
                                argSheet.Cells(writeRow, 11).Value = argFoldername

                                ' Header notes are added only when this file lands on sheet row 1,
                                ' which happens when no folder row comes before it, as in the
                                ' files-only layout; in other layouts the attribute columns get no
                                ' notes.
                                If writeRow = 1 Then
                                    argSheet.Cells(writeRow, 3).AddComment("作成日時")
                                    argSheet.Cells(writeRow, 4).AddComment("更新日時")
                                    argSheet.Cells(writeRow, 5).AddComment("アクセス日時")
                                    argSheet.Cells(writeRow, 6).AddComment("サイズ（バイト数）")
                                    argSheet.Cells(writeRow, 7).AddComment("拡張子（スーパーユーザ限定機能）")
                                    argSheet.Cells(writeRow, 8).AddComment("ファイル名（スーパーユーザ限定機能）")
                                    argSheet.Cells(writeRow, 9).AddComment("ファイル名（拡張子を含む）")
                                    argSheet.Cells(writeRow, 10).AddComment("フルパス")
                                    argSheet.Cells(writeRow, 11).AddComment("基準開始フォルダのパス")
                                End If
                            End If
                        End If
                    Else
                        ' Remaining layout, with neither tree nor full path chosen: the full path
                        ' goes in column 2 and the date in column 3.
                        argSheet.Cells(writeRow, 2).Value = TmpFileInfo.FullName
                        If chkSortByDate.Checked Then
                            argSheet.Cells(writeRow, 3).Value = TmpFileInfo.LastWriteTime()
                        End If
                    End If

                Next
            End If

            'サブフォルダーすべてを解析するフラグは一番下
            If chkSubFolder.Checked Then
                ' folderLevel is raised for the children and lowered after them, so on return it
                ' again matches this folder's depth for the tree columns.
                folderLevel = folderLevel + 1 'フォルダの階層を定義

                Dim ChildrenFolder As String
                ' Subfolders are visited after this folder's files, so each folder's files sit
                ' directly under its row, followed by the blocks of its subfolders.
                For Each ChildrenFolder In System.IO.Directory.GetDirectories(argFoldername)
                    OutputFolder(ChildrenFolder, argSheet)
                Next
                folderLevel = folderLevel - 1 'フォルダの階層
            End If
        Catch ex As Exception
            ' An error here, such as access being denied by GetFiles, is shown and ends only this
            ' folder's call; the caller goes on with its next subfolder.
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    Private Sub cmdSelectFolder_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdSelectFolder.Click
        Try
            ' The browser opens at the Desktop, and the path box changes only when the user
            ' confirms with OK.
            FolderBrowserDialogRootFolder.RootFolder = Environment.SpecialFolder.Desktop

            If FolderBrowserDialogRootFolder.ShowDialog(Me) = DialogResult.OK Then
                txtFolderPath.Text = FolderBrowserDialogRootFolder.SelectedPath
            End If

        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only boxes are skipped; the others are added untrimmed, in box order 1
    ''' to 5.
    ''' </summary>
    Private Sub SetPatternToList()

        patternList = New List(Of String)

        If txtPattern1.Text.Trim() = "" Then
        Else
            patternList.Add(txtPattern1.Text)
        End If

        If txtPattern2.Text.Trim() = "" Then
        Else
            patternList.Add(txtPattern2.Text)
        End If

        If txtPattern3.Text.Trim() = "" Then
        Else
            patternList.Add(txtPattern3.Text)
        End If

        If txtPattern4.Text.Trim() = "" Then
        Else
            patternList.Add(txtPattern4.Text)
        End If

        If txtPattern5.Text.Trim() = "" Then
        Else
            patternList.Add(txtPattern5.Text)
        End If

    End Sub

    '----------------------------------------------------------
    '　プログラム開始処理
    '----------------------------------------------------------
    Private Sub SearchOptionsForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        ' Load restores the settings written by cmdOutputList_Click, each with a default for first
        ' use. A stored Boolean that is not True or False makes Boolean.Parse throw; the error is
        ' then shown and the controls after it keep their designer values.
        Dim DateORG1 As Date
        Dim DateORG2 As Date

        Try
            ' First-use defaults are an empty folder path and the pattern *.txt.
            txtFolderPath.Text = GetSetting(Me.ProductName, "3", "txtFolderPath", "")     '抽出元フォルダパス
            txtPattern1.Text = GetSetting(Me.ProductName, "3", "txtPattern1", "*.txt")   '抽出ファイルパターン1
            txtPattern2.Text = GetSetting(Me.ProductName, "3", "txtPattern2", "")     '抽出ファイルパターン2
            txtPattern3.Text = GetSetting(Me.ProductName, "3", "txtPattern3", "")      '抽出ファイルパターン3
            txtPattern4.Text = GetSetting(Me.ProductName, "3", "txtPattern4", "")     '抽出ファイルパター4
            txtPattern5.Text = GetSetting(Me.ProductName, "3", "txtPattern5", "")     '抽出ファイルパター5

            chkDateFlag.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkDateFlag", "False"))

            ' Defaults are one year before today at midnight and the current moment; GetSetting
            ' takes text defaults, so these dates are converted to text and parsed back.
            Date.TryParse(GetSetting(Me.ProductName, "3", "StartDate", DateTime.Today.Subtract(New TimeSpan(365, 0, 0, 0))), DateORG1)
            Date.TryParse(GetSetting(Me.ProductName, "3", "EndDate", DateTime.Now), DateORG2)

            ' Each stored stamp feeds both a date picker and a time picker, and a run later takes
            ' only the day from the first and only the time from the second.
            StartDate.Value = DateORG1
            StartTime.Value = DateORG1
            EndDate.Value = DateORG2
            EndTime.Value = DateORG2

            ' The pickers start disabled when the date filter is off, the same rule
            ' chkDateFlag_CheckedChanged applies.
            If chkDateFlag.Checked = False Then
                StartDate.Enabled = False
                StartTime.Enabled = False
                EndDate.Enabled = False
                EndTime.Enabled = False
            End If

            chkSizeSetting.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkSizeSetting", "False"))
            ' The default size limit is 10000 KB.
            chkSize.Text = GetSetting(Me.ProductName, "3", "chkSize", "10000")    '数量制限（KB）

            chkExcludeZeroByteFiles.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkExcludeZeroByteFiles", "True"))   '0KBのファイルも含めるチェックボックス

            chkOnlyFile.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkOnlyFile", "True"))     'ファイルのみ抽出するチェックボックス
            chkSubFolder.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkSubFolder", "True"))    'サブフォルダ含むチェックボックス
            chkOutputPath.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkOutputPath", "True"))    '絶対パスで出力するチェックボックス
            chkOutPutAttributes.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkOutPutAttributes", "False"))   '属性一覧を出力するチェックボックス
            chkOutputLink.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkOutputLink", "False"))    'リンクで出力するチェックボックス

            chkSplitToCells.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkSplitToCells", "False"))            'セル単位で出力するチェックボックス
            chkOutputTree.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkOutputTree", "False"))             '階層で出力するチェックボックス

            chkSortByDate.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "chkSortByDate", "False"))            '更新日時でリスト整列するチェックボックス

            optAsc.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "optAsc", "True"))          '引数１:昇順ラジオボタン   
            optDesc.Checked = Boolean.Parse(GetSetting(Me.ProductName, "3", "optDesc", "False"))          '引数２:降順ラジオボタン

        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try

    End Sub

    Private Sub txtFolderPath_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles txtFolderPath.KeyDown

        Dim KeyCode As Short = eventArgs.KeyCode
        ' KeyData keeps modifiers in its high bits: Control is &H20000, so dividing by &H10000
        ' gives 2 for Control alone, 1 for Shift and 4 for Alt. Shift = 2 therefore means Ctrl
        ' with neither Shift nor Alt.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Ctrl+A selects the whole path text.
        If KeyCode = System.Windows.Forms.Keys.A And Shift = 2 Then
            txtFolderPath.SelectionStart = 0
            txtFolderPath.SelectionLength = Len(txtFolderPath.Text)
            txtFolderPath.Focus()
        End If
    End Sub

    Private Sub chkDateFlag_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDateFlag.CheckedChanged

        If chkDateFlag.Checked = False Then
            StartDate.Enabled = False
            StartTime.Enabled = False
            EndDate.Enabled = False
            EndTime.Enabled = False
        Else
            StartDate.Enabled = True
            StartTime.Enabled = True
            EndDate.Enabled = True
            EndTime.Enabled = True
        End If

    End Sub

    Private Sub ToolStripStatusLabelStop_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabelStop.Click
        ' This click can be handled during a run because OutputFolder calls DoEvents. Setting the
        ' flag makes its next check return, after which the normal finish message still appears.
        Dim result As DialogResult = MessageBox.Show(Me, "処理を中止しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = System.Windows.Forms.DialogResult.Yes Then
            Globle.IsCanceled = True
        End If
    End Sub
End Class
End Namespace
