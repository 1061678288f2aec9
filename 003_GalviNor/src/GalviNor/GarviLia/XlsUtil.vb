' Shared helpers for Excel work through NetOffice ranges, plus a few small array and string
' routines. Some read or reshape a range: counting cells across areas, building the cells before
' or after a given cell, dropping a header row, and grouping rows. Others check whether a range
' touches the sheet's last row or column, select cells and show a message box when it does.
' Unions, intersections and cross-range building go through `Globle.ExcelApp`. The string and
' array helpers without `Shared` can only be called on an instance.
Imports System.Text.RegularExpressions
Imports GalviNor.GarviLia
Imports System.Linq
Imports Excel = NetOffice.ExcelApi


Namespace GalviNor.GarviLia
''' <summary>
''' Excel 工具类
''' </summary>
Public Class XlsUtil
    Public Shared Function myUBound(v) As Integer
        Dim maxIndex As Integer = -1
        ' If `UBound` raises (for example when `v` is not an array), the error is skipped and the
        ' result stays -1.
        On Error Resume Next
        maxIndex = UBound(v)
        myUBound = maxIndex
    End Function

    ''' <summary>
    ''' 返回选择单元格个数
    ''' </summary>
    Public Shared Function getCellsCount(rng As Excel.Range) As Long
        Dim cel As Excel.Range
        Dim count As Long
        ' Each area of a multi-area selection is counted on its own, so A1:B2 plus D1 gives 4 + 1
        ' = 5.
        For Each cel In rng.Areas
            count = count + cel.Cells.Count
        Next
        Return count
    End Function

    ''' <summary>
    ''' 除法四舍五入
    ''' </summary>
    Public Shared Function myRoundUpDiv(numToDiv As Long, numDivBy As Long) As Long
        Dim newNum As Long
        ' Long / Long is a Double that is rounded on assignment, so 5/2 = 2.5 becomes 2 and the
        ' next line raises it to 3. The result is the ceiling for positive inputs, and a zero
        ' divisor makes the conversion to Long fail.
        newNum = numToDiv / numDivBy
        If newNum * numDivBy < numToDiv Then newNum = newNum + 1

        myRoundUpDiv = newNum
    End Function

    ''' <summary>
    ''' 返回单元格的真正的值，去除各种干扰
    ''' </summary>
    Public Shared Function setRngToFaceValue(r As Excel.Range)
        Dim val As Object
        val = r.Value
        ' Contents and formats are cleared before the saved value is written back, so formulas are
        ' replaced by their results and formatting is removed.
        r.ClearContents()
        r.ClearFormats()
        r.Value = val
    End Function

    ''' <summary>
    ''' 获取当前活动单元格之前的所有单元格
    ''' </summary>
    ''' <returns>返回单元格Range对象</returns>
    Public Shared Function rngBeforeCel(cel As Excel.Range) As Excel.Range
        Dim rngLeft, rngUp As Excel.Range, rngSelected As Excel.Range
        Dim ws = cel.Worksheet
        Dim maxCol As Long = ws.Columns.Count

        ' For C3 this is A3:B3 joined with every full row above; for A1 both parts are Nothing and
        ' the function returns Nothing.
        If cel.Column > 1 Then
            rngLeft = ws.Range(ws.Cells(cel.Row, 1), ws.Cells(cel.Row, cel.Column - 1))
        Else
            rngLeft = Nothing
        End If
        If cel.Row > 1 Then
            rngUp = ws.Range(ws.Cells(1, 1), ws.Cells(cel.Row - 1, maxCol))
        Else
            rngUp = Nothing
        End If

        If rngLeft Is Nothing Then
            rngSelected = rngUp
        Else
            rngSelected = rngLeft
            If rngUp IsNot Nothing Then
                rngSelected = Globle.ExcelApp.Union(rngLeft, rngUp)
            End If
        End If

        rngBeforeCel = rngSelected
    End Function

    ''' <summary>
    ''' 获取当前活动单元格之后的所有单元格
    ''' </summary>
    Public Shared Function rngAfterCel(cel As Excel.Range) As Excel.Range
        Dim rngLeft, rngDown As Excel.Range, rngSelected As Excel.Range
        Dim ws = cel.Worksheet
        Dim lastCol As Long = ws.Columns(ws.Columns.Count).Column '获取最后一列索引
        Dim lastRow As Long = ws.Rows(ws.Rows.Count).Row '获取最后一行索引
        ' 右
        rngLeft = ws.Range(ws.Cells(cel.Row, cel.Column), ws.Cells(cel.Row, lastCol))
        ' 下: the whole rows below cel
        If cel.Row < lastRow Then
            rngDown = ws.Range(ws.Cells(cel.Row + 1, 1), ws.Cells(lastRow, lastCol))
        Else
            rngDown = Nothing
        End If
        If rngDown Is Nothing Then
            rngSelected = rngLeft
        Else
            ' Union keeps the two parts, so no cell left of cel on its row is included.
            rngSelected = Globle.ExcelApp.Union(rngLeft, rngDown)
        End If


        rngAfterCel = rngSelected
    End Function


    ''' <summary>
    ''' 返回选择区域文本个数
    ''' </summary>
    Public Shared Function countText(r As Excel.Range) As Long
        Dim cel As Excel.Range
        Dim num As Long
        For Each cel In r.Cells
            ' Text holding a number such as "12" passes IsNumeric and is not counted; nor are
            ' empty cells.
            If cel.Value IsNot Nothing AndAlso Not IsNumeric(cel.Value) Then
                num = num + 1
            End If

        Next
        countText = num
    End Function


    ''' <summary>
    ''' 检测列是否已经最大值
    ''' </summary>
    Public Shared Function columnMaxed(r As Excel.Range) As Boolean
        Dim nextColNumber As Long
        Dim maxCol As Long

        maxCol = r.Worksheet.Columns.Count
        ' The next column is past the sheet only when `r` already ends in the sheet's last column.
        nextColNumber = r.Columns(r.Columns.Count).Column + 1

        If nextColNumber > maxCol Then
            columnMaxed = True
            r.Select()
            MsgBox("不能插入数列。" & r.Columns.Count & "列是工作表的最大列数。", MsgBoxStyle.Information)
            Dim rng As Excel.Range
            rng = r.Columns(r.Columns.Count)
            ' After the message, the first non-empty cell in `r`'s last column is selected if one
            ' exists; otherwise `r` stays selected.
            rng = rng.Find("*")
            If Not rng Is Nothing Then rng.Select()
        Else
            columnMaxed = False
        End If
    End Function


    ''' <summary>
    ''' 检测行是否已达到最大值
    ''' </summary>
    Public Shared Function rowMaxed(r As Excel.Range) As Boolean
        Dim maxRow As Long
        Dim nextRowNumber As Long
        maxRow = r.Worksheet.Rows.Count
        nextRowNumber = r.Rows(r.Rows.Count).Row + 1

        If nextRowNumber > maxRow Then
            rowMaxed = True
            r.Select()
            MsgBox("不能插入数行。行数已到工作表的最大行数。", MsgBoxStyle.Information)
            Dim rng As Excel.Range
            rng = r.Rows(r.Rows.Count)
            ' The last row of `r` is selected so the user sees where the range stops.
            rng.Select()
        Else
            rowMaxed = False
        End If
    End Function

    ''' <summary>
    ''' 过滤除使用的行之外的所有行
    ''' </summary>
    ''' <param name="rng">原始范围</param>
    Public Shared Function filterOut(rng As Excel.Range)
        If rng Is Nothing Then Return Nothing
        Dim maxRow As Long = rng.Worksheet.Rows.Count
        Dim cutOff As Long = rng.Rows(rng.Rows.Count).Row

        ' A range ending in the sheet's last row is left ungrouped.
        If cutOff >= maxRow Then Return Nothing

        If cutOff + 1 > maxRow Then
            rng = rng.Resize(rng.Rows.Count - 1, rng.Columns.Count)
        End If
        ' The rows are grouped into an outline, and collapsing the detail hides them.
        rng.Rows.Group()
        rng.Rows(1).ShowDetail = False
    End Function


    ''' <summary>
    ''' 去除行头
    ''' </summary>
    Public Shared Function stripHeaderRow(rng As Excel.Range) As Excel.Range
        Dim r As Excel.Range
        Dim maxRow As Long = rng.Worksheet.Rows.Count
        Dim cutOff As Long = rng.Rows(rng.Rows.Count).Row

        ' Offsetting a range that ends in the sheet's last row would run past the sheet, so rows 2
        ' onward are built from `rng`'s own cells instead.
        If cutOff + 1 > maxRow Then
            r = Globle.ExcelApp.Range(rng.Cells(2, 1), rng.Cells(rng.Rows.Count, rng.Columns.Count))
        Else
            On Error Resume Next
            ' `rng` intersected with itself shifted down one row drops its first row: A1:C10 gives
            ' A2:C10. A one-row range has no intersection, so the result is Nothing.
            r = Globle.ExcelApp.Intersect(rng, rng.Offset(1, Nothing))
        End If

        stripHeaderRow = r
    End Function

    ''' <summary>
    ''' 去除名字中的工作簿名
    ''' </summary>
    Public Function stripWbName(addr As String) As String
        Dim s1, s2 As String
        Dim x, y As Integer

        ' The result is the text from the first "[" up to the first "]", brackets included:
        ' "[a.xlsx]S!A1" gives "[a.xlsx]". Without both brackets it returns Nothing.
        x = InStr(1, addr, "]")

        If x > 0 Then
            s1 = Left(addr, x)
            y = InStr(1, s1, "[")

            If y > 0 Then
                If x > y Then
                    s1 = Right(s1, Len(s1) - y + 1)
                    s2 = s1
                End If
            End If
        End If
        stripWbName = s2
    End Function

    ''' <summary>
    ''' 去除前缀
    ''' </summary>
    Public Function stripPrefix(str As String, prefix As String) As String
        ' The prefix length is cut off without checking that `str` starts with it; a prefix longer
        ' than `str` gives `Right` a negative length, which throws.
        Return Right(str, Len(str) - Len(prefix))
    End Function

    ''' <summary>
    ''' 查找值的位置
    ''' </summary>
    Public Function indexOf(vals, val) As Integer
        ' If `vals` is not an array, or a comparison fails, the handler returns -1.
        On Error GoTo NOTFOUND

        Dim i As Long
        For i = LBound(vals) To UBound(vals)
            If vals(i) = val Then Return i
        Next i
