' Handles two buttons on the data-input form, working on the Excel workbook held in _workbook. The
' new-row command inserts a blank row at the session's current row on the configured sheet, then
' re-runs ApplyCurrentRow. Each picker button carries a DataField in its Tag and fills the value
' box with the same index in _valueBoxes. It does this through a month calendar for date-like
' fields, a text dialog otherwise, or an Excel range selection when OptionMapping is checked.
' Exceptions in both handlers go to ShowMessage.
Imports NetOffice.ExcelApi
Imports TextInputDialogs

Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits Form

    Private Sub OnNewRowClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandNewRow.Click
        Try
            ' A current row past the active sheet's row count has nowhere to insert, so the click
            ' is ignored.
            If AddinState.Session.SheetSettings.CurrentRow > _workbook.Application.ActiveSheet.Rows.Count Then Exit Sub

            _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Rows(AddinState.Session.SheetSettings.CurrentRow).Insert()
            ' The new blank row now stands at the current row: show it, whatever the box held.
            TextCurrentRow.Text = AddinState.Session.SheetSettings.CurrentRow
            Call ApplyCurrentRow(TextCurrentRow, New EventArgs)
        Catch ex As Exception
            Call ShowMessage("", ex, False)
        End Try
    End Sub
    Private Sub OnPickerClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim nCol As DataField = TryCast(sender.Tag, DataField)
        Dim nIndex As Integer = nCol.Index
        Dim nText As String
        Try
            If OptionMapping.Checked = False Then
                Dim bDateData As Boolean = False
                ' Number and date fields use the calendar only while their box is empty or already
                ' parses as a date; other text falls through to the text dialog.
                If nCol.DataType = eDataType.IsNumber Or nCol.DataType = eDataType.IsDate Then
                    If _valueBoxes(nIndex).Text.Trim() = "" Then
                        bDateData = True
                    ElseIf IsDate(_valueBoxes(nIndex).Text.Trim()) Then
                        bDateData = True
                    End If
                End If
                If bDateData Then
                    ' Clicking any picker while the calendar is open only closes it, whichever
                    ' field opened it.
                    If MonthCalendarSelectValue.Visible = True Then
                        MonthCalendarSelectValue.Visible = False
                        Exit Sub
                    End If
                    MonthCalendarSelectValue.Left = _buttonList(nIndex).Left + _buttonList(nIndex).Width
                    MonthCalendarSelectValue.Top = _buttonList(nIndex).Top
                    ' The Tag records which value box the calendar was opened for.
                    MonthCalendarSelectValue.Tag = nIndex
                    If IsDate(_valueBoxes(nIndex).Text) Then
                        MonthCalendarSelectValue.SelectionStart = CDate(_valueBoxes(nIndex).Text)
                    End If
                    MonthCalendarSelectValue.Visible = True
                    Exit Sub
                End If
                Dim oDialog As TextInputForm = New TextInputForm()
                ' Removes every "Rc" and turns full-width "（" into ASCII "(" before editing; for
                ' example, "Rc（A1" becomes "(A1".
                nText = Replace(Replace(_valueBoxes(nIndex).Text, "Rc", ""), "（", "(")
                oDialog.TextData.Text = Replace(nText, "（", "(")

                ' Button coordinates are relative to FrameInputColumns, so the form and frame
                ' offsets are added to place the dialog just below and to the right of the button
                ' on screen.
                oDialog.Left = _buttonList(nIndex).Left + _buttonList(nIndex).Width + Me.Left + FrameInputColumns.Left
                oDialog.Top = _buttonList(nIndex).Top + _buttonList(nIndex).Height + Me.Top + FrameInputColumns.Top
                If (oDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                    _valueBoxes(nIndex).Text = oDialog.GetResultText()
                    _valueBoxes(nIndex).Focus()
                End If
            Else
                Dim nRange As Object
                Me.Hide()
                ' The form is hidden first so the sheet can be clicked. Type 8 makes InputBox
                ' return a Range, and Cancel returns False, which the next check rejects.
                nRange = _workbook.Application.InputBox("请选择数据区域", "数据区域", Nothing, _buttonList(nIndex).Left, _buttonList(nIndex).Top, Nothing, Nothing, 8)
                If Not nRange Is Nothing And nRange <> False Then
                    _valueBoxes(nIndex).Text = nRange.Address

                    ' For a selection spanning several rows and columns whose top-left cell is
                    ' merged, the address is narrowed to one line. If that merge spans columns, it
                    ' keeps the first column over all rows; otherwise it keeps the first row over
                    ' all columns. Selecting B2:D5 with B2:C2 merged gives $B$2:$B$5.
                    If (nRange.Rows.Count > 1 And nRange.Columns.Count > 1) Then
                        If nRange.Worksheet.Cells(nRange.Row, nRange.Column).MergeCells Then
                            If nRange.Worksheet.Cells(nRange.Row, nRange.Column).MergeArea.Columns.Count > 1 Then
                                _valueBoxes(nIndex).Text = nRange.Worksheet.Cells(nRange.Row, nRange.Column).Address & ":" & nRange.Worksheet.Cells(nRange.Row + nRange.Rows.Count - 1, nRange.Column).Address
                            Else
                                _valueBoxes(nIndex).Text = nRange.Worksheet.Cells(nRange.Row, nRange.Column).Address & ":" & nRange.Worksheet.Cells(nRange.Row, nRange.Column + nRange.Columns.Count - 1).Address
                            End If
                        End If
                    End If
                    ' Leaves the chosen range's sheet active when the form reappears.
                    nRange.Worksheet.Activate()
                End If
                Me.Show()
            End If
        Catch ex As Exception
            Call ShowMessage("", ex, False)
        End Try
    End Sub

End Class
End Namespace
