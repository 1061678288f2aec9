' Merges the data rows of many worksheets into one target sheet, writing each source block below
' the last and advancing a shared row cursor. ConsolidateWorkbook asks for a header range and a
' copy mode, creates a new result workbook, copies the header rows once and then appends every
' non-empty sheet of the active workbook. CopyMatchingSheets appends only those sheets of a given
' workbook whose value from a late-bound property read is Like sheetNamePattern. It relies on the
' caller passing isFirstSheet True on the first call, so that formats, header and cursor are set
' up once. Both keep the next free target row in the module fields nextRow and headerLastRow, so
' calls for successive workbooks continue where the previous one stopped. Long sheets are copied
' in blocks of 10000 rows with DoEvents between steps, and Globle.IsCanceled stops the loops.
Option Explicit On
Option Strict Off

Imports NetOffice.ExcelApi.Tools.Utils
Imports NetOffice.ExcelApi
Imports NetOffice.OfficeApi
Imports NetOffice.ExcelApi.Enums

Imports System
Imports System.Text
Imports System.Text.RegularExpressions

Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Numerics
Imports System.Security.Cryptography

Imports ncal = NetOffice.Tools.Common.Library
Imports GalviNor.GarviLia
Imports Localization

Namespace ExcelSheetConsolidation
    Module SheetConsolidator

        ''' <summary>
        ''' Next free row on the target sheet. It is set when the header is placed and advanced
        ''' after each copied block, so it persists between CopyMatchingSheets calls.
        ''' </summary>
        Private nextRow As Long
        ''' <summary>
        ''' Last target row above the data area: dataStartRow - 1, or one more when a source label
        ''' row is reserved.
        ''' </summary>
        Private headerLastRow As Long

        ''' <summary>
        ''' Raw user32 import. It is reached only through the wrapper below, so a missing library
        ''' reads as no key press rather than an exception.
        ''' </summary>
        <DllImport("user32.dll", EntryPoint:="GetAsyncKeyState")>
        Private Function GetAsyncKeyStateNative(ByVal vKey As Integer) As Short
        End Function

        ' Esc polling; where user32 is missing (not Windows) no key counts as pressed.
        Public Function GetAsyncKeyState(ByVal vKey As Integer) As Short
            Try
                Return GetAsyncKeyStateNative(vKey)
            Catch ex As DllNotFoundException
                ' Zero makes every "<> 0" test on the result false, so the polling loops simply
                ' continue.
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Consolidates every non-empty worksheet of the active workbook into a new workbook. The
        ''' user picks an optional header range, then answers Yes or No to choose the copy mode;
        ''' Cancel stops before anything is created. Excel's screen updating, calculation and event
        ''' settings are turned off for the copy and restored in Finally on every exit, including
        ''' errors.
        ''' </summary>
        Public Sub ConsolidateWorkbook()
            ' Declared outside the Try so the Finally block can restore these saved values.
            Dim previousCalculation As Integer
            Dim previousEnableEvents As Boolean
            Dim previousScreenUpdating As Boolean
            Try
                Dim headerSelection As Object
                Dim destinationCell As Object
                Dim answer As Object
                Dim sourceWorkbook As Workbook
                Dim lastUsedRow As Long
                Dim dataStartRow As Long
                Dim sourceSheet As Worksheet
                Dim resultWorkbook As Workbook
                Dim resultSheet As Worksheet
                Dim lastColumn As Long
                Dim lastRow As Long
                Dim addressOptions As RegexOptions
                Dim addressPattern As Regex
                Dim totalRows As Long
                Dim blockIndex As Long
                Dim blockEnd As Long
                Dim blockCount As Long
                Dim blockStart As Long
                Dim blockSize As Long
                Dim rowGap As Long

                ' Saved before any change; the Finally block writes them back whatever path ends
                ' the run.
                With Globle.ExcelApp
                    previousScreenUpdating = .ScreenUpdating
                    previousCalculation = .Calculation
                    previousEnableEvents = .EnableEvents
                End With

                ' Type 8 makes Excel's InputBox return a Range object, or False when the user
                ' cancels, which the next test tells apart.
                headerSelection = Globle.ExcelApp.InputBox(StringTable.GetString(41506), StringTable.GetString(41594), Nothing, Nothing, Nothing, Nothing, Nothing, 8)
                sourceWorkbook = Globle.ExcelApp.ActiveWorkbook
                ' With no range chosen, the else branch uses the active sheet and treats row 1 as
                ' the first data row, so no header is copied.
                If (headerSelection IsNot Nothing) And headerSelection <> False Then
                    addressOptions = RegexOptions.None
                    addressPattern = New Regex(StringTable.GetString(41622), addressOptions)
                    ' The chosen range is rejected, and the run ends, unless a trimmed late-bound
                    ' text property of it matches the pattern from the string table.
                    If Not addressPattern.IsMatch(Trim(CallByName(headerSelection, StringTable.GetString(3754), CallType.Get))) Then
                        MsgBox(StringTable.GetString(39782), MsgBoxStyle.Critical, StringTable.GetString(4106))
                        Return
                    End If
                    ' This sheet supplies the formats and header rows copied below; the loops
                    ' later reuse the variable for every sheet.
                    sourceSheet = CallByName(headerSelection, StringTable.GetString(11582), CallType.Get)
                    If Trim(CallByName(headerSelection, StringTable.GetString(3754), CallType.Get)) <> "" Then
                        ' dataStartRow is built from two late-bound reads of the selection, and
                        ' the - 1 + 1 cancels out. Everything below treats the result as the first
                        ' data row and rows 1 to dataStartRow - 1 of the chosen sheet as header.
                        dataStartRow = CallByName(CallByName(headerSelection, StringTable.GetString(3740), CallType.Get, 1, 1), StringTable.GetString(3704), CallType.Get) + CallByName(CallByName(headerSelection, StringTable.GetString(16648), CallType.Get), StringTable.GetString(10682), CallType.Get) - 1 + 1
                    Else
                        dataStartRow = 1
                    End If
                Else
                    sourceSheet = Globle.ExcelApp.ActiveSheet
                    dataStartRow = 1
                End If

                ' The answer picks the copy mode below; only Cancel returns here, before any
                ' workbook is created.
                answer = MessageBox.Show(StringTable.GetString(41814), StringTable.GetString(3488), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If answer = DialogResult.Cancel Then
                    Return
                End If

                ' The new workbook's active sheet becomes the result sheet. It receives the
                ' formats of every cell of the chosen sheet through the copy and the PasteSpecial
                ' with xlPasteFormats that follow.
                resultWorkbook = Globle.ExcelApp.Workbooks.Add()
                resultSheet = resultWorkbook.ActiveSheet
                resultSheet.Name = StringTable.GetString(39844)
                With sourceSheet
                    .Activate()
                    .Select()
                    .Cells.Select()
                    CallByName(.Application.Selection, StringTable.GetString(9722), CallType.Method)
                End With
                resultWorkbook.Activate()
                With resultSheet
                    .Select()
                    .Cells.Select()
                    .Cells.PasteSpecial(XlPasteType.xlPasteFormats, XlPasteSpecialOperation.xlPasteSpecialOperationNone, False, False)
                    .DisplayPageBreaks = False
                End With
                ' Header rows are copied once, to the top of the result. The row range text joins
                ' 1 and dataStartRow - 1 with a separator from the string table. Example:
                ' dataStartRow 4 copies rows 1 to 3.
                If dataStartRow > 1 Then
                    sourceSheet.Rows(1 & StringTable.GetString(4950) & (dataStartRow - 1)).Copy(resultSheet.Cells(1, 1))
                End If
                ' Data starts on the same row as in the source, directly under the copied header.
                nextRow = dataStartRow
                headerLastRow = dataStartRow - 1

                ' Settings are switched off only after the result workbook is set up, and are
                ' restored in Finally.
                sourceWorkbook.Activate()
                With Globle.ExcelApp
                    .ScreenUpdating = False
                    .Calculation = XlCalculation.xlCalculationManual
                    .EnableEvents = False
                End With
                ' Cleared so that a flag left by an earlier run does not stop this one at once.
                Globle.IsCanceled = False

                ' Answer Yes: each sheet's data range is pasted as formats and then its values are
                ' assigned in one step. Any other answer copies whole rows in blocks.
                If answer = MsgBoxResult.Yes Then
                    ' Every worksheet is visited, including the one that supplied the header, and
                    ' each uses the same dataStartRow.
                    For Each sourceSheet In sourceWorkbook.Worksheets
                        If Not Common.IsSheetEmpty(sourceSheet) Then
                            sourceSheet.Select()
                            ' Last used row and column as absolute numbers. Example: a used range
                            ' starting at B3 with 10 rows and 4 columns gives lastRow 12 and
                            ' lastColumn 5.
                            lastRow = sourceSheet.UsedRange.Row - 1 + sourceSheet.UsedRange.Rows.Count
                            lastColumn = sourceSheet.UsedRange.Column - 1 + sourceSheet.UsedRange.Columns.Count
                            ' Skips sheets with a single used row or with nothing at or below
                            ' dataStartRow. Example: dataStartRow 3 and lastRow 2 give 2 - 2 = 0,
                            ' so the sheet is skipped.
                            If sourceSheet.UsedRange.Rows.Count > 1 AndAlso lastRow - (dataStartRow - 1) > 0 Then
                                ' The copy leaves the range from column A to lastColumn on the
                                ' clipboard for the format paste at destinationCell.
                                sourceSheet.Range(sourceSheet.Cells(dataStartRow, 1), sourceSheet.Cells(lastRow, lastColumn)).Copy()
                                destinationCell = resultSheet.Cells(nextRow, 1)
                                ' The late-bound call is given xlPasteFormats with no operation,
                                ' the same arguments as the PasteSpecial used on the whole result
                                ' sheet.
                                CallByName(destinationCell, StringTable.GetString(42098), CallType.Method, XlPasteType.xlPasteFormats, XlPasteSpecialOperation.xlPasteSpecialOperationNone, False, False)
                                Try
                                    ' Values are assigned straight from the source range to a
                                    ' target block of the same size: rows nextRow to nextRow +
                                    ' lastRow - dataStartRow and columns 1 to lastColumn. Example:
                                    ' dataStartRow 3, lastRow 12 and nextRow 3 fill target rows 3
                                    ' to 12.
                                    CallByName(CallByName(destinationCell, StringTable.GetString(3726), CallType.Get, CallByName(CallByName(destinationCell, StringTable.GetString(42126), CallType.Get), StringTable.GetString(3740), CallType.Get, nextRow, 1), CallByName(CallByName(destinationCell, StringTable.GetString(42126), CallType.Get), StringTable.GetString(3740), CallType.Get, nextRow + lastRow - dataStartRow, lastColumn)), StringTable.GetString(9292), CallType.Let, sourceSheet.Range(sourceSheet.Cells(dataStartRow, 1), sourceSheet.Cells(lastRow, lastColumn)).Value)
                                Catch ex As Exception
                                    ' Running out of memory ends the whole run. Only an
                                    ' OutOfMemoryException wrapped as the inner exception is
                                    ' recognised. Any other error is reported by the outer Catch
                                    ' and ends the run too.
                                    If TypeOf ex.InnerException Is OutOfMemoryException Then
                                        Globle.IsCanceled = True
                                        MsgBox(StringTable.GetString(42142), MsgBoxStyle.Critical, StringTable.GetString(4106))
                                        Return
                                    End If
                                    ' Any other failure goes to the outer Catch, which reports it,
                                    ' and Finally still restores the application settings.
                                    Throw
                                Finally
                                    ' Runs in Finally, so it happens after a successful
                                    ' assignment, after a rethrow and after the out-of-memory
                                    ' Return alike.
                                    CallByName(destinationCell, StringTable.GetString(42266), CallType.Method)
                                    destinationCell = Nothing
                                End Try
                                ' Advances past the copied rows plus one blank separator row.
                                ' Example: nextRow 3, dataStartRow 3 and lastRow 12 copy 10 rows
                                ' into rows 3 to 12, leave row 13 empty and set nextRow to 14.
                                nextRow = nextRow + lastRow - dataStartRow + 1 + 1
                                ' Zero ends Excel's cut/copy mode, dropping the clipboard marquee
                                ' before the next sheet is copied.
                                sourceWorkbook.Application.CutCopyMode = 0
                            End If
                        End If
                        ' DoEvents lets the UI repaint and the key state update. Esc (virtual key
                        ' 27) asks for confirmation, and only Yes sets the cancel flag and leaves
                        ' the loop.
                        System.Windows.Forms.Application.DoEvents()
                        If GetAsyncKeyState(27) <> 0 AndAlso MsgBox(StringTable.GetString(42284), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                            Globle.IsCanceled = True
                            Exit For
                        End If
                    Next
                Else
                    ' One empty row is left after each source sheet's data in this mode.
                    rowGap = 1
                    For Each sourceSheet In sourceWorkbook.Worksheets
                        If Not Common.IsSheetEmpty(sourceSheet) Then
                            With sourceSheet.UsedRange
                                ' Row number of the last row of the used range, so it is absolute
                                ' even when the used range does not start on row 1.
                                lastUsedRow = .Rows(.Rows.Count).Row
                            End With
                            ' Tested once per source sheet, before its copy. When the cursor has
                            ' passed the result sheet's row count, a new worksheet is added and
                            ' writing restarts at dataStartRow there.
                            If nextRow > resultSheet.Rows.Count Then
                                nextRow = dataStartRow
                                resultSheet = resultWorkbook.Worksheets.Add()
                            End If
                            ' Only sheets with rows below the header area are copied.
                            If lastUsedRow > headerLastRow Then
                                totalRows = lastUsedRow - dataStartRow + 1
                                blockSize = 10000
                                ' Number of the last block, counting from 0. Example: 25000 rows
                                ' give Ceiling(2.5) - 1 = 2, so three blocks; exactly 10000 rows
                                ' give 0, so the single-copy branch runs.
                                blockCount = CLng(Math.Ceiling(totalRows / blockSize) - 1)
                                If blockCount > 0 Then
                                    For blockIndex = 0 To blockCount
                                        ' Blocks start at dataStartRow (headerLastRow + 1) and
                                        ' step by 10000; the last block ends at lastUsedRow rather
                                        ' than filling a whole block. Example: dataStartRow 3 and
                                        ' lastUsedRow 25002 give rows 3 to 10002, 10003 to 20002
                                        ' and 20003 to 25002.
                                        If blockIndex = blockCount Then
                                            blockStart = blockIndex * blockSize + headerLastRow + 1
                                            blockEnd = lastUsedRow
                                        Else
                                            blockStart = blockIndex * blockSize + headerLastRow + 1
                                            blockEnd = blockStart + blockSize - 1
                                        End If
                                        ' Whole rows are copied to column A of nextRow, bringing
                                        ' values and formatting together in one copy.
                                        sourceSheet.Rows(blockStart & StringTable.GetString(4950) & blockEnd).Copy(resultSheet.Cells(nextRow, 1))
                                        ' Full blocks advance by exactly blockSize, so consecutive
                                        ' blocks abut; the separator row is added only after the
                                        ' last block.
                                        If blockIndex = blockCount Then
                                            nextRow = nextRow + blockEnd - blockStart + 1 + rowGap
                                        Else
                                            nextRow = nextRow + blockSize
                                        End If
                                        System.Windows.Forms.Application.DoEvents()
                                        If GetAsyncKeyState(27) <> 0 AndAlso MsgBox(StringTable.GetString(42284), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                                            Globle.IsCanceled = True
                                            ' Leaves only the block loop; the IsCanceled test
                                            ' after it then leaves the sheet loop as well.
                                            Exit For
                                        End If
                                    Next
                                Else
                                    ' Short sheets are copied in one step. Example: dataStartRow
                                    ' 3, lastUsedRow 12 and nextRow 3 copy rows 3 to 12 and set
                                    ' nextRow to 3 + 10 + 1 = 14.
                                    sourceSheet.Rows(dataStartRow & StringTable.GetString(4950) & lastUsedRow).Copy(resultSheet.Cells(nextRow, 1))
                                    nextRow = nextRow + lastUsedRow - (dataStartRow - 1) + rowGap
                                End If
                            End If
                        End If
                        If Globle.IsCanceled Then
                            Exit For
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        If GetAsyncKeyState(27) <> 0 AndAlso MsgBox(StringTable.GetString(42284), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                            Globle.IsCanceled = True
                            Exit For
                        End If
                    Next
                End If

                ' The result sheet is shown with A1 selected and the completion message appears. A
                ' run stopped with Esc also reaches here, while the out-of-memory Return does not.
                resultWorkbook.Activate()
                resultSheet.Select()
                resultSheet.Cells(1, 1).Select()
                MsgBox(StringTable.GetString(42328), MsgBoxStyle.Information, StringTable.GetString(3488))
            Catch ex As Exception
                ' Errors from either mode, including those rethrown above, end the run with a
                ' message, and the Finally still runs.
                Globle.ShowMessage("", ex, False)
            Finally
                ' Settings are written back only when an application object exists, since the
                ' Finally also runs after failures.
                If Globle.ExcelApp IsNot Nothing Then
                    With Globle.ExcelApp
                        .ScreenUpdating = previousScreenUpdating
                        .Calculation = previousCalculation
                        .EnableEvents = previousEnableEvents
                    End With
                End If
                ' Cleared so that the next run, or a later CopyMatchingSheets call, does not see
                ' this run's cancellation.
                Globle.IsCanceled = False
            End Try
        End Sub

        ''' <summary>
        ''' Appends the matching, non-empty worksheets of sourceWorkbook to targetSheet, continuing
        ''' at the module's nextRow. While the caller's isFirstSheet is True, the first matching
        ''' sheet sets up formats, header and row cursor on the target, then clears isFirstSheet
        ''' through ByRef. copyWholeRows False pastes formats and assigns values per sheet; True
        ''' copies whole rows in blocks of 10000. With addSourceInfo, a label row holding the
        ''' workbook's full path and sheetName is written above each sheet's data.
        ''' </summary>
        Public Sub CopyMatchingSheets(ByVal sourceWorkbook As Workbook, ByVal targetSheet As Object, ByVal copyWholeRows As Boolean, ByVal dataStartRow As Long, ByVal sheetNamePattern As String, ByRef isFirstSheet As Boolean, ByVal addSourceInfo As Boolean)
            ' Returns at once after a cancellation from an earlier call, so no workbook is
            ' touched.
            If Globle.IsCanceled Then
                Return
            End If
            Dim workbookPath As String
            Dim destinationCell As Object
            Dim lastColumn As Long
            Dim lastRow As Long
            Dim sheetName As String
            Dim usedLastRow As Long
            Dim sheet As Object
            Dim usedArea As Object
            Dim totalRows As Long
            Dim blockIndex As Long
            Dim blockEnd As Long
            Dim blockCount As Long
            Dim blockStart As Long
            Dim blockSize As Long
            Dim rowGap As Long

            If Not copyWholeRows Then
                ' Above Globle.MAX_PROCESS_WORKSHEETS, the license message is shown and nothing of
                ' this workbook is copied.
                If sourceWorkbook.Worksheets.Count > Globle.MAX_PROCESS_WORKSHEETS Then
                    Common.ShowLicenseMessage()
                    Return
                End If
                For Each sheet In sourceWorkbook.Worksheets
                    If CallByName(sheet, StringTable.GetString(4562), CallType.Get) Like sheetNamePattern And Not Common.IsSheetEmpty(sheet) Then
                        ' lastRow and lastColumn each add two late-bound reads and subtract one;
                        ' they bound the copied range below.
                        lastRow = CallByName(CallByName(sheet, StringTable.GetString(9748), CallType.Get), StringTable.GetString(3704), CallType.Get) - 1 + CallByName(CallByName(CallByName(sheet, StringTable.GetString(9748), CallType.Get), StringTable.GetString(16648), CallType.Get), StringTable.GetString(10682), CallType.Get)
                        lastColumn = CallByName(CallByName(sheet, StringTable.GetString(9748), CallType.Get), StringTable.GetString(3656), CallType.Get) - 1 + CallByName(CallByName(CallByName(sheet, StringTable.GetString(9748), CallType.Get), StringTable.GetString(38106), CallType.Get), StringTable.GetString(10682), CallType.Get)
                        ' A count above Globle.MAX_PROCESS_ROWS shows the license message and ends
                        ' the call, leaving the sheets already copied in place.
                        If CallByName(CallByName(CallByName(sheet, StringTable.GetString(9748), CallType.Get), StringTable.GetString(16648), CallType.Get), StringTable.GetString(10682), CallType.Get) > Globle.MAX_PROCESS_ROWS Then
                            Common.ShowLicenseMessage()
                            Return
                        End If
                        ' Same rule as in ConsolidateWorkbook: a count above 1 and at least one
                        ' row at or below dataStartRow.
                        If CallByName(CallByName(CallByName(sheet, StringTable.GetString(9748), CallType.Get), StringTable.GetString(16648), CallType.Get), StringTable.GetString(10682), CallType.Get) > 1 AndAlso lastRow - (dataStartRow - 1) > 0 Then
                            workbookPath = sourceWorkbook.FullName
                            sheetName = CallByName(sheet, StringTable.GetString(4562), CallType.Get)
                            ' Runs for one sheet only across all calls, because isFirstSheet is
                            ' cleared through ByRef; later workbooks append under the same header.
                            If isFirstSheet Then
                                CallByName(sheet, StringTable.GetString(4574), CallType.Method)
                                CallByName(CallByName(sheet, StringTable.GetString(3740), CallType.Get), StringTable.GetString(4030), CallType.Method)
                                CallByName(CallByName(CallByName(sheet, StringTable.GetString(4520), CallType.Get), StringTable.GetString(42346), CallType.Get), StringTable.GetString(9722), CallType.Method)
                                CallByName(targetSheet, StringTable.GetString(4574), CallType.Method)
                                CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get), StringTable.GetString(4030), CallType.Method)
                                Try
                                    ' A failure of this format paste is ignored, so the header and
                                    ' cursor are still set.
                                    CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get), StringTable.GetString(42098), CallType.Method, XlPasteType.xlPasteFormats, XlPasteSpecialOperation.xlPasteSpecialOperationNone, False, False)
                                Catch ex As Exception
                                End Try
                                CallByName(targetSheet, StringTable.GetString(42368), CallType.Let, False)
                                If dataStartRow > 1 Then
                                    ' Header rows 1 to dataStartRow - 1 of the first matching
                                    ' sheet go to the top of the target.
                                    CallByName(CallByName(sheet, StringTable.GetString(16648), CallType.Get, 1 & StringTable.GetString(4950) & (dataStartRow - 1)), StringTable.GetString(9722), CallType.Method, CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, 1, 1))
                                End If
                                ' With labels, row dataStartRow is kept for the first label and
                                ' data starts one row lower. Example: dataStartRow 3 puts the
                                ' label on row 3 and data from row 4.
                                If addSourceInfo Then
                                    nextRow = dataStartRow + 1
                                    headerLastRow = dataStartRow - 1 + 1
                                Else
                                    nextRow = dataStartRow
                                    headerLastRow = dataStartRow - 1
                                End If
                                isFirstSheet = False
                            End If
                            sourceWorkbook.Activate()
                            CallByName(CallByName(sheet, StringTable.GetString(3726), CallType.Get, CallByName(sheet, StringTable.GetString(3740), CallType.Get, dataStartRow, 1), CallByName(sheet, StringTable.GetString(3740), CallType.Get, lastRow, lastColumn)), StringTable.GetString(9722), CallType.Method)
                            ' destinationCell's late-bound parent supplies the two corner cells of
                            ' a block sized like the source range, and the source values are
                            ' assigned to that block in one step.
                            destinationCell = CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, nextRow, 1)
                            Try
                                CallByName(CallByName(CallByName(destinationCell, StringTable.GetString(42126), CallType.Get), StringTable.GetString(3726), CallType.Get, CallByName(CallByName(destinationCell, StringTable.GetString(42126), CallType.Get), StringTable.GetString(3740), CallType.Get, nextRow, 1), CallByName(CallByName(destinationCell, StringTable.GetString(42126), CallType.Get), StringTable.GetString(3740), CallType.Get, nextRow + lastRow - dataStartRow, lastColumn)), StringTable.GetString(9292), CallType.Let, CallByName(CallByName(sheet, StringTable.GetString(3726), CallType.Get, CallByName(sheet, StringTable.GetString(3740), CallType.Get, dataStartRow, 1), CallByName(sheet, StringTable.GetString(3740), CallType.Get, lastRow, lastColumn)), StringTable.GetString(9292), CallType.Get))
                            Catch ex As Exception
                                ' Only an OutOfMemoryException wrapped as the inner exception ends
                                ' the run; the Globle.IsCanceled it sets also stops later calls.
                                If TypeOf ex.InnerException Is OutOfMemoryException Then
                                    Globle.IsCanceled = True
                                    MsgBox(StringTable.GetString(42142), MsgBoxStyle.Critical, StringTable.GetString(4106))
                                    Return
                                End If
                                ' Other failures ask whether to go on, and No ends this call only.
                                ' Yes continues, and the cursor still advances past the block that
                                ' was not written.
                                If MessageBox.Show(String.Format(StringTable.GetString(42432), sourceWorkbook.Name, CallByName(sheet, StringTable.GetString(4562), CallType.Get), ex.Message, ex.InnerException.Message), StringTable.GetString(3488), MessageBoxButtons.YesNo, MessageBoxIcon.Hand) = DialogResult.No Then
                                    Return
                                End If
                            Finally
                                If destinationCell IsNot Nothing Then
                                    CallByName(destinationCell, StringTable.GetString(42266), CallType.Method)
                                    destinationCell = Nothing
                                End If
                            End Try
                            ' The label goes on the row just above the block, which the previous
                            ' advance left free.
                            If addSourceInfo Then
                                CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, nextRow - 1, 1), StringTable.GetString(9292), CallType.Let, workbookPath)
                                CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, nextRow - 1, 2), StringTable.GetString(9292), CallType.Let, sheetName)
                                ' Advances past the data, one blank row and the next sheet's label
                                ' row. Example: nextRow 4, dataStartRow 3 and lastRow 12 write
                                ' data to rows 4 to 13, leave 14 empty, keep 15 for the next label
                                ' and set nextRow to 16.
                                nextRow = nextRow + lastRow - dataStartRow + 1 + 1 + 1
                            Else
                                nextRow = nextRow + lastRow - dataStartRow + 1 + 1
                            End If
                            destinationCell = Nothing
                            sourceWorkbook.Application.CutCopyMode = 0
                        End If
                    End If
                    ' This method does not poll Esc; it stops only when Globle.IsCanceled is set,
                    ' here or elsewhere.
                    System.Windows.Forms.Application.DoEvents()
                    If Globle.IsCanceled Then
                        Exit For
                    End If
                Next
            Else
                ' One empty row separates sheets in this mode, plus a label row when addSourceInfo
                ' is set.
                rowGap = 1
                For Each sheet In sourceWorkbook.Worksheets
                    ' In this mode the row limit is checked per sheet, after the first-sheet
                    ' setup, against its last used row.
                    If CallByName(sheet, StringTable.GetString(4562), CallType.Get) Like sheetNamePattern And Not Common.IsSheetEmpty(sheet) Then
                        workbookPath = sourceWorkbook.FullName
                        sheetName = CallByName(sheet, StringTable.GetString(4562), CallType.Get)
                        If isFirstSheet Then
                            CallByName(sheet, StringTable.GetString(4574), CallType.Method)
                            CallByName(CallByName(sheet, StringTable.GetString(3740), CallType.Get), StringTable.GetString(4030), CallType.Method)
                            CallByName(CallByName(CallByName(sheet, StringTable.GetString(4520), CallType.Get), StringTable.GetString(42346), CallType.Get), StringTable.GetString(9722), CallType.Method)
                            CallByName(targetSheet, StringTable.GetString(4574), CallType.Method)
                            CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get), StringTable.GetString(4030), CallType.Method)
                            Try
                                CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get), StringTable.GetString(42098), CallType.Method, XlPasteType.xlPasteFormats, XlPasteSpecialOperation.xlPasteSpecialOperationNone, False, False)
                            Catch ex As Exception
                            End Try
                            CallByName(targetSheet, StringTable.GetString(42368), CallType.Let, False)
                            If dataStartRow > 1 Then
                                CallByName(CallByName(sheet, StringTable.GetString(16648), CallType.Get, 1 & StringTable.GetString(4950) & (dataStartRow - 1)), StringTable.GetString(9722), CallType.Method, CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, 1, 1))
                            End If
                            If addSourceInfo Then
                                nextRow = dataStartRow + 1
                                headerLastRow = dataStartRow - 1 + 1
                            Else
                                nextRow = dataStartRow
                                headerLastRow = dataStartRow - 1
                            End If
                            isFirstSheet = False
                        End If
                        usedArea = CallByName(sheet, StringTable.GetString(9748), CallType.Get)
                        ' usedLastRow comes from late-bound reads on usedArea, which is released
                        ' right after.
                        usedLastRow = CallByName(CallByName(usedArea, StringTable.GetString(16648), CallType.Get, CallByName(CallByName(usedArea, StringTable.GetString(16648), CallType.Get), StringTable.GetString(10682), CallType.Get)), StringTable.GetString(3704), CallType.Get)
                        usedArea = Nothing
                        ' The limit is compared with this row number; exceeding it ends the call
                        ' with the license message.
                        If usedLastRow > Globle.MAX_PROCESS_ROWS Then
                            Common.ShowLicenseMessage()
                            Return
                        End If
                        ' When the cursor has passed the target's row count, writing moves to
                        ' another sheet reached through late-bound reads and restarts at
                        ' dataStartRow + 1, leaving room for a label. targetSheet is ByVal, so the
                        ' switch holds only for the rest of this call.
                        If nextRow > CallByName(CallByName(targetSheet, StringTable.GetString(16648), CallType.Get), StringTable.GetString(10682), CallType.Get) Then
                            nextRow = dataStartRow + 1
                            targetSheet = CallByName(CallByName(CallByName(targetSheet, StringTable.GetString(42126), CallType.Get), StringTable.GetString(10716), CallType.Get), StringTable.GetString(42552), CallType.Get)
                        End If
                        ' Rows from dataStartRow on are data (headerLastRow also counts the target's
                        ' label row).
                        If usedLastRow >= dataStartRow Then
                            totalRows = usedLastRow - dataStartRow + 1
                            blockSize = 10000
                            ' Example: usedLastRow 25002 and dataStartRow 3 give 25000 rows and
                            ' blockCount 2, so the blocks are rows 3 to 10002, 10003 to 20002 and
                            ' 20003 to 25002.
                            blockCount = CLng(Math.Ceiling(totalRows / blockSize) - 1)
                            If blockCount > 0 Then
                                For blockIndex = 0 To blockCount
                                    ' Blocks start at dataStartRow of the source; headerLastRow is
                                    ' the target's and counts the label row too.
                                    If blockIndex = blockCount Then
                                        blockStart = blockIndex * blockSize + dataStartRow
                                        blockEnd = usedLastRow
                                    Else
                                        blockStart = blockIndex * blockSize + dataStartRow
                                        blockEnd = blockStart + blockSize - 1
                                    End If
                                    ' One label above the sheet's first block; later blocks follow
                                    ' the previous one with no row between.
                                    If addSourceInfo AndAlso blockIndex = 0 Then
                                        CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, nextRow - 1, 1), StringTable.GetString(9292), CallType.Let, workbookPath)
                                        CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, nextRow - 1, 2), StringTable.GetString(9292), CallType.Let, sheetName)
                                    End If
                                    Try
                                        ' Whole rows of the block go to column A of nextRow, with
                                        ' values and formatting together.
                                        CallByName(CallByName(sheet, StringTable.GetString(16648), CallType.Get, blockStart & StringTable.GetString(4950) & blockEnd), StringTable.GetString(9722), CallType.Method, CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, nextRow, 1))
                                    Catch ex As Exception
                                        ' Same handling as the value copy: running out of memory
                                        ' ends everything, other errors ask, and Yes moves on with
                                        ' the cursor advanced as if the block had been copied.
                                        If TypeOf ex.InnerException Is OutOfMemoryException Then
                                            Globle.IsCanceled = True
                                            MsgBox(StringTable.GetString(42142), MsgBoxStyle.Critical, StringTable.GetString(4106))
                                            Return
                                        End If
                                        If MessageBox.Show(String.Format(StringTable.GetString(42562), sourceWorkbook.Name, CallByName(sheet, StringTable.GetString(4562), CallType.Get), ex.Message, ex.InnerException.Message), StringTable.GetString(3488), MessageBoxButtons.YesNo, MessageBoxIcon.Hand) = DialogResult.No Then
                                            Return
                                        End If
                                    End Try
                                    ' Example with labels, starting at nextRow 4 for the blocks
                                    ' above: 4 becomes 10004, then 20004, then 20004 + 5000 + 1 +
                                    ' 1 = 25006. Data fills rows 4 to 25003, 25004 stays empty and
                                    ' 25005 takes the next label.
                                    If blockIndex = blockCount Then
                                        If addSourceInfo Then
                                            nextRow = nextRow + blockEnd - blockStart + 1 + rowGap + 1
                                        Else
                                            nextRow = nextRow + blockEnd - blockStart + 1 + rowGap
                                        End If
                                    Else
                                        nextRow = nextRow + blockSize
                                    End If
                                    System.Windows.Forms.Application.DoEvents()
                                    If Globle.IsCanceled Then
                                        ' Leaves the block loop only; the IsCanceled test after
                                        ' the sheet then returns from the method.
                                        Exit For
                                    End If
                                Next
                            Else
                                ' Short sheets take one copy. Example without labels: dataStartRow
                                ' 3, usedLastRow 12 and nextRow 3 copy rows 3 to 12 and set
                                ' nextRow to 14. With labels, starting at 4, data fills rows 4 to
                                ' 13 and nextRow becomes 16.
                                If addSourceInfo Then
                                    CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, nextRow - 1, 1), StringTable.GetString(9292), CallType.Let, workbookPath)
                                    CallByName(CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, nextRow - 1, 2), StringTable.GetString(9292), CallType.Let, sheetName)
                                End If
                                CallByName(CallByName(sheet, StringTable.GetString(16648), CallType.Get, dataStartRow & StringTable.GetString(4950) & usedLastRow), StringTable.GetString(9722), CallType.Method, CallByName(targetSheet, StringTable.GetString(3740), CallType.Get, nextRow, 1))
                                If addSourceInfo Then
                                    nextRow = nextRow + usedLastRow - (dataStartRow - 1) + rowGap + 1
                                Else
                                    nextRow = nextRow + usedLastRow - (dataStartRow - 1) + rowGap
                                End If
                            End If
                        End If
                    End If
                    ' Checked after each sheet; a cancellation returns from the method instead of
                    ' only leaving the loop.
                    System.Windows.Forms.Application.DoEvents()
                    If Globle.IsCanceled Then
                        Return
                    End If
                Next
            End If
        End Sub

    End Module
End Namespace
