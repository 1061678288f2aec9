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
    ''' Checks each hyperlink's Address, SubAddress and TextToDisplay separately, so one link can
    ''' add up to three results, tagged "o", "s" and "t".
    ''' </summary>
    Private Sub SearchHyperlinks(ByVal s As Excel.Worksheet, ByVal r As Excel.Range, ByVal sv As String, _
                ByVal sr As String, ByVal sr2 As String, ByVal regexObj As Object)

        '
        ' 全キャンセル
        '
        If Globle.IsCanceled Then Exit Sub


        '
        ' ハイパーリンク検索
        '
        If ckbSearchLink.Checked Then
            For Each lnk As Excel.Hyperlink In s.Hyperlinks

                Dim r2 As Object = lnk.Range

                ' Lets the form repaint the status label during a long loop over many links.
                Application.DoEvents()
                ' {4} is the workbook name and {3} the cell value, so the placeholders are
                ' deliberately out of numeric order.
                ToolStripStatusLabelSearch.Text = String.Format("{0} {1}:{2} {4}->{3}", s.Name, r2.Address, sv, r2.Value, s.Parent.Name)

                If Not chkRegExp.Checked Then

                    ' With an empty search value IndexOf returns 0, so every link matches, while
                    ' VB Replace with an empty find string leaves the text unchanged.
                    If lnk.Address.IndexOf(sv, 0, lnk.Address.Length, Me._stringComparison) >= 0 Then

                        '
                        ' 置換前のハイパーリンクを検索結果に追加
                        '
                        Me.AddResult(s, lnk.Range.Row, lnk.Range.Column, lnk.Address, sr2, sr, "o", "")

                        ' The result is recorded before this assignment, so the list shows the
                        ' text as it was before replacement.
                        If Me.RadioButtonReplace.Checked Then
                            '
                            ' 置換処理
                            '
                            lnk.Address = Replace(lnk.Address, sv, sr, , , Me._compareMode)
                        End If

                        ' Applied to every matching cell, whether or not it was replaced.
                        Me.ApplyOutputFormat(r2)

                    End If

                    If lnk.SubAddress.IndexOf(sv, 0, lnk.SubAddress.Length, Me._stringComparison) >= 0 Then

                        '
                        ' 置換前のテキストを検索結果に追加
                        '
                        Me.AddResult(s, lnk.Range.Row, lnk.Range.Column, lnk.SubAddress, sr2, sr, "s", "")

                        If Me.RadioButtonReplace.Checked Then
                            '
                            ' 置換処理
                            '
                            lnk.SubAddress = Replace(lnk.SubAddress, sv, sr, , , Me._compareMode)
                        End If

                        Me.ApplyOutputFormat(r2)

                    End If

                    If lnk.TextToDisplay.IndexOf(sv, 0, lnk.TextToDisplay.Length, Me._stringComparison) >= 0 Then

                        '
                        ' 置換前のテキストを検索結果に追加
                        '
                        Me.AddResult(s, lnk.Range.Row, lnk.Range.Column, lnk.TextToDisplay, sr2, sr, "t", "")

                        If Me.RadioButtonReplace.Checked Then
                            '
                            ' 置換処理
                            '
                            lnk.TextToDisplay = Replace(lnk.TextToDisplay, sv, sr, , , Me._compareMode)
                        End If

                        Me.ApplyOutputFormat(r2)

                    End If

                End If

                If Me.chkRegExp.Checked Then

                    If regexObj.IsMatch(lnk.Address) Then

                        '
                        ' 置換前のハイパーリンクを検索結果に追加
                        '
                        Me.AddResult(s, lnk.Range.Row, lnk.Range.Column, CStr(Me.JoinMatches(CType(regexObj, Regex), sv, lnk.Address)), sr2, sr, "o", "")

                        If Me.RadioButtonReplace.Checked Then
                            ' Regex.Replace replaces every match in the field, not just the first.
                            lnk.Address = regexObj.Replace(lnk.Address, sr)
                        End If

                        Me.ApplyOutputFormat(r2)

                    End If

                    If regexObj.IsMatch(lnk.SubAddress) Then

                        '
                        ' 置換前のテキストを検索結果に追加
                        '
                        Me.AddResult(s, lnk.Range.Row, lnk.Range.Column, CStr(Me.JoinMatches(CType(regexObj, Regex), sv, lnk.SubAddress)), sr2, sr, "s", "")

                        If Me.RadioButtonReplace.Checked Then
                            lnk.SubAddress = regexObj.Replace(lnk.SubAddress, sr)
                        End If

                        Me.ApplyOutputFormat(r2)

                    End If

                    If regexObj.IsMatch(lnk.TextToDisplay) Then

                        '
                        ' 置換前のテキストを検索結果に追加
                        '
                        Me.AddResult(s, lnk.Range.Row, lnk.Range.Column, CStr(Me.JoinMatches(CType(regexObj, Regex), sv, lnk.TextToDisplay)), sr2, sr, "t", "")

                        If Me.RadioButtonReplace.Checked Then
                            lnk.TextToDisplay = regexObj.Replace(lnk.TextToDisplay, sr)
                        End If

                        Me.ApplyOutputFormat(r2)

                    End If

                End If

            Next
        End If

    End Sub
#End Region

End Class
End Namespace
