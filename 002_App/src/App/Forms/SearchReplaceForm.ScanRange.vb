' Works out the block of cells to scan on a worksheet for this form. It starts at A1 and ends at
' the last cell of the used range. Each enabled filter then narrows that block in turn: a
' multi-cell selection for target choices 0 and 1, the sheet's print area, and the row and column
' bounds in _limitRange. If the bounds end up crossed, it returns Nothing.
Imports NetOffice
Imports Excel = NetOffice.ExcelApi
Imports GalviNor.GrepAddin

Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    '******************************************************************************
    '* FUNCTIONS
    '******************************************************************************
    'Get maximum range in the worksheet (Nothing where the limits leave no cell)
    Private Function GetScanRange(ByVal sheet As Excel.Worksheet) As Excel.Range
        Try
            Dim usedRange As Excel.Range = sheet.UsedRange
            ' The start is fixed at row 1 and column 1, so cells above and left of the used range
            ' are included. For example, a used range of C5:F20 gives A1:F20.
            Dim sr As Long = 1
            Dim sc As Integer = 1
            Dim er As Long = usedRange.Rows.Item(usedRange.Rows.Count).Row
            Dim ec As Integer = usedRange.Columns.Item(usedRange.Columns.Count).Column
            usedRange = Nothing

            With sheet
                ' A selection counts only when it spans more than one row or column, so a single
                ' active cell does not shrink the scan to that cell.
                If (cmbTarget.SelectedIndex = 0 Or cmbTarget.SelectedIndex = 1) AndAlso (.Application.Selection.Rows.Count > 1 Or .Application.Selection.Columns.Count > 1) Then
                    If sr < .Application.Selection.Row Then sr = .Application.Selection.Row
                    If sc < .Application.Selection.Column Then sc = .Application.Selection.Column
                    If er > .Application.Selection.Rows(.Application.Selection.Rows.Count).Row Then er = .Application.Selection.Rows(.Application.Selection.Rows.Count).Row
                    If ec > .Application.Selection.Columns(.Application.Selection.Columns.Count).Column Then ec = .Application.Selection.Columns(.Application.Selection.Columns.Count).Column
                End If
            End With

            If ckbSearchPrintAreaOnly.Checked Then
                If sheet.PageSetup.PrintArea <> "" Then
                    Dim printRange As Object = sheet.Application.Range(sheet.PageSetup.PrintArea)
                    If Not printRange Is Nothing Then
                        If sr < printRange.Row Then sr = printRange.Row
                        If sc < printRange.Column Then sc = printRange.Column
                        ' The last row is the first row plus the count minus one. For example, a
                        ' print area of B3:D10 gives 3 + 8 - 1 = 10.
                        If er > printRange.Row + printRange.Rows.Count - 1 Then er = printRange.Row + printRange.Rows.Count - 1
                        If ec > printRange.Column + printRange.Columns.Count - 1 Then ec = printRange.Column + printRange.Columns.Count - 1
                    End If
                End If
            End If

            ' Each pair of limits applies only when both of its values are positive, and every
            ' bound here can only tighten the block.
            If _limitRange.MinRow > 0 And _limitRange.MinCol > 0 Then
                If sr < _limitRange.MinRow Then sr = _limitRange.MinRow
                If sc < _limitRange.MinCol Then sc = _limitRange.MinCol
            End If
            If _limitRange.MaxRow > 0 And _limitRange.MaxCol > 0 Then
                If er > _limitRange.MaxRow Then er = _limitRange.MaxRow
                If ec > _limitRange.MaxCol Then ec = _limitRange.MaxCol
            End If

            ' Limits that do not overlap leave nothing to scan.
            If sr > er Or sc > ec Then Return Nothing
            With sheet
                GetScanRange = .Range(.Cells(sr, sc), .Cells(er, ec))
            End With

        Catch ex As Exception
            ' Any failure goes back to the caller.
            Throw ex
        End Try
    End Function

End Class
End Namespace
