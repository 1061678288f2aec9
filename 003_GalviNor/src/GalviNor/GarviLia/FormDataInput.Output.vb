' Runs a mapping import when the output command is clicked, taking its rules from a mapping sheet
' and writing matched data into a new workbook. The handler checks the mapping sheet's layout and
' reads each mapping row. Each row pairs a source column number with a range reference, optionally
' followed by "//" and a field number. Rows that point at a single cell go into the session's
' CellTargets. Rows that point at a one-row or one-column block go into ColumnBlocks through
' AddDataColumn. The handler then clears column 1 of the working sheet and hands the shared
' session state to ImportSheetData or SearchNextMatch.
Imports System.Text.RegularExpressions
Imports NetOffice.ExcelApi.Enums

Namespace GalviNor.GarviLia
    Partial Public Class FormDataInput
        Inherits Form

        ''' <summary>
        ''' Every validation failure shows a message, puts focus back on the combo at fault and
        ''' returns. Session settings and arrays filled before that point stay as they are.
        ''' </summary>
        Private Sub RunMapping_Click(sender As Object, e As EventArgs) Handles CommandDataOutput.Click
            Try
                Dim mappingRow As AddinState.Session.MappingRow
                Dim outColumnNumber As Integer
                Dim dataIn As Object
                Dim dataSheetIn As Object
                Dim strTempField As String
                Dim intPos As Integer
                Dim strTempCategory As String
                Dim I As Integer
                Dim dataSheetOut As Object
                Dim data_max_row As Integer
                Dim err_row As Integer
                Dim regOptions As RegexOptions
                Dim regField As Regex

                If Me.ComboMappingSheetName.Text = "" Then
                    MessageBox.Show(Me, resources.getResString("FormDataInput.ComboMappingSheetName.Null"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.ComboMappingSheetName.Focus()
                    Exit Sub
                End If

                If Common.isSheetExist(_workbook, Me.ComboMappingSheetName.Text) = False Then
                    MessageBox.Show(Me, resources.getResString("Msg.Sheet.NotExit", Me.ComboMappingSheetName.Text), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.ComboMappingSheetName.Focus()
                    Exit Sub
                End If

                ' The sheet name is saved to the session before its layout is checked, so a badly
                ' formatted sheet is still remembered as the mapping sheet.
                AddinState.Session.SheetSettings.MappingSheetName = Me.ComboMappingSheetName.Text

                dataSheetIn = _workbook.Sheets(AddinState.Session.SheetSettings.MappingSheetName)

                ' Row 1 is a header: A1 and B1 must equal the two grid captions, or the sheet is
                ' rejected as the wrong format.
                If GRID_RangeSetting_Row.Equals(dataSheetIn.Cells(1, 1).Text) = False Or GRID_RangeSetting_Column.Equals(dataSheetIn.Cells(1, 2).Text) = False Then
                    MessageBox.Show(Me, resources.getResString("FormDataInput.MappingTable.WrongFormat"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.ComboMappingSheetName.Focus()
                    Exit Sub
                End If

                ' Each run rebuilds the mapping from scratch. ReDim to 0 leaves one unused element
                ' at index 0, and appends go to UBound + 1, so real CellTargets entries start at
                ' index 1.
                ReDim AddinState.Session.CellTargets(0)
                ReDim AddinState.Session.ColumnBlocks(0)
                ReDim AddinState.Session.ColumnBlocks(0).FieldColumn(0)
                ReDim AddinState.Session.ColumnBlocks(0).RangeAddress(0)
                ReDim AddinState.Session.ColumnBlocks(0).SpecyColumnNO(0)
                ' Row 1 is the header, so mapping rows are read from row 2. Rows with an empty
                ' column A, or an empty or blank column B, are skipped without a message.
                For I = 2 To dataSheetIn.UsedRange.Rows.Count
                    If dataSheetIn.Cells(I, 1).Value IsNot Nothing Then
                        If dataSheetIn.Cells(I, 1).Value.ToString <> "" Then
                            '检查列号是否有问题
                            If IsNumeric(dataSheetIn.Cells(I, 1).Value) = False Then
                                MessageBox.Show(CStr(I) + resources.getResString("FormDataInput.Mappingtable.RowNO.TypeError"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Me.ComboMappingSheetName.Focus()
                                Exit Sub
                            End If
                            ' The source column must fall inside the configured columns. For
                            ' example, with StartColumn 3 and 5 columns, values up to 7 pass (7 -
                            ' 3 = 4 < 5), 8 is rejected, and the message quotes 5 + 3 - 1 = 7 as
                            ' the limit.
                            If dataSheetIn.Cells(I, 1).Value - AddinState.Session.SheetSettings.StartColumn >= AddinState.Session.SheetSettings.Columns.Count Then
                                MessageBox.Show(CStr(I) + resources.getResString("FormDataInput.MappingTable.RowNO.OutofRange1") + CStr(AddinState.Session.SheetSettings.Columns.Count + AddinState.Session.SheetSettings.StartColumn - 1) + resources.getResString("FormDataInput.MappingTable.RowNO.OutofRange2"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Me.ComboMappingSheetName.Focus()
                                Exit Sub
                            End If
                            strTempField = ""
                            strTempCategory = ""
                            If dataSheetIn.Cells(I, 2).Value IsNot Nothing Then
                                If Trim(dataSheetIn.Cells(I, 2).Value) <> "" Then
                                    strTempCategory = Trim(dataSheetIn.Cells(I, 2).Value)
                                    ' Column B holds "range//field". For "Sheet1!A1:A10//$3",
                                    ' InStr finds "//" at position 14 of 17. Right takes 17 - 14 -
                                    ' 1 = 2 characters ("$3") and Left takes the first 13
                                    ' ("Sheet1!A1:A10").
                                    intPos = InStr(1, strTempCategory, "//")
                                    If intPos > 0 Then
                                        strTempField = Strings.Right(strTempCategory, Len(strTempCategory) - intPos - 1)
                                        strTempCategory = Strings.Left(strTempCategory, intPos - 1)
                                    End If
                                    ' Only the part before "//" is resolved as a range. When there
                                    ' is no "//", the whole trimmed text is used and strTempField
                                    ' stays empty.
                                    dataIn = Common.GetRange(strTempCategory, _workbook)

                                    If dataIn Is Nothing Then
                                        MessageBox.Show(Me, resources.getResString("FormDataInput.MappingTable.CategoryNo.NotFind1") + strTempCategory + resources.getResString("FormDataInput.MappingTable.CategoryNo.NotFind2"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        Me.ComboMappingSheetName.Focus()
                                        Exit Sub
                                    End If

                                    ' A block with more than one row and more than one column is
                                    ' rejected. Only a single cell, a single row or a single
                                    ' column can be mapped.
                                    If dataIn.Rows.Count > 1 And dataIn.Columns.Count > 1 Then
                                        MessageBox.Show(Me, resources.getResString("FormDataInput.MappingTable.CategoryNo.NotFind1") + strTempCategory + resources.getResString("FormDataInput.MappingTable.CategoryNo.NotSingleCell"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        Me.ComboMappingSheetName.Focus()
                                        Exit Sub
                                    End If

                                    ' The field part is optional. When present, it must match the
                                    ' pattern from the resources and also be numeric once every
                                    ' "$" is removed.
                                    If strTempField <> "" Then
                                        regOptions = RegexOptions.None
                                        regField = New Regex(resources.getResString("FormDataInput.MappingTable.FieldNo.Pattern"), regOptions)
                                        If Not regField.IsMatch(strTempField) Then
                                            MessageBox.Show(Me, resources.getResString("FormDataInput.MappingTable.FieldNo.WrongFormat1") + strTempField + resources.getResString("FormDataInput.MappingTable.FieldNo.WrongFormat2"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Me.ComboMappingSheetName.Focus()
                                            Exit Sub
                                        End If
                                        If Not IsNumeric(Replace(Replace(Replace(strTempField, "$", ""), "$", ""), "$", "")) Then
                                            MessageBox.Show(Me, resources.getResString("FormDataInput.MappingTable.FieldNo.WrongFormat1") + strTempField + resources.getResString("FormDataInput.MappingTable.FieldNo.WrongFormat2"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Me.ComboMappingSheetName.Focus()
                                            Exit Sub
                                        End If
                                    End If

                                    ' A single cell becomes a CellTargets entry holding the source
                                    ' column and the range text. Any other block, which by now is
                                    ' one row or one column, becomes a column mapping.
                                    If dataIn.Rows.Count = 1 And dataIn.Columns.Count = 1 Then
                                        ReDim Preserve AddinState.Session.CellTargets(UBound(AddinState.Session.CellTargets) + 1)
                                        AddinState.Session.CellTargets(UBound(AddinState.Session.CellTargets)).intInColumn = dataSheetIn.Cells(I, 1).Value
                                        AddinState.Session.CellTargets(UBound(AddinState.Session.CellTargets)).strOutColumn = strTempCategory
                                    Else
                                        mappingRow.intInColumn = dataSheetIn.Cells(I, 1).Value
                                        ' Unlike CellTargets, strOutSheet keeps the raw column B
                                        ' value, including any "//field" suffix, without trimming.
                                        mappingRow.strOutSheet = dataSheetIn.Cells(I, 2).Value
                                        mappingRow.intCurrentRow = dataIn.Row
                                        mappingRow.intCurrentColumn = dataIn.Column
                                        ' Bounds are absolute sheet positions. For B3:B12, Row 3
                                        ' and 10 rows give intMaxRow 12, and intMaxColumn is 2 + 1
                                        ' - 1 = 2.
                                        mappingRow.intMaxRow = dataIn.Row + dataIn.Rows.Count - 1
                                        mappingRow.intMaxColumn = dataIn.Column + dataIn.Columns.Count - 1
                                        mappingRow.intRowCount = dataIn.Rows.Count
                                        mappingRow.intColumnCount = dataIn.Columns.Count

                                        ' With no field, IsNumeric("") is False, so the output
                                        ' column number is 0. A field of "$3" gives 3.
                                        If IsNumeric(Replace(Replace(Replace(strTempField, "$", ""), "$", ""), "$", "")) Then
                                            outColumnNumber = CInt(Replace(Replace(Replace(strTempField, "$", ""), "$", ""), "$", ""))
                                        Else
                                            outColumnNumber = 0
                                        End If
                                        mappingRow.intOutColumnNumber = outColumnNumber
                                        ' mappingRow is declared once, outside the loop, so any field
                                        ' not assigned above carries over from earlier rows.
                                        ' intOutColumnCount therefore holds the largest field
                                        ' number seen so far, not just this row's.
                                        If outColumnNumber > mappingRow.intOutColumnCount Then
                                            mappingRow.intOutColumnCount = outColumnNumber
                                        End If
                                        ' AddDataColumn receives the structure after all its
                                        ' fields are set. The running intOutColumnCount is set
                                        ' before this call, so each added entry carries the
                                        ' maximum as it stood at that row.
                                        AddinState.Session.AddDataColumn(mappingRow)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next

                ' The output sheet is checked only after the whole mapping table has been parsed,
                ' so mapping errors are reported first.
                If Me.ComboOutputSheetName.Text = String.Empty Then
                    MessageBox.Show(Me, resources.getResString("FormDataInput.ComboOutputSheetName.Null"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.ComboOutputSheetName.Focus()
                    Exit Sub
                End If

                If Common.isSheetExist(_workbook, Me.ComboOutputSheetName.Text) = False Then
                    MessageBox.Show(Me, resources.getResString("Msg.Sheet.NotExit", Me.ComboOutputSheetName.Text), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.ComboOutputSheetName.Focus()
                    Exit Sub
                End If
                AddinState.Session.SheetSettings.DataSheetName = Me.ComboOutputSheetName.Text
                dataSheetOut = _workbook.Sheets(AddinState.Session.SheetSettings.DataSheetName)

                ' The backwards by-rows search from A1 wraps to the last matching cell, so
                ' data_max_row is one past the last used row of the sheet at SheetIndex. If
                ' nothing is found, reading Row throws and the Catch below reports it.
                data_max_row = _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells.Find(resources.getResString("common.find.anyValue"), _workbook.Worksheets(AddinState.Session.SheetSettings.SheetIndex).Cells(1, 1), XlFindLookIn.xlValues, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlPrevious).Row + 1
                ' The dialog result is stored as an Integer. Cancel is tested before anything is
                ' cleared, so cancelling changes no cells.
                err_row = MessageBox.Show(Me, resources.getResString("FormDataInput.Msg.InputDatatoCurrentSheet.Read"), resources.getResString("common.word.question"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Cancel leaves the sheet as it was.
                If err_row = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                ' Both Yes and No clear column 1 below StartRow before importing. Clearing stops
                ' past data_max_row or as soon as IsRowEnd reports the end for that row.
                I = CInt(AddinState.Session.SheetSettings.StartRow + 1)
                Do Until I > data_max_row Or IsRowEnd(I)
                    _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).Cells(I, 1).Value = ""
                    I += 1
                Loop

                ToolStripStatusLabelInout.Text = resources.getResString("FormDataInput.Status.InputData")

                ' Yes imports starting from the row typed in TextCurrentRow. CInt throws on
                ' non-numeric text, and that error is handled by the Catch.
                If err_row = System.Windows.Forms.DialogResult.Yes Then
                    _outputWorkbook = _workbook.Application.Workbooks.Add()
                    If ImportSheetData(dataSheetIn, dataSheetOut, CInt(Me.TextCurrentRow.Text), _outputWorkbook) = False Then
                        Exit Sub
                    End If
                ElseIf err_row = System.Windows.Forms.DialogResult.No Then
                    ' No creates a new output workbook the same way as Yes, but fills it through
                    ' SearchNextMatch instead of a fixed start row.
                    _outputWorkbook = _workbook.Application.Workbooks.Add()
                    If SearchNextMatch(dataSheetIn, dataSheetOut, _outputWorkbook) = False Then
                        Exit Sub
                    End If
                End If

                ' The completion status and message are reached only when the chosen import
                ' returns True. A False return exits earlier without them.
                ToolStripStatusLabelInout.Text = resources.getResString("common.msg.ImportExcelData.Complete")
                MessageBox.Show(Me, resources.getResString("common.msg.ImportExcelData.Complete"), resources.getResString("common.word.question"), MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                ' Any failure, including COM errors from the workbook calls, ends the handler
                ' here. Cells already cleared stay cleared.
                Globle.ShowMessage("", ex, False)
            End Try
        End Sub

    End Class

End Namespace
