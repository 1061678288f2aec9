' Renames worksheets through a two-step wizard, using pairs of old and new names read from the
' workbook. Step 1 takes two one-column ranges of equal length, either typed or picked with
' Excel's range input box. LoadSearchReplaceList reads them row by row into a grid of old and new
' names, and the range texts are saved as settings for the next load. Step 2 checks every pair
' against the workbook before touching any sheet, asks for confirmation, then renames in grid
' order. Globle.IsCanceled is shared with the stop label and CancelAndClose, so a stop request
' ends the rename loop between sheets.
Imports GalviNor.GarviLia

Namespace ExcelSearchReplace
Friend Class SearchReplaceForm
    Dim replaceRangeText, searchRangeText As String
    ''' <summary>
    ''' Workbook whose sheets are checked and renamed and whose Application shows the range input
    ''' box; SetWorkbook must run before either select button or step 2 is used.
    ''' </summary>
    Dim targetWorkbook As NetOffice.ExcelApi.Workbook
    Friend Sub SetWorkbook(ByVal Value As Object)
        targetWorkbook = Value
    End Sub

    Friend Sub SetReplaceText(ByVal Value As Object)
        replaceRangeText = Value
    End Sub
    Friend Sub SetSearchText(ByVal Value As Object)
        searchRangeText = Value
    End Sub
    ''' <summary>
    ''' Raises the shared cancel flag before closing, so a rename loop that checks it stops after
    ''' its current sheet.
    ''' </summary>
    Private Sub CancelAndClose(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Globle.IsCanceled = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs the step 1 checks in order: both texts present, both in the regex shape, each one
    ''' column, equal row counts. The first failure shows a message, focuses the offending box and
    ''' leaves step 1 shown; only a full pass fills the grid and switches to step 2. Exceptions go
    ''' to Globle.ShowMessage rather than propagating.
    ''' </summary>
    Private Sub LoadSearchReplaceList()
        Dim i As Long
        Dim SearchRange, ReplaceRange As Object
        Try
            If TextBoxSearchRange.Text = "" Then
                MessageBox.Show(Me, "Search Range must be defined.", g_ProductTitle, _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxSearchRange.Focus()
                Exit Sub
            End If
            If TextBoxReplaceRange.Text = "" Then
                MessageBox.Show(Me, "Range to replace data must be defined.", g_ProductTitle, _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxReplaceRange.Focus()
                Exit Sub
            End If

            Dim DefaultOptions As System.Text.RegularExpressions.RegexOptions
            DefaultOptions = System.Text.RegularExpressions.RegexOptions.None
            ' Only uppercase two-cell ranges pass, each cell one or two letters then one or two
            ' digits from 1 to 9, with or without $ signs. The lookahead checks the second cell and
            ' .{3,7} consumes it. For example, "$A$2:$C$4" matches as "$A$2" plus ":$C$4".
            Dim regex As New System.Text.RegularExpressions.Regex("^\$?[A-Z]{1,2}\$?[1-9]{1,2}(?=:\$?[A-Z]{1,2}\$?[1-9]{1,2}$).{3,7}$", DefaultOptions)

            ' With RegexOptions.None the match is case-sensitive, so a lowercase address such as
            ' a2:c4 is rejected here.
            If Not regex.IsMatch(TextBoxSearchRange.Text) Then
                MessageBox.Show(Me, "Row must be between 1 and 99 and column must be between A and Z." + Chr(13) + _
                         "Then range = [1th Cell]:[2th Cell]." + Chr(13) + "e.g. A2:C4", g_ProductTitle, _
                       MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxSearchRange.Focus()
                Exit Sub
            End If
            'เช็ค Replace Ranges
            If Not regex.IsMatch(TextBoxReplaceRange.Text) Then
                MessageBox.Show(Me, "Row must be between 1 and 99 and column must be between A and Z." + Chr(13) + _
                       "Then range = [1th Cell]:[2th Cell]." + Chr(13) + "e.g. A2:C4", g_ProductTitle, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxReplaceRange.Focus()
                Exit Sub
            End If

            ' The address is resolved through Globle.ExcelApp without naming a sheet, so it points
            ' at that application's active sheet.
            SearchRange = Globle.ExcelApp.Range(UCase(TextBoxSearchRange.Text))
            ' For example, $A$2:$B$4 spans two columns and stops here, while $A$2:$A$4 passes.
            If SearchRange.Columns.Count > 1 Then
                MessageBox.Show(Me, "Search Range must be only 1 column.", g_ProductTitle, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxSearchRange.Focus()
                Exit Sub
            End If
            ReplaceRange = Globle.ExcelApp.Range(UCase(TextBoxReplaceRange.Text))
            If ReplaceRange.Columns.Count > 1 Then
                MessageBox.Show(Me, "Replace Range must be only 1 column.", g_ProductTitle, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxReplaceRange.Focus()
                Exit Sub
            End If

            ' Only counts are compared, so $A$2:$A$4 (3 rows) pairs with $C$5:$C$7 (3 rows); row i
            ' of one range lines up with row i of the other.
            If SearchRange.Rows.Count <> ReplaceRange.Rows.Count Then
                MessageBox.Show(Me, "Range lenght must be equivalence.", g_ProductTitle, _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            ReplaceRange = Globle.ExcelApp.Range(TextBoxReplaceRange.Text)
            ' Hiding the grid while it fills avoids a repaint for each added row. It is filled
            ' anew each time, so coming back to this step lists each pair once.
            Me.DataGridViewSearchReplaceList.Visible = False
            Me.DataGridViewSearchReplaceList.Rows.Clear()
            ' Cells(i, 1) is relative to the range, so i = 1 is its first row, not sheet row 1.
            For i = 1 To SearchRange.Rows.Count
                ' A pair with either cell empty is skipped, so the grid can hold fewer rows than
                ' the ranges. Cells are compared as text, so numbers and dates are names too.
                If CStr(SearchRange.Cells(i, 1).value) <> "" And CStr(ReplaceRange.Cells(i, 1).value) <> "" Then
                    Me.DataGridViewSearchReplaceList.Rows.Add(New Object() {SearchRange.Cells(i, 1).value, ReplaceRange.Cells(i, 1).value})
                End If
            Next
            Dim j As Integer
            For j = 0 To Me.DataGridViewSearchReplaceList.Columns.Count - 1
                ' Each column gets half the grid width less 25; a 400-pixel grid gives 175 per
                ' column.
                Me.DataGridViewSearchReplaceList.Columns(j).Width = (Me.DataGridViewSearchReplaceList.Width / 2) - 25
            Next
            Me.DataGridViewSearchReplaceList.Visible = True
            Me.DataGridViewSearchReplaceList.Refresh()
            Me.GroupBoxStep2.Refresh()

            ' Step 2 is shown only after every check has passed and the grid is filled.
            Me.GroupBoxStep1.Visible = False
            Me.GroupBoxStep2.Visible = True

        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub
    Private Sub ButtonSelectReplaceRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSelectReplaceRange.Click
        Try
            ' The form is hidden so the user can click cells in the sheet while Excel's input box
            ' waits.
            Me.Hide()
            Dim OldAddress As String, rngSelect As NetOffice.ExcelApi.Range
            If (targetWorkbook.Application.Selection IsNot Nothing) Then
                OldAddress = targetWorkbook.Application.Selection.Address
            Else
                OldAddress = ""
            End If
            Me.Hide()
            ' Type 8 makes Excel's InputBox return a Range; on cancel it returns False, which
            ' fails the TypeOf test below and leaves the text box unchanged.
            Dim selectedValue As Object = targetWorkbook.Application.InputBox("Select range to Replace Data.", "Replace Range", Nothing, Nothing, Nothing, Nothing, Nothing, 8)
            If TypeOf selectedValue Is NetOffice.ExcelApi.Range Then
                rngSelect = selectedValue
                ' Address comes back in absolute form such as $A$2:$A$4, a shape the step 1 regex
                ' accepts.
                TextBoxReplaceRange.Text = rngSelect.Address
            End If
            Me.Show()
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    Private Sub ButtonSelectSearchRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSelectSearchRange.Click
        Try
            Me.Hide()
            Dim OldAddress As String, rngSelect As NetOffice.ExcelApi.Range
            If (targetWorkbook.Application.Selection IsNot Nothing) Then
                OldAddress = targetWorkbook.Application.Selection.Address
            Else
                OldAddress = ""
            End If
            Me.Hide()
            ' The box opens on the current selection's address, or empty when nothing is selected.
            Dim selectedValue As Object = targetWorkbook.Application.InputBox("Select range to search for Data to Change.", "Search Range", OldAddress, Nothing, Nothing, Nothing, Nothing, 8)
            If TypeOf selectedValue Is NetOffice.ExcelApi.Range Then
                rngSelect = selectedValue
                TextBoxSearchRange.Text = rngSelect.Address
            End If
            Me.Show()
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens on step 1 and fills both boxes from the settings that ButtonStep1Next_Click stores
    ''' under "StringReplaceMulti", with "" when none are stored yet.
    ''' </summary>
    Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.TextBoxSearchRange.Text = searchRangeText
        Me.TextBoxReplaceRange.Text = replaceRangeText
        Me.GroupBoxStep1.Visible = True
        Me.GroupBoxStep2.Visible = False

        'กำหนดค่าเริ่มต้น
        Me.TextBoxSearchRange.Text = GetSetting(g_MyProductName, "StringReplaceMulti", "TextBoxSearchRange", "")
        Me.TextBoxReplaceRange.Text = GetSetting(g_MyProductName, "StringReplaceMulti", "TextBoxReplaceRange", "")


    End Sub
    Private Sub ButtonStep1Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonStep1Close.Click
        Me.Close()
    End Sub
    Private Sub ButtonStep2Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonStep2Close.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Goes back to step 1; the grid keeps its rows until the next LoadSearchReplaceList clears and
    ''' refills it.
    ''' </summary>
    Private Sub ButtonStep2Prev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonStep2Prev.Click
        Me.GroupBoxStep1.Visible = True
        Me.GroupBoxStep2.Visible = False
    End Sub
    ''' <summary>
    ''' Settings are saved whether or not the checks passed, because LoadSearchReplaceList reports
    ''' nothing back, so even a rejected range text comes back on the next load.
    ''' </summary>
    Private Sub ButtonStep1Next_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonStep1Next.Click
        LoadSearchReplaceList()
        'บันทึกค่าล่าสุด 
        SaveSetting(g_MyProductName, "StringReplaceMulti", "TextBoxSearchRange", Me.TextBoxSearchRange.Text)
        SaveSetting(g_MyProductName, "StringReplaceMulti", "TextBoxReplaceRange", Me.TextBoxReplaceRange.Text)

    End Sub
    ''' <summary>
    ''' Validates every grid pair, confirms with the user, then renames each sheet named in column 0
    ''' to the name in column 1, updating the progress bar and allowing a stop between sheets.
    ''' </summary>
    Private Sub ButtonStep2Next_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonStep2Next.Click
        Try
            Dim sheetOldName As String, sheetName As String
            Dim itmX As Integer, i As Integer, rowIndex As Integer
            ' Cleared here so a stop from an earlier run does not end this one at its first check.
            Globle.IsCanceled = False
            If Me.DataGridViewSearchReplaceList.Rows.Count = 0 Then
                MessageBox.Show(Me, "No such range list to change." + Chr(13) + "Skip Process.", g_ProductTitle, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            'กำหนดระยะเวลาในการใช้
            If Me.DataGridViewSearchReplaceList.Rows.Count > Globle.MAX_PROCESS_WORKSHEETS Then
                Common.ShowLicenseMessage()
                Exit Sub
            End If

            ' All pairs are checked before any rename, so the first failure ends the handler with
            ' the workbook untouched; Exit Sub also skips the status message at the end.
            For itmX = 0 To Me.DataGridViewSearchReplaceList.Rows.Count - 1
                sheetOldName = Me.DataGridViewSearchReplaceList.Rows.Item(itmX).Cells(0).Value

                'เช็คว่า ชื่อชีท มีอยู่หรือเปล่า
                If Common.isSheetExist(targetWorkbook, sheetOldName) = False Then
                    MessageBox.Show(Me, "Sheet Name '" & Me.DataGridViewSearchReplaceList.Rows.Item(itmX).Cells(0).Value & "' not exist" + Chr(13) + "Skip Process.", g_ProductTitle, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit Sub
                End If


                'เช็คชื่อชีท
                sheetName = Me.DataGridViewSearchReplaceList.Rows.Item(itmX).Cells(1).Value
                ' These are the characters Excel refuses in sheet names, tested one by one with
                ' InStr.
                If InStr(1, sheetName, ":") > 0 Or InStr(1, sheetName, "/") > 0 Or _
                    InStr(1, sheetName, "\") > 0 Or InStr(1, sheetName, "?") > 0 Or _
                    InStr(1, sheetName, "*") > 0 Or InStr(1, sheetName, "[") > 0 Or _
                    InStr(1, sheetName, "]") > 0 Then

                    MessageBox.Show(Me, "Sheet name '" & sheetName & "'" _
                    + Chr(13) + "cannot contain any of the following characters:" _
                    + Chr(13) + vbTab + "   : \ / ? * [ ]", g_ProductTitle, _
                           MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit Sub
                End If
                'เช็คความยาวชื่อชีท
                If Len(sheetName) > 31 Then
                    MessageBox.Show(Me, "Sheet name " + sheetName + " too long." + Chr(13) + _
                                   "Worksheet names cannot be longer than 31 characters.", g_ProductTitle, _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit Sub
                End If
                ' A new name must not be another sheet's name already, and the new names must differ
                ' from each other; Excel compares sheet names without case.
                For Each existingSheet In targetWorkbook.Worksheets
                    ' Renaming Jan to Feb fails while a sheet Feb exists, even if Feb is renamed
                    ' later in the same list, so swaps can't run in one pass. Renaming jan to Jan
                    ' passes, because the only match is the sheet's own old name.
                    If StrComp(existingSheet.Name, sheetName, CompareMethod.Text) = 0 And StrComp(existingSheet.Name, sheetOldName, CompareMethod.Text) <> 0 Then
                        MessageBox.Show(Me, "Sheet name " + sheetName + " already exists." + Chr(13) + _
                                     "Worksheet names must be unique.", g_ProductTitle, _
                                     MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next
                For i = 0 To Me.DataGridViewSearchReplaceList.Rows.Count - 1
                    ' The i <> itmX test keeps a row from matching itself.
                    If i <> itmX And StrComp(sheetName, Me.DataGridViewSearchReplaceList.Rows.Item(i).Cells(1).Value, CompareMethod.Text) = 0 Then
                        MessageBox.Show(Me, "Sheet name " + sheetName + " duplicate in other range name." + Chr(13) + _
                                     "Worksheet names must be unique.", g_ProductTitle, _
                                     MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next
            Next

            ' Cancel here leaves every sheet unrenamed and shows no status message.
            If MessageBox.Show(Me, "Are you sure to change(Replace) data on this worksheets.", _
                             g_ProductTitle, _
                  MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Me.ToolStripProgressBarProcess.Minimum = 0
            ' The bar counts one step per pair; with 3 pairs it goes 0, 1, 2, 3.
            Me.ToolStripProgressBarProcess.Maximum = Me.DataGridViewSearchReplaceList.Rows.Count
            Me.ToolStripProgressBarProcess.Value = 0

            For rowIndex = 0 To Me.DataGridViewSearchReplaceList.Rows.Count - 1
                ' Sheets is indexed by the old name, and the new name takes effect immediately
                ' inside the loop.
                With targetWorkbook.Sheets(Me.DataGridViewSearchReplaceList.Rows.Item(rowIndex).Cells(0).Value)
                    .name = Me.DataGridViewSearchReplaceList.Rows.Item(rowIndex).Cells(1).Value
                End With

                Me.ToolStripProgressBarProcess.Value = Me.ToolStripProgressBarProcess.Value + 1
                ' DoEvents lets a click on the stop label run during the loop; the flag is read
                ' after each rename, so sheets already renamed keep their new names.
                System.Windows.Forms.Application.DoEvents()
                If Globle.IsCanceled = True Then Exit For
            Next
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        Finally

        End Try

        ' The shared flag chooses between the stopped and the success message.
        If Globle.IsCanceled = True Then
            MessageBox.Show(Me, "Process has been stop.", g_ProductTitle, _
                       MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(Me, "Process Successfully.", g_ProductTitle, _
                     MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If


    End Sub

    ''' <summary>
    ''' Only a Yes answer sets the flag; the rename loop sees it at its next check, after the
    ''' current sheet.
    ''' </summary>
    Private Sub ToolStripStatusLabelStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabelStop.Click
        'ยกเลิกการทำงาน
        If MessageBox.Show(Me, "Are you sure to stop this process.", g_ProductTitle, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Globle.IsCanceled = True
        End If


    End Sub
End Class
End Namespace
