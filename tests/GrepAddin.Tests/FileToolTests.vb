Imports System.Reflection
Imports GalviNor.GarviLia
Imports GalviNor.GrepAddin
Imports NetOffice.ExcelApi
Imports NetOffice.OfficeApi

' The GrepAddin add-in connected to the stand-in application; each file tool run through its own
' form's handler on a temporary folder and cells of the active sheet.
Public Class FileToolTests
    Implements IDisposable

    ''' <summary>
    ''' Each field is fresh for every test, because xUnit builds a new instance of the class per
    ''' test and calls Dispose after it. The Guid in the folder name keeps runs from sharing a
    ''' folder.
    ''' </summary>
    Private ReadOnly _app As New Application()
    Private ReadOnly _addin As New GalviNor.GrepAddin.Addin()
    Private ReadOnly _sheet As Worksheet
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "grep-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' Cells written through _sheet go to the first worksheet of the workbook added here. It is
        ' the workbook the tools' handlers read their ranges and selections from.
        _sheet = _app.Workbooks.Add().Worksheets(1)
        Dim custom As Array = New Object() {}
        ' OnConnection takes its custom array ByRef, so a variable is passed. Connecting at
        ' startup is what lets the ribbon and form tests below reach the add-in.
        _addin.OnConnection(_app, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        Directory.CreateDirectory(_dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete removes every file and subfolder a test made. It throws if a file
        ' inside is still open or the folder is already gone.
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>
    ''' Builds the path under _dir and makes any parent folders named in name. It writes the text,
    ''' which defaults to "x" so a file made without text still has content, and returns the full
    ''' path for cells and asserts.
    ''' </summary>
    Private Function NewFile(name As String, Optional text As String = "x") As String
        Dim file = Path.Combine(_dir, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        System.IO.File.WriteAllText(file, text)
        Return file
    End Function

    <Fact>
    Public Sub ConnectingWithoutAKeyKeepsTheTrialLimitsAndTheRibbonNamesEveryAction()
        ' Without a key the trial limits hold: 50 files per run, which
        ' PastTheTrialFileLimitMakeDirsOpensTheRegistrationForm crosses with 51 cells, and 16384
        ' columns.
        Assert.False(Common.IsKeyAvailable)
        Assert.Equal(50L, Globle.MAX_PROCESS_FILES)
        Assert.Equal(16384L, Globle.ExcelMaxColumns)
        ' Every element of the ribbon XML with an onAction attribute is a clickable control. Its
        ' id is what a RibbonControl carries into OnAction, as EveryFormButtonOpensItsForm does.
        Dim xml = XDocument.Parse(_addin.GetCustomUI("Microsoft.Excel.Workbook"))
        Dim ids = xml.Descendants().Where(Function(e) e.Attribute("onAction") IsNot Nothing).Select(Function(e) CStr(e.Attribute("id"))).ToList()
        For Each id In {"GrepTextAsExcel", "GrepHelp", "FileLst", "FileRename", "MakeDirs", "FileDup", "FileCheck", "FileDeleted", "DeleteNotice", "RegisterEnterprise"}
            Assert.Contains(id, ids)
        Next
        ' GetImage is asked for the FileLst button's picture with only the id set and no context
        ' object.
        Assert.NotNull(_addin.GetImage(New RibbonControl("FileLst", Nothing)))
    End Sub

    <Fact>
    Public Sub RegisteringWritesTheExcelAddinKeyAndUnregisteringRemovesIt()
        ' The key's name is the add-in's own (two private fields it builds the path from).
        Dim field = Function(name As String) CStr(GetType(GalviNor.GrepAddin.Addin).GetField(name, BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
        ' The subkey prefix and the message box title are read by reflection from private static
        ' fields. This way the test checks exactly the path the add-in builds.
        Dim addinKey = field("Reg_Addin_Subkey") & field("Messagebox_Title")
        ' The key lives under HKEY_CURRENT_USER, so registering needs no administrator rights, but
        ' it does write to the real registry of the user running the tests.
        GalviNor.GrepAddin.Addin.RegisterFunction(GetType(GalviNor.GrepAddin.Addin))
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(addinKey)
            ' LoadBehavior 3 is the Office value for an add-in that is loaded and set to load at
            ' startup.
            Assert.Equal(3, key.GetValue("LoadBehavior"))
        End Using
        GalviNor.GrepAddin.Addin.UnregisterFunction(GetType(GalviNor.GrepAddin.Addin))
        ' OpenSubKey returns Nothing for an absent key, so this shows the whole key was removed,
        ' not just its values.
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(addinKey))
    End Sub

    <Fact>
    Public Sub EveryFormButtonOpensItsForm()
        ' Each ribbon id maps to the type name of the form its button opens. Comparing by name
        ' lets one table hold forms from several namespaces.
        Dim forms = New Dictionary(Of String, String) From {
            {"GrepTextAsExcel", "SearchReplaceForm"}, {"FileLst", "SearchOptionsForm"}, {"FileDup", "FileSearchForm"},
            {"FileRename", "FormRenameFiles"}, {"MakeDirs", "FormMakeDirs"}, {"FileCheck", "FormCheckFiles"},
            {"FileDeleted", "FormDeleteFiles"}, {"RegisterEnterprise", "FormRegisterEnterprise"}}
        Using answers As New DialogAnswers()
            For Each kv In forms
                _addin.OnAction(New RibbonControl(kv.Key, Nothing))
                ' Application.OpenForms is process-wide and holds only forms that are shown and
                ' not yet closed. The ribbon id is passed as the assertion message so a failure
                ' names the button.
                Dim opened = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = kv.Value).ToList()
                Assert.True(opened.Count = 1, kv.Key)
                ' Each form must be closed, because other tests look up open forms too. The
                ' registration test uses SingleOrDefault, which throws if two are open.
                opened(0).Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub HelpFileIsACompiledHelpFileInTheAddinFolder()
        ' The path that OpenHelp starts.
        Dim help = Path.Combine(Globle.DllFolder, "GrepExcel_Help.chm")
        ' A compiled HTML Help file starts with the ASCII bytes ITSF, so this checks the file's
        ' format and not just its presence.
        Assert.Equal("ITSF", System.Text.Encoding.ASCII.GetString(System.IO.File.ReadAllBytes(help), 0, 4))
    End Sub

    <Fact>
    Public Sub MakeDirsCreatesTheFoldersOfARangeAndRefusesDuplicates()
        ' "two/three" must yield nested folders, and the number 2024 must become a folder named by
        ' its text.
        _sheet.Range("A1:A3").Value = New Object(,) {{"one"}, {"two/three"}, {2024}}
        Using form As New FormMakeDirs(), answers As New DialogAnswers()
            ' Field and Run reach the form's private controls and handlers by name. The form
            ' itself is never shown.
            Field(form, "TextBoxRootFolder").Text = _dir
            ' The address is typed in lower case, so the range box accepts it without regard to
            ' case.
            Field(form, "TextBoxPathRange").Text = "a1:a3"
            ' Next runs first and OK second. The two asserted texts are all the messages shown
            ' across both handlers, in that order.
            Run(form, "ButtonNext_Click")
            Run(form, "ButtonOK_Click")
            Assert.Equal({"确定要建立目录吗？", "建立目录已经完成！"}, answers.Texts)
        End Using
        Assert.True(Directory.Exists(Path.Combine(_dir, "one")))
        Assert.True(Directory.Exists(Path.Combine(_dir, "two", "three")))
        Assert.True(Directory.Exists(Path.Combine(_dir, "2024")))

        ' A4 repeats A1, so A1:A4 holds a duplicate path. Next stops with a single message and
        ' nothing more is run.
        _sheet.Range("A4").Value = "one"
        Using form As New FormMakeDirs(), answers As New DialogAnswers()
            Field(form, "TextBoxRootFolder").Text = _dir
            Field(form, "TextBoxPathRange").Text = "A1:A4"
            Run(form, "ButtonNext_Click")
            Assert.Equal({"你选择了相同的路径!"}, answers.Texts)
        End Using

        ' A folder that can't be made (a file holds its parent's name) is reported.
        NewFile("taken")
        ' "taken" is a file, so the folder taken/x cannot be made under it. Two messages are still
        ' shown, but the completion text is not one of them.
        _sheet.Range("A5").Value = "taken/x"
        Using form As New FormMakeDirs(), answers As New DialogAnswers()
            Field(form, "TextBoxRootFolder").Text = _dir
            Field(form, "TextBoxPathRange").Text = "A5"
            Run(form, "ButtonNext_Click")
            Run(form, "ButtonOK_Click")
            Assert.Equal(2, answers.Texts.Count)
            Assert.DoesNotContain("建立目录已经完成！", answers.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub PastTheTrialFileLimitMakeDirsOpensTheRegistrationForm()
        ' 51 cells is one more than the trial limit of 50, so Next turns to the registration form
        ' instead of going on.
        For i = 1 To 51
            _sheet.Cells(i, 1).Value = "d" & i
        Next
        Using form As New FormMakeDirs(), answers As New DialogAnswers()
            Field(form, "TextBoxRootFolder").Text = _dir
            Field(form, "TextBoxPathRange").Text = "A1:A51"
            Run(form, "ButtonNext_Click")
        End Using
        ' The registration form stays open after the tool's form is disposed, so the test finds it
        ' in OpenForms and closes it.
        Dim register = System.Windows.Forms.Application.OpenForms.OfType(Of FormRegisterEnterprise)().SingleOrDefault()
        Assert.NotNull(register)
        register.Close()
        ' No folder exists, so the limit is checked before any directory is created.
        Assert.Empty(Directory.GetDirectories(_dir))
    End Sub

    <Fact>
    Public Sub FileRenameMovesTheFilesAndStopsAtAMissingSource()
        ' NewFile makes the "old" folder for the source. The target's "new" folder does not exist
        ' yet, so the rename has to create it.
        Dim source = NewFile(Path.Combine("old", "a.txt"))
        Dim target = Path.Combine(_dir, "new", "b.txt")
        _sheet.Range("A1").Value = source
        _sheet.Range("B1").Value = target
        ' The dialog is answered with Yes. The last message shown is the completion text.
        Using form As New FormRenameFiles(), answers As New DialogAnswers(DialogResult.Yes)
            Field(form, "ComboSearchRange").Text = "A1"
            Field(form, "ComboReplaceRange").Text = "B1"
            Run(form, "cmdOK_Click")
            Assert.Equal("作業が終了しました.", answers.Texts.Last())
        End Using
        Assert.True(System.IO.File.Exists(target))
        ' The emptied "old" folder is removed as well, not only the file moved out of it.
        Assert.False(Directory.Exists(Path.Combine(_dir, "old")))

        ' The same cells are used again, but the source was moved away in the first run. The tool
        ' shows only the missing-original message with the source path appended.
        Using form As New FormRenameFiles(), answers As New DialogAnswers()
            Field(form, "ComboSearchRange").Text = "A1"
            Field(form, "ComboReplaceRange").Text = "B1"
            Run(form, "cmdOK_Click")
            Assert.Equal({"オリジナルパスが存在しません." & source}, answers.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub FileRenameWithoutIgnoreExistRenamesInPlaceAndRefusesAnExistingTarget()
        ' c.txt is left untouched by the first run so it can collide with the target b.txt in the
        ' second.
        Dim source = NewFile("a.txt"), other = NewFile("c.txt")
        _sheet.Range("A1:B1").Value = New Object(,) {{source, Path.Combine(_dir, "b.txt")}}
        Using form As New FormRenameFiles(), answers As New DialogAnswers(DialogResult.Yes)
            ' With CheckIgnoreExist cleared, the first run has a free target. a.txt is renamed to
            ' b.txt in the same folder.
            CType(Field(form, "CheckIgnoreExist"), CheckBox).Checked = False
            Field(form, "ComboSearchRange").Text = "A1"
            Field(form, "ComboReplaceRange").Text = "B1"
            Run(form, "cmdOK_Click")
            Assert.Equal("作業が終了しました.", answers.Texts.Last())
        End Using
        Assert.True(System.IO.File.Exists(Path.Combine(_dir, "b.txt")))
        Assert.True(System.IO.File.Exists(other))

        ' b.txt now exists from the first run, so renaming c.txt onto it is refused. The message
        ' ends with the target path.
        _sheet.Range("A1:B1").Value = New Object(,) {{other, Path.Combine(_dir, "b.txt")}}
        Using form As New FormRenameFiles(), answers As New DialogAnswers()
            CType(Field(form, "CheckIgnoreExist"), CheckBox).Checked = False
            Field(form, "ComboSearchRange").Text = "A1"
            Field(form, "ComboReplaceRange").Text = "B1"
            Run(form, "cmdOK_Click")
            Assert.Equal({"新しいパスが存在する必要があります." & Path.Combine(_dir, "b.txt")}, answers.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub FileCheckColoursTheCellsWhosePathsAreMissing()
        Dim here = NewFile("here.txt")
        _sheet.Range("A1:A2").Value = New Object(,) {{here}, {Path.Combine(_dir, "gone.txt")}}
        ' The tool reads the selected cells, so the range is selected before Next runs. The other
        ' options keep the form's defaults.
        _sheet.Range("A1:A2").Select()
        Using form As New FormCheckFiles(), answers As New DialogAnswers()
            Run(form, "ButtonNext_Click")
            Assert.Equal({"終了しました"}, answers.Texts)
            ' The missing path's cell gets the colour shown in LabelColor, converted to the OLE
            ' value that Interior.Color holds.
            Assert.Equal(Drawing.ColorTranslator.ToOle(Field(form, "LabelColor").BackColor), _sheet.Range("A2").Interior.Color)
        End Using
        Assert.Equal(16777215, _sheet.Range("A1").Interior.Color)

        ' With only the other separator chosen, a cell is split on it.
        _sheet.Range("A1").Value = here & ";" & here
        _sheet.Range("A1").Select()
        Using form As New FormCheckFiles(), answers As New DialogAnswers()
            CType(Field(form, "CheckBoxCrlf"), CheckBox).Checked = False
            CType(Field(form, "CheckBoxOther"), CheckBox).Checked = True
            Field(form, "TextBoxOther").Text = ";"
            Run(form, "ButtonNext_Click")
        End Using
        ' Both parts of the split cell name an existing file, so the cell keeps the same colour
        ' value as A1 above. Unsplit, "here;here" is not a path that exists.
        Assert.Equal(16777215, _sheet.Range("A1").Interior.Color)
    End Sub

    <Fact>
    Public Sub FileDeletedDeletesTheFilesOfTheSelectedCellsAfterAsking()
        Dim first = NewFile("one.txt"), second = NewFile("two.txt")
        _sheet.Range("A1:A2").Value = New Object(,) {{first}, {second}}
        _sheet.Range("A1:A2").Select()
        ' Cancel turns down the deletion and the file stays. OK on the second run deletes both
        ' selected files.
        Using form As New FormDeleteFiles(), answers As New DialogAnswers(DialogResult.Cancel)
            Run(form, "ButtonNext_Click")
        End Using
        Assert.True(System.IO.File.Exists(first))
        Using form As New FormDeleteFiles(), answers As New DialogAnswers(DialogResult.OK)
            Run(form, "ButtonNext_Click")
        End Using
        Assert.False(System.IO.File.Exists(first))
        Assert.False(System.IO.File.Exists(second))

        ' With only the other separator chosen, a cell is split on it.
        Dim third = NewFile("three.txt"), fourth = NewFile("four.txt")
        _sheet.Range("A1").Value = third & ";" & fourth
        _sheet.Range("A1").Select()
        Using form As New FormDeleteFiles(), answers As New DialogAnswers(DialogResult.OK)
            CType(Field(form, "CheckBoxCrlf"), CheckBox).Checked = False
            CType(Field(form, "CheckBoxOther"), CheckBox).Checked = True
            Field(form, "TextBoxOther").Text = ";"
            Run(form, "ButtonNext_Click")
        End Using
        ' Or here is Boolean or, so the assertion passes only when both files are gone.
        Assert.False(System.IO.File.Exists(third) Or System.IO.File.Exists(fourth))
    End Sub

    <Fact>
    Public Sub FileListWritesTheFolderFilesIntoANewSheet()
        ' Two .txt files, one of them in a subfolder, and a .log file that the *.txt pattern must
        ' leave out.
        NewFile("a.txt")
        NewFile(Path.Combine("sub", "b.txt"))
        NewFile("c.log")
        Using form As New FileGrepForms.SearchOptionsForm(), answers As New DialogAnswers()
            Field(form, "txtFolderPath").Text = _dir
            Field(form, "txtPattern1").Text = "*.txt"
            ' chkSubFolder makes the search go into "sub", which is how b.txt gets listed.
            CType(Field(form, "chkSubFolder"), CheckBox).Checked = True
            Run(form, "cmdOutputList_Click")
        End Using
        ' The list goes into a new active workbook. The UsedRange's two-dimensional array is
        ' flattened, so the checks don't depend on which column holds the paths.
        Dim listed = CType(_app.ActiveWorkbook.Worksheets(1).UsedRange.Value, Object(,)).Cast(Of Object)().Select(Function(v) CStr(v)).ToList()
        Assert.Contains(listed, Function(v) v IsNot Nothing AndAlso v.EndsWith("a.txt"))
        Assert.Contains(listed, Function(v) v IsNot Nothing AndAlso v.EndsWith("b.txt"))
        Assert.DoesNotContain(listed, Function(v) v IsNot Nothing AndAlso v.EndsWith("c.log"))

        ' The date filter takes its times from the time pickers, and the files are sorted by the
        ' date that is listed (written last, c.txt is also the file made last).
        System.IO.File.SetLastWriteTime(NewFile("b.txt"), Date.Today.AddHours(20))
        System.IO.File.SetLastWriteTime(NewFile("c.txt"), Date.Today.AddHours(14))
        System.IO.File.SetLastWriteTime(Path.Combine(_dir, "a.txt"), Date.Today.AddHours(8))
        Using form As New FileGrepForms.SearchOptionsForm(), answers As New DialogAnswers()
            ' SetTimes must come before the other fields are set, since showing the form runs
            ' Load, which restores saved settings over them.
            SetTimes(form)
            Field(form, "txtFolderPath").Text = _dir
            Field(form, "txtPattern1").Text = "*.txt"
            CType(Field(form, "chkDateFlag"), CheckBox).Checked = True
            CType(Field(form, "chkSortByDate"), CheckBox).Checked = True
            Run(form, "cmdOutputList_Click")
        End Using
        Dim sheet = _app.ActiveWorkbook.ActiveSheet
        Assert.Equal({Path.Combine(_dir, "c.txt"), Path.Combine(_dir, "b.txt"), Nothing}, {sheet.Cells(1, 1).Value, sheet.Cells(2, 1).Value, sheet.Cells(3, 1).Value})
    End Sub

    ''' <summary>Shows the form (its Load reads the saved settings, and the pickers have their
    ''' text once shown), then sets a date range of today from noon (the time pickers) to 23:00.</summary>
    Private Shared Sub SetTimes(form As Form)
        form.Show()
        CType(Field(form, "StartDate"), DateTimePicker).Value = Date.Today
        CType(Field(form, "StartTime"), DateTimePicker).Value = Date.Today.AddHours(12)
        CType(Field(form, "EndDate"), DateTimePicker).Value = Date.Today
        ' The window is 12:00 to 23:00 today. A file written at 08:00 falls outside it and one
        ' written at 20:00 inside.
        CType(Field(form, "EndTime"), DateTimePicker).Value = Date.Today.AddHours(23)
    End Sub

    <Fact>
    Public Sub FileDupListsIdenticalFilesUnderOneKey()
        ' x1 and x2 share the content "same" and y.txt differs, so there is exactly one pair of
        ' duplicates.
        Dim first = NewFile("x1.txt", "same"), second = NewFile("x2.txt", "same")
        NewFile("y.txt", "other")
        Using form As New FileSearchAddin.FileSearchForm(), answers As New DialogAnswers()
            Field(form, "txtFolderPath").Text = _dir
            Field(form, "txtPattern1").Text = "*.txt"
            Run(form, "cmdOutputList_Click")
        End Using
        Dim ws = _app.ActiveWorkbook.ActiveSheet
        ' Rows 2 and 3 of columns C and D are read. One row must hold both duplicate paths and
        ' only three of the four cells may be filled, leaving one cell for y.txt.
        Dim rows = Enumerable.Range(2, 2).Select(Function(r) New String() {CStr(ws.Cells(r, 3).Value), CStr(ws.Cells(r, 4).Value)}).ToList()
        Assert.Contains(rows, Function(r) {first, second}.Contains(r(0)) AndAlso {first, second}.Contains(r(1)))
        Assert.Equal(3, rows.Sum(Function(r) r.Count(Function(v) v IsNot Nothing)))

        ' The date filter takes its times from the time pickers, and saves them.
        System.IO.File.SetLastWriteTime(first, Date.Today.AddHours(8))
        System.IO.File.SetLastWriteTime(Path.Combine(_dir, "y.txt"), Date.Today.AddHours(20))
        Using form As New FileSearchAddin.FileSearchForm(), answers As New DialogAnswers()
            SetTimes(form)
            Field(form, "txtFolderPath").Text = _dir
            Field(form, "txtPattern1").Text = "y.txt"
            CType(Field(form, "chkDateFlag"), CheckBox).Checked = True
            Run(form, "cmdOutputList_Click")
        End Using
        Assert.Equal(Path.Combine(_dir, "y.txt"), _app.ActiveWorkbook.ActiveSheet.Cells(2, 3).Value)
        ' The saved start pairs the StartDate day with the StartTime hour, 12:00, in yyyy/MM/dd
        ' HH:mm:ss form under the FileSearchForm section.
        Assert.Equal(Date.Today.AddHours(12).ToString("yyyy/MM/dd HH:mm:ss"), GetSetting("GalviNor.GrepAddin", "FileSearchForm", "StartDate"))
    End Sub

    <Fact>
    Public Sub MaxRangeReadsRowAndColumnScopes()
        ' GetRowScope and GetColScope take a single value or a "min-max" pair. They set the Min
        ' and Max properties and return True, or return False after a message.
        Dim scope As New MaxRange()
        Assert.True(scope.GetRowScope("3-10"))
        Assert.Equal({3L, 10L}, {scope.MinRow, scope.MaxRow})
        ' An empty row scope means every row: MaxRow becomes 1048576, the row count of an Excel
        ' worksheet.
        Assert.True(scope.GetRowScope(""))
        Assert.Equal(1048576L, scope.MaxRow)
        ' Column letters become numbers, so B-D gives 2 and 4. A single letter, in either case,
        ' sets both ends, so "c" gives 3 and 3.
        Assert.True(scope.GetColScope("B-D"))
        Assert.Equal({2, 4}, {scope.MinCol, scope.MaxCol})
        Assert.True(scope.GetColScope("c"))
        Assert.Equal({3, 3}, {scope.MinCol, scope.MaxCol})
        Using answers As New DialogAnswers()
            ' "5-" lacks an upper bound, "x" is no number and "D-B" runs backwards. Only the row
            ' range error uses ERROR_INVALID_ROWS.
            Assert.False(scope.GetRowScope("5-"))
            Assert.False(scope.GetRowScope("x"))
            Assert.False(scope.GetColScope("D-B"))
            Assert.Equal({ERROR_INVALID_ROWS, ERROR_INVALID_INPUT, ERROR_INVALID_INPUT}, answers.Texts)
        End Using
    End Sub
End Class
