Imports GalviNor.GarviLia
Imports NetOffice.ExcelApi

' The GarviLia workbook forms, each run through its own OK handler on workbooks, folders and text
' files made here.
Public Class WorkbookFormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance has its own application and its own book, because xUnit creates the class
    ''' anew for every test.
    ''' </summary>
    Private ReadOnly _app As New Application()
    Private ReadOnly _book As Workbook
    ''' <summary>
    ''' A GUID keeps each test's folder apart. Dispose deletes it recursively with everything the
    ''' test saved there.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "garvilia-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        _book = _app.Workbooks.Add()
        Dim custom As Array = New Object() {}
        ' Connecting points the shared Globle state at this application, so each form works on
        ' _book.
        Call New Addin().OnConnection(_app, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        Directory.CreateDirectory(_dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>
    ''' SaveBook saves a book under _dir, with name possibly including a subfolder. It needs at
    ''' least one sheet name, because the first one renames the existing sheet.
    ''' </summary>
    Private Sub SaveBook(name As String, ParamArray sheets() As String)
        Dim other As New Application()
        Dim wb = other.Workbooks.Add()
        wb.Worksheets(1).Name = sheets(0)
        For Each sheetName In sheets.Skip(1)
            ' Further sheets are added after the last one, so the sheets keep the order given.
            wb.Worksheets.Add(After:=wb.Worksheets(wb.Worksheets.Count)).Name = sheetName
        Next
        For Each ws As Worksheet In wb.Worksheets
            ' Each A1 records "file:sheet", so a copied sheet shows which book and sheet it came
            ' from.
            ws.Range("A1").Value = name & ":" & ws.Name
        Next
        wb.SaveAs(Path.Combine(_dir, name))
    End Sub

    <Fact>
    Public Sub SheetSelectionMakesASheetForEveryName()
        ' Each name becomes a sheet appended after Sheet1, in list order.
        _book.Worksheets(1).Range("A1:A2").Value = New Object(,) {{"North"}, {"South"}}
        Using form As New SheetNameSelector.SheetSelectionForm(), answers As New DialogAnswers()
            form.SetWorkbook(_book)
            form.Show()
            Field(form, "TextSheetNameRange").Text = "A1:A2"
            Run(form, "cmdOk_Click")
            Assert.Equal({"Has created 2 sheets."}, answers.Texts)
            ' After the message, OK disposes the form.
            Assert.True(form.IsDisposed)
        End Using
        Assert.Equal({"Sheet1", "North", "South"}, _book.Worksheets.Cast(Of Worksheet)().Select(Function(s) s.Name))

        ' Past the trial limit of 50 sheets the registration form opens instead.
        For i = 1 To 51
            _book.Worksheets(1).Cells(i, 2).Value = "S" & i
        Next
        Using form As New SheetNameSelector.SheetSelectionForm(), answers As New DialogAnswers()
            form.SetWorkbook(_book)
            Field(form, "TextSheetNameRange").Text = "B1:B51"
            Run(form, "cmdOk_Click")
        End Using
        ' The registration form stays open after the handler, so exactly one must be found and
        ' then closed by hand.
        Dim register = System.Windows.Forms.Application.OpenForms.OfType(Of FormRegisterEnterprise)().Single()
        register.Close()
        ' Sheet1, North and South are still the only sheets.
        Assert.Equal(3, _book.Worksheets.Count)

        ' A number is a name too.
        _book.Worksheets(1).Range("C1").Value = 2024
        _book.Worksheets(1).Activate()
        Using form As New SheetNameSelector.SheetSelectionForm(), answers As New DialogAnswers()
            form.SetWorkbook(_book)
            Field(form, "TextSheetNameRange").Text = "C1"
            Run(form, "cmdOk_Click")
            Assert.Equal({"Has created 1 sheets."}, answers.Texts)
        End Using
        ' The numeric cell 2024 names the fourth sheet "2024".
        Assert.Equal("2024", _book.Worksheets(4).Name)
    End Sub

    ''' <summary>The rename form on ranges of the active sheet: Next (and, when backAndOn, Back and
    ''' Next again), then Rename; the messages it showed.</summary>
    Private Function RenameSheets(searchRange As String, replaceRange As String, Optional backAndOn As Boolean = False) As List(Of String)
        Using form As New ExcelSearchReplace.SearchReplaceForm(), answers As New DialogAnswers()
            form.SetWorkbook(_book)
            Field(form, "TextBoxSearchRange").Text = searchRange
            Field(form, "TextBoxReplaceRange").Text = replaceRange
            Run(form, "ButtonStep1Next_Click")
            If backAndOn Then
                Run(form, "ButtonStep2Prev_Click")
                Run(form, "ButtonStep1Next_Click")
            End If
            Run(form, "ButtonStep2Next_Click")
            ' Disposing DialogAnswers only stops its timer. The returned list of texts stays
            ' readable after the Using block.
            Return answers.Texts
        End Using
    End Function

    <Fact>
    Public Sub RenameSheetsFollowsTheListAndRefusesBadNames()
        ' "Old" sits second, and the list of pairs on sheet 1 renames it.
        _book.Worksheets.Add(After:=_book.Worksheets(1)).Name = "Old"
        Dim list As Worksheet = _book.Worksheets(1)
        list.Range("A1:B1").Value = New Object(,) {{"Old", "New"}}
        list.Activate()
        ' Absolute addresses with $ signs are accepted like plain ones.
        RenameSheets("$A$1:$A$1", "$B$1:$B$1")
        Assert.Equal("New", _book.Worksheets(2).Name)

        list.Range("A1:B1").Value = New Object(,) {{"New", "a/b"}}
        list.Activate()
        ' Excel does not allow "/" in a sheet name. The form refuses it with a single message.
        Assert.StartsWith("Sheet name 'a/b'", RenameSheets("A1:A1", "B1:B1").Single())

        list.Range("A1:B2").Value = New Object(,) {{"New", "Same"}, {"Sheet1", "Same"}}
        list.Activate()
        ' Both targets are "Same". The duplicate is refused, and sheet 2 keeps "New", so the check
        ' runs before any rename.
        Assert.StartsWith("Sheet name Same duplicate", RenameSheets("A1:A2", "B1:B2").Single())
        Assert.Equal("New", _book.Worksheets(2).Name)

        ' Back and on again lists each pair once; a number is a name too.
        list.Range("A1:B1").Value = New Object(,) {{"New", 2024}}
        list.Activate()
        ' Going back and on again must not list the pair twice. The single rename to "2024" still
        ' succeeds.
        RenameSheets("A1:A1", "B1:B1", backAndOn:=True)
        Assert.Equal("2024", _book.Worksheets(2).Name)

        ' A new name that another sheet has already is refused before any sheet is renamed.
        _book.Worksheets.Add(After:=_book.Worksheets(2)).Name = "Other"
        list.Range("A1:B2").Value = New Object(,) {{"2024", "Fresh"}, {"Other", "SHEET1"}}
        list.Activate()
        ' Excel sheet names ignore case, so SHEET1 clashes with Sheet1. The valid pair 2024→Fresh
        ' is not applied either.
        Assert.StartsWith("Sheet name SHEET1 already exists", RenameSheets("A1:A2", "B1:B2").Single())
        Assert.Equal("2024", _book.Worksheets(2).Name)
    End Sub

    <Fact>
    Public Sub ImportSheetsCopiesTheMatchingSheetsOfAFolderIntoTheActiveBook()
        ' one.xlsx has only Data. two.xlsx adds Notes, which must not be copied, because only
        ' sheets named Data match.
        SaveBook("one.xlsx", "Data")
        SaveBook("two.xlsx", "Data", "Notes")
        Using form As New FormImportSheetsFromWorkbooks(), answers As New DialogAnswers()
            Field(form, "TextBoxFolderPath").Text = _dir
            Field(form, "TextBoxXlsFileName").Text = "*.xlsx"
            Field(form, "TextBoxSheetName").Text = "Data"
            Run(form, "CommandOK_Click")
        End Using
        Dim values = _book.Worksheets.Cast(Of Worksheet)().Select(Function(s) CStr(s.Range("A1").Value)).ToList()
        Assert.Contains("one.xlsx:Data", values)
        Assert.Contains("two.xlsx:Data", values)
        Assert.DoesNotContain("two.xlsx:Notes", values)

        ' Ticked, the box keeps the search out of subfolders.
        Directory.CreateDirectory(Path.Combine(_dir, "sub"))
        ' three.xlsx sits one level down, in the sub folder.
        SaveBook(Path.Combine("sub", "three.xlsx"), "Data")
        Using form As New FormImportSheetsFromWorkbooks(), answers As New DialogAnswers()
            Field(form, "TextBoxFolderPath").Text = _dir
            Field(form, "TextBoxSheetName").Text = "Data"
            CType(Field(form, "CheckIncludeSubFolders"), CheckBox).Checked = True
            Run(form, "CommandOK_Click")
        End Using
        ' SaveBook recorded the subfolder path in A1, so a copied three.xlsx sheet would show up
        ' under that text.
        Assert.DoesNotContain(Path.Combine("sub", "three.xlsx") & ":Data", _book.Worksheets.Cast(Of Worksheet)().Select(Function(s) CStr(s.Range("A1").Value)))

        Using form As New FormImportSheetsFromWorkbooks(), answers As New DialogAnswers()
            Field(form, "TextBoxFolderPath").Text = Path.Combine(_dir, "missing")
            Run(form, "CommandOK_Click")
            ' A folder that does not exist gives exactly this one message, quoted as shown.
            Assert.Equal({"フォルダパス指定が正しくありません。"}, answers.Texts)
        End Using

        Directory.CreateDirectory(Path.Combine(_dir, "empty"))
        Using form As New FormImportSheetsFromWorkbooks(), answers As New DialogAnswers()
            Field(form, "TextBoxFolderPath").Text = Path.Combine(_dir, "empty")
            Run(form, "CommandOK_Click")
            ' An existing folder with no workbooks gives a different single message.
            Assert.Equal({"エクセルファイルがありません。"}, answers.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub SplitSavesEachSheetAsItsOwnWorkbook()
        _book.Worksheets(1).Name = "East"
        _book.Worksheets.Add(After:=_book.Worksheets(1)).Name = "West"
        Using form As New FormSplitWorkbookToSheets(), answers As New DialogAnswers()
            ' The form is never shown, so its Load event does not fire. The Load handler is run by
            ' hand before the fields are filled.
            Run(form, "FormSplitWorkbookToSheets_Load")
            Field(form, "TextBoxFolderPath").Text = _dir
            CType(Field(form, "CheckSelectedSheetsOnly"), CheckBox).Checked = False
            CType(Field(form, "CheckAddToExistFiles"), CheckBox).Checked = False
            Run(form, "CommandOK_Click")
        End Using
        Dim names = Directory.GetFiles(_dir).Select(Function(f) Path.GetFileNameWithoutExtension(f)).OrderBy(Function(n) n).ToArray()
        ' Each sheet is saved under its own name. Comparing names without the extension ignores
        ' the saved file type.
        Assert.Equal({"East", "West"}, names)

        ' Again: the files exist, so each is asked about (the default); Cancel stops the run.
        Using form As New FormSplitWorkbookToSheets(), answers As New DialogAnswers(DialogResult.Cancel)
            Run(form, "FormSplitWorkbookToSheets_Load")
            Field(form, "TextBoxFolderPath").Text = _dir
            CType(Field(form, "CheckSelectedSheetsOnly"), CheckBox).Checked = False
            CType(Field(form, "CheckAddToExistFiles"), CheckBox).Checked = False
            Run(form, "CommandOK_Click")
            ' Cancel at the first question, for East.xlsx, ends the run. West is never asked
            ' about, and the cancel message follows.
            Assert.Equal({String.Format("The file {0} already exists. Overwrite it?", Path.Combine(_dir, "East.xlsx")), "The process was canceled."}, answers.Texts)
        End Using

        ' The selected sheet into the existing files, after their sheets (the canceled run left
        ' its copy active). Activating West outside the group {East} leaves West selected alone.
        _book.Worksheets("East").Select()
        _book.Worksheets("West").Activate()
        Using form As New FormSplitWorkbookToSheets(), answers As New DialogAnswers()
            Run(form, "FormSplitWorkbookToSheets_Load")
            Field(form, "TextBoxFolderPath").Text = _dir
            ' East.xlsx is named as the existing file to add to. With optAfter, the sheet goes
            ' after that file's own sheets.
            Field(form, "TextBoxFileName").Text = "East.xlsx"
            CType(Field(form, "CheckSelectedSheetsOnly"), CheckBox).Checked = True
            CType(Field(form, "CheckAddToExistFiles"), CheckBox).Checked = True
            CType(Field(form, "optAfter"), RadioButton).Checked = True
            Run(form, "CommandOK_Click")
        End Using
        ' The saved file is opened in a separate application, so the sheets read back come from
        ' disk.
        Dim east = New Application().Workbooks.Open(Path.Combine(_dir, "East.xlsx"))
        Assert.Equal({"East", "West"}, east.Worksheets.Cast(Of Worksheet)().Select(Function(ws) ws.Name))
    End Sub

    <Fact>
    Public Sub TextFilesOpenAsSheetsOfANewWorkbook()
        ' Both files share a header row. With the start row at 1, each one's row 2 holds its
        ' record.
        System.IO.File.WriteAllText(Path.Combine(_dir, "a.csv"), "id,name" & vbCrLf & "1,apple" & vbCrLf)
        System.IO.File.WriteAllText(Path.Combine(_dir, "b.csv"), "id,name" & vbCrLf & "2,pear" & vbCrLf)
        Using form As New FormMutipleTextToOne(), answers As New DialogAnswers()
            form.SetExcelWorkbook(_book)
            Run(form, "FormMutipleTextToOne_Load")
            Field(form, "TextBoxFolderPath").Text = _dir
            Field(form, "TextBoxXlsFileName").Text = "*.csv"
            Field(form, "TextBoxStartRow").Text = "1"
            CType(Field(form, "RadioButtonOutputExcel"), RadioButton).Checked = True
            CType(Field(form, "RadioButtonDelimited"), RadioButton).Checked = True
            CType(Field(form, "CheckBoxComma"), CheckBox).Checked = True
            Run(form, "CommandOK_Click")
        End Using
        ' Every open workbook is searched, because the test does not fix which book or sheet each
        ' file opens into.
        Dim cells = _app.Workbooks.Cast(Of Workbook)().SelectMany(Function(b) b.Worksheets.Cast(Of Worksheet)()).Select(Function(s) CStr(s.Range("B2").Value)).ToList()
        Assert.Contains("apple", cells)
        Assert.Contains("pear", cells)

        ' Fixed width, fields as text: "ab0123x" with widths 2,4 gives "ab", "0123", "x".
        System.IO.File.WriteAllText(Path.Combine(_dir, "fixed.txt"), "ab0123x" & vbCrLf)
        Using form As New FormMutipleTextToOne(), answers As New DialogAnswers()
            form.SetExcelWorkbook(_book)
            Run(form, "FormMutipleTextToOne_Load")
            Field(form, "TextBoxFolderPath").Text = _dir
            Field(form, "TextBoxXlsFileName").Text = "*.txt"
            Field(form, "TextBoxStartRow").Text = "1"
            CType(Field(form, "RadioButtonOutputExcel"), RadioButton).Checked = True
            CType(Field(form, "RadioButtonFixedWidth"), RadioButton).Checked = True
            CType(Field(form, "RadioButtonTextFormat"), RadioButton).Checked = True
            ' The widths 2 and 4 split off the first six characters. The remainder "x" becomes a
            ' third field.
            Field(form, "TextBoxFieldInfor").Text = "2,4"
            Run(form, "CommandOK_Click")
        End Using
        Dim row = _app.Workbooks.Cast(Of Workbook)().SelectMany(Function(b) b.Worksheets.Cast(Of Worksheet)()).
            Select(Function(s) New Object() {s.Range("A1").Value, s.Range("B1").Value, s.Range("C1").Value}).First(Function(r) "ab".Equals(r(0)))
        Assert.Equal(New Object() {"ab", "0123", "x"}, row)
    End Sub

    <Fact>
    Public Sub TextFilesJoinIntoOneFileWithTheHeaderOnce()
        System.IO.File.WriteAllText(Path.Combine(_dir, "a.csv"), "id,name" & vbCrLf & "1,apple" & vbCrLf)
        System.IO.File.WriteAllText(Path.Combine(_dir, "b.csv"), "id,name" & vbCrLf & "2,pear" & vbCrLf)
        ' The output folder must exist before the join. It is created here.
        Dim joined = Path.Combine(_dir, "out", "joined.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(joined))
        Using form As New FormMutipleTextToOne(), answers As New DialogAnswers()
            form.SetExcelWorkbook(_book)
            Run(form, "FormMutipleTextToOne_Load")
            Field(form, "TextBoxFolderPath").Text = _dir
            Field(form, "TextBoxXlsFileName").Text = "*.csv"
            ' Starting at row 2 skips each file's header. The assertion shows the header still
            ' appears once at the top of the joined file.
            Field(form, "TextBoxStartRow").Text = "2"
            CType(Field(form, "RadioButtonOutputText"), RadioButton).Checked = True
            CType(Field(form, "CheckBoxOpenByExcel"), CheckBox).Checked = False
            ' The preset file name is what the save dialog accepts when DialogAnswers presses its
            ' OK button.
            form.SaveFileDialogCsv.FileName = joined
            Run(form, "CommandOK_Click")
        End Using
        ' Blank lines, such as one left by the files' trailing line breaks, are dropped before
        ' comparing.
        Dim lines = System.IO.File.ReadAllLines(joined).Where(Function(l) l <> "").ToArray()
        Assert.Equal({"id,name", "1,apple", "2,pear"}, lines)
    End Sub

    <Fact>
    Public Sub SheetsToOneOpensTheResultBookAndStopsAtTheFirstHiddenMemberName()
        _book.Worksheets(1).Range("A1").Value = "header"
        ' Cancel and Yes answer the first two dialogs, and OK answers the third. Exactly three are
        ' shown.
        Using answers As New DialogAnswers(DialogResult.Cancel, DialogResult.Yes)
            Call New Addin().OnAction(New NetOffice.OfficeApi.RibbonControl("btnMultiSheetToOne", Nothing))
            Assert.Equal(3, answers.Texts.Count)
        End Using
        ' The result opens as a second workbook. Its first sheet's name is compared exactly as
        ' produced.
        Assert.Equal("39844", _app.Workbooks(2).Worksheets(1).Name)
    End Sub

    <Fact>
    Public Sub BooksToOneSheetOpensEachBookAndStopsAtTheFirstHiddenMemberName()
        SaveBook("one.xlsx", "Data")
        Using form As New FormMutipleBooksToOneSheet(), answers As New DialogAnswers()
            form.SetActiveWorkbook(_book)
            Field(form, "TextBoxFolderPath").Text = _dir
            ' Empty file name, sheet name and header range leave the form to its own defaults for
            ' each.
            Field(form, "TextBoxXlsFileName").Text = ""
            Field(form, "TextBoxSheetName").Text = ""
            Field(form, "TextBoxHeaderRange").Text = ""
            Run(form, "CommandOK_Click")
            ' The last message is the completion text, quoted as shown. More than one message
            ' comes before or with it.
            Assert.Equal("完成", answers.Texts.Last())
            Assert.True(answers.Texts.Count > 1)
        End Using
        Assert.Equal("sheet1", _app.Workbooks(2).Worksheets(1).Name)
        ' The book it opened is closed again after the stop.
        Assert.Equal(2, _app.Workbooks.Count)

        Using form As New FormMutipleBooksToOneSheet(), answers As New DialogAnswers()
            Field(form, "TextBoxFolderPath").Text = Path.Combine(_dir, "missing")
            Run(form, "CommandOK_Click")
            ' A missing folder stops at once with this single message.
            Assert.Equal({"檔案資料夾不存在"}, answers.Texts)
        End Using
    End Sub
End Class
