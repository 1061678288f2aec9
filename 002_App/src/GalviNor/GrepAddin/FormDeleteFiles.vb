' Deletes the files and folders whose paths are typed into the selected Excel cells, sending them
' to the recycle bin and colouring each cell that led to a deletion. ButtonNext_Click checks the
' input, reads the selection, asks for confirmation, builds the delimiter set and then walks every
' cell. It splits the cell text into candidate paths where the delimiter boxes ask for it. The
' stop label only sets IsCanceled, which the loops poll after DoEvents. The colour label picks the
' highlight colour through Excel's colour dialog.
Option Explicit On

Imports Excel = NetOffice.ExcelApi

Namespace GalviNor.GrepAddin
Public Class FormDeleteFiles

    Private Sub ButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        Dim deleteFileCount As Long, myArray As String(), items As String()
        Try
            ' Clear the flag first so that a stop request left over from an earlier run does not
            ' end this run at once.
            IsCanceled = False
            Dim ActiveWorkbook As Object = ExcelApp.ActiveWorkbook

            '▼ 入力チェック
            If CheckBoxOther.Checked Then
                If (TextBoxOther.Text = "") Then
                    MessageBox.Show(Me, "「その他」の文字を入力してください。", Globle.PROGRAM_NAME, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TextBoxOther.Focus()
                    Exit Sub
                End If
            End If

            '▼ 選択領域を取得する。
            Dim selection
            Try
                ' Selection is late bound. If something other than a range is selected, reading
                ' Cells throws, and the Catch below reports it without deleting anything.
                selection = ActiveWorkbook.Application.Selection.Cells
                If selection Is Nothing Then
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show(Me, _
                                "赤色化コマンドで文字を書き込むセルを選択してください。試験シート(NewSheet)が存在することを確認してください。", _
                                Globle.PROGRAM_NAME, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            '▼ 最終確認
            If MessageBox.Show("一括削除を行います。処理完了後、削除したデータをリサイクルボックスから復元することは可能ですが初期状態へ戻す事はできません。データは自己責任の元、管理をお願いいたします。", _
                                      Globle.PROGRAM_NAME, _
                                      MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            '▼ 改行による区切りを使用するか、またその他の文字による区切りを使用するかにより性質を変える。
            myArray = New String() {}
            ' Splitting uses these separators. vbCrLf comes before vbLf, so a Windows line break
            ' is taken as one separator instead of leaving a stray carriage return. With Crlf and
            ' ";" ticked, "C:\a.txt;C:\b.txt" gives two paths.
            If CheckBoxCrlf.Checked And CheckBoxOther.Checked Then
                myArray = New String() {vbCrLf, vbLf, TextBoxOther.Text}
            ElseIf CheckBoxCrlf.Checked Then
                myArray = New String() {vbCrLf, vbLf}
            Else
                myArray = New String() {TextBoxOther.Text}
            End If

            '▼ 選択領域で行いたい処理を開始する。
            Dim deleteFilePathList = New List(Of String)
            For Each rng As Excel.Range In selection
                ' Exceeding MAX_PROCESS_FILES ends the whole run through the license message
                ' before this range is touched. Deletions already made stay done.
                If rng.Cells.Count > MAX_PROCESS_FILES Then
                    ShowLicenseMessage()
                    Return
                End If

                ' DoEvents lets a click on the stop label run during the loop. IsCanceled is then
                ' seen here and ends the outer loop.
                System.Windows.Forms.Application.DoEvents()               ' ボタンを押しながらキャンセルを拾う
                If IsCanceled Then                                        ' 逐一確認しないと「中止したつもりでも処理が止まらない」感じになる。
                    Exit For
                End If

                ' 行っていく操作を定める。
                For Each c As Excel.Range In rng.Cells
                    If c.Text <> "" Then
                        ' Length is above 1 only when Crlf is ticked. So the text is split
                        ' whenever either box is ticked, and otherwise goes to the whole-cell
                        ' branch.
                        If myArray.Length > 1 OrElse CheckBoxOther.Checked Then

                            items = c.Text.ToString().Split(myArray, StringSplitOptions.None)

                            For Each item As String In items
                                System.Windows.Forms.Application.DoEvents()               ' ボタンを押しながらキャンセルを拾う
                                If IsCanceled Then                                        ' 逐一確認しないと「中止したつもりでも処理が止まらない」感じになる。
                                    ' This leaves only the item loop. Later cells of the same
                                    ' range still run until the outer loop checks the flag again.
                                    Exit For
                                End If
                                ' An item counts as a path only if it contains one of these
                                ' characters. For example "memo" is skipped, while "C:\memo.txt"
                                ' passes because of ":". Checks and deletion use the trimmed text,
                                ' but the status label shows the untrimmed item.
                                If item.Trim.IndexOf("/") >= 0 Or _
                                   item.Trim.IndexOf("¥") >= 0 Or _
                                   item.Trim.IndexOf(":") >= 0 Or _
                                   item.Trim.IndexOf("*") >= 0 Then
                                    ' Files are tried first. A folder is deleted only when
                                    ' CheckBoxDeleteFolders is ticked. ThrowException means that
                                    ' cancelling an error dialog raises an exception into the
                                    ' outer Catch, which ends the run with no summary message.
                                    If System.IO.File.Exists(item.Trim) Then
                                        Me.ToolStripStatusLabelCurrentFile.Text = item
                                        My.Computer.FileSystem.DeleteFile(item.Trim, _
                                                                          Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                                                          Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, _
                                                                          Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
                                        ' Files and folders share one counter. Only whether it is
                                        ' zero matters below.
                                        deleteFileCount += 1                          ' 削除カウントアップ
                                        ' A cell with several deleted paths is painted once per
                                        ' deletion, always with the same colour.
                                        c.Interior.Color = Me.LabelColor.BackColor    ' 削除した場所に色を付ける。
                                    ElseIf Me.CheckBoxDeleteFolders.Checked And System.IO.Directory.Exists(item.Trim) Then
                                        Me.ToolStripStatusLabelCurrentFile.Text = item
                                        My.Computer.FileSystem.DeleteDirectory(item.Trim, _
                                                                               Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                                                               Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, _
                                                                               Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
                                        deleteFileCount += 1                          ' 削除カウントアップ
                                        c.Interior.Color = Me.LabelColor.BackColor    ' 削除した場所に色を付ける。
                                    End If
                                End If
                            Next item

                        ElseIf c.Text.ToString().Trim.IndexOf("/") >= 0 Or _
                                c.Text.ToString().Trim.IndexOf("¥") >= 0 Or _
                                c.Text.ToString().Trim.IndexOf(":") >= 0 Or _
                                c.Text.ToString().Trim.IndexOf("*") >= 0 Then

                            ' Same rules as the split branch, applied to the whole trimmed cell
                            ' text.
                            If System.IO.File.Exists(c.Text.ToString().Trim) Then
                                Me.ToolStripStatusLabelCurrentFile.Text = c.Text.ToString()
                                My.Computer.FileSystem.DeleteFile(c.Text.ToString().Trim, _
                                                                  Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                                                  Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, _
                                                                  Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
                                deleteFileCount += 1                          ' 削除カウントアップ
                                c.Interior.Color = Me.LabelColor.BackColor    ' 削除した場所に色を付ける。

                            ElseIf Me.CheckBoxDeleteFolders.Checked And System.IO.Directory.Exists(c.Text.ToString().Trim) Then
                                Me.ToolStripStatusLabelCurrentFile.Text = c.Text.ToString()
                                My.Computer.FileSystem.DeleteDirectory(c.Text.ToString().Trim, _
                                                                       Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                                                       Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, _
                                                                       Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
                                deleteFileCount += 1                          ' 削除カウントアップ
                                c.Interior.Color = Me.LabelColor.BackColor    ' 削除した場所に色を付ける。
                            End If
                        End If
                    End If
                Next
            Next
            ' Reset so that a cancel does not carry over to the next click.
            IsCanceled = False

            ' Zero covers three cases: nothing matched, nothing existed, or the run was stopped
            ' before any deletion.
            If deleteFileCount = 0 Then
                MessageBox.Show(Me, "削除するファイル/フォルダーが存在しません。", Globle.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(Me, "ファイル/フォルダーの一括削除が完了しました。", Globle.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

        Catch ex As Exception
            ' Any failure, including a cancelled delete dialog, ends here. Deletions made before
            ' it are kept.
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    '▼ 中止ボタン
    Private Sub ToolStripStatusLabelStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabelStop.Click
        ' Asking only sets the flag. The running loop stops at its next DoEvents poll, not
        ' immediately.
        If MessageBox.Show(Me, "実行を中止しますか？", Globle.PROGRAM_NAME, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            IsCanceled = True
        End If
    End Sub

    Private Sub LabelColor_Click(sender As Object, e As EventArgs) Handles LabelColor.Click
        Try
            ' The form is hidden so that Excel's colour dialog is not covered.
            Me.Hide()

            Dim ColorbackupX, ColorX, redX, greenX, blueX
            ' Palette slot 40 is borrowed. Its colour is saved, the Edit Color dialog is shown
            ' starting from red (255,0,0), the chosen value is read back, and the slot is restored
            ' so the workbook palette ends unchanged.
            ColorbackupX = ExcelApp.ActiveWorkbook.Colors(40)
            ExcelApp.Dialogs(NetOffice.ExcelApi.Enums.XlBuiltInDialog.xlDialogEditColor).Show(40, 255, 0, 0)
            ColorX = ExcelApp.ActiveWorkbook.Colors(40)
            ExcelApp.ActiveWorkbook.Colors(40) = ColorbackupX
            ' Excel stores red in the low byte. For example, 33023 gives red 33023 And 255 = 255,
            ' green (33023 \ 256) And 255 = 128, and blue 33023 \ 65536 = 0.
            redX = (ColorX And 255)
            greenX = (ColorX \ 256) And 255
            blueX = (ColorX \ 65536.0) And 255
            Me.Show()
            ' This colour is what ButtonNext_Click paints onto cells whose paths were deleted.
            LabelColor.BackColor = Color.FromArgb(redX, greenX, blueX)

        Catch ex As Exception
            ' Errors are reported here. If the error happens after Hide, the form stays hidden.
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub
End Class
End Namespace
