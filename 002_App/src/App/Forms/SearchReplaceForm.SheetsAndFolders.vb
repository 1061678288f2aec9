' Searches, and optionally replaces, text in Excel worksheets and in folders of workbooks through
' NetOffice automation. SearchSheet takes one sheet through its scan range, then names and sheet
' names, hyperlinks, shapes, page setup text and charts in turn. SearchDirectory opens each
' matching workbook, runs SearchSheet for every worksheet and search pattern, exports sheets that
' had hits, and then either closes the book unsaved or saves a copy under the output folder,
' recursing into subfolders when asked. CountMatchingFiles walks the same tree with the same file
' filters to count the files in advance. Progress is shared through _resultCount, _totalHits,
' _ignoreErrors and Globle.IsCanceled.
Imports NetOffice
Imports NetOffice.ExcelApi
Imports NetOffice.ExcelApi.Enums
Imports NetOffice.OfficeApi.Enums

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports GalviNor.GrepAddin
Imports System.Text.RegularExpressions


Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

#Region "検索処理"

    ''' <summary>
    ''' Returns False only when the column or row limit text cannot be parsed, and SearchDirectory
    ''' then abandons the whole run; a cancel, an empty range or an ignored error all return True.
    ''' </summary>
    Private Function SearchSheet(ByVal sheet As Worksheet, _
                                  ByVal searchText As String, _
                                  ByVal replaceText As String, _
                                  ByVal commentText As String, _
                                  ByVal matcher As Object) As Boolean
        Try

            ' True is returned on cancel so the caller does not treat it as a failure; the caller
            ' checks IsCanceled itself right after.
            If Globle.IsCanceled Then Return True

            ' The limits are parsed again from the text boxes for every sheet, so edits made
            ' during a run affect later sheets.
            _limitRange = New MaxRange
            If Not _limitRange.GetColScope(Me.txtColumns.Text) Then
                Return False
            End If
            If Not _limitRange.GetRowScope(Me.txtRows.Text) Then
                Return False
            End If

            ' No cell within the limits: nothing on this sheet to search, which is no failure.
            Dim rng As Object = GetScanRange(sheet)
            If rng Is Nothing Then Return True

            'イベントループ
            System.Windows.Forms.Application.DoEvents()
            ' The format arguments are the parent workbook's name and the sheet's name.
            Me.ToolStripStatusLabelSearch.Text = String.Format(My.Resources.I0 & My.Resources.I1 & My.Resources.I2 & My.Resources.I3 & My.Resources.I4 & My.Resources.I5 & My.Resources.I6 & My.Resources.I17, sheet.Parent.Name, sheet.Name)

            Range検索(sheet, rng, searchText, replaceText, commentText, matcher)

            SearchNamesAndSheets(sheet, rng, searchText, replaceText, commentText, matcher)

            SearchHyperlinks(sheet, rng, searchText, replaceText, commentText, matcher)

            If Me.ckbSearchShape.Checked Then
                For Each s As Shape In sheet.Shapes
                    ReplaceInShape(sheet, s, False, searchText, replaceText, matcher)
                Next
            End If

            ReplaceInPageSetupText(sheet, rng, searchText, commentText, replaceText, matcher)

            ReplaceInCharts(sheet, searchText, replaceText, matcher)

            Return True
        Catch ex As Exception
            ' Yes ignores this error and every later one: the sheet is skipped and the run goes on.
            If _ignoreErrors Then Return True
            ' Only Yes continues; No and Cancel both rethrow, which ends the folder run through
            ' SearchDirectory's handler.
            If MessageBox.Show(Me, My.Resources.I7 & Err.Number & My.Resources.I8 & Err.Description & My.Resources.I9, My.Resources.I10, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes Then
                _ignoreErrors = True
                Return True
            Else
                Throw ex
            End If

        End Try

        Return False

    End Function
#End Region

    ''' <summary>
    ''' Sets every visible search checkbox to the given state and leaves hidden ones unchanged; 0, 1
    ''' and 2 map to Unchecked, Checked and Indeterminate. For example, with state 1 and only the
    ''' chart box hidden, the other eight become checked.
    ''' </summary>
    Private Sub ApplyCheckStates(ByVal state As Int16)
        Me.ckbSearchCells.CheckState = IIf(Me.ckbSearchCells.Visible, state, Me.ckbSearchCells.CheckState)
        Me.ckbSearchFormula.CheckState = IIf(Me.ckbSearchFormula.Visible, state, Me.ckbSearchFormula.CheckState)
        Me.ckbSearchShape.CheckState = IIf(Me.ckbSearchShape.Visible, state, Me.ckbSearchShape.CheckState)
        Me.ckbSearchComment.CheckState = IIf(Me.ckbSearchComment.Visible, state, Me.ckbSearchComment.CheckState)
        Me.ckbSearchName.CheckState = IIf(Me.ckbSearchName.Visible, state, Me.ckbSearchName.CheckState)
        Me.ckbSearchSheetName.CheckState = IIf(Me.ckbSearchSheetName.Visible, state, Me.ckbSearchSheetName.CheckState)
        Me.ckbSearchLink.CheckState = IIf(Me.ckbSearchLink.Visible, state, Me.ckbSearchLink.CheckState)
        Me.ckbSearchHeader.CheckState = IIf(Me.ckbSearchHeader.Visible, state, Me.ckbSearchHeader.CheckState)
        Me.ckbSearchGraph.CheckState = IIf(Me.ckbSearchGraph.Visible, state, Me.ckbSearchGraph.CheckState)

    End Sub

#Region "フォルダ検索"
    ''' <summary>
    ''' Returns True when the folder tree is finished and False on cancel, on a sheet failure or on
    ''' an error; fileCount is ByRef so numbering continues across recursive calls. wkb lives
    ''' outside the Try so that Finally can close a book left open by an early return.
    ''' </summary>
    Private Function SearchDirectory(ByVal excelApp As Application, _
                              ByVal folderPath As String, _
                              ByVal searchTexts As Object, _
                              ByVal replaceTexts As Object, _
                              ByVal commentTexts As Object, _
                              ByRef fileCount As Long, _
                              ByVal options As Object) As Boolean
        Dim wkb As Object, i As Int16
        Try

            If Globle.IsCanceled Then Return False

            For Each filePath As String In System.IO.Directory.GetFiles(folderPath)

                ' Only .xls and .xlsx match, in any letter case, and the "~$" lock files Excel
                ' creates beside open books are skipped.
                If (filePath.ToLower.EndsWith(".xls") Or filePath.ToLower.EndsWith(".xlsx")) And Not System.IO.Path.GetFileName(filePath).StartsWith("~$") Then
                    ' Like is applied to the whole lowercased path, so a filter must cover the
                    ' folder part too: "*.xls" matches "c:\in\a.xls" but not "c:\in\a.xlsx".
                    If txtFileFilter.Text.Trim = "" Or filePath.ToLower Like txtFileFilter.Text.ToLower Then
                        If Globle.IsBookOpened(filePath) Then
                            wkb = excelApp.Workbooks.Item(filePath)
                        Else
                            ' Opened read-only with link updates off and the password from the
                            ' form; a book that is already open is reused instead.
                            wkb = excelApp.Workbooks.Open(filePath, False, True, Nothing, txtPassword.Text)
                        End If

                        With excelApp
                            .ScreenUpdating = False
                            .Calculation = XlCalculation.xlCalculationManual
                            ' With alerts off, SaveAs replaces an existing file in the output
                            ' folder without prompting (one from an earlier run).
                            .DisplayAlerts = False
                        End With

                        For Each ws As Object In wkb.Worksheets

                            ' The loop stops one short of UBound, so the last slot of searchTexts
                            ' is never searched; replaceTexts and commentTexts are read at the
                            ' same index.
                            For i = LBound(searchTexts) To UBound(searchTexts) - 1
                                If Globle.IsCanceled Then Return False

                                ' The stripped pattern is written back into the array, so for
                                ' example "ab*c" stays "abc" for later sheets and books; other
                                ' regex characters keep their meaning.
                                searchTexts(i) = Replace(searchTexts(i), "*", "")
                                ' Reset for each sheet and pattern so that only this pass's hits
                                ' are added to _totalHits below.
                                _resultCount = 0

                                Me.ToolStripStatusLabelSearch.Text = String.Format(My.Resources.I18, filePath, ws.Name, fileCount)
                                'イベントループ
                                System.Windows.Forms.Application.DoEvents()

                                Dim searchRegex As Regex = New Regex(searchTexts(i), CType(options, RegexOptions))

                                If Trim(Me.txtSheetName.Text) <> "" Then
                                    ' Names are trimmed and upper-cased before Like, so "SHEET*"
                                    ' matches "Sheet1"; sheets that don't match leave _resultCount
                                    ' at 0 and are not exported.
                                    If UCase(Trim(ws.Name)) Like UCase(Trim(Me.txtSheetName.Text)) Then
                                        If Not SearchSheet(ws, searchTexts(i), replaceTexts(i), commentTexts(i), searchRegex) Then Return False
                                    End If
                                Else

                                    If Not SearchSheet(ws, searchTexts(i), replaceTexts(i), commentTexts(i), searchRegex) Then Return False
                                End If

                                If _resultCount > 0 Then
                                    ExportToExcel(ws)
                                    _totalHits = _totalHits + _resultCount
                                End If
                                'イベントループ
                                System.Windows.Forms.Application.DoEvents()
                                ' This leaves only the pattern loop; the next sheet's first
                                ' pattern sees the cancel and returns False.
                                If Globle.IsCanceled Then Exit For
                            Next
                        Next
                        'イベントループ
                        System.Windows.Forms.Application.DoEvents()
                        ' Only a search with output choice I14 closes the book without saving; a
                        ' replace, or any other output choice, saves a copy.
                        If RadioButtonReplace.Checked = False And Me.cmbOutput.Text = My.Resources.I14 Then
                            wkb.Close(False)
                            wkb = Nothing
                        Else
                            Dim sOldFileName As String
                            Dim sNewFileName As String

                            ' This holds the output directory, not a file name. A copy keeps the
                            ' book's subfolder below the searched folder, so books with the same
                            ' name in two subfolders land on two paths.
                            Dim relativePath As String = filePath.Substring(txtDirectory.Text.Length).TrimStart("\"c, "/"c)
                            ' With txtDirectory "C:\in", file "C:\in\sub\a.xls" and output
                            ' "D:\out", relativePath is "sub\a.xls", the folder "D:\out\sub" is
                            ' created if needed and the copy is saved as "D:\out\sub\a.xls".
                            sOldFileName = System.IO.Path.GetDirectoryName(IO.Path.Combine(txtFileSaveFolder.Text, relativePath))
                            If Not IO.Directory.Exists(sOldFileName) Then IO.Directory.CreateDirectory(sOldFileName)

                            sNewFileName = IO.Path.Combine(txtFileSaveFolder.Text, relativePath)

                            wkb.SaveAs(sNewFileName)
                            'イベントループ
                            System.Windows.Forms.Application.DoEvents()
                            wkb.Close(False)
                            'イベントループ
                            System.Windows.Forms.Application.DoEvents()
                            wkb = Nothing
                        End If
                        'イベントループ
                        System.Windows.Forms.Application.DoEvents()
                        ' The progress bar advances before the cancel check, while fileCount only
                        ' counts books finished without a cancel.
                        Me.ToolStripProgressBarProcessing.Value = Me.ToolStripProgressBarProcessing.Value + 1
                        'イベントループ
                        System.Windows.Forms.Application.DoEvents()
                        If Globle.IsCanceled Then Exit For
                        fileCount = fileCount + 1

                    End If
                End If
            Next

            If Me.ckbSubDir.Checked Then
                For Each subFolder As String In IO.Directory.GetDirectories(folderPath)
                    ' On cancel the remaining subfolders are skipped one by one rather than the
                    ' loop being left.
                    If Globle.IsCanceled Then Continue For
                    If Not SearchDirectory(excelApp, subFolder, searchTexts, replaceTexts, commentTexts, fileCount, options) Then
                        Return False
                    End If
                Next
            End If
            Return True

        Catch ex As Exception
            ' Any error is shown and the method returns False, which also stops every caller up
            ' the recursion.
            Globle.ShowMessage("", ex, False)
        Finally
            ' Normal paths already set wkb to Nothing; this closes, without saving, a book left
            ' open by a cancel, failure or exception.
            If Not wkb Is Nothing Then wkb.Close(False) : wkb = Nothing
        End Try
        Return False

    End Function

    '事前に検索対象総数を取得
    Private Sub CountMatchingFiles(ByVal folderPath As String, _
                            ByVal searchTexts As Object, _
                            ByVal replaceTexts As Object, _
                            ByVal commentTexts As Object, _
                            ByRef fileCount As Long)
        ' Uses the same extension, lock-file, filter and subfolder rules as SearchDirectory, so
        ' the count matches the books that will be opened.
        Try


            If Globle.IsCanceled Then Exit Sub

            For Each filePath As String In System.IO.Directory.GetFiles(folderPath)

                If (filePath.ToLower.EndsWith(".xls") Or filePath.ToLower.EndsWith(".xlsx")) And Not System.IO.Path.GetFileName(filePath).StartsWith("~$") Then
                    If txtFileFilter.Text.Trim = "" Or filePath.ToLower Like txtFileFilter.Text.ToLower Then
                        fileCount = fileCount + 1
                    End If
                End If
            Next
            If Me.ckbSubDir.Checked Then
                For Each subFolder As String In IO.Directory.GetDirectories(folderPath)
                    If Globle.IsCanceled Then Continue For
                    CountMatchingFiles(subFolder, searchTexts, replaceTexts, commentTexts, fileCount)
                Next
            End If

        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        Finally
        End Try

    End Sub

#End Region

#Region "演算"
    Public Sub ApplyOutputFormat(ByVal target As Range)
        ' Indexes 0 and 4 leave the cell unchanged; the others apply the colour shown on
        ' LabelColor.
        Select Case Me.cmbOutput.SelectedIndex
            Case 0
            Case 1
                target.Font.Color = LabelColor.BackColor
            Case 2
                target.Interior.Color = LabelColor.BackColor
            Case 3
                ' Borders on the whole range sets every border of each cell to a continuous line
                ' before the colour is applied.
                target.Borders.LineStyle = XlLineStyle.xlContinuous
                target.Borders.Color = LabelColor.BackColor
            Case 4
        End Select
    End Sub

    ''' <summary>
    ''' Joins every match in order with an empty separator, so pattern "\d+" on "a12b3" gives "123".
    ''' </summary>
    Public Function JoinMatches(ByVal matcher As Regex, ByVal searchText As String, ByVal value As Object) As Object
        Dim result As String = ""
        Dim m As Object
        Dim matches As MatchCollection = matcher.Matches(value)
        Dim count As Int16 = 0
        For Each m In matches
            count = count + 1
            If count = matches.Count Then
                result = result & m.Value
            Else
                result = result & m.Value & ""
            End If
        Next

        ' Truncating at 31000 characters keeps the result below the 32,767 characters an Excel
        ' cell can hold.
        Return IIf(Len(result) > 31000, Microsoft.VisualBasic.Left(result, 31000), result)
    End Function

    ''' <summary>
    ''' Returns WordArt text for text effects, the characters of text boxes and autoshapes, and the
    ''' alternative text for any other shape.
    ''' </summary>
    Private Function GetShapeText(ByVal target As Shape) As String

        Try

            If target.Type = MsoShapeType.msoTextEffect Then
                Return target.TextEffect.Text

            ElseIf target.Type = MsoShapeType.msoTextBox Then
                Return target.TextFrame.Characters().Text

            ElseIf target.Type = MsoShapeType.msoAutoShape Then
                Return target.TextFrame.Characters().Text
            Else
                Return target.AlternativeText
            End If
        Catch ex As Exception
            ' Shapes whose text cannot be read through COM yield an empty string instead of
            ' stopping the search.
            Return ""
        End Try

    End Function

#End Region

End Class
End Namespace
