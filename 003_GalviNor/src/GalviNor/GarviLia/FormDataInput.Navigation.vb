Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports NetOffice.ExcelApi
Imports NetOffice.OfficeApi.Enums

Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits System.Windows.Forms.Form

    Private _showOnlyVisible As Integer

    ''' <summary>
    ''' Moves one row down, skipping hidden rows when _showOnlyVisible is 1, and selects that row in
    ''' the active cell's column.
    ''' </summary>
    Private Sub ShowNextRow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandNext.Click
        Dim iRow As Integer
        Try
            iRow = CInt(AddinState.Session.SheetSettings.CurrentRow + 1)
            If iRow > _workbook.Application.ActiveSheet.Rows.Count Then
                MessageBox.Show(Me, "資料匯入輸出目前列已經超過最大列數.資料已匯入完成", "錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If _showOnlyVisible = 1 Then
                Do While _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Rows(iRow).Hidden <> False
                    iRow = iRow + 1
                Loop
            End If
            ' Checked again because skipping hidden rows can move past the sheet's last row.
            If iRow > _workbook.Application.ActiveSheet.Rows.Count Then
                MessageBox.Show(Me, "資料匯入輸出目前列已經超過最大列數.資料已匯入完成", "錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Selects only when another row follows; with 100 rows, rows up to 98 are shown and 99
            ' or 100 disables Next.
            If (iRow + 1) < _workbook.Application.ActiveSheet.Rows.Count Then
                TextCurrentRow.Text = CType(iRow, String)
                ' Excel selects only on the active sheet, so activate first.
                _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Activate()
                _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Cells(iRow, _workbook.Application.ActiveCell.Column).Select()
                CommandNext.Enabled = True
                CommandPre.Enabled = True
            Else
                CommandNext.Enabled = False
                CommandPre.Enabled = True
            End If
            ' Read back from the text box, so when no row was shown the stored row stays
            ' unchanged.
            AddinState.Session.SheetSettings.CurrentRow = CLng(TextCurrentRow.Text)
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Moves one row up, skipping hidden rows when _showOnlyVisible is 1.
    ''' </summary>
    Private Sub ShowPreviousRow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandPre.Click
        Dim iRow As Integer
        Try
            iRow = CInt(AddinState.Session.SheetSettings.CurrentRow - 1)
            If iRow > _workbook.Application.ActiveSheet.Rows.Count Then
                Exit Sub
            End If
            If _showOnlyVisible = 1 Then
                If iRow > AddinState.Session.SheetSettings.StartRow Then
                    Do While _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Rows(iRow).Hidden <> False
                        iRow = iRow - 1
                    Loop
                End If
            End If
            ' Rows at or below StartRow are never selected; with StartRow 5 and CurrentRow 6,
            ' Previous just disables.
            If iRow > AddinState.Session.SheetSettings.StartRow Then
                TextCurrentRow.Text = CType(iRow, String)
                _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Activate()
                _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Cells(iRow, _workbook.Application.ActiveCell.Column).Select()
                CommandPre.Enabled = True
                CommandNext.Enabled = True
            Else
                CommandPre.Enabled = False
                CommandNext.Enabled = True
            End If
            AddinState.Session.SheetSettings.CurrentRow = CLng(TextCurrentRow.Text)
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    Private Sub BrowseImportFolder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandRefFolder.Click
        ' Desktop root lets the user browse any drive.
        FolderDialog.RootFolder = Environment.SpecialFolder.Desktop
        If (FolderDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            TextImportFolder.Text = FolderDialog.SelectedPath()
        End If
    End Sub
End Class
End Namespace
