' Saves the form's per-column entries as a mapping table in a worksheet of `_workbook`. It first
' checks the sheet name, then either reuses an existing sheet after the user confirms or adds a
' new one, and writes three header cells in row 1. Every nonblank value box is validated before
' any data row is touched, so one bad entry stops the save and leaves the old data rows in place.
' Only after all checks pass are rows from 2 down cleared and refilled, one row per nonblank box,
' in box order.
Imports System.Text.RegularExpressions
Imports NetOffice.ExcelApi

Namespace GalviNor.GarviLia
Partial Public Class FormDataInput
    Inherits Form

    Private Sub SubmitMappingSheet(sender As Object, e As EventArgs) Handles CommandSaveMapping.Click
        Try
            ' The combo text is stored in the session settings before validation, so an empty or
            ' declined name still replaces the stored one.
            AddinState.Session.SheetSettings.MappingSheetName = ComboMappingSheetName.Text

            If AddinState.Session.SheetSettings.MappingSheetName = "" Then
                MessageBox.Show(Me, Localization.StringTable.GetString(11666), Localization.StringTable.GetString(3488), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim mappingSheet As Object
            If isSheetExist(_workbook, AddinState.Session.SheetSettings.MappingSheetName) Then
                Dim dr = MessageBox.Show(Me, Localization.StringTable.GetString(9586) & AddinState.Session.SheetSettings.MappingSheetName & Localization.StringTable.GetString(11696), Localization.StringTable.GetString(3488), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Only Yes reuses the sheet; No and Cancel both leave without writing anything.
                If dr = DialogResult.Yes Then
                    mappingSheet = _workbook.Sheets(AddinState.Session.SheetSettings.MappingSheetName)
                    ComboMappingSheetName.Items.Add(AddinState.Session.SheetSettings.MappingSheetName)
                Else
                    Return
                End If
            Else
                mappingSheet = _workbook.Worksheets.Add()
                mappingSheet.name = AddinState.Session.SheetSettings.MappingSheetName
            End If

            mappingSheet.Cells(1, 1).Value = Localization.StringTable.GetString(9616)
            mappingSheet.Cells(1, 2).Value = Localization.StringTable.GetString(9634)
            mappingSheet.Cells(1, 3).Value = Localization.StringTable.GetString(11740)
            Dim sTmp As String
            ' This is the validation pass. `_valueBoxes` is indexed by column position from 0 to
            ' Count-1, so it must hold at least that many boxes.
            For row As Integer = 0 To AddinState.Session.SheetSettings.Columns.Count - 1
                sTmp = Strings.Trim(_valueBoxes(row).Text)
                If sTmp = "" Then
                    Continue For
                End If
                Dim sInput As String = sTmp
                ' Text before the first occurrence of the separator string is taken as the range
                ' reference. Whatever follows it is an adjustment suffix that is checked further
                ' down.
                If InStr(1, sTmp, Localization.StringTable.GetString(4974)) > 0 Then
                    sTmp = Strings.Left(sTmp, InStr(1, sTmp, Localization.StringTable.GetString(4974)) - 1)
                End If

                ' A reference that `GetRange` cannot resolve returns Nothing, which stops the save
                ' and puts focus on the offending box.
                Dim rtMapping As Object = GetRange(sTmp, _workbook)

                If rtMapping Is Nothing Then
                    MessageBox.Show(Me, "正しい入力範囲を選択してください。", Localization.StringTable.GetString(3488), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    _valueBoxes(row).Focus()
                    Exit Sub
                End If

                ' The message asks the user to select one cell, because each mapping must name
                ' exactly one cell.
                If rtMapping.rows.count > 1 Or rtMapping.columns.count > 1 Then
                    MessageBox.Show(Me, "1つのセルを選択してください。", Localization.StringTable.GetString(3488), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    _valueBoxes(row).Focus()
                    Exit Sub
                End If

                Dim nAdd = InStr(1, sInput, Localization.StringTable.GetString(4974))
                Dim sAdd As String = ""
                If nAdd > 0 Then
                    ' `sAdd` keeps the characters after position `nAdd`. For a 10-character input
                    ' with the separator at 5, that is characters 6 to 10.
                    sAdd = Strings.Right(sInput, Len(sInput) - nAdd)
                    'remove add.
                    sTmp = Strings.Left(sInput, nAdd - 1)
                End If

                If sAdd <> "" Then
                    Dim option1 = RegexOptions.None
                    ' The suffix must match the localized pattern and must also be numeric once
                    ' plus, minus and another localized token are removed. Failing either check
                    ' aborts the save.
                    Dim re5 = New Regex(Localization.StringTable.GetString(10086), option1)
                    If Not re5.IsMatch(sAdd) Then
                        MessageBox.Show(Me, Localization.StringTable.GetString(10128) & sAdd & Localization.StringTable.GetString(10152), Localization.StringTable.GetString(3488), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ComboMappingSheetName.Focus()
                        Exit Sub
                    End If
                    If Not IsNumeric(Replace(Replace(Replace(sAdd, "+", ""), "-", ""), Localization.StringTable.GetString(4932), "")) Then
                        MessageBox.Show(Me, Localization.StringTable.GetString(10128) & sAdd & Localization.StringTable.GetString(10152), Localization.StringTable.GetString(3488), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ComboMappingSheetName.Focus()
                        Exit Sub
                    End If
                End If
            Next

            Dim srow As Integer
            ' Clears columns 1 to 3 from row 2 to the row count of the sheet property read by
            ' name, so rows left from an earlier, longer mapping are removed.
            For srow = 2 To CallByName(mappingSheet, Localization.StringTable.GetString(9748), CallType.Get).Rows.Count
                mappingSheet.Cells(srow, 1).Value = ""
                mappingSheet.Cells(srow, 2).Value = ""
                mappingSheet.Cells(srow, 3).Value = ""
            Next
            srow = 2

            For row As Integer = 0 To AddinState.Session.SheetSettings.Columns.Count - 1
                If Strings.Trim(_valueBoxes(row).Text) = "" Then
                    Continue For
                End If

                ' StartColumn plus the box index is stored, so with StartColumn 3 the box at index
                ' 2 is written as 5. Skipped blanks leave no gaps in the sheet rows.
                mappingSheet.cells(srow, 1).value = AddinState.Session.SheetSettings.StartColumn + row
                ' The untrimmed text is stored, including any suffix.
                mappingSheet.cells(srow, 2).value = _valueBoxes(row).Text
                mappingSheet.cells(srow, 3).value = _labelList(row).Text
                srow = srow + 1
            Next

        Catch ex As Exception
            ' Cells already written before an exception stay as they are.
            ShowMessage("", ex, False)
        End Try
    End Sub
End Class
End Namespace
