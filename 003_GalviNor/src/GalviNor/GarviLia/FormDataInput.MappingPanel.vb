' Switches the data-input form into a field-mapping mode and lets each target field box take a
' source field name. ShowMappingPanel hides the input, output and import controls, lists the
' sheets that carry the mapping header, picks one, and fills the target boxes from its rows.
' OnValueBoxEnter runs when a target box gains focus and, in data-input mode, lays a combo box of
' source fields over it. Both depend on the column layout, start row and start column in
' AddinState.Session.SheetSettings.
Imports NetOffice.ExcelApi

Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the checked state does work here; clearing the option does not restore the hidden
    ''' controls in this handler.
    ''' </summary>
    Private Sub ShowMappingPanel(sender As Object, e As EventArgs) Handles OptionMapping.Click
        ' With no configured columns there are no target boxes to fill, so the mode switch is
        ' skipped.
        If AddinState.Session.SheetSettings.Columns.Count = 0 Then
            Return
        End If
        If CBool(sender.Checked) Then
            ' Any runtime error after this point, including late-bound Excel calls, jumps to the
            ' message at L1; controls already changed stay as they are.
            On Error GoTo L1
            Me.LabelTitleRow.Visible = False
            Me.LabelCurrentRow.Visible = False
            Me.TextTitleRow.Visible = False
            Me.TextCurrentRow.Visible = False
            Me.CommandDataInputSettings.Visible = False
            Me.CommandNewRow.Visible = False
            Me.CommandDeleteRow.Visible = False
            Me.CommandCopy.Visible = False
            Me.CommandPre.Visible = False
            Me.CommandNext.Visible = False

            Me.LabelOutputTemplate.Visible = False
            Me.ComboOutputSheetName.Visible = False
            Me.CommandDataOutput.Visible = False

            Me.CommandDataImport.Visible = False
            Me.CommandRefFolder.Visible = False
            Me.TextImportFolder.Visible = False
            Me.ComboBoxImportType.Visible = False

            Me.LabelMappingSheet.Visible = True
            Me.ComboMappingSheetName.Visible = True
            Me.CommandSaveMapping.Visible = True

            Me.OptionDataOutput.Enabled = False
            Me.OptionDataImport.Enabled = False

            ' Box i belongs to the i-th configured column. Each box is cleared here so stale text
            ' does not survive when the saved mapping below has no row for it.
            For i As Integer = 0 To AddinState.Session.SheetSettings.Columns.Count - 1
                _valueBoxes(i).Text = ""
                _valueBoxes(i).Enabled = True
                _buttonList(i).Enabled = True
                Me.HelpToolTip.SetToolTip(_valueBoxes(i), "选择一个源字段，拖动到目标数据表模板中")
                Me.HelpToolTip.SetToolTip(_buttonList(i), "打开源字段选择菜单")

            Next
            Me.ComboMappingSheetName.Items.Clear()
            Dim ws As Object
            For Each ws In _workbook.Worksheets
                ' A mapping sheet is marked by the header SubmitMappingSheet writes in A1 and B1.
                If GRID_RangeSetting_Row.Equals(ws.Cells(1, 1).Text) And GRID_RangeSetting_Column.Equals(ws.Cells(1, 2).Text) Then
                    Me.ComboMappingSheetName.Items.Add(ws.Name)
                End If
            Next
            ' A saved name whose sheet exists is selected only if that sheet still has the header,
            ' and no other sheet is searched in that case.
            If AddinState.Session.SheetSettings.MappingSheetName <> "" And Common.isSheetExist(Me._workbook, AddinState.Session.SheetSettings.MappingSheetName) Then
                ws = _workbook.Sheets(AddinState.Session.SheetSettings.MappingSheetName)
                If GRID_RangeSetting_Row.Equals(ws.Cells(1, 1).Text) And GRID_RangeSetting_Column.Equals(ws.Cells(1, 2).Text) Then
                    Me.ComboMappingSheetName.Text = AddinState.Session.SheetSettings.MappingSheetName
                End If
            Else
                ' The empty-text test in the loop makes the first marked sheet win when several
                ' have the first target label's text in C2.
                Me.ComboMappingSheetName.Text = ""
                For Each ws In _workbook.Worksheets
                    If GRID_RangeSetting_Row.Equals(ws.Cells(1, 1).Text) And GRID_RangeSetting_Column.Equals(ws.Cells(1, 2).Text) Then
                        If _labelList(0).Text.Equals(ws.Cells(2, 3).Value) And Me.ComboMappingSheetName.Text = "" Then
                            Me.ComboMappingSheetName.Text = ws.Name
                        End If
                    End If
                Next
            End If

            If Me.ComboMappingSheetName.Text <> "" Then
                Dim mappingSheet As Object = _workbook.Sheets(Me.ComboMappingSheetName.Text)
                ' Mapping rows start below the header in row 2. Column A holds a worksheet column
                ' number and column B holds the source field name.
                For fieldIndex As Integer = 2 To AddinState.Session.SheetSettings.Columns.Count + 2
                    If mappingSheet.Cells(fieldIndex, 1).Value IsNot Nothing AndAlso (mappingSheet.Cells(fieldIndex, 1).Value.ToString() <> "" AndAlso _
                        IsNumeric(mappingSheet.Cells(fieldIndex, 1).Value) AndAlso _
                        mappingSheet.Cells(fieldIndex, 1).Value - AddinState.Session.SheetSettings.StartColumn < AddinState.Session.SheetSettings.Columns.Count) Then
                        ' The box index is the column number minus StartColumn. With StartColumn 3
                        ' and 5 in column A, box 2 gets the column B text, but only when there are
                        ' more than two columns.
                        _valueBoxes(CInt(mappingSheet.Cells(fieldIndex, 1).Value - AddinState.Session.SheetSettings.StartColumn)).Text = CStr(mappingSheet.Cells(fieldIndex, 2).Value)
                    End If
                Next
            End If

            Me.ToolStripStatusLabelInout.Text = "目标字段关联源字段开始"
            ' Returns before L1, so the error message appears only after a jump.
            Return
