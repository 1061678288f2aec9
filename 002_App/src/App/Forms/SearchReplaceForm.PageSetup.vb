Imports GalviNor.GrepAddin
Imports System.Text.RegularExpressions

Namespace App.Forms
    Partial Friend Class SearchReplaceForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Searches the six header and footer areas of one sheet's PageSetup for searchText,
        ''' reports each hit through AddResult and, in Replace mode, writes the changed text back to
        ''' that area. Every hit is reported at row 1, column 1 because header text has no cell of
        ''' its own. The last two AddResult arguments carry the area label and the HeadersFooters
        ''' group. Areas are visited in a fixed order: left, center and right header, then left,
        ''' center and right footer.
        ''' </summary>
        Private Sub ReplaceInPageSetupText(ByVal sheet As NetOffice.ExcelApi.Worksheet, ByVal range As NetOffice.ExcelApi.Range, _
                                           ByVal searchText As String, ByVal resultInfo As String, ByVal replaceText As String, ByVal pattern As Object)

            ' Cancellation is checked only here, so a cancel picked up during DoEvents below still
            ' lets all six areas of this sheet run.
            If Globle.IsCanceled Then
                ' Returning here leaves this sheet's headers and footers unread and unchanged, and
                ' adds no results for them.
                Exit Sub
            End If

            ' With header search unchecked, the PageSetup is never read or written and no results
            ' are added.
            If Me.ckbSearchHeader.Checked Then
                ' Lets the status text repaint and a pending cancel register while a long search
                ' runs.
                Application.DoEvents()
                ' sheet.Parent is the workbook, so the status names both sheet and workbook.
                ToolStripStatusLabelSearch.Text = String.Format(My.Resources.LblSearchHeader, sheet.Name, searchText, sheet.Parent.Name)
                ' pattern is late-bound here and must be a Regex in this branch, since JoinMatches
                ' casts it with CType.
                If Me.chkRegExp.Checked Then
                    ' Each area is read afresh from sheet.PageSetup for the test, for JoinMatches
                    ' and again for Replace, so every step works on the area's current text.
                    If pattern.IsMatch(sheet.PageSetup.LeftHeader) Then
                        ' The result is recorded before any replacement, so the list shows the
                        ' text as it was found.
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.LeftHeader)), resultInfo, replaceText, My.Resources.L_HEADER, My.Resources.HeadersFooters)
                        ' In search-only mode this branch is skipped, so the sheet is never
                        ' modified and only the result row remains.
                        If RadioButtonReplace.Checked Then
                            ' Regex.Replace rewrites every match, and $-references in replaceText
                            ' are expanded as group substitutions.
                            sheet.PageSetup.LeftHeader = pattern.Replace(sheet.PageSetup.LeftHeader, replaceText)
                        End If
                    End If
                    ' The center header goes through the same test, record and replace steps as
                    ' the left header, labelled C_HEADER.
                    If pattern.IsMatch(sheet.PageSetup.CenterHeader) Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.CenterHeader)), resultInfo, replaceText, My.Resources.C_HEADER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            ' For example, pattern a(\d) with replaceText b$1 turns a center
                            ' header of "a1 a2" into "b1 b2".
                            sheet.PageSetup.CenterHeader = pattern.Replace(sheet.PageSetup.CenterHeader, replaceText)
                        End If
                    End If
                    ' The right header follows the same steps, labelled R_HEADER; header areas all
                    ' finish before any footer is checked.
                    If pattern.IsMatch(sheet.PageSetup.RightHeader) Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.RightHeader)), resultInfo, replaceText, My.Resources.R_HEADER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            sheet.PageSetup.RightHeader = pattern.Replace(sheet.PageSetup.RightHeader, replaceText)
                        End If
                    End If
                    ' Footers reuse the same steps with the footer labels, and they still fall
                    ' under the HeadersFooters group.
                    If pattern.IsMatch(sheet.PageSetup.LeftFooter) Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.LeftFooter)), resultInfo, replaceText, My.Resources.L_FOOTER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            sheet.PageSetup.LeftFooter = pattern.Replace(sheet.PageSetup.LeftFooter, replaceText)
                        End If
                    End If
                    ' The center footer is labelled C_FOOTER.
                    If pattern.IsMatch(sheet.PageSetup.CenterFooter) Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.CenterFooter)), resultInfo, replaceText, My.Resources.C_FOOTER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            sheet.PageSetup.CenterFooter = pattern.Replace(sheet.PageSetup.CenterFooter, replaceText)
                        End If
                    End If
                    ' The right footer is the last area tested in regex mode.
                    If pattern.IsMatch(sheet.PageSetup.RightFooter) Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.RightFooter)), resultInfo, replaceText, My.Resources.R_FOOTER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            sheet.PageSetup.RightFooter = pattern.Replace(sheet.PageSetup.RightFooter, replaceText)
                        End If
                    End If
                Else
                    ' The count argument spans the whole string. An empty searchText gives index
                    ' 0, so every area counts as a match.
                    If sheet.PageSetup.LeftHeader.IndexOf(searchText, 0, sheet.PageSetup.LeftHeader.Length, _stringComparison) >= 0 Then
                        ' Here the whole left-header text is passed as the found text. If
                        ' _stringComparison ignores case, searchText "page" in a header "Page 1"
                        ' gives index 0, so it is a hit.
                        AddResult(sheet, 1, 1, sheet.PageSetup.LeftHeader, resultInfo, replaceText, My.Resources.L_HEADER, My.Resources.HeadersFooters)
                        ' The write happens only in Replace mode, after the result row has been
                        ' added.
                        If RadioButtonReplace.Checked Then
                            ' VB Replace changes every occurrence, and with an empty searchText it
                            ' returns the text unchanged.
                            sheet.PageSetup.LeftHeader = Replace(sheet.PageSetup.LeftHeader, searchText, replaceText, Compare:=_compareMode)
                        End If
                    End If

                    ' In plain-text mode each area is tested with IndexOf over its full length,
                    ' using the comparison held in _stringComparison.
                    If sheet.PageSetup.CenterHeader.IndexOf(searchText, 0, sheet.PageSetup.CenterHeader.Length, _stringComparison) >= 0 Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.CenterHeader)), resultInfo, replaceText, My.Resources.C_HEADER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            ' The case rule for replacing comes from _compareMode, kept apart from
                            ' the _stringComparison used in the test. For example, Replace("a-a",
                            ' "a", "b") gives "b-b".
                            sheet.PageSetup.CenterHeader = Replace(sheet.PageSetup.CenterHeader, searchText, replaceText, Compare:=_compareMode)
                        End If
                    End If

                    ' Each area is tested on its own text, so a hit in one header says nothing
                    ' about the others.
                    If sheet.PageSetup.RightHeader.IndexOf(searchText, 0, sheet.PageSetup.RightHeader.Length, _stringComparison) >= 0 Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.RightHeader)), resultInfo, replaceText, My.Resources.R_HEADER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            sheet.PageSetup.RightHeader = Replace(sheet.PageSetup.RightHeader, searchText, replaceText, Compare:=_compareMode)
                        End If
                    End If

                    ' Footer checks run only after all three headers have been handled.
                    If sheet.PageSetup.LeftFooter.IndexOf(searchText, 0, sheet.PageSetup.LeftFooter.Length, _stringComparison) >= 0 Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.LeftFooter)), resultInfo, replaceText, My.Resources.L_FOOTER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            sheet.PageSetup.LeftFooter = Replace(sheet.PageSetup.LeftFooter, searchText, replaceText, Compare:=_compareMode)
                        End If
                    End If

                    ' The center footer uses C_FOOTER as its label in the result.
                    If sheet.PageSetup.CenterFooter.IndexOf(searchText, 0, sheet.PageSetup.CenterFooter.Length, _stringComparison) >= 0 Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.CenterFooter)), resultInfo, replaceText, My.Resources.C_FOOTER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            sheet.PageSetup.CenterFooter = Replace(sheet.PageSetup.CenterFooter, searchText, replaceText, Compare:=_compareMode)
                        End If
                    End If

                    ' The right footer is the last area visited, so once it is handled every area
                    ' of this sheet has been checked.
                    If sheet.PageSetup.RightFooter.IndexOf(searchText, 0, sheet.PageSetup.RightFooter.Length, _stringComparison) >= 0 Then
                        AddResult(sheet, 1, 1, CStr(JoinMatches(CType(pattern, Regex), searchText, sheet.PageSetup.RightFooter)), resultInfo, replaceText, My.Resources.R_FOOTER, My.Resources.HeadersFooters)
                        If RadioButtonReplace.Checked Then
                            ' After this write, all six areas hold their replaced text.
                            sheet.PageSetup.RightFooter = Replace(sheet.PageSetup.RightFooter, searchText, replaceText, Compare:=_compareMode)
                        End If
                    End If
                End If
            End If

        End Sub

    End Class
End Namespace
