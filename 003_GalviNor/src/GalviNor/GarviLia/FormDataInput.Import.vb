' Imports data into a target worksheet, driven by a mapping sheet the user picks. The click
' handler first checks the mapping sheet and turns each of its rows into a single-cell target
' (CellTargets) or a multi-cell range entry passed to AddinState.Session.AddDataColumn. It then
' finds the first empty row under the target sheet's data. Last, it hands each source worksheet to
' WriteSheetEntries, taken either from one sheet of the same workbook or from every matching file
' in a chosen folder. Both the target sheet and the mapping sheet are found through settings held
' in AddinState.Session, which other code reads later.
Imports System.Text.RegularExpressions
Imports NetOffice.ExcelApi.Enums
Imports NetOffice.ExcelApi


Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits System.Windows.Forms.Form

    Private Sub ImportButton_Click(sender As System.Object, e As System.EventArgs) Handles CommandDataImport.Click

        ' Declared once, outside the loop, so the same structure is refilled for each multi-cell
        ' mapping row and keeps fields such as intOutColumnCount between rows.
        Dim mappingRow As AddinState.Session.MappingRow

        Try


            ' Records how many columns the target sheet's used range spans, before any check runs,
            ' so the value is set even when validation exits early.
            AddinState.Session.InputDataColumnCount = _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).UsedRange.Columns.Count


            '
            '  Step.1 Data Check
            '

            If ComboMappingSheetName.Text = "" Then
                ' Each validation failure shows a message, moves focus back to the relevant
                ' control and exits without importing anything.
                MessageBox.Show(Me, "Mapping表が選択されていません", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ComboMappingSheetName.Focus()
                Exit Sub
            End If

            If Common.isSheetExist(_workbook, ComboMappingSheetName.Text) = False Then
                MessageBox.Show(Me, "Mapping表 [" & ComboMappingSheetName.Text & "] が存在しません", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ComboMappingSheetName.Focus()
                Exit Sub
            End If

            ' The chosen mapping sheet name is saved into the session only after it is confirmed
            ' to exist.
            AddinState.Session.SheetSettings.MappingSheetName = ComboMappingSheetName.Text

            Dim wksMapping As Object
            wksMapping = _workbook.Sheets(AddinState.Session.SheetSettings.MappingSheetName)

            ' Cells A1 and B1 of the mapping sheet must hold the two expected header texts. This
            ' confirms the chosen sheet really is a mapping table laid out from the top-left
            ' corner.
            If Not GRID_RangeSetting_Row.Equals(wksMapping.Cells(1, 1).Text) _
               Or Not GRID_RangeSetting_Column.Equals(wksMapping.Cells(1, 2).Text) Then
                MessageBox.Show(Me, "Mapping表位置不正確", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ComboMappingSheetName.Focus()
                Exit Sub
            End If

            ToolStripStatusLabelInout.Text = "データを入力しています [GalviNor]..."

            ' Clears any earlier cancel request and resets both target arrays to a single element.
            ' Index 0 is never filled, so real entries start at index 1.
            Globle.IsCanceled = False
            ReDim AddinState.Session.CellTargets(0 To 0)
            ReDim AddinState.Session.ColumnBlocks(0 To 0)

            ' Row 1 holds the headers, so mapping rows are read from row 2 to the last row of the
            ' sheet's used range.
            Dim lngOldRow As Long = 2
            Dim lngDataRow As Long = wksMapping.UsedRange.Rows.Count

            For I As Long = lngOldRow To lngDataRow

                ' Rows with an empty first cell are skipped silently, so blank lines may appear
                ' anywhere in the mapping table.
                If wksMapping.Cells(I, 1).Text IsNot Nothing Then
                    If wksMapping.Cells(I, 1).Text.ToString <> "" Then

                        '
                        '  Setep.1-2 Check Grid area
                        '

                        If Not IsNumeric(wksMapping.Cells(I, 1).Text) Then
                            ' Column A must be a number, because it names a column of the input
                            ' grid.
                            MessageBox.Show(I & "] 列目　はGrid項目ではありません", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ComboMappingSheetName.Focus()
                            Exit Sub
                        End If
                        ' The column number is checked against the grid's column span. For
                        ' example, with StartColumn 2 and five grid columns, values 2 to 6 pass
                        ' and 7 is rejected; the message then shows the last valid number, 5 + 2 -
                        ' 1 = 6.
                        If wksMapping.Cells(I, 1).Text - AddinState.Session.SheetSettings.StartColumn >= AddinState.Session.SheetSettings.Columns.Count Then
                            MessageBox.Show(I & "] 列目　が存在していません [" & (AddinState.Session.SheetSettings.Columns.Count + AddinState.Session.SheetSettings.StartColumn - 1) & "]", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ComboMappingSheetName.Focus()
                            Exit Sub
                        End If

                        '
                        '  Setep.1-3 Get Header setting
                        '
                        Dim strImportDataRange = ""
                        ' Column B holds a range reference, optionally followed by a hyphen and a
                        ' row-count suffix. For example, "B2-((3:))" splits at the first hyphen
                        ' into the reference "B2" and the suffix "((3:))".
                        Dim wksColBasis = ""
                        If wksMapping.Cells(I, 2).Text IsNot Nothing Then
                            If Trim(wksMapping.Cells(I, 2).Text.ToString) <> "" Then
                                wksColBasis = Trim(wksMapping.Cells(I, 2).Text)
                                Dim lNString As Long = InStr(1, wksColBasis, "-")
                                If lNString > 0 Then
                                    strImportDataRange = Microsoft.VisualBasic.Right(wksColBasis, Len(wksColBasis) - lNString)
                                    wksColBasis = Microsoft.VisualBasic.Left(wksColBasis, lNString - 1)
                                End If

                                ' The reference text, with the suffix already removed, is resolved
                                ' against the workbook; a Nothing result means it names no
                                ' existing range.
                                Dim oSheetGetRange As Object = Common.GetRange(wksColBasis, _workbook)

                                If oSheetGetRange Is Nothing Then
                                    MessageBox.Show(Me, "EXCEL表 の Data Input Range が存在していません", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    ComboMappingSheetName.Focus()
                                    Exit Sub
                                Else
                                    ' Only ranges that are both taller and wider than one cell are
                                    ' rejected here, so a single cell, a single row or a single
                                    ' column passes.
                                    If oSheetGetRange.Rows.Count > 1 And oSheetGetRange.Columns.Count > 1 Then
                                        MessageBox.Show(Me, "EXCEL表 の Data Input Rang が複数セルまたは複数列になってる。", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        ComboMappingSheetName.Focus()
                                        Exit Sub
                                    End If
                                End If

                                If strImportDataRange <> "" Then
                                    ' The suffix must contain two opening parentheses, digits, a
                                    ' colon and two closing parentheses, as in "((3:))". IsMatch
                                    ' accepts the pattern anywhere in the text, so the next check
                                    ' also requires that removing spaces, parentheses and colons
                                    ' leaves only a number.
                                    Dim pattern As String = "([(]{2}\d+[:][)]{2})"
                                    Dim ro As RegexOptions = RegexOptions.None
                                    Dim rgx As Regex = New Regex(pattern, ro)
                                    If rgx.IsMatch(strImportDataRange) = False Then
                                        MessageBox.Show(Me, "EXCEL表 の Data Input Range設定　異常です　[" & strImportDataRange & "]", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        ComboMappingSheetName.Focus()
                                        Exit Sub
                                    End If
                                    If IsNumeric(Replace(Replace(Replace(Replace(strImportDataRange, " ", ""), "(", ""), ")", ""), ":", "")) = False Then
                                        MessageBox.Show(Me, "EXCEL表 の Data Input Range設定　異常です　[" & strImportDataRange & "]", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        ComboMappingSheetName.Focus()
                                        Exit Sub
                                    End If
                                End If

                                ' A one-cell range becomes a simple CellTargets entry linking the
                                ' grid column to the reference text; any larger range goes to the
                                ' multi-cell branch.
                                If oSheetGetRange.Rows.Count = 1 And oSheetGetRange.Columns.Count = 1 Then
                                    '
                                    '  Setep.1-4 Add ColID to array
                                    '
                                    ReDim Preserve AddinState.Session.CellTargets(UBound(AddinState.Session.CellTargets) + 1)
                                    With AddinState.Session.CellTargets(UBound(AddinState.Session.CellTargets))
                                        .intInColumn = CInt(wksMapping.Cells(I, 1).Text)
                                    End With
                                    ' The reference kept here is the text without the suffix.
                                    AddinState.Session.CellTargets(UBound(AddinState.Session.CellTargets)).strOutColumn = wksColBasis
                                Else
                                    '
                                    '  Setep.1-4 Add ColID extend Excel to array
                                    '

                                    With mappingRow
                                        .intInColumn = CInt(wksMapping.Cells(I, 1).Text)
                                        ' Unlike strOutColumn above, strOutSheet keeps the whole
                                        ' cell text, suffix included.
                                        .strOutSheet = wksMapping.Cells(I, 2).Text
                                        .intCurrentRow = oSheetGetRange.Row
                                        .intCurrentColumn = oSheetGetRange.Column
                                        ' Bounds are inclusive. A range starting at row 5 with 3
                                        ' rows gives intMaxRow 5 + 3 - 1 = 7.
                                        .intMaxRow = oSheetGetRange.Row + oSheetGetRange.Rows.Count - 1
                                        .intMaxColumn = oSheetGetRange.Column + oSheetGetRange.Columns.Count - 1
                                        .intRowCount = oSheetGetRange.Rows.Count
                                        .intColumnCount = oSheetGetRange.Columns.Count
                                        Dim intImportRows As Integer
                                        ' With no suffix the stripped text is empty and fails
                                        ' IsNumeric, so the slot number falls back to 0; "((3:))"
                                        ' yields 3.
                                        If IsNumeric(Replace(Replace(Replace(Replace(strImportDataRange, " ", ""), "(", ""), ")", ""), ":", "")) Then
                                            intImportRows = CInt(Replace(Replace(Replace(Replace(strImportDataRange, " ", ""), "(", ""), ")", ""), ":", ""))
                                        Else
                                            intImportRows = 0
                                        End If
                                        .intOutColumnNumber = intImportRows
                                        ' The same variable is filled for every mapping row, so
                                        ' intOutColumnCount keeps the largest slot number seen so far.
                                        If intImportRows > .intOutColumnCount Then
                                            .intOutColumnCount = intImportRows
                                        End If
                                        AddinState.Session.AddDataColumn(mappingRow)
                                    End With
                                End If
                            End If
                        End If
                    End If
                End If

            Next

            '
            '  Step.2 Output to EXCEL sheet
            '

            ToolStripStatusLabelInout.Text = "データをフォミュレートしています [GalviNor]..."

            ' Stops when ColumnBlocks has grown past index 1, so at most one multi-cell block is
            ' handled per import.
            If UBound(AddinState.Session.ColumnBlocks) > 1 Then
                MessageBox.Show(Me, "複数列のインポートが未対応です", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim lngRowCount As Long
            Try
                ' Searching for "*" backwards by rows, starting from A1, wraps round to the last
                ' non-empty cell. Adding 1 gives the first empty row under the data; if the sheet
                ' is empty, Find returns Nothing, reading .Row throws, and the count becomes 0.
                lngRowCount = _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells.Find("*", _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(1, 1), XlFindLookIn.xlValues, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlPrevious).Row + 1
            Catch ex1 As Exception
                lngRowCount = 0
            End Try

            ' An empty target sheet ends the import quietly, with no message.
            If lngRowCount = 0 Then
                Exit Sub
            End If

            '  Check rows overflow
            If lngRowCount > Globle.MAX_PROCESS_ROWS Then
                ' Imports that would go past the row limit are refused with the license message
                ' instead of being cut short.
                Common.ShowLicenseMessage()
                Exit Sub
            End If


            ' Index 1 means the source is a worksheet inside the same workbook; any other choice
            ' reads files from a folder.
            If ComboBoxImportType.SelectedIndex = 1 Then
                If ComboBoxImportDataSheet.Text = "" Then
                    MessageBox.Show(Me, "WorkSpace が選択されてません", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ComboBoxImportDataSheet.Focus()
                    Exit Sub
                End If
                Dim sourceSheet As Worksheet
                sourceSheet = _workbook.Worksheets(ComboBoxImportDataSheet.Text)

                ' The final True argument marks this single-sheet path, as opposed to the per-file
                ' loop below, which passes False.
                WriteSheetEntries(sourceSheet, lngRowCount, True)
            Else

                Dim fso As Object
                fso = CreateObject("Scripting.FileSystemObject")

                If Trim(TextImportFolder.Text) = "" Then
                    MessageBox.Show(Me, "Folder が選択されてません", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TextImportFolder.Focus()
                    Exit Sub
                End If

                If Not fso.FolderExists(TextImportFolder.Text) Then
                    MessageBox.Show(Me, "入力されたFolder 不存在", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TextImportFolder.Focus()
                    Exit Sub
                End If

                ' Filename pattern
                Dim filePatterns() As String
                ' INPUT_DATA_FILE_PATTERN holds several filename patterns separated by commas, and
                ' each file is tested against the whole list.
                filePatterns = Split(INPUT_DATA_FILE_PATTERN, ",")

                Dim folder As Object
                folder = fso.GetFolder(TextImportFolder.Text)
                ' The limit counts every file in the folder, including ones the patterns would
                ' skip.
                If folder.Files.Count > Globle.MAX_PROCESS_FILES Then
                    Common.ShowLicenseMessage()
                    Exit Sub
                End If

                ToolStripStatusLabelInout.Text = "ファイルデータ入力されていま..."
                ToolStripProgressBarDataInOut.Minimum = 0
                ' The progress bar also counts every file, and it steps once per file whether or
                ' not that file was imported.
                ToolStripProgressBarDataInOut.Maximum = folder.Files.Count
                ToolStripProgressBarDataInOut.Value = 0

                Dim wkbSource As Object

                For Each file In folder.Files

                    '  Skip ~$ filename (EXCEL temp filename)
                    If Common.IsFilePatternMatched(file.Name, filePatterns) And Not Microsoft.VisualBasic.Left(file.Name, 2) = "~$" Then

                        Dim bIsOpen = False
                        ' A workbook with the same name that is already open in Excel is reused
                        ' and left open afterwards; only workbooks opened here are closed again.
                        For Each wkbSource In _workbook.Application.Workbooks
                            If wkbSource.Name = file.Name Then
                                bIsOpen = True
                                Exit For
                            End If
                        Next
                        If bIsOpen = False Then
                            ' Opens the file without updating links and read-only, and it is
                            ' closed later without saving, so source files are not changed.
                            wkbSource = _workbook.Application.Workbooks.Open(CStr(file.Path), False, True)
                        End If

                        ' A workbook with too many sheets stops the whole folder loop, not just
                        ' this file, after closing it if it was opened here.
                        If wkbSource.Worksheets.Count > Globle.MAX_PROCESS_WORKSHEETS Then
                            Common.ShowLicenseMessage()
                            If bIsOpen = False Then
                                wkbSource.Close(False)
                                wkbSource = Nothing
                            End If
                            Exit For
                        End If

                        For Each sht In wkbSource.Worksheets
                            ' Every worksheet of each matching workbook is passed to
                            ' WriteSheetEntries with the same starting row count.
                            WriteSheetEntries(sht, lngRowCount, False)
                        Next

                        If bIsOpen = False Then
                            wkbSource.Close(False)
                            wkbSource = Nothing
                        End If
                    End If

                    ' Handles pending UI events between files so a cancel action can set
                    ' Globle.IsCanceled while the loop runs.
                    System.Windows.Forms.Application.DoEvents()

                    If Globle.IsCanceled Then
                        If MessageBox.Show(Me, CANCEL_MESSAGE, MESSAGE_TITLE_ERROR, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                            ToolStripStatusLabelInout.Text = "キャンセル中..."
                            Exit For
                        Else
                            ' If the user declines to cancel, the flag is cleared and the loop
                            ' goes on with the next file.
                            Globle.IsCanceled = False
                        End If

                    End If
                    ToolStripProgressBarDataInOut.Value = ToolStripProgressBarDataInOut.Value + 1
                Next file


            End If

            ' Brings the target workbook and sheet back to the front, since opening source files
            ' may have activated other windows.
            _workbook.Activate()

            ' ----  Activate Worksheet Input
            _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Select()

            ' After a confirmed cancel, the sheet is still reselected but no completion message is
            ' shown.
            If Globle.IsCanceled Then Exit Sub

            ToolStripStatusLabelInout.Text = "データ入力完了 [GalviNor]"

            MessageBox.Show(Me, "データ入力完了 [GalviNor]", MESSAGE_TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Any unexpected exception in the steps above ends up here and is passed to
            ' Globle.ShowMessage.
            Globle.ShowMessage("", ex, False)
        End Try

    End Sub

End Class
End Namespace