L1:
            MessageBox.Show(Me, "切换显示时错误：" & Err().Description & vbLf & "请与我们联系。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' The box's Tag must be a DataField whose Index is the box's position in _valueBoxes.
    ''' </summary>
    Private Sub OnValueBoxEnter(sender As Object, e As EventArgs)
        Dim field As DataField = TryCast(sender.Tag, DataField)
        Dim index As Integer = field.Index
        Try
            ' 目标字段的文本框为空 不显示下拉框 
            If _valueBoxes.Count = 0 Then
                Exit Sub
            End If

            ' The last used row is UsedRange.Row plus its row count minus one. A used range
            ' starting at row 1 with ten rows ends at 10, so a StartRow of 12 gives no list. The
            ' next check applies the same limit to CurrentRow.
            If AddinState.Session.SheetSettings.StartRow > _workbook.Application.ActiveSheet.UsedRange.Row + _workbook.Application.ActiveSheet.UsedRange.Rows.Count - 1 Then
                Exit Sub
            End If

            If AddinState.Session.SheetSettings.CurrentRow > _workbook.Application.ActiveSheet.UsedRange.Row + _workbook.Application.ActiveSheet.UsedRange.Rows.Count - 1 Then
                Exit Sub
            End If

            _activeIndex = index
            _savedTabIndex = _valueBoxes(index).TabIndex

            Dim ColumnList As List(Of String)
            ' Source fields are read from the cell at StartRow in this box's column on the
            ' configured sheet, which may differ from the active sheet checked above.
            ColumnList = loadSourceFields(_workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(AddinState.Session.SheetSettings.StartRow, CInt(_valueBoxes(index).Tag.Column)))
            ' The combo takes the box's position and width, so it appears in place of the box, and
            ' it starts with the box's current text.
            If Me.OptionDataInput.Checked And ColumnList.Count > 0 Then
                Me.ComboColumnValue.Visible = True
                Me.ComboColumnValue.Top = _valueBoxes(index).Top
                Me.ComboColumnValue.Left = _valueBoxes(index).Left
                Me.ComboColumnValue.Width = _valueBoxes(index).Width
                setFields(Me.ComboColumnValue, ColumnList)
                Me.ComboColumnValue.Text = _valueBoxes(index).Text
            Else
                ' With no list to show, the whole text is selected so that typing replaces it.
                Me.ComboColumnValue.Visible = False
                _valueBoxes(index).SelectionStart = 0
                _valueBoxes(index).SelectionLength = Len(_valueBoxes(index).Text)
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try

    End Sub
End Class
End Namespace
