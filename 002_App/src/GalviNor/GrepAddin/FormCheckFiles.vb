' Checks that the file and folder paths written in the selected worksheet cells exist, and colors
' each cell whose path is missing. The Next button walks each selected area and reads its
' non-empty cells. It can split a cell's text into several paths and tests each one with
' File.Exists and Directory.Exists. A shared cancel flag in Globle is set from the stop label and
' polled after each DoEvents call, so the form stays responsive during a long scan. The highlight
' color is the color label's back color, which is picked through Excel's palette dialog.
Imports Excel = NetOffice.ExcelApi

Namespace GalviNor.GrepAddin
Public Class FormCheckFiles

    Private Sub ButtonNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonNext.Click
        Try
            ' Clears any stop left from an earlier run, so this run does not end at once.
            Globle.IsCanceled = False

            '確認
            Dim book As Object = Globle.ExcelApp.ActiveWorkbook

            ' Splitting on an empty separator is refused before any cell is read.
            If Me.CheckBoxOther.Checked AndAlso Me.TextBoxOther.Text = "" Then
                MessageBox.Show(Me, "その他を選択した時は検査文字を入力してください。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextBoxOther.Focus()
                Exit Sub
            End If

            Dim activeCells As Object = Nothing

            Try
                ' Each area of a multi-area selection is scanned separately, and a failure while
                ' reading the selection is reported as no selection.
                activeCells = book.Application.Selection.Areas

                If activeCells Is Nothing Then
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show(Me, "選択範囲がありません。検査対象の範囲を選択してください。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' With line breaks or the other separator chosen the cell text is split; with neither,
            ' the whole trimmed cell text is checked as a single path.
            Dim FIND_CHARS As String() = New String() {}

            ' With both boxes ticked and ";" typed, a cell holding "a;b" on one line and "c" on
            ' the next splits into a, b and c.
            If Me.CheckBoxCrlf.Checked And Me.CheckBoxOther.Checked Then
                FIND_CHARS = New String() {vbCrLf, vbLf, Me.TextBoxOther.Text}

            ElseIf Me.CheckBoxCrlf.Checked Then
                FIND_CHARS = New String() {vbCrLf, vbLf}
            Else
                ' When neither box is ticked this array has one element and the other box is
                ' clear, so the whole-text branch runs instead of a split.
                FIND_CHARS = New String() {Me.TextBoxOther.Text}
            End If

            'チェックするファイルをリストアップ
            Dim findFilePaths As New List(Of String)
            Dim arrayOfFindWholeText As String()
            Dim firstCell As Excel.Range
            For Each activeCell As Excel.Range In activeCells
                ' An area with more cells than the limit stops the whole run before any of its
                ' cells is checked.
                If activeCell.Cells.Count > Globle.MAX_PROCESS_FILES Then
                    ShowLicenseMessage()
                    Return
                End If
                Application.DoEvents()
                If Globle.IsCanceled Then
                    Exit For
                End If

                With activeCell
                    ' A merged area or a single cell is checked once as it stands. Larger areas
                    ' are searched column by column for cells showing any value, so blank cells
                    ' are skipped.
                    If (Not ((IsDBNull(activeCell.MergeCells)) OrElse (activeCell.MergeCells = False))) Or activeCell.Cells.Count = 1 Then
                        firstCell = activeCell
                    Else
                        '入力値があるセル範囲を取得
                        firstCell = .Find("*", Nothing, Excel.Enums.XlFindLookIn.xlValues, Excel.Enums.XlLookAt.xlPart, Excel.Enums.XlSearchOrder.xlByColumns, Excel.Enums.XlSearchDirection.xlNext)
                    End If

                    If firstCell IsNot Nothing Then
                        ' Find and FindNext wrap around the area, so the first hit's address marks
                        ' where the search has come full circle.
                        Dim firstAddress As Object = firstCell.Address

                        Do
                            Application.DoEvents()
                            If Globle.IsCanceled Then
                                ' Cancelling here leaves the handler, so the finished message is
                                ' not shown.
                                Exit Sub
                            End If

                            If FIND_CHARS.Length > 1 OrElse Me.CheckBoxOther.Checked Then

                                ' StringSplitOptions.None keeps empty pieces, such as those
                                ' between two line breaks; the blank check below skips them.
                                arrayOfFindWholeText = firstCell.Text.ToString().Split(FIND_CHARS, System.StringSplitOptions.None)

                                For Each v In arrayOfFindWholeText
                                    Application.DoEvents()
                                    If Globle.IsCanceled Then
                                        Exit For
                                    End If

                                    If v.Trim <> "" Then
                                        ' And binds tighter than Or. When non-paths are ignored,
                                        ' only pieces holding a backslash, slash, colon or
                                        ' asterisk are tested; otherwise every non-blank piece is.
                                        If Me.CheckBoxIgnoreNotPath.Checked And (v.Trim.IndexOf("\") >= 0 Or _
                                                                            v.Trim.IndexOf("/") >= 0 Or _
                                                                            v.Trim.IndexOf(":") >= 0 Or _
                                                                            v.Trim.IndexOf("*") >= 0 _
                                                                            ) Or Not Me.CheckBoxIgnoreNotPath.Checked Then

                                            ' The first missing piece colors the cell and skips
                                            ' the rest of that cell's pieces.
                                            If (Not System.IO.File.Exists(v.Trim()) And Not System.IO.Directory.Exists(v.Trim)) Then '存在しないフォルダやファイル
                                                firstCell.Interior.Color = LabelColor.BackColor
                                                Exit For
                                            Else
                                                Me.ToolStripStatusLabelCurrentFile.Text = v
                                            End If
                                        End If
                                    End If
                                Next

                            Else

                                If firstCell.Text.ToString().Trim <> "" Then
                                    If Me.CheckBoxIgnoreNotPath.Checked And (firstCell.Text.ToString().Trim.IndexOf("\") >= 0 Or _
                                                                        firstCell.Text.ToString().Trim.IndexOf("/") >= 0 Or _
                                                                        firstCell.Text.ToString().Trim.IndexOf(":") >= 0 Or _
                                                                         firstCell.Text.ToString().Trim.IndexOf("*") >= 0 _
                                                                        ) Or Not Me.CheckBoxIgnoreNotPath.Checked Then

                                        If (Not System.IO.File.Exists(firstCell.Text.ToString().Trim()) And Not System.IO.Directory.Exists(firstCell.Text.ToString().Trim)) Then '存在しないフォルダやファイル
                                            firstCell.Interior.Color = LabelColor.BackColor
                                        End If
                                        ' In whole-text mode the status shows the cell text
                                        ' whether or not its path exists.
                                        Me.ToolStripStatusLabelCurrentFile.Text = firstCell.Text
                                    End If
                                End If
                            End If

                            ' A merged area or single cell has no further hits to visit.
                            If ((Not ((IsDBNull(activeCell.MergeCells)) OrElse (activeCell.MergeCells = False))) Or activeCell.Cells.Count = 1) Then
                                Exit Do
                            End If
                            Try
                                ' The loop ends when FindNext returns Nothing or comes back to the
                                ' first address.
                                firstCell = .FindNext(firstCell)
                            Catch ex As Exception

                            End Try
                        Loop While (Not firstCell Is Nothing) And (firstCell.Address <> firstAddress)
                    End If
                End With
            Next
            ' Also clears a stop that ended the area loop early, before the finished message.
            Globle.IsCanceled = False

            MessageBox.Show(Me, "終了しました", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ShowMessage("", ex, False)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ToolStripStatusLabelStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripStatusLabelStop.Click
        If (MessageBox.Show(Me, "中止しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
            ' Only sets the shared flag; the scan loops see it the next time they poll after
            ' DoEvents.
            IsCanceled = True
        End If
    End Sub


    Private Sub LabelColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LabelColor.Click
        Try
            Me.Hide()

            ' Palette slot 40 of the workbook is borrowed for the color dialog, and its value is
            ' saved so it can be put back.
            Dim orgNo As Object = ExcelApp.ActiveWorkbook.Colors(40)

            ' Opens Excel's Edit Color dialog on slot 40 with red as the starting color; the
            ' chosen color is written into that slot.
            ExcelApp.Dialogs(Excel.Enums.XlBuiltInDialog.xlDialogEditColor).Show(40, 255, 0, 0)

            Dim v As Object = ExcelApp.ActiveWorkbook.Colors(40)

            'ColorのRGB値に
            ExcelApp.ActiveWorkbook.Colors(40) = orgNo

            ' The palette value keeps red in the low byte, green in the next and blue in the
            ' third, so v = 33023 gives red 255, green 128, blue 0.
            Dim red As Object = v And 255
            Dim green As Object = v \ 256 And 255
            Dim blue As Object = v \ 65536.0 And 255
            Me.Show()

            Me.LabelColor.BackColor = Color.FromArgb(red, green, blue)
        Catch ex As Exception
            ShowMessage("", ex, False)
        End Try
    End Sub
End Class

End Namespace
