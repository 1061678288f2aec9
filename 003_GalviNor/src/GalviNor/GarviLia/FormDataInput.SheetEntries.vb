' Copies values from one source worksheet into the results sheet of _workbook, the one at
' SheetSettings.SheetIndex, starting at the caller's row and leaving row on the next free row. The
' layout comes from shared AddinState.Session data. CellTargets maps fixed source addresses to
' result columns, and ColumnBlocks describes ranges that repeat down rows or across columns. With
' no blocks the whole sheet gives at most one result row; with blocks, each non-empty position, or
' each group of RecordCount positions, becomes a result row. Rows that receive data also get the
' parent's name and the sheet's name just past InputDataColumnCount, unless omitSource is set.
Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ByRef row is both the first row to write and, on return, the next row to use, so calls for
    ''' several sheets in turn append below one another. A source cell is copied only when it holds
    ''' a value whose text is not empty; otherwise the result cell keeps whatever it already had.
    ''' Nothing is written for a sheet that Common.IsSheetEmpty reports as empty.
    ''' </summary>
    Private Sub WriteSheetEntries(sheet As NetOffice.ExcelApi.Worksheet, ByRef row As Long, Optional omitSource As Boolean = False)
        ' rowEmpty stays True until some source cell has been copied for the current result row;
        ' it decides whether that row gets the fixed cells and source names and whether row moves
        ' on.
        Dim rowEmpty As Boolean
        If Common.IsSheetEmpty(sheet) = False Then
            ' The loops below start at index 1 and never read slot 0 of ColumnBlocks, so an upper
            ' bound of 0 means no blocks are defined and the sheet is read as a single record.
            If UBound(AddinState.Session.ColumnBlocks) = 0 Then
                rowEmpty = True
                ' Each fixed target reads the address in strOutColumn on the source sheet and
                ' writes to column intInColumn of the current result row; for example, a target
                ' with strOutColumn B3 and intInColumn 4 copies B3 into column 4.
                For item = 1 To UBound(AddinState.Session.CellTargets)
                    Dim target = AddinState.Session.CellTargets(item)
                    If sheet.Range(target.strOutColumn).Value Is Nothing = False Then
                        If sheet.Range(target.strOutColumn).Value.ToString <> "" Then
                            ' The value is assigned as read, so numbers and dates keep their type;
                            ' the ToString test above only decides whether the cell counts as
                            ' filled.
                            _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, target.intInColumn).Value = sheet.Range(target.strOutColumn).Value
                            rowEmpty = False
                        End If
                    End If
                Next
                ' Both conditions gate the row advance as well as the source names, so a sheet
                ' whose targets are all blank leaves row where it was.
                If (rowEmpty = False) And (omitSource = False) Then
                    ' The two columns after the InputDataColumnCount data columns record where the
                    ' row came from: the sheet's parent name, which in Excel is the workbook, then
                    ' the sheet name.
                    _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, AddinState.Session.InputDataColumnCount + 1).Value = sheet.Parent.Name
                    _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, AddinState.Session.InputDataColumnCount + 2).Value = sheet.Name
                    row += 1
                End If
            Else
                ' groupCount is declared outside the block loop and is not reset between blocks,
                ' so a group left open by one block keeps filling the same result row in the next
                ' block; it starts at 0 on each call.
                Dim groupCount&
                Dim block As AddinState.Session.ColumnBlock
                For blockIndex = 1 To UBound(AddinState.Session.ColumnBlocks)
                    block = AddinState.Session.ColumnBlocks(blockIndex)
                    ' Direction 0 walks down rows, so pos is a source row and each item has a
                    ' fixed source column. Any other value walks across columns, using fixed
                    ' source rows.
                    If block.Direction = 0 Then
                        ' Items with offset 0 are read at every position, so within one group a
                        ' later non-empty position overwrites the value an earlier position wrote
                        ' to the same result column.
                        For pos As Integer = block.FirstRow To block.LastRow
                            rowEmpty = True
                            ' SourceColumns holds the result column and TargetColumns the column
                            ' read on the source sheet, with Offsets indexed alongside them item
                            ' by item.
                            For item = 1 To UBound(block.SourceColumns)
                                If block.Offsets(item) <> 0 Then
                                    ' An item with a group position is read only at that offset
                                    ' within each run of RecordCount rows, counted from FirstRow.
                                    ' For example, with FirstRow 5 and RecordCount 3, row 7 gives
                                    ' ((7 - 5) Mod 3) + 1 = 3, so only items at position 3 read
                                    ' row 7.
                                    If (((pos - block.FirstRow) Mod block.RecordCount) + 1) = block.Offsets(item) Then
                                        ' A blank cell is skipped without clearing the result
                                        ' cell, so the result row keeps any value an earlier
                                        ' position of the same group wrote there.
                                        If sheet.Cells(pos, block.TargetColumns(item)).Value Is Nothing = False Then
                                            If sheet.Cells(pos, block.TargetColumns(item)).Value.ToString <> "" Then
                                                _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, block.SourceColumns(item)).Value = sheet.Cells(pos, block.TargetColumns(item)).Value
                                                rowEmpty = False
                                            End If
                                        End If
                                    End If
                                Else
                                    If sheet.Cells(pos, block.TargetColumns(item)).Value Is Nothing = False Then
                                        If sheet.Cells(pos, block.TargetColumns(item)).Value.ToString <> "" Then
                                            _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, block.SourceColumns(item)).Value = sheet.Cells(pos, block.TargetColumns(item)).Value
                                            rowEmpty = False
                                        End If
                                    End If
                                End If
                            Next
                            ' Fixed cells are copied only once a position has produced block data,
                            ' so each result row carries the sheet-level values next to its block
                            ' values.
                            If rowEmpty = False Then
                                For item = 1 To UBound(AddinState.Session.CellTargets)
                                    Dim target = AddinState.Session.CellTargets(item)
                                    If sheet.Range(target.strOutColumn).Value Is Nothing = False Then
                                        If sheet.Range(target.strOutColumn).Value.ToString <> "" Then
                                            _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, target.intInColumn).Value = sheet.Range(target.strOutColumn).Value
                                            If rowEmpty = True Then rowEmpty = False
                                        End If
                                    End If
                                Next
                                If omitSource = False Then
                                    _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, AddinState.Session.InputDataColumnCount + 1).Value = sheet.Parent.Name
                                    _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, AddinState.Session.InputDataColumnCount + 2).Value = sheet.Name
                                End If
                                ' For example, with FirstRow 5, LastRow 10, RecordCount 3 and
                                ' every row filled, rows 5 to 7 go to result row r, rows 8 to 10
                                ' to r + 1, and row ends at r + 2.
                                groupCount += 1
                                ' Several source positions merge into one result row until
                                ' RecordCount of them have been filled. A RecordCount of 0 gives one
                                ' result row per non-empty position.
                                If (groupCount = block.RecordCount) Or (block.RecordCount = 0) Then
                                    ' Advancing row closes the group, and resetting groupCount
                                    ' makes the next filled position start a fresh result row.
                                    row += 1
                                    groupCount = 0
                                End If
                            End If
                        Next
                        ' At this point rowEmpty reflects only the last position of the block. If
                        ' that position was empty while a group is open, the open row gets the
                        ' fixed cells and source names and the position counts toward the group; no
                        ' new row is started.
                        If rowEmpty = True AndAlso groupCount > 0 Then
                            For item = 1 To UBound(AddinState.Session.CellTargets)
                                Dim target = AddinState.Session.CellTargets(item)
                                If sheet.Range(target.strOutColumn).Value Is Nothing = False Then
                                    If sheet.Range(target.strOutColumn).Value.ToString <> "" Then
                                        _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, target.intInColumn).Value = sheet.Range(target.strOutColumn).Value
                                    End If
                                End If
                            Next
                            If omitSource = False Then
                                _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, AddinState.Session.InputDataColumnCount + 1).Value = sheet.Parent.Name
                                _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, AddinState.Session.InputDataColumnCount + 2).Value = sheet.Name
                            End If
                            groupCount += 1
                            If (groupCount = block.RecordCount) Or (block.RecordCount = 0) Then
                                row += 1
                                groupCount = 0
                            End If
                        End If
                    Else
                        ' Here pos is a source column; each item reads its fixed source row
                        ' TargetRows(item) in that column and writes to SourceColumns(item) of the
                        ' current result row.
                        For pos As Integer = block.FirstColumn To block.LastColumn
                            rowEmpty = True
                            For item = 1 To UBound(block.SourceColumns)
                                If block.Offsets(item) <> 0 Then
                                    ' Column groups are counted from FirstColumn.
                                    ' For example, with FirstColumn 2 and RecordCount 4, column 7
                                    ' gives ((7 - 2) Mod 4) + 1 = 2.
                                    If (((pos - block.FirstColumn) Mod block.RecordCount) + 1) = block.Offsets(item) Then
                                        If sheet.Cells(block.TargetRows(item), pos).Value Is Nothing = False Then
                                            If sheet.Cells(block.TargetRows(item), pos).Value.ToString <> "" Then
                                                _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, block.SourceColumns(item)).Value = sheet.Cells(block.TargetRows(item), pos).Value
                                                rowEmpty = False
                                            End If
                                        End If
                                    End If
                                Else
                                    If sheet.Cells(block.TargetRows(item), pos).Value Is Nothing = False Then
                                        If sheet.Cells(block.TargetRows(item), pos).Value.ToString <> "" Then
                                            _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, block.SourceColumns(item)).Value = sheet.Cells(block.TargetRows(item), pos).Value
                                            rowEmpty = False
                                        End If
                                    End If
                                End If
                            Next
                            ' As for rows: fixed cells go only to a row that received block data,
                            ' before the group may move on to the next row.
                            For item = 1 To UBound(AddinState.Session.CellTargets)
                                Dim target = AddinState.Session.CellTargets(item)
                                If rowEmpty = False AndAlso sheet.Range(target.strOutColumn).Value Is Nothing = False Then
                                    If sheet.Range(target.strOutColumn).Value.ToString <> "" Then
                                        _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, target.intInColumn).Value = sheet.Range(target.strOutColumn).Value
                                    End If
                                End If
                            Next
                            ' Unlike the row direction, an empty last column adds nothing to an
                            ' open group; that row is closed only when later positions, possibly
                            ' in the next block, complete the group, or when all blocks have been
                            ' read.
                            If rowEmpty = False Then
                                If omitSource = False Then
                                    _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, AddinState.Session.InputDataColumnCount + 1).Value = sheet.Parent.Name
                                    _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(row, AddinState.Session.InputDataColumnCount + 2).Value = sheet.Name
                                End If
                                groupCount += 1
                                If (groupCount = block.RecordCount) Or (block.RecordCount = 0) Then
                                    row += 1
                                    groupCount = 0
                                End If
                            End If
                        Next
                    End If

                Next
                ' A group still open when the sheet ends keeps its row, so the next sheet starts
                ' on a row of its own.
                If groupCount > 0 Then row += 1
            End If

        End If
    End Sub

End Class
End Namespace
