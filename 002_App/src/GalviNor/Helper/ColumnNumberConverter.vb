Namespace GalviNor.Helper
Public Class ColumnNumberConverter

    ''' <summary>
    ''' "B" gives {2}; "B-D" gives {2, 3, 4}, and "D-B" {4, 3, 2}, first to last. Text that is not
    ''' a column or two columns joined by "-" gives an empty list.
    ''' </summary>
    Public Shared Function ConvertStringToColumnArrayList(columns As String) As List(Of Integer)
        Dim result As New List(Of Integer)
        Dim parts As String() = columns.Split("-"c)
        If parts.Length > 2 Then Return result
        Dim first As Integer = ExcelUtils.gfGetColIndexFromString(parts(0))
        Dim last As Integer = ExcelUtils.gfGetColIndexFromString(parts(parts.Length - 1))
        If first = 0 Or last = 0 Then Return result
        For col As Integer = first To last Step If(first <= last, 1, -1)
            result.Add(col)
        Next
        Return result
    End Function

End Class
End Namespace
