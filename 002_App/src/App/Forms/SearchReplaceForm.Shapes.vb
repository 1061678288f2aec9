' Searches and optionally replaces text inside one worksheet shape, walking into groups and
' SmartArt nodes. ReplaceInShape calls itself for each group member with isGroupItem set to True,
' so nested members are reported with row and column -1 instead of their top-left cell. When
' chkRegExp is checked, matching uses the Regex held in pattern; otherwise it uses IndexOf with
' _stringComparison. Each hit goes to AddResult, and the shape text is rewritten only when
' RadioButtonReplace is selected. The shape type decides the result label and which property is
' rewritten, and the Globle.IsCanceled flag is checked on every entry so a cancel ends the walk.
#Region " Imports "

Imports GalviNor.Helper
Imports GalviNor.GrepAddin
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports NetOffice.ExcelApi.Tools

#End Region

Namespace App.Forms
Partial Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

#Region " Procedure "

#Region " Shape (Recursive) "

    ' Shape(Recursive)の対象
    Private Sub ReplaceInShape(ByVal sheet As NetOffice.ExcelApi.Worksheet, ByVal targetShape As NetOffice.ExcelApi.Shape, ByVal isGroupItem As Boolean, ByVal searchText As String, ByVal replaceText As String, ByVal pattern As Object)

        ' Checked on every call, including each recursive one, so a cancel stops the walk at the
        ' next shape visited.
        If Globle.IsCanceled Then
            Exit Sub
        End If

        ' Pumps pending window messages so the status label repaints and a cancel click can be
        ' handled during a long search.
        Application.DoEvents()

        ' Shows the sheet name, the search text and the owning workbook's name (the sheet's
        ' Parent).
        ToolStripStatusLabelSearch.Text = String.Format(My.Resources.STR04000_grep, sheet.Name, searchText, sheet.Parent.Name)
        Dim val As String
        ' Late-bound loop variable that holds either a group member shape or a SmartArt node.
        Dim shaperange As Object
        ' ノードの時
        If targetShape.Type = NetOffice.OfficeApi.Enums.MsoShapeType.msoGroup Then
            ' グループの時
            For Each shaperange In targetShape.GroupItems
                ' Passing True means members of a group at any depth are reported with row and
                ' column -1. The group itself adds no result of its own.
                ReplaceInShape(sheet, shaperange, True, searchText, replaceText, pattern)
            Next
        ElseIf targetShape.Type = NetOffice.OfficeApi.Enums.MsoShapeType.msoSmartArt Then
            ' Each node is matched and replaced on its own, but its results are reported under the
            ' parent shape's name and position.
            For Each shaperange In targetShape.SmartArt.AllNodes
                ' A node with empty text is skipped before any match is tried.
                val = shaperange.TextFrame2.TextRange.Text
                ' seach
                If val <> "" Then
                    If chkRegExp.Checked Then
                        ' pattern is typed Object and is called through late binding, so in regex
                        ' mode it must be a Regex for IsMatch and Replace to resolve.
                        If pattern.IsMatch(val) Then
                            ' IIf evaluates both arms, so TopLeftCell is read even for group
                            ' members. The -1 is chosen only when isGroupItem is True.
                            AddResult(sheet, _
                                               IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Row), _
                                               IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Column), _
                                               JoinMatches(CType(pattern, Regex), searchText, val), _
                                               targetShape.Name, replaceText, My.Resources.STR03802_ShapeName, "")
                            If RadioButtonReplace.Checked = True Then
                                ' Reads the node text again rather than reusing val, and
                                ' Regex.Replace rewrites every match in it.
                                shaperange.TextFrame2.TextRange.Text = pattern.Replace(shaperange.TextFrame2.TextRange.Text, replaceText)
                            End If
                        End If
                    ElseIf val.IndexOf(searchText, 0, val.Length, _stringComparison) >= 0 Then
                        ' Plain-text hit when searchText occurs anywhere in val under
                        ' _stringComparison. For example, "Total Sum" with "sum" matches at index
                        ' 6 under an ignore-case comparison.
                        AddResult(sheet, _
                                           IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Row), _
                                           IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Column), _
                                           JoinMatches(CType(pattern, Regex), searchText, val), _
                                           targetShape.Name, replaceText, My.Resources.STR03802_ShapeName, "")
                        If RadioButtonReplace.Checked = True Then
                            shaperange.TextFrame2.TextRange.Text = pattern.Replace(shaperange.TextFrame2.TextRange.Text, replaceText)
                        End If
                    End If
                End If
            Next
        Else
            ' For all other shape types the text comes from GetShapeText. An empty result skips
            ' the shape entirely.
            val = GetShapeText(targetShape)
            ' seach
            If val <> "" Then
                If chkRegExp.Checked Then
                    If pattern.IsMatch(val) Then
                        ' The shape type selects both the resource label passed to AddResult and
                        ' the property that gets rewritten.
                        If targetShape.Type = NetOffice.OfficeApi.Enums.MsoShapeType.msoTextEffect Then
                            AddResult(sheet, _
                                               IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Row), _
                                               IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Column), _
                                               JoinMatches(CType(pattern, Regex), searchText, val), _
                                               targetShape.Name, replaceText, My.Resources.STR03803_ShapeTextEffect, "")
                            If RadioButtonReplace.Checked = True Then
                                ' WordArt text is rewritten through TextEffect.Text.
                                targetShape.TextEffect.Text = pattern.Replace(targetShape.TextEffect.Text, replaceText)
                            End If
                        ElseIf targetShape.Type = NetOffice.OfficeApi.Enums.MsoShapeType.msoTextBox Or _
                               targetShape.Type = NetOffice.OfficeApi.Enums.MsoShapeType.msoAutoShape Then
                            ' Text boxes and autoshapes share the STR03804 label.
                            AddResult(sheet, _
                                               IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Row), _
                                               IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Column), _
                                               JoinMatches(CType(pattern, Regex), searchText, val), _
                                               targetShape.Name, replaceText, My.Resources.STR03804_ShapeText, "")
                            If RadioButtonReplace.Checked = True Then
                                ' These shapes are rewritten through TextFrame.Characters.
                                targetShape.TextFrame.Characters.Text = pattern.Replace(targetShape.TextFrame.Characters.Text, replaceText)
                            End If
                        Else
                            AddResult(sheet, _
                                               IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Row), _
                                               IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Column), _
                                               JoinMatches(CType(pattern, Regex), searchText, val), _
                                               targetShape.Name, replaceText, My.Resources.STR03804_ShapeText, "")
                            If RadioButtonReplace.Checked = True Then
                                ' Any other shape type is rewritten through its AlternativeText.
                                targetShape.AlternativeText = pattern.Replace(targetShape.AlternativeText, replaceText)
                            End If
                        End If
                    End If
                ElseIf val.IndexOf(searchText, 0, val.Length, _stringComparison) >= 0 Then
                    If targetShape.Type = NetOffice.OfficeApi.Enums.MsoShapeType.msoTextEffect Then
                        ' In plain-text mode the whole shape text val is recorded, not a join of
                        ' the matches.
                        AddResult(sheet, _
                                           IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Row), _
                                           IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Column), _
                                           val, _
                                           targetShape.Name, replaceText, My.Resources.STR03803_ShapeTextEffect, "")
                        If RadioButtonReplace.Checked = True Then
                            ' VB Replace starts at position 1 with a count equal to the text
                            ' length, so every occurrence is replaced, with case handled by
                            ' _compareMode. For example, "a-a-a" with "a" to "b" and count 5 gives
                            ' "b-b-b".
                            targetShape.TextEffect.Text = _
                                Replace(targetShape.TextEffect.Text, searchText, replaceText, 1, targetShape.TextEffect.Text.Length, _compareMode)
                        End If
                    ElseIf targetShape.Type = NetOffice.OfficeApi.Enums.MsoShapeType.msoTextBox Or _
                               targetShape.Type = NetOffice.OfficeApi.Enums.MsoShapeType.msoAutoShape Then
                        AddResult(sheet, _
                                           IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Row), _
                                           IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Column), _
                                           val, _
                                           targetShape.Name, replaceText, My.Resources.STR03804_ShapeText, "")
                        If RadioButtonReplace.Checked = True Then
                            ' Uses the same all-occurrences Replace as the WordArt case, applied
                            ' to the text frame characters.
                            targetShape.TextFrame.Characters.Text = _
                                Replace(targetShape.TextFrame.Characters.Text, searchText, replaceText, 1, targetShape.TextFrame.Characters.Text.Length, _compareMode)
                        End If
                    Else
                        AddResult(sheet, _
                                           IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Row), _
                                           IIf(isGroupItem = True, -1, targetShape.TopLeftCell.Column), _
                                           val, _
                                           targetShape.Name, replaceText, My.Resources.STR03804_ShapeText, "")
                        If RadioButtonReplace.Checked = True Then
                            ' Uses the same all-occurrences Replace on AlternativeText, with the
                            ' count taken from that property's own length.
                            targetShape.AlternativeText = _
                                Replace(targetShape.AlternativeText, searchText, replaceText, 1, targetShape.AlternativeText.Length, _compareMode)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
