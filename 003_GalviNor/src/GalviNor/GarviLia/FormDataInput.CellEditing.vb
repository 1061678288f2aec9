' Handles the keyboard, focus and wheel events of a data-entry form whose value boxes mirror one
' row of a worksheet. Key handling on a value box moves focus inside the block of boxes currently
' shown, wrapping at its ends, and fills in the current time or date. Leaving a box writes its
' text back to the cell at the current row and that box's column, optionally marking changed
' cells. The row-number box steps rows, scrolls the column bar and checks its own input on Leave.
' The row, column and start-row values come from the shared AddinState.Session.SheetSettings.
Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits System.Windows.Forms.Form

    Private Sub OnGridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            Dim nKeyCode As Integer = e.KeyCode
            ' Modifier keys sit above bit 16 of KeyData, so this division gives Shift = 1, Ctrl =
            ' 2 and Alt = 4. A value of exactly 2 means Ctrl alone; Ctrl+Shift gives 3 and fails
            ' the shortcut tests below.
            Dim nShiftAltCtl As Integer = e.KeyData \ &H10000
            ' The sender's field is read late-bound through a property whose name comes from the
            ' string table; its Index selects the matching entry in _valueBoxes.
            Dim field As DataField = TryCast(CallByName(sender, Localization.StringTable.GetString(9576), CallType.Get), DataField)
            Dim nRowIndex As Integer = field.Index
            ' With no value boxes built, there is nothing to navigate, so the handler stops before
            ' any indexing.
            If _valueBoxes.Count = 0 Then Exit Sub
            Dim LngLine As Integer, LngLineEnd As Integer
            ' The value read from the box's Tag, times _dataGroups * 20, gives the first index of
            ' the visible block. For example, 2 with _dataGroups 1 gives 40, and the block ends at
            ' 59.
            LngLine = CInt(CDbl(CallByName(_valueBoxes(nRowIndex).Tag, Localization.StringTable.GetString(12274), CallType.Get)) * _dataGroups * 20) '第一行
            '下面2行计算每屏共有几行
            LngLineEnd = CInt(CDbl(CallByName(_valueBoxes(nRowIndex).Tag, Localization.StringTable.GetString(12274), CallType.Get)) * _dataGroups * 20 + _dataGroups * 20 - 1)
            ' The end of the block is clamped to the last column index. For example, with 45
            ' columns the block 40..59 becomes 40..44, so Up at 40 wraps to box 44.
            If LngLineEnd > AddinState.Session.SheetSettings.Columns.Count - 1 Then LngLineEnd = AddinState.Session.SheetSettings.Columns.Count - 1
            ' When the combo box is visible, every key sets e.Handled, while in the other branch
            ' only Down and Enter do, so other keys keep the text box's default behaviour there.
            If ComboColumnValue.Visible Then
                ' Left or F2 moves the user into the combo box with its whole text selected, ready
                ' to be replaced.
                If nKeyCode = Keys.Left Or nKeyCode = Keys.F2 Then
                    If ComboColumnValue.Visible Then
                        ComboColumnValue.SelectionStart = 0
                        ComboColumnValue.SelectionLength = Len(ComboColumnValue.Text)
                        ComboColumnValue.Focus()
                    End If
                ElseIf nKeyCode = Keys.A And nShiftAltCtl = 2 Then
                    '按下了 Ctrl + A
                    ComboColumnValue.SelectionStart = 0
                    ComboColumnValue.SelectionLength = Len(ComboColumnValue.Text)
                    ComboColumnValue.Focus()
                ElseIf nKeyCode = Keys.T And nShiftAltCtl = 2 Then
                    '按下了 Ctrl + T
                    ComboColumnValue.Text = TimeOfDay
                ElseIf nKeyCode = Keys.D And nShiftAltCtl = 2 Then
                    '按下了 Ctrl + D
                    ComboColumnValue.Text = Today
                ElseIf nKeyCode = Keys.Up Then
                    ' Up moves to the previous box, but on the first box of the block it wraps to
                    ' the last one instead of leaving the visible block.
                    If nRowIndex > LngLine Then
                        _valueBoxes(nRowIndex - 1).Focus()
                    End If
                    If nRowIndex = LngLine Then
                        _valueBoxes(LngLineEnd).Focus()
                    End If
                ElseIf nKeyCode = Keys.Down Or nKeyCode = Keys.Enter Then
                    ' Down and Enter move to the next box and wrap from the last box of the block
                    ' back to its first.
                    If nRowIndex < LngLineEnd Then
                        _valueBoxes(nRowIndex + 1).Focus()
                    End If
                    If nRowIndex = LngLineEnd Then
                        _valueBoxes(LngLine).Focus()
                    End If
                End If
                e.Handled = True
            Else
                ' These are the same shortcuts as above, applied to the value box itself instead
                ' of the combo box.
                If nKeyCode = Keys.A And nShiftAltCtl = 2 Then
                    '按下了 Ctrl + A
                    _valueBoxes(nRowIndex).SelectionStart = 0
                    _valueBoxes(nRowIndex).SelectionLength = Len(_valueBoxes(nRowIndex).Text)
                    _valueBoxes(nRowIndex).Focus()
                ElseIf nKeyCode = Keys.T And nShiftAltCtl = 2 Then
                    '按下了 Ctrl + T
                    _valueBoxes(nRowIndex).Text = TimeOfDay
                ElseIf nKeyCode = Keys.D And nShiftAltCtl = 2 Then
                    '按下了 Ctrl + D
                    _valueBoxes(nRowIndex).Text = Today
                ElseIf nKeyCode = Keys.Up Then
                    If nRowIndex > LngLine Then
                        _valueBoxes(nRowIndex - 1).Focus()
                    End If
                    If nRowIndex = LngLine Then
                        _valueBoxes(LngLineEnd).Focus()
                    End If
                ElseIf nKeyCode = Keys.Down Or nKeyCode = Keys.Enter Then
                    If nRowIndex < LngLineEnd Then
                        _valueBoxes(nRowIndex + 1).Focus()
                    End If
                    If nRowIndex = LngLineEnd Then
                        _valueBoxes(LngLine).Focus()
                    End If
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            ShowMessage("", ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Despite the Enter-style name, this pushes the box's text into the sheet cell at CurrentRow
    ''' and the column read from the box's Tag. It stops early when there are no boxes, when
    ''' OptionDataInput is unchecked, or when StartRow or CurrentRow exceeds a limit read from the
    ''' active sheet.
    ''' </summary>
    Private Sub OnCellEnter(ByVal sender As Object, ByVal e As EventArgs)
        Dim field As DataField = TryCast(CallByName(sender, Localization.StringTable.GetString(9576), CallType.Get), DataField)
        Dim nRowIndex As Integer = field.Index
        If _valueBoxes.Count = 0 Then Exit Sub
        If Not OptionDataInput.Checked Then Exit Sub
        If AddinState.Session.SheetSettings.StartRow > CallByName(CallByName(_workbook.Application.ActiveSheet, Localization.StringTable.GetString(3714), CallType.Get), Localization.StringTable.GetString(3690), CallType.Get) Then Exit Sub
        If AddinState.Session.SheetSettings.CurrentRow > CallByName(CallByName(_workbook.Application.ActiveSheet, Localization.StringTable.GetString(3714), CallType.Get), Localization.StringTable.GetString(3690), CallType.Get) Then Exit Sub
        ' When the value read at StartRow for this column comes back as an array, nothing is
        ' written.
        If IsArray(ReadCellValue(CallByName(_workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex), Localization.StringTable.GetString(3740), CallType.Get, AddinState.Session.SheetSettings.StartRow, CInt(CallByName(_valueBoxes(nRowIndex).Tag, Localization.StringTable.GetString(3656), CallType.Get))))) Then Exit Sub
        ' With _deleteLastCrlf = 1, a trailing CRLF or tab is stripped first, so the Enter or Tab
        ' key used to leave the box is not written into the cell.
        If _deleteLastCrlf = 1 Then
            If Len(_valueBoxes(nRowIndex).Text) <> 0 Then
                If Strings.Right(_valueBoxes(nRowIndex).Text, 2) = vbCrLf Or Strings.Right(_valueBoxes(nRowIndex).Text, 2) = vbCrLf Then
                    ' 如果有回车,移除最后一个回车换行符
                    _valueBoxes(nRowIndex).Text = Strings.Left(_valueBoxes(nRowIndex).Text, Len(_valueBoxes(nRowIndex).Text) - 2)
                End If
            End If
            If Strings.Right(_valueBoxes(nRowIndex).Text, 1) = Chr(09) Then     '消除录入tab按键的影响
                _valueBoxes(nRowIndex).Text = Strings.Left(_valueBoxes(nRowIndex).Text, Len(_valueBoxes(nRowIndex).Text) - 1)
            End If
        End If
        Dim cell As Object = CallByName(_workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex), Localization.StringTable.GetString(3740), CallType.Get, AddinState.Session.SheetSettings.CurrentRow, CInt(CallByName(_valueBoxes(nRowIndex).Tag, Localization.StringTable.GetString(3656), CallType.Get)))
        ' Only unlocked cells are written; for locked cells only the status text is updated.
        If Not cell.Locked Then
            ' With _changeBackgroundIfChange = 1, a cell whose value will change gets a property
            ' of one of its sub-objects set to 36. This happens before the write so the old value
            ' is still there to compare.
            If _changeBackgroundIfChange = 1 Then
                ' If both sides are numeric, they are compared as Decimal, so "5.0" against a cell
                ' holding 5 is not marked.
                If IsNumeric(cell.Value) And IsNumeric(_valueBoxes(nRowIndex).Text) Then
                    Dim blnCheckDateTime As Integer
                    ' The flag is 0 only when both the cell and the box are empty, which
                    ' suppresses marking for that case.
                    If cell.Value Is Nothing AndAlso _valueBoxes(nRowIndex).Text = "" Then
                        blnCheckDateTime = 0
                    Else
                        blnCheckDateTime = 1
                    End If
                    If blnCheckDateTime AndAlso Not CDec(_valueBoxes(nRowIndex).Text) = cell.Value Then
                        CallByName(CallByName(cell, Localization.StringTable.GetString(12310), CallType.Get), Localization.StringTable.GetString(12330), CallType.Let, 36)
                    End If
                Else
                    ' A non-numeric text counts as different only if it matches neither the cell's
                    ' Value nor its FormulaLocal, so a box showing the cell's formula is not
                    ' marked.
                    Dim Isdate = Not _valueBoxes(nRowIndex).Text.Equals(cell.Value) And Not _valueBoxes(nRowIndex).Text.Equals(cell.FormulaLocal)
                    Dim blnCheckDateTime As Integer
                    If cell.Value Is Nothing AndAlso _valueBoxes(nRowIndex).Text = "" Then
                        blnCheckDateTime = 0
                    Else
                        blnCheckDateTime = 1
                    End If
                    If (Isdate And blnCheckDateTime) Then
                        ' When the label's Tag property equals 3, both sides are converted with
                        ' CDate and compared as dates, so two spellings of the same date do not
                        ' mark the cell.
                        If CallByName(_labelList(nRowIndex).Tag, Localization.StringTable.GetString(9362), CallType.Get) = 3 Then
                            If CDate(cell.Value) <> CDate(_valueBoxes(nRowIndex).Text) Then
                                CallByName(CallByName(cell, Localization.StringTable.GetString(12310), CallType.Get), Localization.StringTable.GetString(12330), CallType.Let, 36)
                            End If
                        Else
                            CallByName(CallByName(cell, Localization.StringTable.GetString(12310), CallType.Get), Localization.StringTable.GetString(12330), CallType.Let, 36)
                        End If
                    End If
                End If
            End If
            ' An empty cell is written only when the box has text, so leaving an empty box on an
            ' empty cell changes nothing.
            If cell.Value Is Nothing Then
                If _valueBoxes(nRowIndex).Text <> "" Then
                    cell.Value = _valueBoxes(nRowIndex).Text
                End If
            Else
                ' And binds tighter than Or, so a length difference alone forces a write. For
                ' example, with a cell value of 5 and formula "=2+3", the box text "=2+3" has
                ' length 4 against 1, so the text is written even though it matches FormulaLocal.
                If Not _valueBoxes(nRowIndex).Text.Length = cell.Value.ToString().Length Or Not _valueBoxes(nRowIndex).Text = cell.Value.ToString() And _valueBoxes(nRowIndex).Text <> cell.FormulaLocal Then
                    cell.Value = _valueBoxes(nRowIndex).Text
                End If
            End If
            ToolStripStatusLabelInout.Text = String.Format("共发现 {0} 处差异内容 . 第 {1} 行 ", AddinState.Session.SheetSettings.CurrentRow, CInt(CallByName(_valueBoxes(nRowIndex).Tag, Localization.StringTable.GetString(3656), CallType.Get)))
        Else
            ToolStripStatusLabelInout.Text = String.Format(Localization.StringTable.GetString(12380), AddinState.Session.SheetSettings.CurrentRow, CInt(CallByName(_valueBoxes(nRowIndex).Tag, Localization.StringTable.GetString(3656), CallType.Get)))
        End If
        cell = Nothing
        ' Text containing a line feed or tab gets a light yellow background so the hidden
        ' characters stand out; otherwise the box is reset to white. ColorTranslator.FromOle turns
        ' the VB RGB integer into a Color.
        If InStr(1, _valueBoxes(nRowIndex).Text, vbLf) > 0 Or InStr(1, _valueBoxes(nRowIndex).Text, Chr(09)) > 0 Then
            _valueBoxes(nRowIndex).BackColor = ColorTranslator.FromOle(RGB(255, 255, 192))
        Else
            _valueBoxes(nRowIndex).BackColor = Color.White
        End If
    End Sub

    Private Sub ShowDefaultStatus(ByVal sender As Object, ByVal e As EventArgs) Handles TextCurrentRow.Enter
        ToolStripStatusLabelInout.Text = "录入行号"
    End Sub

    ''' <summary>
    ''' In the row-number box, Up and Down step rows by calling the same handlers as the previous
    ''' and next buttons. Left and Right scroll the column bar only when the caret is already at the
    ''' start or end of the text.
    ''' </summary>
    Private Sub OnRowTextKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextCurrentRow.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        Dim ShiftAltCtl As Integer = e.KeyData \ &H10000
        Try
            If KeyCode = Keys.A And ShiftAltCtl = 2 Then
                '按下了 Ctrl + A
                TextCurrentRow.SelectionStart = 0
                TextCurrentRow.SelectionLength = Len(TextCurrentRow.Text)
                TextCurrentRow.Focus()
            ElseIf KeyCode = Keys.Up Then
                ShowPreviousRow(CommandPre, New EventArgs)
            ElseIf KeyCode = Keys.Down Then
                ShowNextRow(CommandNext, New EventArgs)
            ElseIf KeyCode = Keys.Left Then
                If TextCurrentRow.SelectionStart = 0 Then
                    If HScrollColumns.Value > HScrollColumns.Minimum Then HScrollColumns.Value = HScrollColumns.Value - 1
                End If
            ElseIf KeyCode = Keys.Right Then
                If TextCurrentRow.SelectionStart = Len(TextCurrentRow.Text) Then
                    ' Maximum - LargeChange + 1 is the highest value the scroll bar can reach by
                    ' user interaction. For example, with Maximum 10 and LargeChange 3 the limit
                    ' is 8.
                    If HScrollColumns.Value < HScrollColumns.Maximum - HScrollColumns.LargeChange + 1 Then HScrollColumns.Value = HScrollColumns.Value + 1
                End If
            End If
        Catch ex As Exception
            ShowMessage("", ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' This only checks the row number; it does not store it. For blank, non-numeric or
    ''' out-of-range input it shows an error and puts focus back in the box, so the user cannot
    ''' leave with bad text.
    ''' </summary>
    Private Sub ValidateRowInput(ByVal sender As Object, ByVal e As EventArgs) Handles TextCurrentRow.Leave
        Try
            If Trim(TextCurrentRow.Text) = "" Then
                MessageBox.Show(Me, "记录行号必须为数字,请重新输入", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextCurrentRow.Focus()
                Exit Sub
            End If
            If Not IsNumeric(TextCurrentRow.Text) Then
                MessageBox.Show(Me, "记录行号必须为数字,请重新输入", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextCurrentRow.Focus()
                Exit Sub
            End If
            ' Both bounds are exclusive. For example, with StartRow 1, the value 1 is rejected and
            ' 2 is accepted, and ExcelMaxRows itself is also rejected.
            If CLng(TextCurrentRow.Text) <= AddinState.Session.SheetSettings.StartRow Or CLng(TextCurrentRow.Text) >= ExcelMaxRows Then
                MessageBox.Show(Me, AddinState.Session.SheetSettings.StartRow & " < 记录行号 <" & ExcelMaxRows & " ,请重新输入", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextCurrentRow.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            ShowMessage("", ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' A positive wheel delta (wheel rolled away from the user) shows the previous row; any other
    ''' delta, including zero, shows the next row.
    ''' </summary>
    Private Sub OnRowMouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TextCurrentRow.MouseWheel
        If e.Delta > 0 Then
            ShowPreviousRow(CommandPre, New EventArgs)
        Else
            ShowNextRow(CommandNext, New EventArgs)
        End If
    End Sub
End Class
End Namespace
