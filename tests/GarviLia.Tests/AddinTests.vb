Imports GalviNor.GarviLia
Imports NetOffice.ExcelApi
Imports NetOffice.OfficeApi

' The GarviLia add-in as Excel loads it: connected to the stand-in application, ribbon callbacks
' called with the XML's control ids.
Public Class AddinTests

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts with its own
    ''' application and its own add-in, connected by the constructor.
    ''' </summary>
    Private ReadOnly _app As New Application()
    ''' <summary>
    ''' This add-in receives all of the ribbon callbacks in these tests. The static state that its
    ''' connection sets in Globle and Common is shared by every instance.
    ''' </summary>
    Private ReadOnly _addin As New Addin()

    Public Sub New()
        ' A workbook is added before connecting, so the add-in sees an active workbook. The first
        ' test checks that it is the same workbook as the application's.
        _app.Workbooks.Add()
        ' The custom argument of OnConnection is an Array, so an empty one is passed through a
        ' typed local.
        Dim custom As Array = New Object() {}
        _addin.OnConnection(_app, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, custom)
    End Sub

    <Fact>
    Public Sub ConnectingWithoutAKeyKeepsTheTrialLimits()
        ' Connecting without a key must leave these static values: the application's active
        ' workbook, 1048576 rows, the .xlsx default extension, no key, and the trial limits of
        ' 1999 rows and 50 files.
        Assert.Same(_app.ActiveWorkbook, Globle.ExcelApp.ActiveWorkbook)
        Assert.Equal(1048576L, Globle.ExcelMaxRows)
        Assert.Equal(".xlsx", Globle.ExcelDefaultExt)
        Assert.False(Common.IsKeyAvailable)
        Assert.Equal(1999L, Globle.MAX_PROCESS_ROWS)
        Assert.Equal(50L, Globle.MAX_PROCESS_FILES)

        ' Where "16.0" is not a number of the user's culture, connecting still works.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' fr-FR uses a comma as its decimal separator. The Finally block restores the previous
        ' culture so that later tests on this thread parse numbers as before.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
        Try
            ' Any message box the connection raised would be closed and recorded here instead of
            ' blocking. An empty Texts list proves that none appeared.
            Using answers As New DialogAnswers()
                Dim custom As Array = New Object() {}
                ' A second add-in overwrites the shared static values. The row count checked
                ' afterwards therefore comes from this connection made under fr-FR.
                Call New Addin().OnConnection(_app, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, custom)
                Assert.Empty(answers.Texts)
            End Using
            Assert.Equal(1048576L, Globle.ExcelMaxRows)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub TheRibbonNamesEveryActionWithImagesAndTips()
        ' Every element that has an onAction attribute is a clickable control. Their ids are
        ' collected so each expected action can be looked up.
        Dim xml = XDocument.Parse(_addin.GetCustomUI("Microsoft.Excel.Workbook"))
        Dim ids = xml.Descendants().Where(Function(e) e.Attribute("onAction") IsNot Nothing).Select(Function(e) CStr(e.Attribute("id"))).ToList()
        ' The ids are kept exactly as they appear in the ribbon XML, including the ones that are
        ' not words.
        For Each id In {"btnInputData", "btnMultiSheetToOne", "btnTableMatching", "btnExcelOp", "btnTextSplit", "btnExportXls", "btnTableQuery", "btnTableGroupBy", "gqsgdklcdp", "btnHelp", "fzsliud"}
            Assert.Contains(id, ids)
        Next
        ' The image and the screen tip are looked up by the control id alone; no other part of the
        ' ribbon control is passed.
        Assert.NotNull(_addin.GetImage(New RibbonControl("btnInputData", Nothing)))
        Assert.Equal("Make a new sheet for every name in a range.", _addin.GetScreenTip(New RibbonControl("btnTableQuery", Nothing)))
    End Sub

    <Fact>
    Public Sub TheIndexSheetListsTheOtherSheetsWithOrWithoutLinks()
        Dim book = _app.ActiveWorkbook
        ' Inserting "Data" after Sheet1 gives the index two sheets to list, in the order Sheet1
        ' then Data.
        book.Worksheets.Add(After:=book.Worksheets(1)).Name = "Data"
        ' The Yes answers the first dialog the action shows. The assertions below show that this
        ' run produces links.
        Using answers As New DialogAnswers(DialogResult.Yes)
            _addin.OnAction(New RibbonControl("gqsgdklcdp", Nothing))
        End Using
        Dim index = book.Worksheets("Index")
        ' The index sheet is inserted first. It lists the other sheets from row 1 in their tab
        ' order, and each link points to cell A1 of its sheet, with the sheet name quoted.
        Assert.Equal(1, index.Index)
        Assert.Equal("Sheet1", index.Cells(1, 1).Value)
        Assert.Equal("Data", index.Cells(2, 1).Value)
        Assert.Equal("'Data'!A1", index.Cells(2, 1).Hyperlinks(1).SubAddress)

        ' Run again: keep the index sheet (No), list without links (No).
        Using answers As New DialogAnswers(DialogResult.No, DialogResult.No)
            _addin.OnAction(New RibbonControl("gqsgdklcdp", Nothing))
        End Using
        ' Sheet1, Data and Index make three sheets. A second run that keeps the index therefore
        ' adds no further sheet.
        Assert.Equal(3, book.Worksheets.Count)
    End Sub

    <Fact>
    Public Sub CancelingTheLinkQuestionLeavesTheIndexSheetEmpty()
        Using answers As New DialogAnswers(DialogResult.Cancel)
            _addin.OnAction(New RibbonControl("gqsgdklcdp", Nothing))
            ' With Cancel as the first answer, exactly one dialog is shown. The index sheet still
            ' exists afterwards, but A1 stays empty.
            Assert.Single(answers.Texts)
        End Using
        Assert.Null(_app.ActiveWorkbook.Worksheets("Index").Cells(1, 1).Value)
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpWorkbookFromTheAddinFolder()
        Using answers As New DialogAnswers()
            _addin.OnAction(New RibbonControl("btnHelp", Nothing))
            ' Help asks nothing. Its result is read from the workbook it leaves active: its name,
            ' and "Button" in A1 of its first sheet.
            Assert.Empty(answers.Texts)
        End Using
        Assert.Equal("GarviLiaHelp.xlsx", _app.ActiveWorkbook.Name)
        Assert.Equal("Button", _app.ActiveWorkbook.Worksheets(1).Cells(1, 1).Value)
    End Sub

    <Fact>
    Public Sub TheRegistrationFormRefusesAWrongKey()
        Using form As New FormRegisterEnterprise(), answers As New DialogAnswers()
            ' The form is shown so its controls exist. Then the click handler is called directly,
            ' the way a button press would call it.
            form.Show()
            Field(form, "txtKey").Text = "1234-5678-9012"
            Run(form, "btnRegister_Click")
            ' A wrong key must produce at least one message. The shared key flag and the trial row
            ' limit must also stay unchanged.
            Assert.NotEmpty(answers.Texts)
        End Using
        Assert.False(Common.IsKeyAvailable)
        Assert.Equal(1999L, Globle.MAX_PROCESS_ROWS)
    End Sub

    <Fact>
    Public Sub RegisteringWritesTheExcelAddinKeyAndUnregisteringRemovesIt()
        ' The registry path of the add-in is built from two private static string fields of Addin,
        ' read by reflection and joined.
        Dim field = Function(name As String) CStr(GetType(Addin).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing))
        Dim addinKey = field("strRegKey") & field("AddInName")
        ' Registration writes real keys under the current user and under the classes root.
        ' Unregistering at the end removes the add-in key again.
        Addin.RegisterFunction(GetType(Addin))
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(addinKey)
            ' A LoadBehavior of 3 is the value Excel reads to load the add-in.
            Assert.Equal(3, key.GetValue("LoadBehavior"))
        End Using
        ' The server key keeps its default (the runtime loader) and gets the assembly's CodeBase.
        Using key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\" & GetType(Addin).GUID.ToString().ToUpper() & "\InprocServer32")
            Assert.Null(key.GetValue(""))
            Assert.NotNull(key.GetValue("CodeBase"))
        End Using
        Addin.UnregisterFunction(GetType(Addin))
        ' After unregistering, the add-in key can no longer be opened.
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(addinKey))
    End Sub

    <Fact>
    Public Sub EveryFormButtonOpensItsForm()
        ' A small table with a header row gives the forms that read the active sheet something to
        ' work on.
        _app.ActiveWorkbook.Worksheets(1).Range("A1:B2").Value = New Object(,) {{"h1", "h2"}, {"a", "b"}}
        ' Each ribbon id is mapped to the form type it must open.
        Dim forms = New Dictionary(Of String, Type) From {
            {"btnInputData", GetType(FormDataInput)}, {"btnTableMatching", GetType(FormMutipleBooksToOneSheet)},
            {"btnExcelOp", GetType(FormImportSheetsFromWorkbooks)}, {"btnTextSplit", GetType(FormSplitWorkbookToSheets)},
            {"btnExportXls", GetType(FormMutipleTextToOne)}, {"btnTableQuery", GetType(SheetNameSelector.SheetSelectionForm)},
            {"btnTableGroupBy", GetType(ExcelSearchReplace.SearchReplaceForm)}, {"fzsliud", GetType(FormRegisterEnterprise)}}
        Using answers As New DialogAnswers()
            For Each kv In forms
                _addin.OnAction(New RibbonControl(kv.Key, Nothing))
                Dim opened = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType() Is kv.Value).ToList()
                ' The form must still be open when OnAction returns. The key is passed as the
                ' assertion message so a failure names the button.
                Assert.True(opened.Count = 1, kv.Key)
                ' Closing the form before the next action keeps OpenForms down to the forms of the
                ' current step.
                opened(0).Close()
            Next
        End Using
    End Sub
End Class
