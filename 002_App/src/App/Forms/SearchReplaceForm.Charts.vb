' Searches, and optionally replaces, text in the chart titles and series names on one worksheet.
' Each chart is tested by regex when chkRegExp is checked and by plain substring otherwise. Every
' hit goes to AddResult with the chart name and a tag for the element. Text is written back only
' when RadioButtonReplace is checked. The plain-text path uses the form's shared _stringComparison
' and _compareMode settings.
Imports NetOffice.OfficeApi
Imports NetOffice.OfficeApi.Enums
Imports NetOffice.ExcelApi
Imports NetOffice.ExcelApi.Enums
Imports NetOffice.ExcelApi.Tools
Imports GalviNor.Helper

Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits Form

    Private Sub ReplaceInCharts(ByVal sheet As Worksheet, ByVal pattern As String, ByVal replaceText As String, ByVal regexObject As Object)

        ' A cancel that is already set stops the run before any chart on this sheet is touched.
        If GalviNor.GarviLia.Globle.IsCanceled Then Exit Sub
        Dim titleText As String = Nothing
        If ckbSearchGraph.Checked Then
            ' DoEvents lets the status label repaint and queued clicks run before the chart loop
            ' starts.
            System.Windows.Forms.Application.DoEvents()
            ToolStripStatusLabelSearch.Text = String.Format(SearchReplaceForm.ReplaceGraphMsg1, sheet.Name, pattern, sheet.Parent.Name)
            For Each chartObj In sheet.ChartObjects
                If chkRegExp.Checked Then
                    titleText = GetChartTitle(chartObj.Chart)
                    ' When GetChartTitle returns Nothing, the title test is skipped and ChartTitle
                    ' is never read.
                    If titleText IsNot Nothing Then
                        If regexObject.IsMatch(GetChartTitle(chartObj.Chart)) Then
                            ' Hits are recorded at row 1, column 1 and named by the chart. For
                            ' regex hits, the joined matches are logged rather than the whole
                            ' title.
                            AddResult(sheet, 1, 1, JoinMatches(regexObject, pattern, chartObj.Chart.ChartTitle.Characters.Text), chartObj.Name, replaceText, "ChartTitle", "")
                            If RadioButtonReplace.Checked Then
                                chartObj.Chart.ChartTitle.Characters.Text = regexObject.Replace(chartObj.Chart.ChartTitle.Characters.Text, replaceText)
                            End If
                        End If
                    End If
                Else
                    titleText = GetChartTitle(chartObj.Chart)
                    If titleText IsNot Nothing Then
                        ' IndexOf scans the whole title with the form's comparison rule. Any
                        ' position of 0 or more counts as found.
                        If chartObj.Chart.ChartTitle.Characters.Text.IndexOf(pattern, 0, chartObj.Chart.ChartTitle.Characters.Text.Length, _stringComparison) >= 0 Then
                            AddResult(sheet, 1, 1, chartObj.Chart.ChartTitle.Characters.Text, chartObj.Name, replaceText, "ChartTitle", "")
                            If RadioButtonReplace.Checked Then
                                ' A start of 1 and a count of -1 replace every occurrence under
                                ' _compareMode.
                                chartObj.Chart.ChartTitle.Characters.Text = Replace(chartObj.Chart.ChartTitle.Characters.Text, pattern, replaceText, 1, -1, _compareMode)
                            End If
                        End If
                    End If
                End If

                ' Series names are checked on every chart, whether or not its title matched.
                For Each series In chartObj.Chart.SeriesCollection()
                    If chkRegExp.Checked Then
                        If regexObject.IsMatch(series.Name) Then
                            AddResult(sheet, 1, 1, JoinMatches(regexObject, pattern, series.Name), chartObj.Name, replaceText, "SeriesName", "")
                            If RadioButtonReplace.Checked Then
                                series.Name = regexObject.Replace(series.Name, replaceText)
                            End If
                        End If
                    Else
                        If series.Name.IndexOf(pattern, 0, series.Name.Length, _stringComparison) >= 0 Then
                            AddResult(sheet, 1, 1, series.Name, chartObj.Name, replaceText, "SeriesName", "")
                            If RadioButtonReplace.Checked Then
                                ' As with titles, every occurrence in the series name is replaced.
                                series.Name = Replace(series.Name, pattern, replaceText, 1, -1, _compareMode)
                            End If
                        End If
                    End If
                Next
            Next
        End If
    End Sub

End Class
End Namespace
