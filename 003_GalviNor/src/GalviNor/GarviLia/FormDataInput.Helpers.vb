Namespace GalviNor.GarviLia
Partial Public Class FormDataInput

    ''' <summary>The wheel moves to the previous (up) or next (down) record.</summary>
    Private Sub InputBox_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Only a positive Delta moves back, so a zero Delta also goes to the next row.
        If e.Delta > 0 Then ShowPreviousRow(sender, e) Else ShowNextRow(sender, e)
    End Sub

    Private Function IsDateTime(ByVal value As Object) As Boolean
        ' A Date always counts, but text counts only if it parses as a date and is neither numeric
        ' nor a bare clock time such as "9:30".
        Return TypeOf value Is Date OrElse (IsDate(value) AndAlso Not IsNumeric(value) AndAlso Not IsTime(value))
    End Function

    Private Function IsTime(ByVal value As Object) As Boolean
        ' Nothing becomes an empty string and fails, and the whole text must be H:MM or H:MM:SS,
        ' so "7:05" matches and "7:5" does not.
        Return System.Text.RegularExpressions.Regex.IsMatch(CStr(If(value, "")), "^\d{1,2}:\d{2}(:\d{2})?$")
    End Function

    ''' <summary>A row is the table's end when every configured column of it is empty.</summary>
    Private Function IsRowEnd(ByVal row As Integer) As Boolean
        Dim sheet = _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex)
        ' With no configured columns every row counts as an end, so the scan in ImportSheetData
        ' stops at once.
        For Each col In AddinState.Session.SheetSettings.Columns
            If CStr(sheet.Cells(row, col).Text) <> "" Then Return False
        Next
        Return True
    End Function

    Private Function IsStopRow(ByVal row As Integer) As Boolean
        Return IsRowEnd(row)
    End Function

    Private Function ReadCellValue(ByVal cell As Object) As Object
        Return cell.Value
    End Function

    ''' <summary>The distinct values below a header cell, for the box's drop-down.</summary>
    Private Function loadSourceFields(ByVal headerCell As Object) As List(Of String)
        Dim values As New List(Of String)
        Dim sheet = headerCell.Worksheet
        ' Adding the used range's first row matters when it starts below row 1, e.g. a range from
        ' row 3 with 10 rows ends at row 12.
        Dim lastRow As Integer = sheet.UsedRange.Row + sheet.UsedRange.Rows.Count - 1
        For r As Integer = headerCell.Row + 1 To lastRow
            Dim text As String = CStr(sheet.Cells(r, headerCell.Column).Text)
            If text <> "" AndAlso Not values.Contains(text) Then values.Add(text)
        Next
        Return values
    End Function

    Private Sub setFields(ByVal combo As ComboBox, ByVal values As List(Of String))
        combo.Items.Clear()
        combo.Items.AddRange(values.ToArray())
    End Sub

End Class
End Namespace
