' Searches the hyperlinks of one worksheet for the search-and-replace form, and can also rewrite
' them. SearchHyperlinks walks each hyperlink on the sheet and tests its address, sub-address and
' display text in turn. Depending on the regex checkbox, it uses either a plain substring test or
' the caller's regex object. Each hit is recorded through AddResult with a one-letter tag for the
' part that matched. The hit is rewritten only when the replace radio button is set, and the cell
' is then marked with ApplyOutputFormat.
Imports System.Text.RegularExpressions
Imports GalviNor.GrepAddin
Imports Excel = NetOffice.ExcelApi

Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form


#Region "Member Variables"
#End Region
#Region "Methods"

    ''' <summary>
    ''' Returns at once if the global cancel flag is set; the flag is read only on entry, so a
    ''' cancel raised during the loop takes effect at the next call.
    ''' </summary>
    Private Sub SearchHyperlinks(ByVal sheet As Excel.Worksheet, ByVal rng As Excel.Range, ByVal searchText As String, _
                ByVal replaceText As String, ByVal commentText As String, ByVal regexObj As Object)

        '
        ' 全キャンセル
        '
        If Globle.IsCanceled Then Exit Sub


        '
        ' ハイパーリンク検索
        '
        If ckbSearchLink.Checked Then
            ' Nothing runs unless link searching is enabled; each hyperlink's three parts are
            ' tested separately, so one link can add up to three results.
            For Each lnk As Excel.Hyperlink In sheet.Hyperlinks

                Dim linkCell As Object = lnk.Range

                Application.DoEvents()
                ' DoEvents lets the form repaint and react between links before progress is shown;
                ' for sheet "Sheet1", cell $B$2, search "abc" and workbook "Book1", the label
                ' reads "Sheet1 $B$2:abc Book1->" followed by the cell value.
                ToolStripStatusLabelSearch.Text = String.Format("{0} {1}:{2} {4}->{3}", sheet.Name, linkCell.Address, searchText, linkCell.Value, sheet.Parent.Name)

                If Not chkRegExp.Checked Then

                    ' The test uses _stringComparison, while the rewrite below uses _compareMode,
                    ' so both fields decide how letter case is treated.
                    If lnk.Address.IndexOf(searchText, 0, lnk.Address.Length, Me._stringComparison) >= 0 Then

                        '
                        ' 置換前のハイパーリンクを検索結果に追加
                        '
                        Me.AddResult(sheet, lnk.Range.Row, lnk.Range.Column, lnk.Address, commentText, replaceText, "o", "")

                        ' VB Replace with default start and count rewrites every occurrence, not
                        ' only the first.
                        If Me.RadioButtonReplace.Checked Then
                            '
                            ' 置換処理
                            '
                            lnk.Address = Replace(lnk.Address, searchText, replaceText, , , Me._compareMode)
                        End If

                        ' Runs whether or not a replacement happened, so search-only mode also
                        ' marks the cell.
                        Me.ApplyOutputFormat(linkCell)

                    End If

                    ' Tested against the current sub-address after any address rewrite above; tag
                    ' "s" marks a hit in the location inside the document.
                    If lnk.SubAddress.IndexOf(searchText, 0, lnk.SubAddress.Length, Me._stringComparison) >= 0 Then

                        '
                        ' 置換前のテキストを検索結果に追加
                        '
                        Me.AddResult(sheet, lnk.Range.Row, lnk.Range.Column, lnk.SubAddress, commentText, replaceText, "s", "")

                        If Me.RadioButtonReplace.Checked Then
                            '
                            ' 置換処理
                            '
                            lnk.SubAddress = Replace(lnk.SubAddress, searchText, replaceText, , , Me._compareMode)
                        End If

                        Me.ApplyOutputFormat(linkCell)

                    End If

                    ' Tag "t" marks a hit in the text shown in the cell.
                    If lnk.TextToDisplay.IndexOf(searchText, 0, lnk.TextToDisplay.Length, Me._stringComparison) >= 0 Then

                        '
                        ' 置換前のテキストを検索結果に追加
                        '
                        Me.AddResult(sheet, lnk.Range.Row, lnk.Range.Column, lnk.TextToDisplay, commentText, replaceText, "t", "")

                        If Me.RadioButtonReplace.Checked Then
                            '
                            ' 置換処理
                            '
                            lnk.TextToDisplay = Replace(lnk.TextToDisplay, searchText, replaceText, , , Me._compareMode)
                        End If

                        Me.ApplyOutputFormat(linkCell)

                    End If

                End If

                If Me.chkRegExp.Checked Then

                    ' regexObj is late-bound, so IsMatch and Replace are resolved at run time; it
                    ' must be a Regex, because it is cast to one for JoinMatches.
                    If regexObj.IsMatch(lnk.Address) Then

                        '
                        ' 置換前のハイパーリンクを検索結果に追加
                        '
                        Me.AddResult(sheet, lnk.Range.Row, lnk.Range.Column, CStr(Me.JoinMatches(CType(regexObj, Regex), searchText, lnk.Address)), commentText, replaceText, "o", "")

                        If Me.RadioButtonReplace.Checked Then
                            ' Regex.Replace rewrites every match, and replaceText may use group
                            ' references such as $1.
                            lnk.Address = regexObj.Replace(lnk.Address, replaceText)
                        End If

                        Me.ApplyOutputFormat(linkCell)

                    End If

                    ' Same pattern applied to the sub-address, tagged "s"; the recorded text is
                    ' built by JoinMatches rather than being the whole value.
                    If regexObj.IsMatch(lnk.SubAddress) Then

                        '
                        ' 置換前のテキストを検索結果に追加
                        '
                        Me.AddResult(sheet, lnk.Range.Row, lnk.Range.Column, CStr(Me.JoinMatches(CType(regexObj, Regex), searchText, lnk.SubAddress)), commentText, replaceText, "s", "")

                        If Me.RadioButtonReplace.Checked Then
                            lnk.SubAddress = regexObj.Replace(lnk.SubAddress, replaceText)
                        End If

                        Me.ApplyOutputFormat(linkCell)

                    End If

                    ' Same pattern applied to the display text, tagged "t".
                    If regexObj.IsMatch(lnk.TextToDisplay) Then

                        '
                        ' 置換前のテキストを検索結果に追加
                        '
                        Me.AddResult(sheet, lnk.Range.Row, lnk.Range.Column, CStr(Me.JoinMatches(CType(regexObj, Regex), searchText, lnk.TextToDisplay)), commentText, replaceText, "t", "")

                        If Me.RadioButtonReplace.Checked Then
                            lnk.TextToDisplay = regexObj.Replace(lnk.TextToDisplay, replaceText)
                        End If

                        ' As in plain mode, the cell is formatted once for each matching part, so
                        ' a link that matches in several parts is formatted more than once.
                        Me.ApplyOutputFormat(linkCell)

                    End If

                End If

            Next
        End If

    End Sub
#End Region

End Class
End Namespace
