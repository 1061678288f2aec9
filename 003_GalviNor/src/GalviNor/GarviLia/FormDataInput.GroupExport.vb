' Builds one output sheet per group of rows on the configured data sheet of _workbook. A template
' sheet is copied into the output workbook, and the start row's target cells are written to fixed
' addresses. Every later visible, unused row whose target-column values equal the start row's is
' then poured into the template's column blocks, one slot after another. Source rows and template
' slots share one convention: column 1 (row 1 for horizontal blocks) holds StringTable entry 4264
' once they are used. As a result, a start row already absorbed by an earlier group produces no
' sheet.
Imports AddinState
Imports Localization

Namespace GalviNor.GarviLia
    Partial Public Class FormDataInput
        Inherits Form

        ''' <summary>
        ''' 执行表单数据分组导出
        ''' </summary>
        Private Function ImportSheetData(ogsheet As Object, tfsheet As Object, startRow As Integer, wbOut As Object) As Boolean
            ' Returns True when the group for startRow is finished or the row was already used.
            ' Returns False after the row-limit message or after any exception, which is shown
            ' rather than rethrown.
            Dim target As Session.CellTarget
            Dim lastRow As Integer
            Dim copiedCount As Integer
            Dim n As Integer
            Dim checkResult As Boolean
            Dim srcIndex As Integer
            Dim colIndex As Integer
            Dim block As Session.ColumnBlock
            Dim k As Integer
            Dim filledCount As Integer
            Dim newSheet As Object
            Dim sheetName As String
            Try
                TextCurrentRow.Text = CStr(startRow)
                ' A start row whose column 1 already holds the marker belongs to an earlier group,
                ' so no sheet is created for it.
                If _workbook.Sheets(Session.SheetSettings.SheetIndex).Cells(startRow, 1).Value = StringTable.GetString(4264) Then
                    Return True
                End If

                '判断sheet是否已经存在
                sheetName = CStr(startRow)
                If Common.isSheetExist(wbOut, sheetName) Then
                    newSheet = wbOut.Sheets(sheetName).Name
                End If

                ' Copy without a Before argument places the new sheet after the current last
                ' output sheet, and Excel makes the copy active, which the next assignment relies
                ' on.
                _workbook.Activate()
                tfsheet.Activate()

                '创建输出分组表单
                tfsheet.Copy(Nothing, wbOut.Sheets(wbOut.Sheets.Count))
                newSheet = wbOut.ActiveSheet
                ' For start row 7, the name is entry 11286, then 7, then entry 11292.
                newSheet.Name = StringTable.GetString(11286) & CStr(startRow) & StringTable.GetString(11292)

                ' Session arrays are walked from index 1, so element 0 is never read. Each target
                ' copies the start row's cell in intInColumn to the range given by strOutColumn.
                For n = 1 To UBound(Session.CellTargets)
                    target = Session.CellTargets(n)
                    newSheet.Range(target.strOutColumn).Value = _workbook.Worksheets(Session.SheetSettings.SheetIndex).Cells(startRow, target.intInColumn).Value
                Next

                '固定行起始行号
                k = CInt(Session.SheetSettings.StartRow + 1)
                ' Above MAX_PROCESS_ROWS, the license message is shown and False is returned,
                ' while the output sheet already created stays in wbOut.
                lastRow = CInt(_workbook.Sheets(Session.SheetSettings.SheetIndex).UsedRange.Rows.Count)
                If lastRow > Globle.MAX_PROCESS_ROWS Then
                    Common.ShowLicenseMessage()
                    Return False
                End If

                copiedCount = 0
                ' The scan ends at the bound or at the first row IsStopRow reports.
                Do While Not (k > lastRow Or IsStopRow(k))

                    '不符合要求的，不拷贝
                    If _workbook.Sheets(Session.SheetSettings.SheetIndex).Rows(k).Hidden = False Then
                        If _workbook.Sheets(Session.SheetSettings.SheetIndex).Cells(k, 1).Value <> StringTable.GetString(4264) Then

                            ' A row joins the group only when every target input column equals the
                            ' start row's value. Object.Equals compares the boxed values, so a
                            ' number 5 and the text "5" do not match.
                            checkResult = True
                            For n = 1 To UBound(Session.CellTargets)
                                target = Session.CellTargets(n)
                                If Not Object.Equals(_workbook.Worksheets(Session.SheetSettings.SheetIndex).Cells(startRow, target.intInColumn).Value, _workbook.Worksheets(Session.SheetSettings.SheetIndex).Cells(k, target.intInColumn).Value) Then
                                    checkResult = False
                                    Exit For
                                End If
                            Next

                            If checkResult Then
                                For n = 1 To UBound(Session.ColumnBlocks)
                                    block = Session.ColumnBlocks(n)
                                    ' Direction 0 is a vertical block, where a free slot is a
                                    ' template row from FirstRow to LastRow whose column 1 lacks
                                    ' the marker.
                                    If block.Direction = 0 Then
                                        filledCount = 0
                                        ' One matched row takes RecordCount consecutive free
                                        ' slots, or one slot when RecordCount is 0. A nonzero
                                        ' offset writes its column only where (position mod
                                        ' RecordCount) + 1 equals it. For example, with FirstRow
                                        ' 10, RecordCount 2 and offsets 1 and 2, row 10 gets the
                                        ' first column and row 11 the second.
                                        For srcIndex = block.FirstRow To block.LastRow
                                            If newSheet.Cells(srcIndex, 1).Value <> StringTable.GetString(4264) Then
                                                For colIndex = 1 To UBound(block.SourceColumns)
                                                    If block.Offsets(colIndex) <> 0 Then
                                                        If (srcIndex - block.FirstRow) Mod block.RecordCount + 1 = block.Offsets(colIndex) Then
                                                            newSheet.Cells(srcIndex, block.TargetColumns(colIndex)).Value = _workbook.Worksheets(Session.SheetSettings.SheetIndex).Cells(k, block.SourceColumns(colIndex)).Value
                                                        End If
                                                    Else
                                                        newSheet.Cells(srcIndex, block.TargetColumns(colIndex)).Value = _workbook.Worksheets(Session.SheetSettings.SheetIndex).Cells(k, block.SourceColumns(colIndex)).Value
                                                    End If
                                                Next
                                                ' Marking the slot makes the next matched row skip
                                                ' it, so records stack downwards in scan order.
                                                newSheet.Cells(srcIndex, 1).Value = StringTable.GetString(4264)
                                                filledCount = filledCount + 1
                                                If filledCount = block.RecordCount Or block.RecordCount = 0 Then
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    Else
                                        ' Any other direction is a horizontal block over columns
                                        ' FirstColumn to LastColumn, with free-slot markers in row
                                        ' 1 and values written to TargetRows.
                                        filledCount = 0
                                        For srcIndex = block.FirstColumn To block.LastColumn
                                            If newSheet.Cells(1, srcIndex).Value <> StringTable.GetString(4264) Then
                                                For colIndex = 1 To UBound(block.SourceColumns)
                                                    If block.Offsets(colIndex) <> 0 Then
                                                        ' The offset here is the zero-based position in the
                                                        ' column range, so with FirstColumn 3 and LastColumn
                                                        ' 6, an offset of 2 writes only in column 5. An
                                                        ' offset of 0 writes in every slot taken.
                                                        If (srcIndex - block.FirstColumn) Mod (block.LastColumn - block.FirstColumn + 1) = block.Offsets(colIndex) Then
                                                            newSheet.Cells(block.TargetRows(colIndex), srcIndex).Value = _workbook.Worksheets(Session.SheetSettings.SheetIndex).Cells(k, block.SourceColumns(colIndex)).Value
                                                        End If
                                                    Else
                                                        newSheet.Cells(block.TargetRows(colIndex), srcIndex).Value = _workbook.Worksheets(Session.SheetSettings.SheetIndex).Cells(k, block.SourceColumns(colIndex)).Value
                                                    End If
                                                Next
                                                newSheet.Cells(1, srcIndex).Value = StringTable.GetString(4264)
                                                filledCount = filledCount + 1
                                                If filledCount = block.RecordCount Or block.RecordCount = 0 Then
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                Next

                                ' The source row is marked even when no block had a free slot, so
                                ' no later group or start row picks it up again.
                                _workbook.Sheets(Session.SheetSettings.SheetIndex).Cells(k, 1).Value = StringTable.GetString(4264)
                                copiedCount = copiedCount + 1

                                If (UBound(Session.ColumnBlocks) >= 1 And Session.GetPageSize() > 0) AndAlso (copiedCount Mod Session.GetPageSize() = 0) Then
                                    ' Each full page is copied as a continuation page. Its block
                                    ' cells and slot markers are then cleared, so later matches
                                    ' start again at the first slot. Target cells are kept.
                                    newSheet.Copy(After:=wbOut.Sheets(wbOut.Sheets.Count))
                                    ' The copy, placed last and made active, becomes the sheet
                                    ' later matches fill, while the finished page keeps its
                                    ' earlier name.
                                    newSheet = wbOut.ActiveSheet
                                    For n = 1 To UBound(Session.ColumnBlocks)
                                        block = Session.ColumnBlocks(n)
                                        If block.Direction = 0 Then
                                            For srcIndex = block.FirstRow To block.LastRow
                                                For colIndex = 1 To UBound(block.SourceColumns)
                                                    newSheet.Cells(srcIndex, block.TargetColumns(colIndex)).Value = ""
                                                Next
                                                ' Only marker cells are blanked, so other text in
                                                ' column 1 of the template survives the reset.
                                                If newSheet.Cells(srcIndex, 1).Value = StringTable.GetString(4264) Then
                                                    newSheet.Cells(srcIndex, 1).Value = ""
                                                End If
                                            Next
                                        Else
                                            For srcIndex = block.FirstColumn To block.LastColumn
                                                For colIndex = 1 To UBound(block.SourceColumns)
                                                    newSheet.Cells(block.TargetRows(colIndex), srcIndex).Value = ""
                                                Next
                                                If newSheet.Cells(1, srcIndex).Value = StringTable.GetString(4264) Then
                                                    newSheet.Cells(1, srcIndex).Value = ""
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If

                    k = k + 1
                Loop

                ' The status names the last sheet written for this group, which is a continuation
                ' copy whenever a page filled.
                ToolStripStatusLabelInout.Text = CStr(startRow) & StringTable.GetString(11316) & newSheet.Name & StringTable.GetString(11342)

                Return True

            Catch ex As Exception
                Globle.ShowMessage("", ex, False)
                Return False
            End Try
        End Function

    End Class
End Namespace
