' Runs the form's find-and-replace over one worksheet: Range検索 handles cell values, comments and
' formulas inside a range, and SearchNamesAndSheets handles the sheet's names and the sheet's own
' name. Both read the form's check boxes to pick what to search, and chkRegExp to choose between a
' plain substring search and the Regex passed in as matcher. Every hit is handed to AddResult and,
' when RadioButtonReplace is checked, rewritten in place. Both methods poll Globle.IsCanceled and
' return early when it is set, and they update ToolStripStatusLabelSearch as they go.
Imports NetOffice
Imports NetOffice.ExcelApi
Imports NetOffice.ExcelApi.Enums

Imports GalviNor.GrepAddin
Imports GalviNor.Helper

Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches range rng on the sheet for searchText and, when Replace is selected, writes
    ''' replaceText in place of each hit. Plain mode uses Excel's Find once per enabled kind (values,
    ''' comments, formulas). Regex mode walks the cells itself and matches with matcher. Every hit
    ''' goes to AddResult and is marked with ApplyOutputFormat.
    ''' </summary>
    Private Sub Range検索(sheet As Worksheet, rng As Range, searchText As String, replaceText As String, commentText As String, matcher As Text.RegularExpressions.Regex)
        Dim sheetColumn As Long
        Dim sheetRow As Long

        If rng Is Nothing Then
            Return
        End If

        ' A range with no value returns here before any mode runs. For a single empty cell this
        ' also skips its comment and formula, even when those options are checked.
        If rng.Value Is Nothing Then
            Return
        End If


        ' Cancellation is checked once up front, then again for each hit or each cell, so a cancel
        ' stops the work partway and leaves earlier replacements in place.
        If Globle.IsCanceled Then
            Return
        End If

        '通常の検索の場合
        If chkRegExp.Checked = False Then
            ' The plain branch runs up to three separate Find passes: values, then comments, then
            ' formulas. A cell can therefore be reported once per kind.
            If ckbSearchCells.Checked = True Then
                'セルの値
                Dim foundValue As Range = rng.Find( _
                                                         What:=searchText, _
                                                         After:=Nothing, _
                                                         LookIn:=XlFindLookIn.xlValues, _
                                                         LookAt:=XlLookAt.xlPart, _
                                                         SearchOrder:=XlSearchOrder.xlByRows, _
                                                         SearchDirection:=XlSearchDirection.xlNext, _
                                                         MatchCase:=_matchCase _
                                                                   )
                ' Find wraps around the range, so the loop stops when FindNext comes back to the
                ' first hit's address. With hits at A1 and B3, the order is A1, B3, then A1 again,
                ' which ends the loop.
                If foundValue Is Nothing = False Then
                    Dim sFirstAddress As String
                    sFirstAddress = foundValue.Address
                    Do
                        ' Pumps pending window messages so the form stays responsive and the
                        ' status label repaints during a long search.
                        System.Windows.Forms.Application.DoEvents()
                        ToolStripStatusLabelSearch.Text = String.Format( _
                                                                    StringResource.UI_StatusMsgSearching1, _
                                                                    sheet.Name, _
                                                                    foundValue.Row, _
                                                                    searchText, _
                                                                    foundValue.Column, _
                                                                    sheet.Parent.Name _
                                                                    )

                        If Globle.IsCanceled Then
                            Return
                        End If

                        ' The hit is recorded with the cell's text as it was before any
                        ' replacement below.
                        AddResult(sheet, foundValue.Row, foundValue.Column, CStr(foundValue.Value), commentText, replaceText, _
                            StringResource.UI_HitKindCells, _
                            "")
                        If RadioButtonReplace.Checked Then
                            ' A date cell is overwritten with the whole replacement text instead
                            ' of having searchText replaced inside its string form.
                            If IsDate(foundValue.Value) Then
                                foundValue.Value = replaceText
                            Else
                                ' Replaces every occurrence of searchText in the cell's string
                                ' form, compared by _compareMode. With searchText "ab", the value
                                ' "abcab" and replaceText "X", the result is "XcX".
                                foundValue.Value = Replace(CStr(foundValue.Value), searchText, replaceText, , , _compareMode)
                            End If
                        End If
                        ' The cell is marked whether or not it was replaced, so found cells are
                        ' visible in search-only mode too.
                        ApplyOutputFormat(foundValue)
                        Try
                            foundValue = rng.FindNext(foundValue)
                        Catch ex As Exception

                        End Try
                    Loop While Not foundValue Is Nothing AndAlso foundValue.Address <> sFirstAddress
                End If
                ' Clears the reference before the next kind's Find starts its own loop.
                foundValue = Nothing
            End If


            If ckbSearchComment.Checked Then
                'コメント
                Dim foundComment As Range = rng.Find( _
                                            What:=searchText, _
                                            After:=Nothing, _
                                            LookIn:=XlFindLookIn.xlComments, _
                                            LookAt:=XlLookAt.xlPart, _
                                            SearchOrder:=XlSearchOrder.xlByRows, _
                                            SearchDirection:=XlSearchDirection.xlNext, _
                                            MatchCase:=_matchCase _
                                            )
                ' Same wrap-around loop as for values, but Find looks in comment text, so the
                ' hit's address is the commented cell.
                If foundComment Is Nothing = False Then
                    Dim sFirstAddress As String
                    sFirstAddress = foundComment.Address
                    Do
                        System.Windows.Forms.Application.DoEvents()
                        ToolStripStatusLabelSearch.Text = String.Format( _
                                                                    StringResource.UI_StatusMsgSearching1, _
                                                                    sheet.Name, _
                                                                    foundComment.Row, _
                                                                    searchText, _
                                                                    foundComment.Column, _
                                                                    sheet.Parent.Name _
                                                                    )
                        If Globle.IsCanceled Then
                            Return
                        End If

                        ' xlComments only finds cells that carry a comment, so foundComment.Comment
                        ' is set here.
                        AddResult(sheet, foundComment.Row, foundComment.Column, foundComment.Comment.Text(), commentText, replaceText, _
                            StringResource.UI_HitKindComment, _
                            "")
                        If RadioButtonReplace.Checked Then
                            ' Comment.Text called with an argument overwrites the comment with the
                            ' replaced text.
                            foundComment.Comment.Text(Replace(foundComment.Comment.Text(), searchText, replaceText, , , _compareMode))
                        End If
                        ApplyOutputFormat(foundComment)

                        foundComment = rng.FindNext(foundComment)
                    Loop While Not foundComment Is Nothing AndAlso foundComment.Address <> sFirstAddress
                End If
                foundComment = Nothing
            End If

            If ckbSearchFormula.Checked Then
                '数式
                Dim foundFormula As Range = rng.Find( _
                                            What:=searchText, _
                                            After:=Nothing, _
                                            LookIn:=XlFindLookIn.xlFormulas, _
                                            LookAt:=XlLookAt.xlPart, _
                                            SearchOrder:=XlSearchOrder.xlByRows, _
                                            SearchDirection:=XlSearchDirection.xlNext, _
                                            MatchCase:=_matchCase _
                                            )
                ' Find with xlFormulas matches the formula text, for example "=SUM(A1)" for
                ' searchText "SUM", not the computed result.
                If foundFormula Is Nothing = False Then
                    Dim sFirstAddress As String
                    sFirstAddress = foundFormula.Address

                    '-4123 = xlFormulas
                    Do
                        System.Windows.Forms.Application.DoEvents()
                        ToolStripStatusLabelSearch.Text = String.Format( _
                                                                    StringResource.UI_StatusMsgSearching1, _
                                                                    sheet.Name, _
                                                                    foundFormula.Row, _
                                                                    searchText, _
                                                                    foundFormula.Column, _
                                                                    sheet.Parent.Name _
                                                                    )
                        If Globle.IsCanceled Then
                            Return
                        End If

                        ' Formula hits are recorded and replaced only where this CallByName check
                        ' on the formula returns 0. Cells that fail it are still passed to
                        ' FindNext, so the loop goes on to the next hit.
                        If CallByName(foundFormula.Formula, StringResources.ResourceStrings.kUJ7d0kKSD(21070), CallType.Get, StringResources.ResourceStrings.kUJ7d0kKSD(21088)) = 0 Then
                            AddResult(sheet, foundFormula.Row, foundFormula.Column, CStr(foundFormula.Formula), commentText, replaceText, _
                                    StringResource.UI_HitKindFormula, _
                                    "")
                            If RadioButtonReplace.Checked Then
                                ' The new formula is built by substring replacement on the formula
                                ' text and written through SetFormula rather than by assigning
                                ' Formula directly.
                                SetFormula(foundFormula, Replace(CStr(foundFormula.Formula), searchText, replaceText, , , _compareMode))
                            End If
                            ApplyOutputFormat(foundFormula)
                        End If
                        foundFormula = rng.FindNext(foundFormula)
                    Loop While Not foundFormula Is Nothing AndAlso foundFormula.Address <> sFirstAddress
                End If
                foundFormula = Nothing
            End If
        End If


        '正規表現の場合、ワークシート関数FIND関数は使えない
        If chkRegExp.Checked Then
            ' A multi-cell Value is a 1-based 2-D array, and a single cell gives a scalar.
            ' Matching and cell values below use this snapshot, so replacements made during the
            ' walk do not change what is tested later.
            Dim obj As Object = rng.Value
            ' A single cell's value is put in a 1-based 1x1 array, so its comment, formula and
            ' cell options are applied as for any other range.
            If Not TypeOf (obj) Is System.Array Then
                Dim cellValue As Object = obj
                obj = System.Array.CreateInstance(GetType(Object), {1, 1}, {1, 1})
                obj(1, 1) = cellValue
            End If
            ' Walks every cell of the range rather than asking Excel for hits. Each enabled kind
            ' is tested on each cell in row-major order.
            For arrayRow As Long = 1 To rng.Rows.Count
                ' arrayRow and arrayColumn index the array, while sheetRow and sheetColumn are sheet
                ' coordinates. For a range starting at row 5, arrayRow = 1 gives sheetRow = 5.
                sheetRow = arrayRow + rng.Row - 1

                For arrayColumn As Long = 1 To rng.Columns.Count
                    ' Same offset as rows: for a range starting in column C (3), arrayColumn = 2
                    ' gives sheetColumn = 4.
                    sheetColumn = arrayColumn + rng.Column - 1

                    ' Unlike the plain branch, messages are pumped and the status label updated
                    ' for every cell, hit or not.
                    System.Windows.Forms.Application.DoEvents()
                    ToolStripStatusLabelSearch.Text = String.Format( _
                        StringResource.UI_StatusMsgSearching1, _
                        sheet.Name, _
                        sheetRow, _
                        searchText, _
                        sheetColumn, _
                        sheet.Parent.Name _
                        )

                    If Globle.IsCanceled Then
                        Return
                    End If

                    If ckbSearchCells.Checked = True Then
                        'セルの値
                        If obj(arrayRow, arrayColumn) Is Nothing = False And _
                            IsError(obj(arrayRow, arrayColumn)) = False AndAlso _
                            obj(arrayRow, arrayColumn).ToString() <> "" AndAlso matcher.IsMatch(CStr(obj(arrayRow, arrayColumn))) Then
                            Dim ws As Worksheet = sheet
                            ' The reported text is what JoinMatches returns for the matcher,
                            ' searchText and the cell value, not the raw cell value.
                            AddResult(sheet, sheetRow, sheetColumn, CStr(JoinMatches(matcher, searchText, obj(arrayRow, arrayColumn))), commentText, replaceText, _
                                        StringResource.UI_HitKindCells, _
                                        "")
                            If RadioButtonReplace.Checked Then
                                ' matcher.Replace replaces every match in the snapshot text, and
                                ' the result is written to the live cell at the sheet coordinates.
                                ws.Cells(sheetRow, sheetColumn).Value = matcher.Replace(CStr(obj(arrayRow, arrayColumn)), replaceText)
                            End If

                            ApplyOutputFormat(ws.Cells(sheetRow, sheetColumn))
                        End If
                    End If

                    If ckbSearchComment.Checked Then
                        'コメント
                        Dim ws As Worksheet = sheet
                        ' Comments are read live from the sheet, not from the snapshot, so a cell
                        ' without a comment is skipped by the Nothing test before matching.
                        If ws.Cells(sheetRow, sheetColumn).Comment Is Nothing = False AndAlso _
                            matcher.IsMatch(ws.Cells(sheetRow, sheetColumn).Comment.Text()) Then
                            AddResult(sheet, sheetRow, sheetColumn, CStr(JoinMatches(matcher, searchText, ws.Cells(sheetRow, sheetColumn).Comment.Text())), commentText, replaceText, _
                                        StringResource.UI_HitKindComment, _
                                        "")
                            If RadioButtonReplace.Checked Then
                                ws.Cells(sheetRow, sheetColumn).Comment.Text(matcher.Replace(ws.Cells(sheetRow, sheetColumn).Comment.Text(), replaceText))
                            End If
                            ApplyOutputFormat(ws.Cells(sheetRow, sheetColumn))
                        End If
                    End If

                    If ckbSearchFormula.Checked Then
                        '数式
                        Dim ws As Worksheet = sheet
                        ' HasFormula comes first, so constant cells are excluded before the
                        ' CallByName check and the regex match run on the formula text.
                        If ws.Cells(sheetRow, sheetColumn).HasFormula AndAlso _
                            CallByName(ws.Cells(sheetRow, sheetColumn).Formula, StringResources.ResourceStrings.kUJ7d0kKSD(21070), CallType.Get, StringResources.ResourceStrings.kUJ7d0kKSD(21088)) = 0 AndAlso _
                            (ws.Cells(sheetRow, sheetColumn).Formula <> "" And _
                            matcher.IsMatch(CStr(ws.Cells(sheetRow, sheetColumn).Formula))) Then
                            ' Unlike value and comment hits, a formula hit records the full
                            ' formula text rather than the JoinMatches result.
                            AddResult(sheet, sheetRow, sheetColumn, CStr(ws.Cells(sheetRow, sheetColumn).Formula), commentText, replaceText, _
                                        StringResource.UI_HitKindFormula, _
                                        "")
                            If RadioButtonReplace.Checked Then
                                ' The replaced formula is written through SetFormula, as in the
                                ' plain branch.
                                SetFormula(ws.Cells(sheetRow, sheetColumn), matcher.Replace(CStr(ws.Cells(sheetRow, sheetColumn).Formula), replaceText))
                            End If
                            ApplyOutputFormat(ws.Cells(sheetRow, sheetColumn))
                        End If
                    End If
                Next arrayColumn
            Next arrayRow
        End If
    End Sub

    ''' <summary>
    ''' Searches the names of the sheet and the sheet's own name for searchText. The plain and regex
    ''' branches exclude each other through chkRegExp, so each object is handled at most once.
    ''' </summary>
    Private Sub SearchNamesAndSheets(sheet As Worksheet, rng As Range, searchText As String, replaceText As String, commentText As String, matcher As Text.RegularExpressions.Regex)
        '名前
        If ckbSearchName.Checked Then
            ' Cancellation is checked once before the name loop, not for each name.
            If Globle.IsCanceled Then
                Return
            End If

            ' Only names held by this worksheet's Names collection are searched, from a copy of
            ' the list, since a replace may delete names.
            For Each definedName As Name In sheet.Names.Cast(Of Name)().ToList()
                System.Windows.Forms.Application.DoEvents()
                ToolStripStatusLabelSearch.Text = String.Format( _
                    StringResource.UI_StatusMsgSearching2, _
                    sheet.Name, _
                    searchText, _
                    sheet.Parent.Name _
                    )

                ' Both branches below require the entry to be non-Nothing before reading
                ' definedName.Name.
                If (definedName Is Nothing = False) Then

                    Dim nameLength As Long
                    nameLength = definedName.Name.Length
                    ' The match test uses _stringComparison while the replacement below uses
                    ' _compareMode. The test covers the whole name, from index 0 to nameLength.
                    If chkRegExp.Checked = False AndAlso definedName.Name.IndexOf(searchText, 0, nameLength, _stringComparison) >= 0 Then
                        ' Name hits carry row and column 0, since a name has no single cell
                        ' position.
                        AddResult(sheet, 0, 0, definedName.Name, commentText, replaceText, StringResource.UI_HitKindObject, "")
                        ' The name's cells are marked first, while the name still exists.
                        ApplyOutputFormat(sheet.Range(definedName))
                        If RadioButtonReplace.Checked Then
                            ' A blank or whitespace-only replaceText deletes the name instead of
                            ' renaming it. For example, replaceText "  " removes every name that
                            ' matched.
                            If Trim(replaceText) = "" Then
                                definedName.Delete()
                            Else
                                ' Renames by substring replacement. With searchText "Old" and
                                ' replaceText "New", the name "OldTotal" becomes "NewTotal".
                                definedName.Name = Replace(definedName.Name, searchText, replaceText, , , _compareMode)
                            End If
                        End If
                    End If
                    ' The regex path follows the same rules as the plain path: mark the cells
                    ' first, delete on blank replacement text, otherwise rename with every match
                    ' replaced.
                    If chkRegExp.Checked = True AndAlso matcher.IsMatch(definedName.Name) = True Then
                        AddResult(sheet, 0, 0, CStr(JoinMatches(matcher, searchText, definedName.Name)), commentText, replaceText, StringResource.UI_HitKindObject, "")
                        ApplyOutputFormat(sheet.Range(definedName))
                        If RadioButtonReplace.Checked Then
                            If Trim(replaceText) = "" Then
                                definedName.Delete()
                            Else
                                definedName.Name = matcher.Replace(definedName.Name, replaceText)
                            End If
                        End If
                    End If
                End If
            Next
        End If

        'シート名が検索対象の場合
        If ckbSearchSheetName.Checked Then
            Dim shName As String
            ' The name is captured once, so the regex test below checks the original name even
            ' though the plain branch may have renamed the sheet.
            shName = sheet.Name
            If chkRegExp.Checked = False AndAlso shName.IndexOf(searchText, 0, shName.Length, _stringComparison) >= 0 Then
                AddResult(sheet, 0, 0, shName, commentText, replaceText, _
                    StringResource.UI_HitKindWorksheet, _
                    "")
                If RadioButtonReplace.Checked Then
                    ' The new sheet name comes from substring replacement on the captured name,
                    ' compared by _compareMode.
                    sheet.Name = Replace(shName, searchText, replaceText, , , _compareMode)
                End If
                ' The tab is colored with LabelColor's back color on every hit, in search mode as
                ' well as replace mode.
                sheet.Tab.Color = LabelColor.BackColor
            End If

            ' Regex hits are reported with the JoinMatches text, and on replace the sheet is
            ' renamed with every match replaced.
            If chkRegExp.Checked = True AndAlso matcher.IsMatch(shName) Then
                AddResult(sheet, 0, 0, CStr(JoinMatches(matcher, searchText, shName)), commentText, replaceText, _
                    StringResource.UI_HitKindWorksheet, _
                    "")
                If RadioButtonReplace.Checked Then
                    sheet.Name = matcher.Replace(shName, replaceText)
                End If
                sheet.Tab.Color = LabelColor.BackColor
            End If
        End If
    End Sub

End Class
End Namespace
