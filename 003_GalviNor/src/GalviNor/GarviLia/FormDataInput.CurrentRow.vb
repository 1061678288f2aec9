' Keeps the data-input form in step with its current-row and header-row text boxes. A numeric
' current row is stored in the shared session sheet settings. The form then selects that row on
' the configured sheet and fills each value box from the row's cell in the column named by the
' box's tag. Leaving the header-row box checks its number against the active sheet, stores it as
' the session start row and rebuilds the labels through UpdateColumnLabels. Errors go to
' Globle.ShowMessage instead of propagating.
Imports NetOffice.ExcelApi

Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits Form

    ''' <summary>
    ''' Runs on every text change, so blank, non-numeric or out-of-range text exits silently. The
    ''' row must be strictly above StartRow and below Globle.ExcelMaxRows; with StartRow 3, the
    ''' first accepted row is 4.
    ''' </summary>
    Private Sub ApplyCurrentRow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextCurrentRow.TextChanged
        Try
            If Trim(Me.TextCurrentRow.Text) = "" Then Exit Sub
            If Not IsNumeric(Me.TextCurrentRow.Text) Then Exit Sub
            If Not (CLng(Me.TextCurrentRow.Text) > AddinState.Session.SheetSettings.StartRow And CLng(Me.TextCurrentRow.Text) < Globle.ExcelMaxRows) Then
                Exit Sub
            End If

            ' The number is stored before the check against the active sheet's row count, so a row
            ' rejected by the message below remains in the session settings.
            AddinState.Session.SheetSettings.CurrentRow = CLng(Me.TextCurrentRow.Text)
            If AddinState.Session.SheetSettings.CurrentRow > Me._workbook.Application.ActiveSheet.Rows.Count Then
                MessageBox.Show(Me, "行号超出当前表格的范围！", AddinConst.txtError, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If Not Me._workbook Is Nothing Then

                Me._workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Activate()
                ' Keeps the column of the currently active cell and moves only to the new row.
                Me._workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Cells(AddinState.Session.SheetSettings.CurrentRow, Me._workbook.Application.ActiveCell.Column).Select()

                Dim sheet As Object = Me._workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex)

                ' Hidden rows are refused only when _showOnlyVisible is 1; otherwise hidden rows load
                ' like any other.
                If Me._showOnlyVisible = 1 And sheet.Rows(AddinState.Session.SheetSettings.CurrentRow).Hidden Then
                    Me.ToolStripStatusLabelInout.Text = "第 " & AddinState.Session.SheetSettings.CurrentRow & " 行在表格中被隐藏，无法进行编辑 "

                Else

                    Me.ToolStripStatusLabelInout.Text = AddinState.Session.SheetSettings.CurrentRow & ""

                    ' The loop uses the same index i for _valueBoxes and _labelList, so both must
                    ' hold at least Columns.Count entries, aligned with the configured columns.
                    For i = 0 To AddinState.Session.SheetSettings.Columns.Count - 1

                        If sheet.Cells(AddinState.Session.SheetSettings.CurrentRow, _valueBoxes(i).Tag.Column).Value IsNot Nothing Then
                            ' Uses a case-sensitive search of the cell's value for either the lock
                            ' marker or the read-only marker. A cell containing either one tints
                            ' its box with a fixed OLE color; any other cell turns the box white.
                            If InStr(1, CStr(sheet.Cells(AddinState.Session.SheetSettings.CurrentRow, _valueBoxes(i).Tag.Column).Value), AddinConst.cellsCondiLockFlag, CompareMethod.Binary) > 0 Or InStr(1, CStr(sheet.Cells(AddinState.Session.SheetSettings.CurrentRow, _valueBoxes(i).Tag.Column).Value), AddinConst.cellsCondiReadonlyFlag, CompareMethod.Binary) > 0 Then
                                _valueBoxes(i).BackColor = ColorTranslator.FromOle(12648447)
                            Else
                                _valueBoxes(i).BackColor = Color.White
                            End If
                            ' For DataType 2 the box shows the cell's displayed text; other types
                            ' show the raw value converted to a string.
                            If _labelList(i).Tag.DataType = 2 Then
                                _valueBoxes(i).Text = CStr(sheet.Cells(AddinState.Session.SheetSettings.CurrentRow, _valueBoxes(i).Tag.Column).Text)
                            Else
                                _valueBoxes(i).Text = CStr(sheet.Cells(AddinState.Session.SheetSettings.CurrentRow, _valueBoxes(i).Tag.Column).Value)
                            End If

                        Else
                            ' An empty cell clears the box text, and the box keeps whatever
                            ' background color it already had.
                            _valueBoxes(i).Text = ""
                        End If

                        ' The tooltip repeats the box's text, including an empty string for empty
                        ' cells.
                        Me.HelpToolTip.SetToolTip(_valueBoxes(i), _valueBoxes(i).Text)

                    Next
                    sheet = Nothing

                    ' The combo shows the value of the box at _activeIndex, following the field
                    ' currently chosen on the form.
                    Me.ComboColumnValue.Text = _valueBoxes(Me._activeIndex).Text
                    Me.ToolStripStatusLabelInout.Text = AddinState.Session.SheetSettings.CurrentRow & " 行数据"

                End If

            End If

        Catch ex As System.Runtime.InteropServices.COMException
            ' COM errors from Excel calls are reported the same way as all other exceptions.
            Globle.ShowMessage("", ex, False)

        Catch ex As Exception
            Globle.ShowMessage("", ex, False)

        End Try
    End Sub

    Private Sub TextTitleRow_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextTitleRow.Enter
        Try
            ' Shows a hint in the status bar on entry; any failure is ignored.
            Me.ToolStripStatusLabelInout.Text = AddinStringResource.v10018
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each rejection shows an error and returns focus to the box, so the start row changes only
    ''' after valid input.
    ''' </summary>
    Private Sub ValidateTitleRow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextTitleRow.Leave
        Try

            If Trim(Me.TextTitleRow.Text) = "" Then
                MessageBox.Show(Me, AddinStringResource.v10007, AddinConst.txtError, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextTitleRow.Focus()

                Exit Sub

            End If

            If Not IsNumeric(Me.TextTitleRow.Text) Then
                MessageBox.Show(Me, AddinStringResource.v10007, AddinConst.txtError, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextTitleRow.Focus()

                Exit Sub

            End If

            ' The accepted range is 1 up to one less than the active sheet's row count; on a sheet
            ' with 1048576 rows, 1048575 is the highest row accepted.
            If Not (CLng(Me.TextTitleRow.Text) > 0 And CLng(Me.TextTitleRow.Text) < Me._workbook.Application.ActiveSheet.Rows.Count) Then
                MessageBox.Show(Me, AddinStringResource.v10008 & CStr(Me._workbook.Application.ActiveSheet.Rows.Count) & AddinStringResource.v10019, AddinConst.txtError, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextTitleRow.Focus()

                Exit Sub

            End If

            ' A valid header row becomes the title row; the labels and the record are read again.
            AddinState.Session.SheetSettings.StartRow = CLng(Me.TextTitleRow.Text)
            UpdateColumnLabels()

        Catch ex As System.Exception
            Globle.ShowMessage("", ex, False)

        End Try

    End Sub

End Class

End Namespace
