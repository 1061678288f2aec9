' Supports a worksheet data-entry form by searching rows, deleting a row and hiding a calendar
' picker. SearchNextMatch finds the first data row and the last used row of the configured sheet.
' It then calls ImportSheetData for the form's current row and ShowNextRow to move on, repeating
' until AreRowsEmpty finds every value box blank, an import fails or the user confirms a cancel.
' The methods share the session's sheet settings (start row, sheet index, column list, current
' row) and the form's workbook and value boxes.
Imports System.ComponentModel.Design
Imports NetOffice
Imports NetOffice.OfficeApi
Imports NetOffice.ExcelApi
Imports NetOffice.ExcelApi.Enums
Imports _Excel = NetOffice.ExcelApi


Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits System.Windows.Forms.Form

#Region "------------------------------窗体加载---------------------------------------"

#Region "------------------------------控件数据填充---------------------------------------"

#Region "------------------------------命令按钮---------------------------------------"

    ''' <summary>
    ''' 满足条件的下一条
    ''' </summary>
    ''' <param name="ogsheet">映射表</param>
    ''' <param name="tfsheet">输出模板表</param>
    ''' <param name="wbOut">输出工作簿</param>
    ''' <remarks></remarks>
    Private Function SearchNextMatch(ByVal ogsheet As Object, ByVal tfsheet As Object, ByVal wbOut As Object) As Boolean
        Try
            ' Data begins one row below StartRow, so a StartRow of 3 gives row 4.
            Dim firstRow As Integer = CInt(AddinState.Session.SheetSettings.StartRow + 1L)
            If Me._showOnlyVisible = 1 Then
                ' With _showOnlyVisible set to 1, hidden rows are skipped; if rows 4 and 5 are
                ' hidden, the search starts at row 6.
                While Me._workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Rows(firstRow).Hidden <> False
                    firstRow += 1
                End While
            End If

            Me.ToolStripStatusLabelInout.Text = "搜索下一条"
            Me.TextCurrentRow.Text = CStr(firstRow)

            ' Searching backwards for "*" from A1 wraps to the last row holding a value, and one
            ' is added to it. On a sheet with no values Find returns Nothing, the Row access
            ' throws, and the Catch returns False.
            Dim lastRow As Integer = CInt(Me._workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells.Find("*", Me._workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(1, 1), XlFindLookIn.xlValues, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlPrevious).Row + 1)
            Me.ToolStripProgressBarDataInOut.Minimum = firstRow
            Me.ToolStripProgressBarDataInOut.Maximum = lastRow + 1
            Me.ToolStripProgressBarDataInOut.Value = firstRow

            ' Besides all value boxes being blank, the loop stops only on a failed import or a
            ' confirmed cancel.
            While Not Me.AreRowsEmpty()

                Me.ToolStripStatusLabelInout.Text = Me.TextCurrentRow.Text & "搜索中"
                ' A failed import ends the search at once with False, leaving the progress bar
                ' part-filled.
                If Not Me.ImportSheetData(ogsheet, tfsheet, CLng(Me.TextCurrentRow.Text), wbOut) Then
                    Return False
                End If

                Me.ShowNextRow(CommandNext, New EventArgs)
                Me.ToolStripProgressBarDataInOut.Value += 1
                ' Lets pending UI input run during the loop, so a cancel request can be seen on
                ' the next check.
                System.Windows.Forms.Application.DoEvents()

                If Globle.IsCanceled Then
                    If MessageBox.Show(Me, "是否终止搜索？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                        Exit While
                    Else
                        ' Answering No clears the flag so the search goes on.
                        Globle.IsCanceled = False
                    End If
                End If

            End While
            ' The bar is filled whether the loop ended normally or by cancel.
            ToolStripProgressBarDataInOut.Value = ToolStripProgressBarDataInOut.Maximum
            Me.ToolStripStatusLabelInout.Text = "搜索结束"
            Return True
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 方法：判断是否到了最后一条数据
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AreRowsEmpty() As Boolean
        Try
            Dim result As Boolean = True
            Dim inti As Integer
            ' Only the first Columns.Count value boxes are checked; with no columns the result
            ' stays True.
            For inti = 0 To AddinState.Session.SheetSettings.Columns.Count - 1
                If Me._valueBoxes(inti).Text <> "" Then
                    result = False
                    Return result
                End If
            Next
            Return result
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
            ' An error counts as empty, which ends the search loop.
            Return True
        End Try
    End Function

#End Region

#End Region

#Region "------------------------------删除当前行---------------------------------------"

#Region "------------------------------删除当前行---------------------------------------"


    ''' <summary>
    ''' 删除当前行
    ''' </summary>
    ''' <param name="sender">发送者</param>
    ''' <param name="e">事件参数</param>
    ''' <remarks></remarks>
    Private Sub OnDeleteRowClicked(ByVal sender As Object, ByVal e As EventArgs) Handles CommandDeleteRow.Click
        Try
            ' A current row past the active sheet's row count leaves nothing to delete.
            If AddinState.Session.SheetSettings.CurrentRow > Me._workbook.Application.ActiveSheet.Rows.Count Then
                MessageBox.Show(Me, "已经没有当前行可删除。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            If MessageBox.Show(CStr(AddinState.Session.SheetSettings.CurrentRow) & "行被删除后，将无法恢复。是否删除？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                ' Rows below shift up, so the same row number now holds the next record.
                Me._workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Rows(AddinState.Session.SheetSettings.CurrentRow).Delete()
                '@更新窗体信息
                Me.TextCurrentRow.Text = ""
                ' Clearing the text first makes the reassignment a real change even though the row
                ' number is unchanged, so the box's change handling runs again.
                Me.TextCurrentRow.Text = CStr(AddinState.Session.SheetSettings.CurrentRow)
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)

        End Try
    End Sub

#End Region

#End Region

#Region "------------------------------日历控件选择---------------------------------------"

    ''' <summary>
    ''' 日历控件的可见性
    ''' </summary>
    ''' <param name="sender">发送者</param>
    ''' <param name="e">事件参数</param>
    ''' <remarks></remarks>
    Private Sub HideCalendarOnLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Hides the calendar picker, and does nothing when it is already hidden.
        If Me.MonthCalendarSelectValue.Visible Then
            Me.MonthCalendarSelectValue.Visible = False
        End If
    End Sub


#End Region

#End Region

End Class
End Namespace
