' Copies the selected row to the row below the last "<<" cell, then sets the current-row box to
' that copy and reloads it via ApplyCurrentRow.
Imports NetOffice.ExcelApi.Enums
Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits System.Windows.Forms.Form

    Private Sub CopyActiveRow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandCopy.Click
        Try
            Dim newRow As Integer, activeRow As Integer
            ' Searching backward from A1 wraps to the last "<<" match; with none, Find returns
            ' Nothing and reading Row throws.
            newRow = _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells.Find("<<", _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(1, 1), XlFindLookIn.xlValues, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlPrevious).Row + 1
            activeRow = _workbook.Application.Selection.Row
            ' Rows at or above StartRow are never copied; with StartRow 5, selecting row 5 does
            ' nothing.
            If activeRow > AddinState.Session.SheetSettings.StartRow Then
                _workbook.Application.ScreenUpdating = False
                _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Rows(activeRow).Copy()
                _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Rows(newRow).Select()
                _workbook.ActiveSheet.Paste()
                _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Cells(newRow, 1).Select()
                TextCurrentRow.Text = newRow
                _workbook.Application.ScreenUpdating = True
                ApplyCurrentRow(TextCurrentRow, New System.EventArgs())
            End If
        Catch ex As Exception
            ' Restores screen updating, which may have been switched off before the failure.
            _workbook.Application.ScreenUpdating = True
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

End Class
End Namespace
