' Finds files with identical content. The run button checks the folder, size and date inputs and
' collects the name patterns; HashFiles then walks the folder tree, filters the matching files and
' groups full paths under the lowercase hex MD5 of each file's bytes. The groups are written to a
' new worksheet in the active Excel workbook, and the inputs are stored with SaveSetting so the
' Load handler can restore them. The shared Globle.IsCanceled flag is cleared when a run starts
' and set by the stop label, and DoEvents keeps the form responsive so a running search can exit
' early. SetSearchConditions must run before HashFiles, which reads m_FileNamePatternList.
Imports System.IO
Imports GalviNor.GrepAddin
Imports NetOffice.ExcelApi
Imports NetOffice
Imports GalviNor.Helper
Namespace FileSearchAddin
Partial Friend Class FileSearchForm
  ' 検索条件配列 
  Private m_FileNamePatternList As List(Of String)

  ''' <summary>
  ''' Next worksheet row to write; it becomes 2 before output because row 1 holds the headings.
  ''' </summary>
  Private ResultRow As Int64
  ' 結果件数 
  Private cnt As Int64

  ' 終了ボタン
  Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub
  ' 実行ボタン
  Private Sub cmdOutputList_Click(sender As Object, e As EventArgs) Handles cmdOutputList.Click

    ' Any exception in the run is reported through Globle.ShowMessage, and the Finally block turns
    ' screen updating back on even when the run fails partway.
    Try

      Dim ws As Object
      Dim wb As Object
      'ワークブックの取得
      wb = Globle.ExcelApp.ActiveWorkbook
      ' Cleared first so that a stop request left over from an earlier run does not end this one
      ' at once.
      Globle.IsCanceled = False

      ' Every validation exits before a worksheet is added, so bad input leaves the workbook
      ' unchanged.
      If Not System.IO.Directory.Exists(txtFolderPath.Text) Then
        MsgBox("入力されたファイルは存在していません。", MsgBoxStyle.Critical)
        txtFolderPath.Focus()
        Exit Sub
      End If


      ' 項目存在チェック
      If chkDateFlag.Checked = True Then
        If Trim(StartDate.Text) = "" And Trim(StartTime.Text) = "" Then
          MsgBox("開始の日付、時刻の両方を入力してください。", MsgBoxStyle.Critical)
          Exit Sub
        End If
        If Trim(EndDate.Text) = "" And Trim(EndTime.Text) = "" Then
          MsgBox("終了の日付、時刻の両方を入力してください。", MsgBoxStyle.Critical)
          Exit Sub
        End If
      End If

      ' The size is later read with CDbl and multiplied by 1024, so it must be numeric here; for
      ' example 500 becomes a limit of 512000 bytes.
      If chkSizeSetting.Checked Then
        If Trim(chkSize.Text) = "" Then
          MsgBox("ファイルサイズを入力してください。", MsgBoxStyle.Critical)
          chkSize.Focus()
          Exit Sub
        ElseIf Not IsNumeric(Trim(chkSize.Text)) Then
          MsgBox("ファイルサイズは数字で入力してください。", MsgBoxStyle.Critical)
          chkSize.Focus()
          Exit Sub
        End If
      End If

      'コントロールの値を配列に格納
      SetSearchConditions()

      ' A worksheet is added only when at least one pattern was entered; with an empty list
      ' HashFiles would have nothing to match.
      If m_FileNamePatternList.Count > 0 Then
        ws = wb.Worksheets.Add
      Else
        MsgBox("対象項目がありません。開くファイル指定項目１を入力してください", MsgBoxStyle.Critical)
        txtPattern1.Focus()
        Exit Sub
      End If

      ' Screen updating stays off while the cells are written one at a time.
      ws.Application.ScreenUpdating = False

      cnt = 1
      ResultRow = 1

      '検索結果格納用辞書　キー：MD5keyバリュー：ファイル名
      Dim ResultDictionary As New Dictionary(Of String, String)
      'ディレクトリ再帰的探索
      Call HashFiles(txtFolderPath.Text, ResultDictionary)
      ResultRow = 2
      ws.Cells(1, 1).Value = "同じキーの項目は同一のファイルです。"
      ws.Cells(1, 2).Value = "ファイルパス"
      ' 検索結果出力
      Dim kvp As KeyValuePair(Of String, String)
      ' Each dictionary entry becomes one row, with the MD5 key in column 1 and its tab-separated
      ' paths split into cells starting at column 3. A key with two paths fills columns 3 and 4.
      ' Keys with only one path are also written, as a row with a single path.
      For Each kvp In ResultDictionary
        ws.Cells(ResultRow, 1).Value = kvp.Key
        Dim arr() As String = kvp.Value.Split(vbTab)
        Dim i As Integer
        For i = 0 To arr.Length - 1
          ws.Cells(ResultRow, 2 + i + 1).Value = arr(i)
        Next
        ResultRow = ResultRow + 1
      Next

      ' Saving has its own Try that ignores errors, so a storage failure does not block the
      ' completion message.
      Try
        SaveSetting(APP_NAME, CONFIG_FOLDER, "txtFolderPath", txtFolderPath.Text)
        SaveSetting(APP_NAME, CONFIG_FOLDER, "txtPattern1", txtPattern1.Text)
        SaveSetting(APP_NAME, CONFIG_FOLDER, "txtPattern2", txtPattern2.Text)
        SaveSetting(APP_NAME, CONFIG_FOLDER, "txtPattern3", txtPattern3.Text)
        SaveSetting(APP_NAME, CONFIG_FOLDER, "txtPattern4", txtPattern4.Text)
        SaveSetting(APP_NAME, CONFIG_FOLDER, "txtPattern5", txtPattern5.Text)
        SaveSetting(APP_NAME, CONFIG_FOLDER, "chkSizeSetting", chkSizeSetting.Checked)
        SaveSetting(APP_NAME, CONFIG_FOLDER, "chkSize", chkSize.Text)

        ' 時刻まで考慮した日付の保存・読込を行うため、文字列化して保存する。
        Dim dtwkStart As Date
        ' The date part of the date picker and the time part of the time picker are joined into
        ' one value. If parsing fails, the variable keeps Date's default value.
        Date.TryParse(StartDate.Value.ToShortDateString & " " & StartTime.Value.ToShortTimeString, dtwkStart)
        Dim dtwkEnd As Date
        Date.TryParse(EndDate.Value.ToShortDateString & " " & EndTime.Value.ToShortTimeString, dtwkEnd)

        ' A fixed pattern is used so that the Load handler's TryParse can read the date and the
        ' time back together.
        SaveSetting(APP_NAME, CONFIG_FOLDER, "StartDate", dtwkStart.ToString("yyyy/MM/dd HH:mm:ss"))
        SaveSetting(APP_NAME, CONFIG_FOLDER, "EndDate", dtwkEnd.ToString("yyyy/MM/dd HH:mm:ss"))
        SaveSetting(APP_NAME, CONFIG_FOLDER, "chkDateFlag", CStr(chkDateFlag.Checked))

      Catch ex As Exception

      End Try


      ws.Application.ScreenUpdating = True

      ws = Nothing

      ' Reset again so that a stop request does not carry over into the next run.
      Globle.IsCanceled = False

      MsgBox("終了しました。", MsgBoxStyle.Information, APP_NAME)

    Catch ex As Exception
      Call Globle.ShowMessage("", ex, False)
      Exit Sub
    Finally
      ' 画面表示更新再開
      Globle.ExcelApp.ScreenUpdating = True
    End Try

  End Sub

  ''' <summary>
  ''' Walks SearchDir, and its subfolders when chkSubFolder is on, adding each hashed file to
  ''' SearchDictionary under its MD5 key. An exception in one folder skips the rest of that folder
  ''' and its subfolders, but the parent call carries on with the sibling folders.
  ''' </summary>
  Public Sub HashFiles(ByVal SearchDir As String, ByRef SearchDictionary As Dictionary(Of String, String))

    Try

      ' 実行キャンセルされていたら処理を抜ける
      If Globle.IsCanceled Then
        ' Checked on entry to each folder, so a cancelled run unwinds quickly through the
        ' recursive calls.
        Exit Sub
      End If
      ' Files are gathered pattern by pattern from this folder only. A file matched by two
      ' patterns is listed twice and so is hashed twice under the same key.
      Dim patternFileInfos = New List(Of FileInfo)
      For Each pattern In m_FileNamePatternList
        Dim files = System.IO.Directory.GetFiles(SearchDir, pattern)
        For Each file In files
          patternFileInfos.Add(New FileInfo(file))
        Next
      Next
      ' All zero-byte files share one MD5, so this option stops them from forming one large group.
      If chkExcludeZeroByteFiles.Checked Then
        patternFileInfos = patternFileInfos.Where(Function(x) x.Length > 0).ToList
      End If
      ' The date range takes its days from the date pickers and its times from the time pickers.
      Dim rangeStart As Date = StartDate.Value.Date + StartTime.Value.TimeOfDay
      Dim rangeEnd As Date = EndDate.Value.Date + EndTime.Value.TimeOfDay
      ' The filters combine. The size is an upper limit of chkSize × 1024 bytes, so 2 keeps files
      ' of at most 2048 bytes. The date range on LastWriteTime includes both ends.
      If chkDateFlag.Checked = True And chkSizeSetting.Checked = True Then
        patternFileInfos = patternFileInfos.Where(Function(x) x.Length <= CDbl(chkSize.Text) * 1024 And x.LastWriteTime >= rangeStart And x.LastWriteTime <= rangeEnd).ToList
      ElseIf chkDateFlag.Checked = True Then
        patternFileInfos = patternFileInfos.Where(Function(x) x.LastWriteTime >= rangeStart And x.LastWriteTime <= rangeEnd).ToList
      ElseIf chkSizeSetting.Checked = True Then
        patternFileInfos = patternFileInfos.Where(Function(x) x.Length <= CDbl(chkSize.Text) * 1024).ToList
      End If

      '配列に保持されてた数ファイル検索する。
      If patternFileInfos.Count > Globle.MAX_PROCESS_FILES Then

        ' When one folder holds more filtered files than Globle.MAX_PROCESS_FILES, the license
        ' message is shown and this folder and its subfolders are skipped. The caller still goes
        ' on to the sibling folders.
        Common.ShowLicenseMessage()
        Exit Sub

      ElseIf patternFileInfos.Count > 0 Then

        For Each fiwk In patternFileInfos

          '実行キャンセルされていたら処理を抜ける
          If Globle.IsCanceled Then
            ' Exiting here also skips this folder's subfolders, and each remaining folder up the
            ' tree exits at its entry check.
            Exit Sub
          End If

          ' Showing the current path and pumping messages with DoEvents keeps the form repainting,
          ' so the stop label's click can be handled during the run.
          ToolStripStatusLabelCurrentFile.Text = fiwk.FullName
          System.Windows.Forms.Application.DoEvents()

          '処理開始
          'MD5インスタンスの作成
          Using md5 As System.Security.Cryptography.MD5 =
              System.Security.Cryptography.MD5.Create()

            ' The stream and the MD5 object are both created and disposed for each file.
            Using fs As System.IO.FileStream =
                System.IO.File.OpenRead(fiwk.FullName)
              ' ハッシュ値を求める
              Dim bs As Byte() = md5.ComputeHash(fs)
              Dim result As New System.Text.StringBuilder()
              Dim i As Integer
              ' The 16 hash bytes become 32 lowercase hex characters, which serve as the
              ' dictionary key.
              For i = 0 To bs.Length - 1
                result.Append(bs(i).ToString("x2"))
              Next
              Dim strKeyMd5 As String = result.ToString()
              ' The same key means the same content. The path is appended after a tab, the same
              ' character the run button splits on.
              If SearchDictionary.ContainsKey(strKeyMd5) Then
                '辞書にキーが追加されている場合ファイル情報を追加する
                SearchDictionary.Item(strKeyMd5) = SearchDictionary.Item(strKeyMd5) & vbTab & fiwk.FullName
              Else
                '辞書にキーを追加する処理
                SearchDictionary.Add(strKeyMd5, fiwk.FullName)
              End If
            End Using
          End Using

        Next

      End If
      ' サブフォルダ検索をON/OFFできる

      If chkSubFolder.Checked = True Then

        ' サブフォルダの検索
        For Each FoldName In System.IO.Directory.GetDirectories(SearchDir)
          ' 再帰的に自分自身を呼ぶ
          HashFiles(FoldName, SearchDictionary)
        Next
      End If

    Catch ex As Exception
      ' An error in this folder, such as denied access from GetFiles, is reported and ends only
      ' this call.
      Call Globle.ShowMessage("", ex, False)
      Exit Sub
    End Try


  End Sub

  ''' <summary>
  ''' Opens the folder dialog rooted at the desktop and copies the chosen path into the folder box;
  ''' a cancelled dialog leaves the box unchanged.
  ''' </summary>
  Private Sub cmdSelectFolder_Click(sender As Object, e As EventArgs) Handles cmdSelectFolder.Click

    Try
      ' フォルダ選択ダイアログ
      FolderBrowserDialogRootFolder.RootFolder = Environment.SpecialFolder.Desktop
      If FolderBrowserDialogRootFolder.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
        txtFolderPath.Text = FolderBrowserDialogRootFolder.SelectedPath
      End If

    Catch ex As Exception
      Call Globle.ShowMessage("", ex, False)
      Exit Sub
    End Try

  End Sub


  ''' <summary>
  ''' Rebuilds the pattern list from the five boxes in order, skipping blank or whitespace-only
  ''' boxes. Non-blank entries are kept untrimmed.
  ''' </summary>
  Private Sub SetSearchConditions()
    m_FileNamePatternList = New List(Of String)
    If txtPattern1.Text.Trim <> "" Then m_FileNamePatternList.Add(txtPattern1.Text)
    If txtPattern2.Text.Trim <> "" Then m_FileNamePatternList.Add(txtPattern2.Text)
    If txtPattern3.Text.Trim <> "" Then m_FileNamePatternList.Add(txtPattern3.Text)
    If txtPattern4.Text.Trim <> "" Then m_FileNamePatternList.Add(txtPattern4.Text)
    If txtPattern5.Text.Trim <> "" Then m_FileNamePatternList.Add(txtPattern5.Text)
  End Sub


  ''' <summary>
  ''' Restores the previous run's inputs from stored settings and falls back to the CONST_ defaults
  ''' for keys that were never saved.
  ''' </summary>
  Private Sub FileSearchForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    Try


      ' 前回の設定値をコントロールにセット。
      txtFolderPath.Text = GetSetting(APP_NAME, CONFIG_FOLDER, "txtFolderPath", "")
      txtPattern1.Text = GetSetting(APP_NAME, CONFIG_FOLDER, "txtPattern1", CONST_txt1DefultVal)
      txtPattern2.Text = GetSetting(APP_NAME, CONFIG_FOLDER, "txtPattern2", "")
      txtPattern3.Text = GetSetting(APP_NAME, CONFIG_FOLDER, "txtPattern3", "")
      txtPattern4.Text = GetSetting(APP_NAME, CONFIG_FOLDER, "txtPattern4", "")
      txtPattern5.Text = GetSetting(APP_NAME, CONFIG_FOLDER, "txtPattern5", "")


      ' Boolean.Parse accepts only text such as True or False. Any other text jumps to the Catch,
      ' and the controls after this line keep their designer values.
      chkDateFlag.Checked = Boolean.Parse(GetSetting(APP_NAME, CONFIG_FOLDER, "chkDateFlag", CONST_txtDateFlag))


      '日付時刻は文字列型で保存しているため、変換して設定。
      Dim dtwkStart As Date
      ' By default the start is 365 days before today and the end is now.
      Date.TryParse(GetSetting(APP_NAME, CONFIG_FOLDER, "StartDate", Date.Today.Subtract(New System.TimeSpan(1 * 365, 0, 0, 0))), dtwkStart)

      Dim dtwkEnd As Date
      Date.TryParse(GetSetting(APP_NAME, CONFIG_FOLDER, "EndDate", DateTime.Now), dtwkEnd)

      ' The same value feeds both pickers of each pair, because HashFiles takes the date part from
      ' one and the time part from the other.
      StartDate.Value = dtwkStart
      StartTime.Value = dtwkStart
      EndDate.Value = dtwkEnd
      EndTime.Value = dtwkEnd

      ' Disabled directly because CheckedChanged fires only when the value actually changes.
      If chkDateFlag.Checked = False Then
        StartDate.Enabled = False
        StartTime.Enabled = False
        EndDate.Enabled = False
        EndTime.Enabled = False
      End If


      ' チェック状態を保存したもので上書き
      chkSizeSetting.Checked = Boolean.Parse(GetSetting(APP_NAME, CONFIG_FOLDER, "chkSizeSetting", CONST_txtFileSize))
      chkSize.Text = GetSetting(APP_NAME, CONFIG_FOLDER, "chkSize", CONST_Val1M)

      chkExcludeZeroByteFiles.Checked = Boolean.Parse(GetSetting(APP_NAME, CONFIG_FOLDER, "chkExcludeZeroByteFiles", CONST_txtZeroByteFiles))
      chkSubFolder.Checked = Boolean.Parse(GetSetting(APP_NAME, CONFIG_FOLDER, "chkSubFolder", CONST_txtSubFolder))
      chkOutputLink.Checked = Boolean.Parse(GetSetting(APP_NAME, CONFIG_FOLDER, "chkOutputLink", CONST_txtOutputLink))

    Catch ex As Exception
      Call Globle.ShowMessage("", ex, False)
      Exit Sub
    End Try

  End Sub


  Private Sub txtFolderPath_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtFolderPath.KeyDown
    ' Dividing KeyData by &H10000 leaves the modifier bits as a small number: Shift 1, Ctrl 2, Alt
    ' 4. So 2 means Ctrl alone.
    Dim KeyCode As Short = CShort(eventArgs.KeyCode)
    Dim Shift As Short = CShort(eventArgs.KeyData \ &H10000)
    ' テキストボックス内の文字列を全選択する
    ' Ctrl-Aの入力をチェック
    If KeyCode = System.Windows.Forms.Keys.A And Shift = 2 Then
      txtFolderPath.SelectionStart = 0
      txtFolderPath.SelectionLength = Len(txtFolderPath.Text)
      txtFolderPath.Focus()
    End If
  End Sub

  ''' <summary>
  ''' The date and time pickers are enabled only while the date filter is on.
  ''' </summary>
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
    ' This only sets the flag; HashFiles acts on it at its next check, before the next file or
    ' folder.
    If MessageBox.Show(Me, "処理を中止しますか？", "停止確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
      Globle.IsCanceled = True
    End If
  End Sub

End Class
End Namespace