NOTFOUND:
        Return -1
    End Function

    ''' <summary>
    ''' 去除相同的值
    ''' </summary>
    Public Shared Function dedupeSortedArray(vals)
        Dim i As Long
        Dim uniqueCount As Long
        '遍历列表的值，如果它们与i不同，即i显示不是重复值则保存到指定的列表位置

        For i = 0 To UBound(vals)
            ' Sorted input keeps duplicates adjacent, so each new value is compacted to the next
            ' slot. {1,1,2,2,3} becomes {1,2,3}. An empty array still comes back with one element.
            If vals(i) <> vals(uniqueCount) Then
                uniqueCount = uniqueCount + 1
                vals(uniqueCount) = vals(i)
            End If
        Next i

        ReDim Preserve vals(uniqueCount)
        dedupeSortedArray = vals
    End Function


    ''' <summary>
    ''' 判断工作表是否是空表
    ''' </summary>
    Public Shared Function isSheetEmpty(ws As Excel.Worksheet) As Boolean
        Dim r As Excel.Range = Nothing
        On Error Resume Next
        isSheetEmpty = False
        ' Find with "*" matches any non-empty cell; if it finds none, or raises, `r` stays Nothing
        ' and the sheet counts as empty.
        r = ws.Cells.Find("*")
        If r Is Nothing Then
            isSheetEmpty = True
        End If
    End Function

End Class
End Namespace
