Imports GalviNor.GarviLia
Imports NetOffice.ExcelApi

' The grep dialog (App.Forms.SearchReplaceForm) run through its Execute button's handler on
' workbooks made here.
Public Class GrepTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own application, workbook
    ''' and temp folder.
    ''' </summary>
    Private ReadOnly _app As New Application()
    Private ReadOnly _book As Workbook
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "grepform-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        _book = _app.Workbooks.Add()
        Dim custom As Array = New Object() {}
        ' Only the effects of connecting the add-in to _app are needed, so the add-in object is
        ' not kept.
        Call New GalviNor.GrepAddin.Addin().OnConnection(_app, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        Directory.CreateDirectory(_dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>The dialog as it opens (its Load handler), then set for one run.</summary>
    Private Shared Function NewForm(search As String, target As Integer, Optional replace As String = Nothing) As App.Forms.SearchReplaceForm
        ' LoadSettings runs as the dialog's Load would, then every option the tests rely on is set
        ' explicitly. That way values saved by an earlier run cannot leak in.
        Dim form As New App.Forms.SearchReplaceForm()
        Run(form, "LoadSettings")
        form.OptionSearchText.Checked = True
        form.txtSearch.Text = search
        form.txtReplace.Text = If(replace, "")
        ' Any non-null replace selects replace mode, even an empty string. Nothing selects search
        ' mode.
        form.RadioButtonReplace.Checked = replace IsNot Nothing
        form.RadioButtonSearch.Checked = replace Is Nothing
        form.chkRegExp.Checked = False
        form.ckbCaseSensitive.Checked = False
        form.ckbSearchCells.Checked = True
        ' In these tests 0 targets the active sheet, 1 all sheets and 2 a folder of workbooks.
        form.cmbTarget.SelectedIndex = target
        form.cmbOutput.SelectedIndex = 0
        form.txtSheetName.Text = ""
        form.txtColumns.Text = ""
        form.txtRows.Text = ""
        Return form
    End Function

    ''' <summary>
    ''' Returns the texts of column col from row 1 down to the UsedRange's row count. An empty cell
    ''' gives Nothing.
    ''' </summary>
    Private Shared Function Column(sheet As Worksheet, col As Integer) As List(Of String)
        Dim used = sheet.UsedRange
        Return Enumerable.Range(1, used.Rows.Count).Select(Function(r) CStr(sheet.Cells(r, col).Value)).ToList()
    End Function

    <Fact>
    Public Sub SearchInTheActiveSheetListsEveryHitInAResultsWorkbook()
        Dim sheet As Worksheet = _book.Worksheets(1)
        ' Without case sensitivity, "apple" hits A1 "apple pie", B2 "pineapple" and B3 "Apple".
        ' "banana", "x" and the empty cell don't match.
        sheet.Range("A1:B3").Value = New Object(,) {{"apple pie", "x"}, {"banana", "pineapple"}, {"", "Apple"}}
        Using form = NewForm("apple", 0), answers As New DialogAnswers()
            Run(form, "RunSelectedOperation")
            Assert.Equal({"18924"}, answers.Texts)
        End Using
        Dim results = _app.ActiveWorkbook
        ' The hits go into a new workbook that becomes active, not into the searched book.
        Assert.NotSame(_book, results)
        Dim values = Column(results.Worksheets(1), 4)
        ' Row 1 holds headers and is skipped. Ordinal order puts "Apple" first because upper-case
        ' letters come before lower-case ones.
        Assert.Equal({"Apple", "apple pie", "pineapple"}, values.Skip(1).OrderBy(Function(v) v, StringComparer.Ordinal))
        ' Column A of a result row names the searched book by its full path.
        Assert.Equal(_book.FullName, results.Worksheets(1).Range("A2").Value)
    End Sub

    <Fact>
    Public Sub ThePasswordIsSavedEncryptedAndReadBackOnOpening()
        _book.Worksheets(1).Range("A1:A2").Value = New Object(,) {{"x"}, {"y"}}
        Using form = NewForm("x", 0), answers As New DialogAnswers()
            form.txtPassword.Text = "secret"
            Run(form, "RunSelectedOperation")
        End Using
        ' The stored value differs from what was typed, yet a new dialog's LoadSettings restores
        ' "secret", so the setting round-trips.
        Assert.NotEqual("secret", GetSetting("GalviNor.GrepAddin", "Option", "PassWord"))
        Using form = NewForm("x", 0)
            Assert.Equal("secret", form.txtPassword.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheColourPickerShowsTheFormAgainWhenItFails()
        Using form = NewForm("x", 0), answers As New DialogAnswers()
            ' The dialog is shown first so Visible means something. Then the workbook is closed
            ' before PickLabelColor runs.
            form.Show()
            _book.Close()
            Run(form, "PickLabelColor")
            Assert.True(form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ASelectionOutsideThePrintAreaLeavesNoCellToSearch()
        Dim sheet As Worksheet = _book.Worksheets(1)
        sheet.Range("B1:D2").Value = New Object(,) {{"apple", "apple", "apple"}, {"", "", ""}}
        ' Only column D is printed while B1:B2 is selected. With ckbSearchPrintAreaOnly the
        ' searched cells are their overlap, which is empty, so all three cells keep "apple".
        sheet.PageSetup.PrintArea = "$D$1:$D$2"
        sheet.Range("B1:B2").Select()
        Using form = NewForm("apple", 0, "pear"), answers As New DialogAnswers()
            form.ckbSearchPrintAreaOnly.Checked = True
            Run(form, "RunSelectedOperation")
        End Using
        Assert.Equal({"apple", "apple", "apple"}, {sheet.Range("B1").Value, sheet.Range("C1").Value, sheet.Range("D1").Value})
    End Sub

    <Fact>
    Public Sub AStoppedRunPutsBackTheUsersCalculation()
        _book.Worksheets(1).Range("A1").Value = "apple"
        ' Automatic calculation is set first. No stops the run, and the user's setting must be
        ' back in place afterwards.
        _app.Calculation = Enums.XlCalculation.xlCalculationAutomatic
        Using form = NewForm("apple", 0), answers As New DialogAnswers(DialogResult.No)
            Run(form, "RunSelectedOperation")
        End Using
        Assert.Equal(Enums.XlCalculation.xlCalculationAutomatic, _app.Calculation)
    End Sub

    <Fact>
    Public Sub RegexOnASingleCellFollowsTheChosenTargets()
        Dim sheet As Worksheet = _book.Worksheets(1)
        sheet.Range("A1").Value = "old value"
        sheet.Range("A1").AddComment("old note")
        ' As a regular expression, "o.d" matches "old" in both texts. Cell search is off and
        ' comment search on, so only the note changes.
        Using form = NewForm("o.d", 0, "new"), answers As New DialogAnswers(DialogResult.Yes)
            form.chkRegExp.Checked = True
            form.ckbSearchCells.Checked = False
            form.ckbSearchComment.Checked = True
            Run(form, "RunSelectedOperation")
        End Using
        Assert.Equal("old value", sheet.Range("A1").Value)
        Assert.Equal("new note", sheet.Range("A1").Comment.Text())
    End Sub

    <Fact>
    Public Sub ReplaceInAllSheetsChangesTheCells()
        _book.Worksheets(1).Range("A1").Value = "old road"
        _book.Worksheets.Add(After:=_book.Worksheets(1)).Range("B2").Value = "the old mill"
        ' Target 1 covers every sheet, so the sheet added after the first one is changed too.
        Using form = NewForm("old", 1, "new"), answers As New DialogAnswers()
            Run(form, "RunSelectedOperation")
        End Using
        Assert.Equal("new road", _book.Worksheets(1).Range("A1").Value)
        Assert.Equal("the new mill", _book.Worksheets(2).Range("B2").Value)
    End Sub

    <Fact>
    Public Sub ReplaceReachesCommentsShapesHeadersAndSheetNames()
        Dim sheet As Worksheet = _book.Worksheets(1)
        sheet.Range("A1").Value = "x"
        sheet.Range("A1").AddComment("old note")
        sheet.Shapes.AddTextbox(1, 0, 0, 100, 20).TextFrame.Characters().Text = "old label"
        sheet.PageSetup.LeftHeader = "old header"
        sheet.Name = "old sheet"
        Using form = NewForm("old", 0, "new"), answers As New DialogAnswers(DialogResult.Yes)
            form.ckbSearchComment.Checked = True
            form.ckbSearchShape.Checked = True
            form.ckbSearchHeader.Checked = True
            form.ckbSearchSheetName.Checked = True
            Run(form, "RunSelectedOperation")
        End Using
        Assert.Equal("new note", sheet.Range("A1").Comment.Text())
        Assert.Equal("new label", sheet.Shapes(1).TextFrame.Characters().Text)
        Assert.Equal("new header", sheet.PageSetup.LeftHeader)
        Assert.Equal("new sheet", sheet.Name)
    End Sub

    ''' <summary>The books are read from files in a second Excel: their links and names are
    ''' searched too, and each hit's row is copied through the clipboard into the results. A book
    ''' of the same name in a subfolder is saved in that subfolder of the output.</summary>
    <Fact>
    Public Sub FolderModeSearchesEveryWorkbookAndSavesTheCopies()
        ' A second Application makes the source books and later opens the copies, apart from the
        ' application the dialog runs in.
        Dim source As New Application()
        Dim sourceFolder = Path.Combine(_dir, "in")
        Directory.CreateDirectory(Path.Combine(sourceFolder, "sub"))
        ' Both books share a file name, one of them in "sub". The copies must keep that folder
        ' structure, or one would overwrite the other.
        For Each name In {"one.xlsx", Path.Combine("sub", "one.xlsx")}
            Dim wb = source.Workbooks.Add()
            Dim sheet As Worksheet = wb.Worksheets(1)
            sheet.Range("A1:B1").Value = New Object(,) {{"find me in " & name, "same row"}}
            ' The link's display text and the defined name both contain "find", and ckbSearchLink
            ' and ckbSearchName are set to reach them.
            sheet.Hyperlinks.Add(sheet.Range("A3"), "http://localhost/a", "", Nothing, "find link")
            sheet.Names.Add("findName", sheet.Range("B1"))
            wb.SaveAs(Path.Combine(sourceFolder, name))
            wb.Close()
        Next
        Dim saveFolder = Path.Combine(_dir, "out")
        Directory.CreateDirectory(saveFolder)
        Using form = NewForm("find", 2, "found"), answers As New DialogAnswers(DialogResult.Yes)
            form.txtDirectory.Text = sourceFolder
            form.txtFileSaveFolder.Text = saveFolder
            form.ckbSubDir.Checked = True
            form.ckbSearchLink.Checked = True
            form.ckbSearchName.Checked = True
            form.Check3D.Checked = True
            Run(form, "RunSelectedOperation")
        End Using
        Dim copies = Directory.GetFiles(saveFolder, "*.xlsx", SearchOption.AllDirectories)
        ' Exactly two copies exist: one at the top of "out" and one in "out/sub".
        Assert.Equal(2, copies.Length)
        Assert.Equal("found me in " & Path.Combine("sub", "one.xlsx"), source.Workbooks.Open(Path.Combine(saveFolder, "sub", "one.xlsx")).Worksheets(1).Range("A1").Value)
        Dim copy = source.Workbooks.Open(Path.Combine(saveFolder, "one.xlsx"))
        Assert.Equal("found me in one.xlsx", copy.Worksheets(1).Range("A1").Value)
        Assert.Equal("found link", copy.Worksheets(1).Range("A3").Value)
        Assert.Equal("foundName", copy.Worksheets(1).Names(1).Name)
        ' "same row" sits in B1 beside the hit in A1. Finding it in column 9 of the results shows
        ' the hit's whole row was copied.
        Assert.Contains("same row", Column(_app.ActiveWorkbook.Worksheets(1), 9))
    End Sub

    ''' <summary>The list is picked on a sheet of its own: its columns fill the search and replace
    ''' boxes, the other sheets are changed and the list sheet is left alone.</summary>
    <Fact>
    Public Sub RangeModeReplacesEachSearchStringWithItsReplaceCell()
        Dim sheet As Worksheet = _book.Worksheets(1)
        ' D5 and D6 are the texts to change. The list sheet pairs "cat" with "dog" and "red" with
        ' "blue".
        sheet.Range("D5:D6").Value = New Object(,) {{"a cat"}, {"red hat"}}
        Dim list As Worksheet = _book.Worksheets.Add(After:=sheet)
        list.Name = "List"
        list.Range("E1:F2").Value = New Object(,) {{"cat", "dog"}, {"red", "blue"}}
        list.Range("E1:F2").Select()
        Using form = NewForm("", 1, ""), answers As New DialogAnswers(DialogResult.OK, DialogResult.Yes)
            form.OptionSearchRange.Checked = True
            ' Picking the selected two-column range fills the search box with its first column and
            ' the replace box with its second. Both are sheet-qualified absolute addresses, and
            ' the note box stays empty.
            Run(form, "cmdSelectSearchRange_Click")
            Assert.Equal({"'List'!$E$1:$E$2", "'List'!$F$1:$F$2", ""}, {form.txtSearchRange.Text, form.txtReplaceRange.Text, form.txtCommentRange.Text})
            sheet.Range("A1").Select()
            Run(form, "RunSelectedOperation")
        End Using
        Assert.Equal("a dog", sheet.Range("D5").Value)
        Assert.Equal("blue hat", sheet.Range("D6").Value)
        Assert.Equal("cat", list.Range("E1").Value)

        ' Addresses typed without a sheet take the list's sheet; the blank note box stays blank.
        list.Range("E3:F3").Value = New Object(,) {{"dog", "fox"}}
        ' _book is activated again so the list sheet can be selected. The typed addresses E3 and
        ' F3 then resolve on the list sheet, pairing "dog" with "fox".
        _book.Activate()
        list.Range("E3:F3").Select()
        Using form = NewForm("", 1, ""), answers As New DialogAnswers(DialogResult.OK, DialogResult.Yes)
            form.OptionSearchRange.Checked = True
            Run(form, "cmdSelectSearchRange_Click")
            form.txtSearchRange.Text = "E3"
            form.txtReplaceRange.Text = "F3"
            sheet.Range("A1").Select()
            Run(form, "RunSelectedOperation")
        End Using
        ' D5 went from "a cat" to "a dog" in the first run, and now from "a dog" to "a fox".
        Assert.Equal("a fox", sheet.Range("D5").Value)
    End Sub

    <Fact>
    Public Sub RangeModeListsTheHitsOfEachSearchStringOnceInTheActiveSheetAndInAllSheets()
        Dim sheet As Worksheet = _book.Worksheets(1)
        sheet.Range("A1:A2").Value = New Object(,) {{"cat"}, {"red"}}
        sheet.Range("D5:D6").Value = New Object(,) {{"a cat"}, {"red hat"}}
        ' The list cells A1 and A2 sit on the searched sheet, so "cat" and "red" are hits
        ' themselves. Each string's hits appear only once for both targets.
        For Each target In {0, 1}
            Using form = NewForm("", target), answers As New DialogAnswers()
                form.OptionSearchRange.Checked = True
                form.txtSearchRange.Text = "Sheet1!A1:A2"
                form.txtCommentRange.Text = ""
                Run(form, "RunSelectedOperation")
            End Using
            Dim values = Column(_app.ActiveWorkbook.Worksheets(1), 4)
            Assert.Equal({"a cat", "cat", "red", "red hat"}, values.Skip(1).OrderBy(Function(v) v, StringComparer.Ordinal))
        Next
    End Sub

    <Fact>
    Public Sub TheDialogRefusesBadInput()
        Dim sheet As Worksheet = _book.Worksheets(1)
        sheet.Range("A1:A2").Value = New Object(,) {{"same"}, {"same"}}
        ' All four runs share one DialogAnswers, so the asserted indexes count messages across the
        ' runs. Index 2 is not checked.
        Using answers As New DialogAnswers()
            Using form = NewForm("", 0)
                Run(form, "RunSelectedOperation")
            End Using
            Using form = NewForm("x", 2, "y")
                form.txtFileSaveFolder.Text = _dir
                ' A file is put in the save folder before the folder-mode run starts.
                System.IO.File.WriteAllText(Path.Combine(_dir, "busy.txt"), "")
                Run(form, "RunSelectedOperation")
            End Using
            Using form = NewForm("", 0)
                form.OptionSearchRange.Checked = True
                form.txtSearchRange.Text = "Sheet1!A1:A2"
                form.txtCommentRange.Text = ""
                Run(form, "RunSelectedOperation")
            End Using
            Using form = NewForm("same", 0)
                ' "D-B" is a backwards column range, refused with ERROR_INVALID_INPUT as in
                ' MaxRangeReadsRowAndColumnScopes.
                form.txtColumns.Text = "D-B"
                Run(form, "RunSelectedOperation")
            End Using
            Assert.Equal("検索文字列の指定がありません。検索文字列を指定して下さい", answers.Texts(0))
            Assert.Equal("18876", answers.Texts(1))
            Assert.StartsWith("検索範囲内に同じものが指定されています。", answers.Texts(3))
            Assert.Equal(GalviNor.GrepAddin.ERROR_INVALID_INPUT, answers.Texts(4))
        End Using
    End Sub
End Class
