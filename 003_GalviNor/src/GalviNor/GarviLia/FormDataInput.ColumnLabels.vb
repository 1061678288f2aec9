' Fills the data-entry form's captions, value boxes and tooltips from the worksheet chosen in the
' session's sheet settings, for the record at the current row. Captions come from the header cells
' on StartRow. Each column's data type is inferred from the first data row just below the header.
' Each value box shows the current row's cell. The inferred type is stored in each label's
' Tag.DataType for other form code to read after this routine has run.
Imports EXCEL = NetOffice.ExcelApi

Namespace GalviNor.GarviLia
    Partial Public Class FormDataInput
        Inherits Form

        ''' <summary>
        ''' Needs _workbook, the label, value box and button lists, and the session's sheet settings
        ''' to be set up before it is called.
        ''' </summary>
        Private Sub UpdateColumnLabels()

            Try

                ' Both limits are checked before any cell is read. Exceeding either one shows the
                ' license message and closes the form, leaving the captions and boxes unchanged.
                If (AddinState.Session.SheetSettings.Columns.Count > MAX_PROCESS_COLUMNS) Then
                    Common.ShowLicenseMessage()
                    Me.Close()
                    Exit Sub
                End If

                ' The row limit is measured against the sheet's UsedRange, so header rows and any
                ' other used rows count toward it, not only records.
                If (_workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex).UsedRange.Rows.Count > MAX_PROCESS_ROWS) Then
                    Common.ShowLicenseMessage()
                    Me.Close()
                    Exit Sub
                End If

                Dim rowCurrent As Long = AddinState.Session.SheetSettings.CurrentRow
                ' The current row is kept strictly below the header row. With StartRow 1, a
                ' CurrentRow of 0 or 1 becomes 2, while a CurrentRow of 5 stays 5.
                If rowCurrent <= AddinState.Session.SheetSettings.StartRow Then
                    rowCurrent = AddinState.Session.SheetSettings.StartRow + 1
                End If
                ' The record shown, and the row that browsing, new row and delete work from.
                AddinState.Session.SheetSettings.CurrentRow = rowCurrent
                TextCurrentRow.Text = CStr(rowCurrent)

                With _workbook.Sheets(AddinState.Session.SheetSettings.SheetIndex)
                    ' The label, value box and button lists are indexed in parallel and each needs
                    ' at least Columns.Count entries. Tag.Column holds the sheet column to read.
                    For colTHIndex As Integer = 0 To AddinState.Session.SheetSettings.Columns.Count - 1
                        Dim lb As Label = _labelList(colTHIndex)
                        'COLUMN TITLE
                        Dim boolIsNothing = IsNothing(.Cells(AddinState.Session.SheetSettings.StartRow, _labelList(colTHIndex).Tag.Column).Value)
                        ' Comparing the header against this empty string lets a cell holding "" be
                        ' treated the same as an empty one.
                        Dim OldValue As String = ""

                        Dim isBlank As Boolean = boolIsNothing Or OldValue.Equals(.Cells(AddinState.Session.SheetSettings.StartRow, _labelList(colTHIndex).Tag.Column).Value)
                        ' A blank header falls back to the result of GetColumnAddress followed by
                        ' a colon, so every field still has a caption. IIf evaluates both
                        ' branches, so the header's Value and Address are both read either way.
                        lb.Text = CStr(IIf(isBlank, Common.GetColumnAddress(CStr(.Cells(AddinState.Session.SheetSettings.StartRow, _labelList(colTHIndex).Tag.Column).Address), False) & ":", .Cells(AddinState.Session.SheetSettings.StartRow, _labelList(colTHIndex).Tag.Column).Value))

                        ' With this setting at 1, the column address is appended even to real
                        ' headers, so "Name" becomes "Name: " followed by that address.
                        If _showColumnName = 1 Then
                            _labelList(colTHIndex).Text = _labelList(colTHIndex).Text & ": " & Common.GetColumnAddress(CStr(.Cells(AddinState.Session.SheetSettings.StartRow, _labelList(colTHIndex).Tag.Column).Address), False)
                        End If

                        HelpToolTip.SetToolTip(_labelList(colTHIndex), _labelList(colTHIndex).Text)

                        'COLUMN DATA
                        Dim cellValue As Object
                        ' Type detection samples only the first data row, StartRow + 1, never the
                        ' current row, so every record is typed by that one sample. When the
                        ' sample's display text reads as a date, that text is kept; otherwise its
                        ' raw Value is used.
                        If IsDate(.Cells(AddinState.Session.SheetSettings.StartRow + 1, _labelList(colTHIndex).Tag.Column).Text) Then
                            cellValue = .Cells(AddinState.Session.SheetSettings.StartRow + 1, _labelList(colTHIndex).Tag.Column).Text
                        Else
                            If IsDate(.Cells(AddinState.Session.SheetSettings.CurrentRow, _labelList(colTHIndex).Tag.Column).Value) Then
                                cellValue = .Cells(AddinState.Session.SheetSettings.StartRow + 1, _labelList(colTHIndex).Tag.Column).Value
                            Else
                                cellValue = .Cells(AddinState.Session.SheetSettings.StartRow + 1, _labelList(colTHIndex).Tag.Column).Value
                            End If
                        End If
                        ' The checks below run in the order 3, 2, 1, 4, 0, and the first match
                        ' wins. Each of the first four also needs the sample's Value2 to be
                        ' numeric, so a date or number stored as text in the cell ends up as type
                        ' 0.
                        Dim boolIsDateTime As Boolean = IsDateTime(cellValue)

                        'Update data
                        If boolIsDateTime And IsNumeric(.Cells(AddinState.Session.SheetSettings.StartRow + 1, _labelList(colTHIndex).Tag.Column).Value2) Then
                            _labelList(colTHIndex).Tag.DataType = 3
                            ' Date-time, date, number and text columns all copy the current row's
                            ' raw Value, which the assignment converts to a string.
                            _valueBoxes(colTHIndex).Text = .Cells(AddinState.Session.SheetSettings.CurrentRow, _labelList(colTHIndex).Tag.Column).Value
                        Else
                            Dim boolIsTime As Boolean = IsTime(.Cells(AddinState.Session.SheetSettings.StartRow + 1, _labelList(colTHIndex).Tag.Column).Text) Or IsTime(cellValue)
                            If boolIsTime And IsNumeric(.Cells(AddinState.Session.SheetSettings.StartRow + 1, _labelList(colTHIndex).Tag.Column).Value2) Then
                                _labelList(colTHIndex).Tag.DataType = 2
                                ' Time columns copy the cell's formatted Text instead of its
                                ' Value, so the box shows the time as displayed in the sheet
                                ' rather than the stored number.
                                _valueBoxes(colTHIndex).Text = .Cells(AddinState.Session.SheetSettings.CurrentRow, _labelList(colTHIndex).Tag.Column).Text
                            Else
                                Dim boolIsData As Boolean = IsDate(cellValue)
                                If boolIsData And IsNumeric(.Cells(AddinState.Session.SheetSettings.StartRow + 1, _labelList(colTHIndex).Tag.Column).Value2) Then
                                    _labelList(colTHIndex).Tag.DataType = 1
                                    _valueBoxes(colTHIndex).Text = .Cells(AddinState.Session.SheetSettings.CurrentRow, _labelList(colTHIndex).Tag.Column).Value
                                Else
                                    If IsNumeric(.Cells(AddinState.Session.SheetSettings.StartRow + 1, _labelList(colTHIndex).Tag.Column).Value2) Then
                                        _labelList(colTHIndex).Tag.DataType = 4
                                        _valueBoxes(colTHIndex).Text = .Cells(AddinState.Session.SheetSettings.CurrentRow, _labelList(colTHIndex).Tag.Column).Value
                                    Else
                                        _labelList(colTHIndex).Tag.DataType = 0
                                        _valueBoxes(colTHIndex).Text = .Cells(AddinState.Session.SheetSettings.CurrentRow, _labelList(colTHIndex).Tag.Column).Value
                                    End If
                                End If
                            End If

                        End If

                        ' The current row's value is converted to a string and searched for the
                        ' letters T or H. An empty cell becomes an empty string and never matches.
                        Dim boolIsNumber = InStr(1, CStr(.Cells(AddinState.Session.SheetSettings.CurrentRow, _labelList(colTHIndex).Tag.Column).Value), "T") > 0
                        If boolIsNumber Or InStr(1, CStr(.Cells(AddinState.Session.SheetSettings.CurrentRow, _labelList(colTHIndex).Tag.Column).Value), "H") > 0 Then
                            _valueBoxes(colTHIndex).BackColor = ColorTranslator.FromOle(12648447)
                        End If

                        'Add tip to text
                        HelpToolTip.SetToolTip(_valueBoxes(colTHIndex), _valueBoxes(colTHIndex).Text)

                        'Add tip to button
                        HelpToolTip.SetToolTip(_buttonList(colTHIndex), "Sort Column")
                    Next
                End With

            Catch ex As Exception
                ' The caller receives no error. The user sees the message, and the form keeps
                ' whatever columns were filled before the failure.
                ShowMessage("An error occurred while loading the column data.", ex, False)
            End Try

        End Sub
    End Class
End Namespace
