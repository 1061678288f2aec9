Imports NetOffice
Imports NetOffice.ExcelApi
Imports NetOffice.ExcelApi.Enums

Imports GalviNor.GrepAddin
Imports GalviNor.Helper

Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches range r on sheet o for v and, when Replace is selected, writes ae in place of each
    ''' hit. Plain mode uses Excel's Find once per enabled kind (values, comments, formulas). Regex
    ''' mode walks the cells itself and matches with ag. Every hit goes to AddResult and is marked
    ''' with ApplyOutputFormat.
    ''' </summary>
    Private Sub Range検索(o As Worksheet, r As Range, v As String, ae As String, af As String, ag As Text.RegularExpressions.Regex)
        Dim kG As Long
        Dim kI As Long

        If r Is Nothing Then
            Return
        End If

        ' A multi-cell range returns an array here even when all its cells are empty, so this
        ' exits only for a single empty cell.
        If r.Value Is Nothing Then
            Return
        End If


        If Globle.IsCanceled Then
            Return
        End If

        '通常の検索の場合
        If chkRegExp.Checked = False Then
            If ckbSearchCells.Checked = True Then
                'セルの値
                Dim d1 As Range = r.Find( _
                                                         What:=v, _
                                                         After:=Nothing, _
                                                         LookIn:=XlFindLookIn.xlValues, _
                                                         LookAt:=XlLookAt.xlPart, _
                                                         SearchOrder:=XlSearchOrder.xlByRows, _
                                                         SearchDirection:=XlSearchDirection.xlNext, _
                                                         MatchCase:=_isCancelled _
                                                                   )
                ' Find wraps around the range, so the loop ends when FindNext comes back to the
                ' first hit's address.
                If d1 Is Nothing = False Then
                    Dim sFirstAddress As String
                    sFirstAddress = d1.Address
                    Do
                        ' DoEvents lets the form handle pending messages, such as the status label
                        ' repaint, before the cancel check below.
                        System.Windows.Forms.Application.DoEvents()
                        ToolStripStatusLabelSearch.Text = String.Format( _
                                                                    StringResource.UI_StatusMsgSearching1, _
                                                                    o.Name, _
                                                                    d1.Row, _
                                                                    v, _
                                                                    d1.Column, _
                                                                    o.Parent.Name _
                                                                    )

                        If Globle.IsCanceled Then
                            Return
                        End If

                        AddResult(o, d1.Row, d1.Column, CStr(d1.Value), af, ae, _
                            StringResource.UI_HitKindCells, _
                            "")
                        If RadioButtonReplace.Checked Then
                            ' A date cell is overwritten with the whole replacement text instead
                            ' of having v replaced inside its string form.
                            If IsDate(d1.Value) Then
                                d1.Value = ae
                            Else
                                ' _compareMode is the Compare argument of Replace, so it decides
                                ' whether the replacement matches case.
                                d1.Value = Replace(CStr(d1.Value), v, ae, , , _compareMode)
                            End If
                        End If
                        ApplyOutputFormat(d1)
                        Try
                            d1 = r.FindNext(d1)
                        Catch ex As Exception

                        End Try
                    Loop While Not d1 Is Nothing AndAlso d1.Address <> sFirstAddress
                End If
                d1 = Nothing
            End If


            If ckbSearchComment.Checked Then
                'コメント
                Dim d2 As Range = r.Find( _
                                            What:=v, _
                                            After:=Nothing, _
                                            LookIn:=XlFindLookIn.xlComments, _
                                            LookAt:=XlLookAt.xlPart, _
                                            SearchOrder:=XlSearchOrder.xlByRows, _
                                            SearchDirection:=XlSearchDirection.xlNext, _
                                            MatchCase:=_isCancelled _
                                            )
                If d2 Is Nothing = False Then
                    Dim sFirstAddress As String
                    sFirstAddress = d2.Address
                    Do
                        System.Windows.Forms.Application.DoEvents()
                        ToolStripStatusLabelSearch.Text = String.Format( _
                                                                    StringResource.UI_StatusMsgSearching1, _
                                                                    o.Name, _
                                                                    d2.Row, _
                                                                    v, _
                                                                    d2.Column, _
                                                                    o.Parent.Name _
                                                                    )
                        If Globle.IsCanceled Then
                            Return
                        End If

                        ' xlComments only finds cells that carry a comment, so d2.Comment is set
                        ' here.
                        AddResult(o, d2.Row, d2.Column, d2.Comment.Text(), af, ae, _
                            StringResource.UI_HitKindComment, _
                            "")
                        If RadioButtonReplace.Checked Then
                            d2.Comment.Text(Replace(d2.Comment.Text(), v, ae, , , _compareMode))
                        End If
                        ApplyOutputFormat(d2)

                        d2 = r.FindNext(d2)
                    Loop While Not d2 Is Nothing AndAlso d2.Address <> sFirstAddress
                End If
                d2 = Nothing
            End If

            If ckbSearchFormula.Checked Then
                '数式
                Dim d3 As Range = r.Find( _
                                            What:=v, _
                                            After:=Nothing, _
                                            LookIn:=XlFindLookIn.xlFormulas, _
                                            LookAt:=XlLookAt.xlPart, _
                                            SearchOrder:=XlSearchOrder.xlByRows, _
                                            SearchDirection:=XlSearchDirection.xlNext, _
                                            MatchCase:=_isCancelled _
                                            )
                If d3 Is Nothing = False Then
                    Dim sFirstAddress As String
                    sFirstAddress = d3.Address

                    '-4123 = xlFormulas
                    Do
                        System.Windows.Forms.Application.DoEvents()
                        ToolStripStatusLabelSearch.Text = String.Format( _
                                                                    StringResource.UI_StatusMsgSearching1, _
                                                                    o.Name, _
                                                                    d3.Row, _
                                                                    v, _
                                                                    d3.Column, _
                                                                    o.Parent.Name _
                                                                    )
                        If Globle.IsCanceled Then
                            Return
                        End If

                        ' Formulas failing this test are neither reported, replaced nor marked,
                        ' but FindNext still moves past them.
                        If CallByName(d3.Formula, StringResources.ResourceStrings.kUJ7d0kKSD(21070), CallType.Get, StringResources.ResourceStrings.kUJ7d0kKSD(21088)) = 0 Then
                            AddResult(o, d3.Row, d3.Column, CStr(d3.Formula), af, ae, _
                                    StringResource.UI_HitKindFormula, _
                                    "")
                            If RadioButtonReplace.Checked Then
                                SetFormula(d3, Replace(CStr(d3.Formula), v, ae, , , _compareMode))
                            End If
                            ApplyOutputFormat(d3)
                        End If
                        d3 = r.FindNext(d3)
                    Loop While Not d3 Is Nothing AndAlso d3.Address <> sFirstAddress
                End If
                d3 = Nothing
            End If
        End If


        '正規表現の場合、ワークシート関数FIND関数は使えない
        If chkRegExp.Checked Then
            ' A multi-cell Value is a 1-based 2-D array, and a single cell gives a scalar.
            ' Matching and cell values below use this snapshot, so replacements made during the
            ' walk do not change what is tested later.
            Dim obj As Object = CType(r.Value, Object)
            ' A single cell's value is put in a 1-based 1x1 array, so its comment, formula and
            ' cell options are applied as for any other range.
            If Not TypeOf (obj) Is System.Array Then
                obj = System.Array.CreateInstance(GetType(Object), {1, 1}, {1, 1})
                obj(1, 1) = r.Value
            End If
            For kJ As Long = 1 To r.Rows.Count
                ' kJ and kH index the array, while kI and kG are sheet coordinates. For a
                ' range starting at row 5, kJ = 1 gives kI = 5.
                kI = kJ + r.Row - 1

                For kH As Long = 1 To r.Columns.Count
                    kG = kH + r.Column - 1

                    System.Windows.Forms.Application.DoEvents()
                    ToolStripStatusLabelSearch.Text = String.Format( _
                        StringResource.UI_StatusMsgSearching1, _
                        o.Name, _
                        kI, _
                        v, _
                        kG, _
                        o.Parent.Name _
                        )

                    If Globle.IsCanceled Then
                        Return
                    End If

                    If ckbSearchCells.Checked = True Then
                        'セルの値
                        If obj(kJ, kH) Is Nothing = False And _
                            IsError(obj(kJ, kH)) = False AndAlso _
                            obj(kJ, kH).ToString() <> "" AndAlso ag.IsMatch(CStr(obj(kJ, kH))) Then
                            Dim ws As Worksheet = o
                            ' Regex hits report JoinMatches output instead of the raw cell
                            ' value.
                            AddResult(o, kI, kG, CStr(JoinMatches(ag, v, obj(kJ, kH))), af, ae, _
                                        StringResource.UI_HitKindCells, _
                                        "")
                            If RadioButtonReplace.Checked Then
                                ' Regex.Replace replaces every match in the cell, not only the
                                ' first.
                                ws.Cells(kI, kG).Value = ag.Replace(CStr(obj(kJ, kH)), ae)
                            End If

                            ApplyOutputFormat(ws.Cells(kI, kG))
                        End If
                    End If

                    If ckbSearchComment.Checked Then
                        'コメント
                        Dim ws As Worksheet = o
                        If ws.Cells(kI, kG).Comment Is Nothing = False AndAlso _
                            ag.IsMatch(ws.Cells(kI, kG).Comment.Text()) Then
                            AddResult(o, kI, kG, CStr(JoinMatches(ag, v, ws.Cells(kI, kG).Comment.Text())), af, ae, _
                                        StringResource.UI_HitKindComment, _
                                        "")
                            If RadioButtonReplace.Checked Then
                                ws.Cells(kI, kG).Comment.Text(ag.Replace(ws.Cells(kI, kG).Comment.Text(), ae))
                            End If
                            ApplyOutputFormat(ws.Cells(kI, kG))
                        End If
                    End If

                    If ckbSearchFormula.Checked Then
                        '数式
                        Dim ws As Worksheet = o
                        ' HasFormula comes first, so constant cells are never tested as
                        ' formulas.
                        If ws.Cells(kI, kG).HasFormula AndAlso _
                            CallByName(ws.Cells(kI, kG).Formula, StringResources.ResourceStrings.kUJ7d0kKSD(21070), CallType.Get, StringResources.ResourceStrings.kUJ7d0kKSD(21088)) = 0 AndAlso _
                            (ws.Cells(kI, kG).Formula <> "" And _
                            ag.IsMatch(CStr(ws.Cells(kI, kG).Formula))) Then
                            AddResult(o, kI, kG, CStr(ws.Cells(kI, kG).Formula), af, ae, _
                                        StringResource.UI_HitKindFormula, _
                                        "")
                            If RadioButtonReplace.Checked Then
                                SetFormula(ws.Cells(kI, kG), ag.Replace(CStr(ws.Cells(kI, kG).Formula), ae))
                            End If
                            ApplyOutputFormat(ws.Cells(kI, kG))
                        End If
                    End If
                Next kH
            Next kJ
        End If
    End Sub

    ''' <summary>
    ''' Searches the names of sheet o and the sheet's own name for v. The plain and regex branches
    ''' exclude each other through chkRegExp, so each object is handled at most once.
    ''' </summary>
    Private Sub SearchNamesAndSheets(o As Worksheet, r As Range, v As String, ae As String, af As String, ag As Text.RegularExpressions.Regex)
        '名前
        If ckbSearchName.Checked Then
            If Globle.IsCanceled Then
                Return
            End If

            ' Only names held by this worksheet's Names collection are searched, from a copy of
            ' the list, since a replace may delete names.
            For Each vv As Name In o.Names.Cast(Of Name)().ToList()
                System.Windows.Forms.Application.DoEvents()
                ToolStripStatusLabelSearch.Text = String.Format( _
                    StringResource.UI_StatusMsgSearching2, _
                    o.Name, _
                    v, _
                    o.Parent.Name _
                    )

                If (vv Is Nothing = False) Then

                    Dim vvl As Long
                    vvl = vv.Name.Length
                    ' _stringComparison decides case matching for names, the same way _compareMode
                    ' does for Replace.
                    If chkRegExp.Checked = False AndAlso vv.Name.IndexOf(v, 0, vvl, _stringComparison) >= 0 Then
                        AddResult(o, 0, 0, vv.Name, af, ae, StringResource.UI_HitKindObject, "")
                        ' The name's cells are marked first, while the name still exists.
                        ApplyOutputFormat(o.Range(vv))
                        If RadioButtonReplace.Checked Then
                            ' A replacement that is empty or only spaces deletes the name instead
                            ' of renaming it.
                            If Trim(ae) = "" Then
                                vv.Delete()
                            Else
                                vv.Name = Replace(vv.Name, v, ae, , , _compareMode)
                            End If
                        End If
                    End If
                    If chkRegExp.Checked = True AndAlso ag.IsMatch(vv.Name) = True Then
                        AddResult(o, 0, 0, CStr(JoinMatches(ag, v, vv.Name)), af, ae, StringResource.UI_HitKindObject, "")
                        ApplyOutputFormat(o.Range(vv))
                        If RadioButtonReplace.Checked Then
                            If Trim(ae) = "" Then
                                vv.Delete()
                            Else
                                vv.Name = ag.Replace(vv.Name, ae)
                            End If
                        End If
                    End If
                End If
            Next
        End If

        'シート名が検索対象の場合
        If ckbSearchSheetName.Checked Then
            Dim shName As String
            shName = o.Name
            ' shName keeps the name as it was before renaming, so the status text and result
            ' always show the original sheet name.
            If chkRegExp.Checked = False AndAlso shName.IndexOf(v, 0, shName.Length, _stringComparison) >= 0 Then
                AddResult(o, 0, 0, shName, af, ae, _
                    StringResource.UI_HitKindWorksheet, _
                    "")
                If RadioButtonReplace.Checked Then
                    o.Name = Replace(shName, v, ae, , , _compareMode)
                End If
                ' The tab is coloured in search mode as well as replace mode, which marks every
                ' matching sheet.
                o.Tab.Color = LabelColor.BackColor
            End If

            If chkRegExp.Checked = True AndAlso ag.IsMatch(shName) Then
                AddResult(o, 0, 0, CStr(JoinMatches(ag, v, shName)), af, ae, _
                    StringResource.UI_HitKindWorksheet, _
                    "")
                If RadioButtonReplace.Checked Then
                    ' Regex.Replace rewrites every match in the sheet name.
                    o.Name = ag.Replace(shName, ae)
                End If
                o.Tab.Color = LabelColor.BackColor
            End If
        End If
    End Sub

End Class
End Namespace
