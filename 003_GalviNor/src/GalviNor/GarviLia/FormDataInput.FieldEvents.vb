' Handles the data-input form's events that link its field list, value boxes and drop-down editor
' to the Excel workbook. Clicking a field does one of two things. In data-input mode it activates
' that field's cell in the current row. In mapping mode it selects the range named in the field's
' value box. The drop-down is laid over one value box at a time, tracked by _activeIndex. Entering
' it swaps tab order with that box, and leaving it writes the text to both the box and the
' worksheet cell, then restores the order. Picking a mapping sheet refills the boxes from its
' rows, and picking an output sheet activates it.
Imports NetOffice.ExcelApi

Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits System.Windows.Forms.Form


    Private Sub OnFieldCellSelect(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The DataField is read off the sender through a property named by a string-table
            ' entry. For any other type TryCast gives Nothing, and field.Index then throws into
            ' the Catch.
            Dim field As DataField = TryCast(CallByName(sender, Localization.StringTable.o8TqddY8oe(9576), CallType.Get), DataField)
            Dim fieldIndex As Integer = field.Index
            ' Stops when the current row is past a bound read from the active sheet through two
            ' string-table property names, so no cell beyond it is touched.
            If AddinState.Session.SheetSettings.CurrentRow > CallByName(CallByName(_workbook.Application.ActiveSheet, Localization.StringTable.o8TqddY8oe(3714), CallType.Get), Localization.StringTable.o8TqddY8oe(3690), CallType.Get) Then
                Exit Sub
            End If


            If OptionDataInput.Checked = True Then

                '取得选择的sheet
                Dim runSheet As Object = _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex)
                runSheet.Cells(AddinState.Session.SheetSettings.CurrentRow, field.Column).Activate()
            ElseIf OptionMapping.Checked = True Then
                Dim valueFieldName As String = ""
                Dim subFieldName As String = ""
                Dim sCount As Integer
                Dim runRange As Object = Nothing
                If _valueBoxes(fieldIndex).Text <> "" Then
                    valueFieldName = Trim(_valueBoxes(fieldIndex).Text)
                    ' Only the text before the first line feed is looked up as a range. For
                    ' example, "A1" & vbLf & "x" gives sCount 3, valueFieldName "A1" and
                    ' subFieldName "x".
                    sCount = InStr(1, valueFieldName, vbLf)
                    If sCount > 0 Then
                        subFieldName = Microsoft.VisualBasic.Right(valueFieldName, Len(valueFieldName) - sCount)
                        valueFieldName = Microsoft.VisualBasic.Left(valueFieldName, sCount - 1)
                    End If

                    runRange = Common.GetRange(valueFieldName, _workbook)


                End If
                ' runRange stays Nothing when the box is empty, so nothing is selected then.
                If Not (runRange Is Nothing) Then
                    runRange.Select()
                End If

            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)

            '处理失败也不进行下一步了。
            Return

        End Try
    End Sub

    Private Sub OnComboColumnValueEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboColumnValue.Enter
        Try
            ' Selecting all the text lets typing replace the old value.
            ComboColumnValue.SelectionStart = 0
            ComboColumnValue.SelectionLength = Len(ComboColumnValue.Text)

            ' The covered value box is pushed to tab index 9999 and its saved index goes to the
            ' drop-down, so tabbing reaches the drop-down in the box's place; CommitColumnValue
            ' swaps them back.
            _valueBoxes(_activeIndex).TabIndex = 9999
            ComboColumnValue.TabIndex = _savedTabIndex
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)

            '处理失败也不进行下一步了。
            Return
        End Try

    End Sub

    Private Sub OnComboColumnValueKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboColumnValue.KeyDown
        ' Escape copies the box text back, discarding edits, while Enter copies the drop-down text
        ' into the box. Either way, moving focus to the box raises Leave, so CommitColumnValue
        ' then writes the box text to the sheet.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            '按下ESC恢复原来的text，并失去焦点。
            ComboColumnValue.Text = _valueBoxes(_activeIndex).Text
            ComboColumnValue.Visible = False
            _valueBoxes(_activeIndex).Focus()
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            '回车修改text，并失去焦点。
            _valueBoxes(_activeIndex).Text = ComboColumnValue.Text
            ComboColumnValue.Visible = False
            _valueBoxes(_activeIndex).Focus()
        End If
    End Sub

    Private Sub CommitColumnValue(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboColumnValue.Leave

        Try
            ' The text is copied into the box first, so the trimming below works on the box's own
            ' text.
            _valueBoxes(_activeIndex).Text = ComboColumnValue.Text
            ' Only when _deleteLastCrlf is 1, one trailing CR+LF and then one trailing comma are
            ' cut, so "a,b," plus CR+LF becomes "a,b".
            If _deleteLastCrlf = 1 Then
                If Len(_valueBoxes(_activeIndex).Text) <> 0 Then
                    If Microsoft.VisualBasic.Right(_valueBoxes(_activeIndex).Text, 2) = vbCr & vbLf _
                        Or Microsoft.VisualBasic.Right(_valueBoxes(_activeIndex).Text, 2) = vbCr & vbLf Then
                        _valueBoxes(_activeIndex).Text =
                            Microsoft.VisualBasic.Left(_valueBoxes(_activeIndex).Text, Len(_valueBoxes(_activeIndex).Text) - 2)
                    End If
                    If Microsoft.VisualBasic.Right(_valueBoxes(_activeIndex).Text, 1) = "," Then
                        _valueBoxes(_activeIndex).Text =
                            Microsoft.VisualBasic.Left(_valueBoxes(_activeIndex).Text, Len(_valueBoxes(_activeIndex).Text) - 1)
                    End If
                End If
            End If
            ' Writes the trimmed text into the current row of the selected sheet, in the column
            ' read from the box's Tag through a string-table property name and converted with
            ' CInt.
            _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(AddinState.Session.SheetSettings.CurrentRow, CInt(CallByName(_valueBoxes(_activeIndex).Tag, Localization.StringTable.o8TqddY8oe(3656), CallType.Get))).Value = _valueBoxes(_activeIndex).Text
            ' A box whose final text still holds a CR+LF or a comma gets a fixed OLE colour; any
            ' other box is reset to white.
            If InStr(1, _valueBoxes(_activeIndex).Text, vbCr & vbLf) > 0 Or
                InStr(1, _valueBoxes(_activeIndex).Text, ",") > 0 Then
                _valueBoxes(_activeIndex).BackColor = System.Drawing.ColorTranslator.FromOle(12648447)
            Else
                _valueBoxes(_activeIndex).BackColor = Color.White
            End If

            ' Undoes the tab-order swap made when the drop-down was entered.
            ComboColumnValue.TabIndex = 9999
            _valueBoxes(_activeIndex).TabIndex = _savedTabIndex
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)

            '处理失败也不进行下一步了。
            Return

        End Try

    End Sub

    Private Sub OnMappingSheetChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboMappingSheetName.SelectedIndexChanged
        Try
            Dim mappingSheet As Object
            Dim i As Integer

            If ComboMappingSheetName.Text = "" Then
                Exit Sub
            End If

            ' Each failed check exits before MappingSheetName is stored, so the previous mapping
            ' sheet stays in the settings.
            If Not (Common.isSheetExist(_workbook, ComboMappingSheetName.Text)) Then
                MessageBox.Show(Me, "工作表没有找到：" & ComboMappingSheetName.Text & Localization.StringTable.o8TqddY8oe(9596), "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            mappingSheet = _workbook.Sheets(ComboMappingSheetName.Text)

            ' A mapping sheet must carry the two header constants in A1 and B1.
            If GRID_RangeSetting_Row.Equals(mappingSheet.Cells(1, 1).Text) = False Or GRID_RangeSetting_Column.Equals(mappingSheet.Cells(1, 2).Text) = False Then

                '如果没有找到必须的字段，则不改变当前工作表
                MessageBox.Show(Me, "所选工作表没找到""@Code, FieldName""结构", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            If ComboMappingSheetName.Text <> "" Then
                mappingSheet = _workbook.Sheets(ComboMappingSheetName.Text)
                ' Boxes are cleared and refilled only outside data-input mode.
                If OptionDataInput.Checked = False Then
                    For i = 0 To AddinState.Session.SheetSettings.Columns.Count - 1
                        _valueBoxes(i).Text = ""
                    Next
                    ' Scans rows 2 through Count+2, where column A holds a worksheet column number
                    ' and column B the text. The box index is that number minus StartColumn, so
                    ' with StartColumn 3 a code of 5 fills box 2. A code giving an index of Count
                    ' or more is skipped.
                    For i = 2 To AddinState.Session.SheetSettings.Columns.Count + 2
                        If Not mappingSheet.Cells(i, 1).Value Is Nothing AndAlso mappingSheet.Cells(i, 1).Text <> "" _
                            AndAlso IsNumeric(mappingSheet.Cells(i, 1).Text) _
                            AndAlso mappingSheet.Cells(i, 1).Value - AddinState.Session.SheetSettings.StartColumn < AddinState.Session.SheetSettings.Columns.Count Then
                            _valueBoxes(CInt(mappingSheet.Cells(i, 1).Value - AddinState.Session.SheetSettings.StartColumn)).Text = CStr(mappingSheet.Cells(i, 2).Value)
                        End If
                    Next
                End If
            End If
            AddinState.Session.SheetSettings.MappingSheetName = ComboMappingSheetName.Text
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)

            '处理失败也不进行下一步了。
            Return
        End Try
    End Sub

    Private Sub OnOutputSheetChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboOutputSheetName.SelectedIndexChanged
        Try
            ' The workbook is activated first so that the named sheet is activated within it. A
            ' name that is not found throws and is reported.
            _workbook.Activate()
            _workbook.Worksheets(ComboOutputSheetName.Text).Activate()
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)

            '处理失败也不进行下一步了。
            Return
        End Try

    End Sub

End Class
End Namespace
