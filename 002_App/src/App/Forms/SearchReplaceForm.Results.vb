' Builds an Excel report from the form's search or replace matches, and keeps the list of those
' matches. AddResult appends entries to the shared _results array, which _resultCount counts. When
' the remark is "Ret也" and Check3D is checked, it merges hits on the same row, using
' FindResultIndex to locate them. ExportToExcel then writes each entry as a row of a results
' workbook, which it reuses or creates. When Check3D is on, it also calls CopyRowToSheet to copy
' the matching source row beside that entry. The small helpers wrap single Excel or regex calls
' and turn failures into a default result.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports NetOffice.ExcelApi.Enums
Imports GalviNor.Helper

Imports NetOffice.ExcelApi

Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits Form


    ''' <summary>
    ''' sourceSheet supplies the used column count and the rows that CopyRowToSheet copies. Report
    ''' rows are appended below whatever the results sheet already holds, so repeated exports add to
    ''' the same sheet.
    ''' </summary>
    Private Sub ExportToExcel(ByVal sourceSheet As Object)
        Try
            Dim sheetCount As Integer
            Dim columnCount As Integer
            Try
                ' If reading the count throws, the workbook reference is dropped, so the block
                ' below creates a new workbook instead of writing to the old one.
                If Not _workbook Is Nothing Then sheetCount = _workbook.Worksheets.Count
            Catch ex As Exception
                _workbook = Nothing
            End Try


            'get
            If _workbook Is Nothing OrElse sheetCount = 0 Then
                _workbook = GalviNor.GarviLia.Globle.ExcelApp.Workbooks.Add()
                _worksheet = CType(_workbook.Worksheets.Add, Worksheet)
                ' Replacing only the word "Sheet" keeps Excel's number, so a sheet named Sheet2
                ' becomes 搜索结果2.
                _worksheet.Name = Replace(_worksheet.Name, "Sheet", "搜索结果")
            End If


            'title
            If _resultCount > 0 Then
                _worksheet.Cells(1, 1).Value = "工作簿"
                _worksheet.Cells(1, 2).Value = "工作表"
                _worksheet.Cells(1, 3).Value = "单元格/图表"
                _worksheet.Cells(1, 4).Value = "公式/值"
                If Me.RadioButtonReplace.Checked = True Then
                    _worksheet.Cells(1, 5).Value = "替换"
                Else
                    _worksheet.Cells(1, 5).Value = ""
                End If


                _worksheet.Cells(1, 6).Value = "备注"
                _worksheet.Cells(1, 7).Value = "源公式"


                columnCount = sourceSheet.UsedRange.Columns.Count
                ' The copied source row starts at column 8, so it is capped at the sheet's column
                ' total minus 7 to stay inside the sheet.
                If columnCount > _worksheet.Columns.Count - 7 Then columnCount = _worksheet.Columns.Count - 7
                ' The text format makes Excel store values and formulas as plain text instead of
                ' evaluating or converting them.
                _worksheet.Cells.NumberFormat = "@"
            End If

            Dim rowIndex As Long
            ' AddResult keeps one spare slot at the end, so UBound equals _resultCount and this
            ' loop covers exactly the filled entries.
            For i As Long = 0 To UBound(_results) - 1
                ' The row count includes the header row, so with the header and two data rows
                ' present, the next entry goes to row 4.
                rowIndex = _worksheet.UsedRange.Rows.Count + 1
                _worksheet.Cells(rowIndex, 1).Value = _results(i).BookName
                _worksheet.Cells(rowIndex, 2).Value = _results(i).SheetName


                Dim tAry As Object = Split(_results(i).Columns, ",")
                For Each j In tAry
                    If j <> "" AndAlso IsNumeric(j) AndAlso CLng(j) > 0 Then
                        ' A row of 0 gives an empty address. Entries stored with sourceText have
                        ' no row, so they get no address, link or row copy.
                        Dim tStr As String = IIf(_results(i).Row > 0, GalviNor.GarviLia.Common.gfGetColIndexString(CInt(j)) & _results(i).Row, "")
                        If _worksheet.Cells(rowIndex, 3).Value = "" Then
                            SetCellValue(_worksheet.Cells(rowIndex, 3), tStr)
                        Else
                            ' Merged columns build text such as "C5,;E5". CopyRowToSheet's
                            ' fallback strips the ";" and splits on ",".
                            SetCellValue(_worksheet.Cells(rowIndex, 3), _worksheet.Cells(rowIndex, 3).Value & "," & ";" & tStr)
                        End If
                    End If
                Next


                If Me.RadioButtonReplace.Checked = True Then
                    SetCellValue(_worksheet.Cells(rowIndex, 5), _results(i).ReplaceText)
                End If

                _worksheet.Cells(rowIndex, 6).Value = _results(i).Remark


                _worksheet.Cells(rowIndex, 7).Value = _results(i).Formula
                ' This must run after column 3 is filled, because the fallback in CopyRowToSheet
                ' reads the addresses from that column.
                If Me.Check3D.Checked = True AndAlso _results(i).Row > 0 Then
                    CopyRowToSheet(CType(sourceSheet, Worksheet), _worksheet, rowIndex, columnCount, _results(i).Row)
                End If
                SetCellValue(_worksheet.Cells(rowIndex, 4), _results(i).Value)


                ' The link opens the workbook by its full name and uses "[sheet]address" as the
                ' sub-address.
                If _results(i).HasLink = True And _results(i).Row > 0 Then _worksheet.Hyperlinks.Add(CType(_worksheet.Cells(rowIndex, 3), Range), CStr(_worksheet.Cells(rowIndex, 1).Value), "[" & _worksheet.Cells(rowIndex, 2).Value & "]" & _worksheet.Cells(rowIndex, 3).Value)

            Next

            'adjust


            _worksheet.Columns("d").ColumnWidth = 10
            _worksheet.Columns("g").ColumnWidth = 30
            _worksheet.Range("a1:g1").Borders(NetOffice.ExcelApi.Enums.XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
            _worksheet.Range("a1:g1").Borders(NetOffice.ExcelApi.Enums.XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
            _worksheet.Range("a1:g1").Borders(NetOffice.ExcelApi.Enums.XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
            _worksheet.Range("a1:g1").Borders(NetOffice.ExcelApi.Enums.XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
            _worksheet.Range("a1:g1").Borders(NetOffice.ExcelApi.Enums.XlBordersIndex.xlInsideVertical).LineStyle = XlLineStyle.xlContinuous
            _worksheet.Range("a1:g1").interior.colorindex = 35
            ' Marking the report as saved stops Excel from asking to save it when it is closed.
            _workbook.Saved = True


        Catch ex As Exception
            ' The stack trace is shown to the user before the error is passed on to the caller.
            MsgBox(ex.StackTrace)
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Row and column are recorded only when sourceText is empty. Otherwise sourceText replaces the
    ''' formula, and the entry has no cell position.
    ''' </summary>
    Private Sub AddResult(ByVal sheet As Worksheet, ByVal row As Long, ByVal column As Long, ByVal cellValue As String, ByVal formula As String, ByVal replaceText As String, ByVal remark As String, Optional ByVal sourceText As String = "")
        Dim index As Long
        ' The workbook is recorded by its full name, which the result's link opens. When several
        ' columns match on one row, they are merged into one entry keyed by workbook, sheet and
        ' row. Column numbers, values and non-empty replacements are appended with commas.
        If remark = "Ret也" And Me.Check3D.Checked = True Then
            index = FindResultIndex(CStr(sheet.Parent.FullName), sheet.Name, row)
            If index >= 0 Then
                _results(index).Columns &= "," & column '保存出现过的行列
                _results(index).Value &= "," & cellValue 'zhi
                If replaceText <> "" Then _results(index).ReplaceText &= "," & replaceText ' 替换 
            Else '空是新加
                ' This keeps one spare slot at the end. With _resultCount = 2 the bounds become
                ' 0..3 and the entry goes to index 2, which is why the loops stop at UBound - 1.
                ReDim Preserve _results(_resultCount + 1)
                _results(_resultCount).BookName = CStr(sheet.Parent.FullName)
                _results(_resultCount).SheetName = sheet.Name
                _results(_resultCount).Row = row '行
                _results(_resultCount).Columns = CStr(column) '列，保存出现过的行列
                _results(_resultCount).Formula = formula
                _results(_resultCount).Value = cellValue 'zhi
                ' An empty parent name turns off the hyperlink that ExportToExcel would add for
                ' this entry.
                _results(_resultCount).HasLink = IIf(sheet.Parent.name = "", False, True) '超链接

                _results(_resultCount).ReplaceText = replaceText

                _results(_resultCount).Remark = remark '备注
                _resultCount += 1
            End If
        Else
            ' The array grows by one entry per call, but always keeps one unused slot past
            ' _resultCount.
            ReDim Preserve _results(_resultCount + 1)
            _results(_resultCount).BookName = CStr(sheet.Parent.FullName)
            _results(_resultCount).SheetName = sheet.Name
            If sourceText = "" Then
                _results(_resultCount).Row = row '行
                _results(_resultCount).Columns = CStr(column) '列，保存出现过的行列
                _results(_resultCount).Formula = CStr(formula) '公式
            Else
                _results(_resultCount).Formula = sourceText '公式
            End If

            _results(_resultCount).Value = cellValue 'zhi
            _results(_resultCount).HasLink = IIf(sheet.Parent.name = "", False, True) '超链接
            _results(_resultCount).ReplaceText = replaceText
            _results(_resultCount).Remark = remark '备注
            _resultCount += 1
        End If
    End Sub



    '如果有zhi 返回
    Public Function FindResultIndex(ByVal bookName As String, ByVal sheetName As String, ByVal row As Long) As Long
        ' Returns the first entry whose workbook, sheet and row all match, or -1 when there are no
        ' results or no match.
        FindResultIndex = -1
        If _resultCount = 0 Then Exit Function


        For i As Long = 0 To UBound(_results) - 1
            If _results(i).BookName = bookName AndAlso _results(i).SheetName = sheetName AndAlso _results(i).Row = row Then
                FindResultIndex = i
                Exit For
            End If

        Next
    End Function

    ''' <summary>
    ''' Returns False when matching the empty string throws, which also covers a pattern of Nothing.
    ''' </summary>
    Private Function IsValidPattern(ByVal pattern As Regex) As Boolean
        Try
            pattern.Match("")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function GetChartTitle(ByVal chart As Chart) As String
        Try
            ' Any failure reading the title, such as a chart without one, returns Nothing instead
            ' of an error.
            Return chart.ChartTitle.Characters.Text
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub SetFormula(ByVal target As Range, ByVal formula As String)
        Try
            ' Errors from the assignment are ignored, so a rejected formula leaves the cell as it
            ' was, and the caller is not told.
            target.Formula = formula
        Catch ex As Exception
        End Try

    End Sub


    Public Sub CopyRowToSheet(ByVal source As Worksheet, ByVal target As Worksheet, ByVal targetRow As Long, ByVal columnCount As Integer, ByVal sourceRow As Long)
        Try
            With source
                ' The row from column 1 to columnCount goes to the clipboard, and the paste below
                ' places it starting at column 8 of the report row.
                .Range(.Cells(sourceRow, 1), .Cells(sourceRow, columnCount)).Copy()
            End With

            Try
                target.Paste(target.Cells(targetRow, 8))
            Catch ex As COMException
                ' If pasting fails, only the matched cells are copied. For "C5,;E5" in column 3,
                ' the values of C5 and E5 go to columns 8 and 9, and a note is attached to column
                ' 8.
                Try
                    Dim addresses As String()
                    addresses = Split(Replace(CStr(target.Cells(targetRow, 3).Value), ";", ""), ",")
                    For k As Integer = 0 To addresses.Length - 1
                        target.Cells(targetRow, 8 + k).Value = source.Range(addresses(k)).Value
                    Next
                    target.Cells(targetRow, 8).AddComment("如果出现表外关联，需要将第一版excel保存为xls版，然后再进行复制")
                Catch innerEx As Exception
                    Throw innerEx
                End Try

            End Try
        Catch ex As Exception
            MsgBox(ex.StackTrace)
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' The cell is late bound, so any object with a value property works. Failures show a stack
    ''' trace and then rethrow.
    ''' </summary>
    Public Sub SetCellValue(ByVal cell As Object, ByVal value As String)
        Try
            cell.value = value

        Catch ex As Exception
            MsgBox(ex.StackTrace)
            Throw ex
        End Try
    End Sub
End Class
End Namespace
