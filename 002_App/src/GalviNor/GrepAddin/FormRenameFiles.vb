' Implements a Windows Forms dialog for an Excel add-in that renames or moves files and folders
' listed in two single-column worksheet ranges, one holding source paths and one holding new
' paths. cmdOK_Click reads the ranges row by row, validates each pair, and fills
' DataGridViewPaths. After a confirmation it moves files and creates folders, then deletes source
' folders left empty. Globle.ExcelApp supplies the Excel session. Globle.IsCanceled is the flag
' that the Stop label sets and the work loop polls. The two pick buttons and the color label hide
' the form while an Excel dialog is open.
Imports System.Data
Imports System.IO
Imports NetOffice
Imports NetOffice.ExcelApi
Imports NetOffice.ExcelApi.Enums
Imports NetOffice.Tools
Imports GalviNor.Helper

Namespace GalviNor.GrepAddin
Public Class FormRenameFiles

    ''' <summary>
    ''' Builds the path list from the worksheet, checks every pair, and only then changes the file
    ''' system. The first failed check returns before anything is moved, so the batch either starts
    ''' fully checked or not at all.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'clear
        Globle.IsCanceled = False
        Try
            Dim activeWorkbook As Object
            Dim searchRange As Object
            Dim replaceRange As Object
            activeWorkbook = Globle.ExcelApp.ActiveWorkbook

            Try
                ' The upper-cased address text is resolved through Excel's Range. A bad address
                ' throws, and the Catch reports it in place of a Nothing result.
                searchRange = activeWorkbook.Application.Range(UCase(ComboSearchRange.Text))
                If searchRange Is Nothing Then
                    MessageBox.Show(Me, "シートは存在しません.", "GrepAddin", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ComboSearchRange.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show(Me, "シートは存在しません.", "GrepAddin", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            Try
                replaceRange = activeWorkbook.Application.Range(UCase(ComboReplaceRange.Text))
                If replaceRange Is Nothing Then
                    MessageBox.Show(Me, "シートは存在しません.", "GrepAddin", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ComboReplaceRange.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show(Me, "シートは存在しません.", "GrepAddin", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' Row i of the search range is paired with row i of the replace range, so each range
            ' must be exactly one column.
            If searchRange.Columns.Count > 1 Then
                MsgBox("検索開始ディレクトリ列のみを構成する必要があります.", MsgBoxStyle.Critical, "GalviNor")
                ComboSearchRange.Focus()
                Exit Sub
            End If

            If (replaceRange.Columns.Count > 1) Then
                MsgBox("置換ディレクトリ列のみを構成する必要があります.", MsgBoxStyle.Critical, "GalviNor")
                ComboReplaceRange.Focus()
                Exit Sub
            End If

            ' A range with more rows than Globle.MAX_PROCESS_FILES shows the license message and
            ' stops before any row is read.
            If searchRange.Rows.Count > Globle.MAX_PROCESS_FILES Then
                GalviNor.GarviLia.Common.ShowLicenseMessage()
                Exit Sub
            End If

            Dim bufShowSheets As Long = 0
            DataGridViewPaths.Rows.Clear()
            For i As Object = 1 To searchRange.Rows.Count
                ' The loop also ends once i passes the number of cells in the sheet's UsedRange.
                If i > searchRange.Worksheet.UsedRange.Count Then
                    Exit For
                End If

                ' A row where both cells are empty is skipped silently. A row with only one side
                ' filled aborts with a message and selects the empty cell.
                If searchRange.Cells(i, 1).Value = "" And replaceRange.Cells(i, 1).Value = "" Then
                    Continue For
                End If

                If searchRange.Cells(i, 1).Value = "" Then
                    MsgBox("オリジナルパスが入力されていません.", MsgBoxStyle.Critical, "GrepAddin")
                    searchRange.Cells(i, 1).Select()
                    Exit Sub
                End If

                If replaceRange.Cells(i, 1).Value = "" Then
                    MsgBox("新しいパスが入力されていません.", MsgBoxStyle.Critical, "GrepAddin")
                    replaceRange.Cells(i, 1).Select()
                    Exit Sub
                End If

                If searchRange.Cells(i, 1).Value <> "" Then
                    If Not System.IO.File.Exists(searchRange.Cells(i, 1).Value) And Not System.IO.Directory.Exists(searchRange.Cells(i, 1).Value) Then
                        MsgBox(String.Format("オリジナルパスが存在しません.{0}", searchRange.Cells(i, 1).Value), MsgBoxStyle.Critical, "GrepAddin")
                        searchRange.Cells(i, 1).Select()
                        Exit Sub
                    End If
                End If

                ' Paths are compared after trimming. A row whose two paths match, for example
                ' "C:\a" and " C:\a ", is neither listed nor colored.
                If searchRange.Cells(i, 1).Value.ToString().Trim() <> replaceRange.Cells(i, 1).Value.ToString().Trim() Then
                    Dim rowPath As New DataGridViewRow()
                    bufShowSheets = bufShowSheets + 1
                    rowPath.CreateCells(DataGridViewPaths, searchRange.Cells(i, 1).Value.ToString().Trim(), replaceRange.Cells(i, 1).Value.ToString().Trim())
                    rowPath.HeaderCell.Value = CStr(bufShowSheets) ' text: Mono's row header cell takes only strings

                    DataGridViewPaths.Rows.Add(rowPath)

                    ' Marks each listed source cell with the color shown on LabelColor, converted
                    ' to Excel's OLE color value.
                    searchRange.Cells(i, 1).Interior.Color = System.Drawing.ColorTranslator.ToOle(LabelColor.BackColor)
                End If

            Next i

            Dim itemCount As Integer = 0
            For itemCount = 0 To DataGridViewPaths.Rows.Count - 1
                If DataGridViewPaths.Rows(itemCount).Cells(0).Value <> "" Then
                    ' If the new path already exists as a file or folder, the run aborts unless
                    ' CheckIgnoreExist is checked.
                    If (System.IO.File.Exists(DataGridViewPaths.Rows(itemCount).Cells(1).Value) Or System.IO.Directory.Exists(DataGridViewPaths.Rows(itemCount).Cells(1).Value)) And Not (CheckIgnoreExist.CheckState = CheckState.Checked) Then
                        MsgBox("新しいパスが存在する必要があります." & DataGridViewPaths.Rows(itemCount).Cells(1).Value, MsgBoxStyle.Critical, "GrepAddin")
                        DataGridViewPaths.Rows(itemCount).Cells(0).Selected = True
                        Exit Sub
                    End If
                End If
            Next itemCount

            If MsgBox("Hliuは部門です", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "GrepAddin") = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim lstDirs As List(Of String) = New List(Of String)
            ToolStripProgressBarMakeDirs.Minimum = 0
            ToolStripProgressBarMakeDirs.Maximum = DataGridViewPaths.Rows.Count
            ToolStripProgressBarMakeDirs.Value = 0
            ' A descending sort on the source path puts longer paths sharing a prefix first, so
            ' "C:\a\b" is handled before "C:\a".
            DataGridViewPaths.Sort(DataGridViewPaths.Columns(0), System.ComponentModel.ListSortDirection.Descending)
            For itemCount = 0 To DataGridViewPaths.Rows.Count - 1

                ' DoEvents lets the Stop label's click run mid-loop. A cancel returns at once and
                ' leaves completed moves and created folders in place.
                System.Windows.Forms.Application.DoEvents()
                If Globle.IsCanceled = True Then
                    Exit Sub
                End If
                If DataGridViewPaths.Rows(itemCount).Cells(0).Value <> "" And DataGridViewPaths.Rows(itemCount).Cells(1).Value <> "" AndAlso DataGridViewPaths.Rows(itemCount).Cells(0).Value <> DataGridViewPaths.Rows(itemCount).Cells(1).Value Then
                    ' For a file source, its parent folder is recorded as a removal candidate. The
                    ' file is moved only when the target file is absent, and the target's parent
                    ' folder is created first if needed.
                    If System.IO.File.Exists(DataGridViewPaths.Rows(itemCount).Cells(0).Value) Then
                        If lstDirs.Contains(System.IO.Path.GetDirectoryName(DataGridViewPaths.Rows(itemCount).Cells(0).Value)) = False Then
                            lstDirs.Add(System.IO.Path.GetDirectoryName(DataGridViewPaths.Rows(itemCount).Cells(0).Value))
                        End If

                        If Not System.IO.File.Exists(DataGridViewPaths.Rows(itemCount).Cells(1).Value) Then
                            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(DataGridViewPaths.Rows(itemCount).Cells(1).Value)) Then
                                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(DataGridViewPaths.Rows(itemCount).Cells(1).Value))
                            End If
                            System.IO.File.Move(DataGridViewPaths.Rows(itemCount).Cells(0).Value, DataGridViewPaths.Rows(itemCount).Cells(1).Value)
                        End If

                    ElseIf System.IO.Directory.Exists(DataGridViewPaths.Rows(itemCount).Cells(0).Value) Then
                        If lstDirs.Contains(DataGridViewPaths.Rows(itemCount).Cells(0).Value) = False Then
                            lstDirs.Add(DataGridViewPaths.Rows(itemCount).Cells(0).Value)
                        End If

                        If Not System.IO.Directory.Exists(DataGridViewPaths.Rows(itemCount).Cells(1).Value) Then
                            System.IO.Directory.CreateDirectory(DataGridViewPaths.Rows(itemCount).Cells(1).Value)
                        End If
                    End If
                End If

                ' The bar's Maximum equals the row count, so it advances once per row, including
                ' rows that are skipped.
                ToolStripProgressBarMakeDirs.Value = ToolStripProgressBarMakeDirs.Value + 1
            Next itemCount

            ' After the ascending sort, walking backwards removes child folders before their
            ' parents. Only the folders that the moves emptied are removed; a folder that still
            ' holds entries stays.
            lstDirs.Sort()
            For i As Long = lstDirs.Count - 1 To 0 Step -1
                If System.IO.Directory.Exists(lstDirs(i)) AndAlso Not System.IO.Directory.EnumerateFileSystemEntries(lstDirs(i)).Any() Then
                    System.IO.Directory.Delete(lstDirs(i))
                End If
            Next i

            Globle.IsCanceled = False
            MessageBox.Show(Me, "作業が終了しました.", "GrepAddin", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' An exception ends the batch where it stands; files already moved are not moved back.
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick the search range with Excel's cell-picking InputBox, seeded with the
    ''' current selection's address.
    ''' </summary>
    Private Sub cmdSelectSearchRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectSearchRange.Click
        Try
            Dim activeWorkbook As Object
            Dim selectedRange As String
            Dim retRange As Object

            activeWorkbook = Globle.ExcelApp.ActiveWorkbook

            If Nothing IsNot Globle.ExcelApp.Selection Then
                selectedRange = Globle.ExcelApp.Selection.Address()
            Else
                selectedRange = Nothing
            End If

            Me.Hide()
            ' Type 8 makes Excel return a Range, or False on cancel. The form is hidden while the
            ' user picks cells and shown again in Finally.
            retRange = Globle.ExcelApp.InputBox("検索範囲を取得するセルを選択してください.", "検索範囲の選択", selectedRange, Nothing, Nothing, Nothing, Nothing, 8)
            ' When the user cancels, InputBox returns False and ComboSearchRange keeps its old
            ' text.
            If retRange <> False Then
                ComboSearchRange.Text = retRange.Address()
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        Finally
            Me.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors cmdSelectSearchRange_Click for the replace range and fills ComboReplaceRange.
    ''' </summary>
    Private Sub cmdSelectReplaceRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectReplaceRange.Click
        Try
            Dim activeWorkbook As Object
            Dim selectedRange As String
            Dim retRange As Object

            activeWorkbook = Globle.ExcelApp.ActiveWorkbook

            If Nothing IsNot Globle.ExcelApp.Selection Then
                selectedRange = Globle.ExcelApp.Selection.Address()
            Else
                selectedRange = Nothing
            End If

            Me.Hide()
            retRange = Globle.ExcelApp.InputBox("置換範囲を取得するセルを選択してください.", "置換範囲の選択", selectedRange, Nothing, Nothing, Nothing, Nothing, 8)
            If retRange <> False Then
                ComboReplaceRange.Text = retRange.Address()
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        Finally
            Me.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Only sets the flag that cmdOK_Click checks between rows, so the current row finishes before
    ''' the cancel takes effect.
    ''' </summary>
    Private Sub ToolStripStatusLabelStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabelStop.Click
        If MessageBox.Show(Me, "中止しますか?", "GrepAddin", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Globle.IsCanceled = True
        End If
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub FormRenameFiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Borrows workbook palette slot 40 to run Excel's color editor. The dialog opens preset to red
    ''' 255, green 0, blue 0, and the slot's previous color is put back afterwards.
    ''' </summary>
    Private Sub LabelColor_Click(sender As Object, e As EventArgs) Handles LabelColor.Click
        Try
            Me.Hide()
            Dim bufColor = Globle.ExcelApp.ActiveWorkbook.Colors(40)
            Globle.ExcelApp.Dialogs(XlBuiltInDialog.xlDialogEditColor).Show(40, 255, 0, 0)
            Dim color = Globle.ExcelApp.ActiveWorkbook.Colors(40)
            ' Restoring the saved entry keeps the workbook's palette unchanged by this color pick.
            Globle.ExcelApp.ActiveWorkbook.Colors(40) = bufColor

            ' The color is read as an OLE value with red in the low byte, green next, and blue in
            ' the third byte. For example, &HFF8040 gives red 64, green 128, and blue 255.
            Dim lColorRed = color And &HFF
            Dim lColorGreen = (color \ &H100) And &HFF
            Dim lColorBlue = (color \ 65536.0) And &HFF
            Me.Show()

            LabelColor.BackColor = System.Drawing.Color.FromArgb(lColorRed, lColorGreen, lColorBlue)
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

End Class
End Namespace
