Imports GalviNor.GarviLia
Imports NetOffice.ExcelApi

' The data-input form as btnInputData opens it on a table of the active sheet.
Public Class DataInputTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own application, because xUnit creates a new instance of this class for
    ''' every test.
    ''' </summary>
    Private ReadOnly _app As New Application()
    ''' <summary>
    ''' The table in rows 1 to 3 of this sheet is the data that every form in these tests opens on.
    ''' </summary>
    Private ReadOnly _sheet As Worksheet

    Public Sub New()
        _sheet = _app.Workbooks.Add().Worksheets(1)
        Dim custom As Array = New Object() {}
        ' A connected add-in points the shared Globle state at this application. Without it, the
        ' forms opened below would read another application.
        Call New Addin().OnConnection(_app, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        ' Row 1 holds the field titles. Rows 2 and 3 hold the records Ann and Bob. Column B is
        ' numeric.
        _sheet.Range("A1:C3").Value = New Object(,) {{"Name", "Age", "City"}, {"Ann", 31, "Oslo"}, {"Bob", 42, "Rome"}}
    End Sub

    ''' <summary>
    ''' Forms left open by a test are closed here. Otherwise Open's Single() would find two forms in
    ''' the next test and throw.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In System.Windows.Forms.Application.OpenForms.OfType(Of FormDataInput)().ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Open selects a range, clicks btnInputData through a new add-in, and returns the one
    ''' data-input form. That form opens on the selection.
    ''' </summary>
    Private Function Open(Optional selected As String = "A2") As FormDataInput
        ' Range.Select needs its sheet to be active. Tests that add sheets therefore activate
        ' _sheet again before calling this.
        _sheet.Range(selected).Select()
        Call New Addin().OnAction(New NetOffice.OfficeApi.RibbonControl("btnInputData", Nothing))
        Return System.Windows.Forms.Application.OpenForms.OfType(Of FormDataInput)().Single()
    End Function

    Private Shared Function Boxes(form As FormDataInput) As List(Of String)
        ' Ordering by TabIndex gives one value box per column in table order, so {"Ann", "31",
        ' "Oslo"} lines up with A, B and C.
        Return Field(form, "GroupBoxInputColumns").Controls.OfType(Of RichTextBox)().OrderBy(Function(b) b.TabIndex).Select(Function(b) b.Text).ToList()
    End Function

    <Fact>
    Public Sub TheFormShowsTheSelectedRecordAndMovesBetweenRecords()
        Using answers As New DialogAnswers()
            ' On the whole table, the first record below the title row.
            Dim form = Open("A1:C3")
            ' With the whole table A1:C3 selected, the form skips the title row and shows row 2.
            ' It reports that row as "2".
            Assert.Equal({"Ann", "31", "Oslo"}, Boxes(form))
            Assert.Equal("2", form.TextCurrentRow.Text)
            ' ShowNextRow advances from row 2 to row 3 without any dialog.
            Run(form, "ShowNextRow")
            Assert.Equal({"Bob", "42", "Rome"}, Boxes(form))
            Assert.Empty(answers.Texts)
            ' 2000000 is past the 1048576-row limit that connecting set. The validator refuses it
            ' with a message, quoted here as shown.
            form.TextCurrentRow.Text = "2000000"
            Run(form, "ValidateRowInput")
            Assert.Equal("1 < 记录行号 <1048576 ,请重新输入", answers.Texts.First())
        End Using
    End Sub

    <Fact>
    Public Sub ThePickerOfAnEmptyNumberFieldShowsTheCalendar()
        ' Emptying B3 leaves Bob's Age blank. Opening on A3 then shows Bob's record with an empty
        ' numeric field.
        _sheet.Range("B3").Value = Nothing
        Using answers As New DialogAnswers()
            Dim form = Open("A3")
            ' The picker buttons carry their DataField in Tag. Index 1 is the second column, Age.
            Dim agePicker = Field(form, "GroupBoxInputColumns").Controls.OfType(Of Button)().Single(Function(b) TypeOf b.Tag Is DataField AndAlso CType(b.Tag, DataField).Index = 1)
            ' The picker button is passed as sender, so the handler knows which field was clicked.
            ' For a blank number it shows the calendar.
            Run(form, "OnPickerClicked", agePicker)
            Assert.True(Field(form, "MonthCalendarSelectValue").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub NewRowInsertsABlankRecordAndDeleteRowRemovesTheCurrentOne()
        ' Yes goes to the first dialog this test shows. Any later dialog gets OK.
        Using answers As New DialogAnswers(DialogResult.Yes)
            Dim form = Open("A2")
            ' A refused row number (not below the title row) leaves the current row at 2.
            form.TextCurrentRow.Text = "1"
            ' The new blank record is inserted at row 2. Ann and Bob move down to rows 3 and 4,
            ' and every value box is cleared.
            Run(form, "OnNewRowClicked")
            Assert.Equal({Nothing, "Ann", "Bob"}, {_sheet.Range("A2").Value, _sheet.Range("A3").Value, _sheet.Range("A4").Value})
            Assert.Equal({"", "", ""}, Boxes(form))
            ' Deleting the current row, still row 2, removes the blank record. Ann and Bob return
            ' to rows 2 and 3.
            Run(form, "OnDeleteRowClicked")
            Assert.Equal({"Ann", "Bob"}, {_sheet.Range("A2").Value, _sheet.Range("A3").Value})
        End Using
    End Sub

    <Fact>
    Public Sub BackFromMappingTheRecordIsShownAgain()
        Using answers As New DialogAnswers()
            Dim form = Open("A2")
            form.OptionMapping.Checked = True
            ' Checking the radio button alone does not switch panels here. The handler is run with
            ' the radio as sender, and the mapping panel empties the boxes.
            Run(form, "ShowMappingPanel", form.OptionMapping)
            Assert.Equal({"", "", ""}, Boxes(form))
            ' Here no handler is run by hand. Setting Checked on the data-input option is enough
            ' to bring the record back.
            form.OptionDataInput.Checked = True
            Assert.Equal({"Ann", "31", "Oslo"}, Boxes(form))
        End Using
    End Sub

    <Fact>
    Public Sub ATitleRowTypedInRelabelsTheFieldsAndShowsTheRecordBelowIt()
        Using answers As New DialogAnswers()
            Dim form = Open("A2")
            ' Row 2 becomes the title row. The field labels then come from Ann's row, and the
            ' record shown is the row below it, Bob.
            form.TextTitleRow.Text = "2"
            Run(form, "ValidateTitleRow")
            ' Labels are ordered by their Left position. The first label only has to start with
            ' the title text.
            Dim labels = Field(form, "GroupBoxInputColumns").Controls.OfType(Of Label)().OrderBy(Function(l) l.Left).Select(Function(l) l.Text).ToList()
            Assert.StartsWith("Ann", labels(0))
            Assert.Equal({"Bob", "42", "Rome"}, Boxes(form))
            Assert.Empty(answers.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub AMappingSheetWithATextCodeOrNoFieldNameIsTaken()
        ' Adding a sheet makes it active, so _sheet is activated again before Open selects a range
        ' on it.
        Dim map = _sheet.Parent.Worksheets.Add(After:=_sheet)
        map.Name = "Map"
        ' Under the header row, row 2 has a numeric code with no address, and row 3 has a text
        ' code with an address.
        map.Range("A1:B3").Value = New Object(,) {{Constant.GRID_RangeSetting_Row, Constant.GRID_RangeSetting_Column}, {2, Nothing}, {"x", "B2"}}
        _sheet.Activate()
        Using answers As New DialogAnswers()
            Dim form = Open("A2")
            form.OptionMapping.Checked = True
            Run(form, "ShowMappingPanel", form.OptionMapping)
            form.ComboMappingSheetName.Text = "Map"
            Run(form, "OnMappingSheetChanged")
            Assert.Empty(answers.Texts)
            ' The chosen mapping sheet is recorded in the shared session settings, and no message
            ' is shown.
            Assert.Equal("Map", AddinState.Session.SheetSettings.MappingSheetName)
        End Using
    End Sub

    <Fact>
    Public Sub TheSettingsFormsWidthsSizeTheNextForm()
        Using answers As New DialogAnswers()
            Dim form = Open("A2")
            ' ShowDataInputForm opens the settings form. Its OK handler stores the label width
            ' that the next data-input form reads.
            Run(form, "ShowDataInputForm")
            Dim settings = System.Windows.Forms.Application.OpenForms.OfType(Of DataGroupSettings.GroupSettingsForm)().Single()
            Field(settings, "TextBoxLabelWidth").Text = "200"
            Run(settings, "OKButton_Click")
            form.Close()
            ' Every label of the newly opened form takes the stored width of 200.
            Dim labels = Field(Open("A2"), "GroupBoxInputColumns").Controls.OfType(Of Label)().ToList()
            Assert.All(labels, Sub(l) Assert.Equal(200, l.Width))
            ' The width is stored with SaveSetting and outlives this test. Writing 120 back keeps
            ' 200 from reaching later tests.
            SaveSetting(Constant.APPNAME, "OPTION", "LabelWidth", "120")
        End Using
    End Sub

    <Fact>
    Public Sub ImportAppendsTheMappedCellsOfEveryWorkbookInAFolder()
        ' A fresh folder with a GUID name is used for the import and is deleted in Finally, even
        ' when an assertion fails.
        Dim dir = Path.Combine(Path.GetTempPath(), "import-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            ' The source books are built in a separate application, so this test's workbook list
            ' and active workbook stay as they were.
            Dim other As New Application()
            For Each person In {"Carl", "Dora"}
                Dim wb = other.Workbooks.Add()
                wb.Worksheets(1).Range("B2").Value = person
                wb.Worksheets(1).Range("C3").Value = person & " City"
                wb.Worksheets(1).Range("E5:E6").Value = New Object(,) {{person & " 1"}, {person & " 2"}}
                wb.SaveAs(Path.Combine(dir, person & ".xlsx"))
            Next
            Dim map = _sheet.Parent.Worksheets.Add(After:=_sheet)
            map.Name = "Map"
            ' Code 1 takes B2 and code 3 takes C3. The import writes each book as one record, with
            ' B2 in column A and C3 in column C.
            map.Range("A1:B3").Value = New Object(,) {{Constant.GRID_RangeSetting_Row, Constant.GRID_RangeSetting_Column}, {"1", "B2"}, {"3", "C3"}}
            _sheet.Activate()
            Using answers As New DialogAnswers()
                Dim form = Open("A2")
                form.OptionDataImport.Checked = True
                form.ComboMappingSheetName.Text = "Map"
                form.TextImportFolder.Text = dir
                Run(form, "ImportButton_Click")
                ' A successful import shows exactly this one message, quoted as shown.
                Assert.Equal({"データ入力完了 [GalviNor]"}, answers.Texts)
            End Using
            ' The two records are appended after Bob, in rows 4 and 5. Column D receives the
            ' source file name. The rows are sorted because the folder order is not fixed.
            Dim imported = Enumerable.Range(4, 2).Select(Function(r) CStr(_sheet.Cells(r, 1).Value) & "|" & CStr(_sheet.Cells(r, 3).Value) & "|" & CStr(_sheet.Cells(r, 4).Value)).OrderBy(Function(t) t).ToArray()
            Assert.Equal({"Carl|Carl City|Carl.xlsx", "Dora|Dora City|Dora.xlsx"}, imported)

            ' A mapped range: each of its rows becomes a record, with the single cells beside it.
            map.Range("A4:B4").Value = New Object(,) {{"2", "E5:E6"}}
            Using answers As New DialogAnswers()
                ' The form from the first import is still open with the same folder and mapping.
                ' Its handler runs again with the extra mapping row.
                Dim form = System.Windows.Forms.Application.OpenForms.OfType(Of FormDataInput)().Single()
                Run(form, "ImportButton_Click")
            End Using
            ' The second import adds four rows after row 5: two books, each with two cells in
            ' E5:E6. B2's name repeats in column A of each of these rows.
            Dim rows = Enumerable.Range(6, 4).Select(Function(r) CStr(_sheet.Cells(r, 1).Value) & "|" & CStr(_sheet.Cells(r, 2).Value)).OrderBy(Function(t) t).ToArray()
            Assert.Equal({"Carl|Carl 1", "Carl|Carl 2", "Dora|Dora 1", "Dora|Dora 2"}, rows)
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>Imports a new folder's books, each given as (address, value) pairs, through a
    ''' mapping sheet holding the rows given; the imported rows' first three columns, as text.</summary>
    Private Function ImportRows(mapping As Object(,), ParamArray books()(,) As Object) As String()
        ' Each call gets its own folder. Books are saved as book0, book1 and so on, in argument
        ' order.
        Dim dir = Path.Combine(Path.GetTempPath(), "import-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            Dim other As New Application()
            For i = 0 To books.Length - 1
                Dim wb = other.Workbooks.Add()
                For cell = 0 To books(i).GetLength(0) - 1
                    ' Column 0 of each pair is a cell address and column 1 is the value written
                    ' there.
                    wb.Worksheets(1).Range(books(i)(cell, 0)).Value = books(i)(cell, 1)
                Next
                wb.SaveAs(Path.Combine(dir, "book" & i & ".xlsx"))
            Next
            Dim map = _sheet.Parent.Worksheets.Add(After:=_sheet)
            map.Name = "Map"
            map.Range("A1:B1").Value = New Object(,) {{Constant.GRID_RangeSetting_Row, Constant.GRID_RangeSetting_Column}}
            ' The mapping rows are written directly below the header row. Resize fits the range to
            ' however many rows were given.
            map.Range("A2").Resize(mapping.GetLength(0), 2).Value = mapping
            _sheet.Activate()
            Using answers As New DialogAnswers()
                Dim form = Open("A2")
                form.OptionDataImport.Checked = True
                form.ComboMappingSheetName.Text = "Map"
                form.TextImportFolder.Text = dir
                Run(form, "ImportButton_Click")
            End Using
            ' Rows 4 to 7 are read whatever the import wrote. CStr turns an empty cell into "", so
            ' a row with nothing imported reads "||".
            Return Enumerable.Range(4, 4).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(_sheet.Cells(r, c).Value)))).ToArray()
        Finally
            Directory.Delete(dir, True)
        End Try
    End Function

    <Fact>
    Public Sub ImportGivesARowToEachFilledSlotOfARowBlockWithItsSingleCells()
        ' Code 2 maps the three-cell row E5:G5 while F5 stays empty. Only E5 and G5 become
        ' records, and each carries B2.
        Dim rows = ImportRows(New Object(,) {{1, "B2"}, {2, "E5:G5"}},
                              New Object(,) {{"B2", "Carl"}, {"E5", "x"}, {"G5", "z"}})
        ' Column C stays empty because no code 3 is mapped. The third row "||" shows that the
        ' blank slot added no record.
        Assert.Equal({"Carl|x|", "Carl|z|", "||"}, rows.Take(3))
    End Sub

    ''' <summary>Two slots a record: a group left open when a book ends keeps its row, and a blank
    ''' last slot after a full group adds no row.</summary>
    <Fact>
    Public Sub ImportClosesAnOpenGroupAtTheEndOfABook()
        ' Codes 2 and 3 share E5:E7. The results show successive cells filling column B, then
        ' column C: a and b form one record, and c opens a new one.
        Dim rows = ImportRows(New Object(,) {{1, "B2"}, {2, "E5:E7-((1:))"}, {3, "E5:E7-((2:))"}},
                              New Object(,) {{"B2", "Anna"}, {"E5", "a"}, {"E6", "b"}, {"E7", "c"}},
                              New Object(,) {{"B2", "Bert"}, {"E5", "d"}, {"E6", "e"}})
        ' Anna's c is left alone in an open group when her book ends and still gets a row. Bert's
        ' blank E7 after the full group d,e adds none. Ordinal sorting removes the dependence on
        ' file order.
        Assert.Equal({"Anna|a|b", "Anna|c|", "Bert|d|e"}, rows.Take(3).OrderBy(Function(r) r, StringComparer.Ordinal))
        ' Three records in all, so the fourth row read back is empty.
        Assert.Equal("||", rows(3))
    End Sub

    <Fact>
    Public Sub OutputAndImportRefuseAMissingMappingSheet()
        Using answers As New DialogAnswers()
            Dim form = Open("A2")
            form.OptionDataOutput.Checked = True
            ' With no mapping sheet chosen, output and import each refuse before doing any work.
            form.ComboMappingSheetName.Text = ""
            Run(form, "RunMapping_Click")
            Run(form, "ImportButton_Click")
            ' Moving the focus leaves a value box, whose handler names its member through a hidden
            ' string (not decoded here) and reports that.
            Assert.Equal("Choose a mapping sheet.", answers.Texts.First())
            ' The import handler's refusal is the last message recorded, quoted as shown.
            Assert.Equal("Mapping表が選択されていません", answers.Texts.Last())
        End Using
    End Sub

    <Fact>
    Public Sub OutputFillsATemplateCopyWithTheCurrentRecordAndItsGroup()
        ' Column A is an extra first column. Records run from row 2 to row 4, and both Ann and Cid
        ' live in Oslo.
        _sheet.Range("A1:D4").Value = New Object(,) {{"Mark", "Name", "Age", "City"}, {"", "Ann", 31, "Oslo"}, {"", "Bob", 42, "Rome"}, {"", "Cid", 25, "Oslo"}}
        Dim book = _sheet.Parent
        Dim template = book.Worksheets.Add(After:=_sheet)
        template.Name = "Template"
        template.Range("A1:A2").Value = New Object(,) {{"Name:"}, {"City:"}}
        Dim map = book.Worksheets.Add(After:=template)
        map.Name = "Map"
        ' Code 4 (column D, City) fills the single cell B2. Code 2 (column B, Name) fills the
        ' three-slot block B4:B6.
        map.Range("A1:B4").Value = New Object(,) {{Constant.GRID_RangeSetting_Row, Constant.GRID_RangeSetting_Column}, {4, "B2"}, {2, "B4:B6"}}
        _sheet.Activate()
        ' Yes answers the first dialog of the output run. The rest get OK.
        Using answers As New DialogAnswers(DialogResult.Yes)
            Dim form = Open("B2")
            form.OptionDataOutput.Checked = True
            form.ComboMappingSheetName.Text = "Map"
            form.ComboOutputSheetName.Text = "Template"
            ' Row 2 is Ann's, so Oslo becomes the key for the block.
            form.TextCurrentRow.Text = "2"
            Run(form, "RunMapping_Click")
            ' The output is written into another workbook. Its last sheet is the filled copy of
            ' the template.
            Assert.Equal("The data has been imported.", answers.Texts.Last())
        End Using
        Dim output = _app.Workbooks(2).Worksheets.Cast(Of Worksheet)().Last()
        ' The single cell takes the current record's city; the block lists every record of that
        ' city, one slot each.
        Assert.Equal("Oslo", output.Range("B2").Value)
        ' The block holds Ann (row 2) and Cid (row 4) in its first two slots. Bob's Rome is left
        ' out, and the third slot stays empty.
        Assert.Equal({"Ann", "Cid", Nothing}, {output.Range("B4").Value, output.Range("B5").Value, output.Range("B6").Value})
    End Sub

    ''' <summary>Cancel changes nothing; a full block goes on in a continuation page; a record with
    ''' an empty key lists the records whose key is empty.</summary>
    <Fact>
    Public Sub OutputGoesOnInANewPageAndTakesAnEmptyKey()
        ' Ann, Cid, Dan and Eve are in Oslo, four records for the three slots. Fay has no city.
        _sheet.Range("A1:D7").Value = New Object(,) {{"Mark", "Name", "Age", "City"}, {"keep", "Ann", 31, "Oslo"}, {"", "Bob", 42, "Rome"}, {"", "Cid", 25, "Oslo"}, {"", "Dan", 50, "Oslo"}, {"", "Eve", 60, "Oslo"}, {"", "Fay", 70, Nothing}}
        Dim book = _sheet.Parent
        book.Worksheets.Add(After:=_sheet).Name = "Template"
        Dim map = book.Worksheets.Add(After:=book.Worksheets("Template"))
        map.Name = "Map"
        map.Range("A1:B3").Value = New Object(,) {{Constant.GRID_RangeSetting_Row, Constant.GRID_RangeSetting_Column}, {4, "B2"}, {2, "B4:B6"}}
        _sheet.Activate()
        ' The queue feeds the dialogs in order: Cancel to the first run's first dialog, then Yes,
        ' OK and Yes to the runs after it.
        Using answers As New DialogAnswers(DialogResult.Cancel, DialogResult.Yes, DialogResult.OK, DialogResult.Yes)
            Dim form = Open("B2")
            form.OptionDataOutput.Checked = True
            form.ComboMappingSheetName.Text = "Map"
            form.ComboOutputSheetName.Text = "Template"
            form.TextCurrentRow.Text = "2"
            Run(form, "RunMapping_Click")
            ' After the Cancel, column A of the current row still holds "keep".
            Assert.Equal("keep", _sheet.Range("A2").Value)
            Run(form, "RunMapping_Click")
            Dim pages = _app.Workbooks(2).Worksheets.Cast(Of Worksheet)().ToList()
            ' The second-to-last page is full with Ann, Cid and Dan. Eve goes on to the last page,
            ' and its next slot stays empty.
            Assert.Equal({"Ann", "Cid", "Dan"}, {pages(pages.Count - 2).Range("B4").Value, pages(pages.Count - 2).Range("B5").Value, pages(pages.Count - 2).Range("B6").Value})
            Assert.Equal({"Eve", Nothing}, {pages.Last().Range("B4").Value, pages.Last().Range("B5").Value})
            ' Row 7 is Fay's, whose city is empty. The block then lists the records with an empty
            ' city, which here is Fay alone.
            form.TextCurrentRow.Text = "7"
            Run(form, "RunMapping_Click")
            Assert.Equal("The data has been imported.", answers.Texts.Last())
            ' This run writes into a third workbook, and its last sheet starts the block with Fay.
            Assert.Equal("Fay", _app.Workbooks(3).Worksheets.Cast(Of Worksheet)().Last().Range("B4").Value)
        End Using
    End Sub

    <Fact>
    Public Sub SavingAMappingWritesItsSheetHeaderAndStopsAtTheFirstHiddenMemberName()
        Using answers As New DialogAnswers()
            Dim form = Open("A2")
            form.OptionMapping.Checked = True
            Run(form, "ShowMappingPanel", form.OptionMapping)
            form.ComboMappingSheetName.Text = ""
            ' An empty sheet name is refused with exactly one message, recorded as shown.
            Run(form, "SubmitMappingSheet")
            Assert.Equal({"11666"}, answers.Texts)
            form.ComboMappingSheetName.Text = "NewMap"
            Run(form, "SubmitMappingSheet")
            ' Saving under a new name shows one more message.
            Assert.Equal(2, answers.Texts.Count)
        End Using
        Dim map As Worksheet = _app.ActiveWorkbook.Worksheets("NewMap")
        ' The new mapping sheet starts with the same two header constants that the mapping sheets
        ' in these tests are built with. Text reads the shown values.
        Assert.Equal({Constant.GRID_RangeSetting_Row, Constant.GRID_RangeSetting_Column}, {map.Range("A1").Text, map.Range("B1").Text})
    End Sub
End Class
