' Connects an Excel COM add-in that supplies a custom ribbon and runs a tool form or worksheet
' routine for each ribbon button. Excel calls OnConnection first. It wraps the host Application in
' a NetOffice object shared through Globle, sizes the sheet limits from the Excel version and
' checks a stored registration key. OnDisconnection disposes that wrapper. The ribbon gets its XML
' from GetCustomUI, then calls back GetScreenTip, GetImage and the dynamic image and tip getters
' by control id or tag, while OnAction and OnDynamicAction do the work. RegisterFunction and
' UnregisterFunction run at COM registration to write and remove the keys Excel uses to find and
' load the add-in.
Option Strict Off
Option Explicit On
Imports NetOffice
Imports NetOffice.ExcelApi.Enums
Imports NetOffice.ExcelApi
Imports GalviNor.GarviLia.Extensions
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Reflection
Imports GalviNor.GarviLia.XlsUtil

Namespace GalviNor.GarviLia
''' <summary>
''' The ProgId equals AddInName, so the HKCU Addins subkey written by RegisterFunction names this
''' COM class, and the Guid gives the CLSID key path that RegisterFunction builds from type.GUID.
''' </summary>
<ProgId("GalviNor.GarviLia"), Guid("300360ED-C750-4E0F-9A06-5646256B22AA"), ComVisible(True)> _
Public Class Addin

    Implements Extensibility.IDTExtensibility2, NetOffice.OfficeApi.IRibbonExtensibility

#Region " Extensibility Implementation IDTExtensibility2"

    ''' <summary>
    ''' Per-user base path under which Excel looks for COM add-ins; RegisterFunction and
    ''' UnregisterFunction append AddInName to it.
    ''' </summary>
    Private Shared ReadOnly strRegKey As String = "SOFTWARE\Microsoft\Office\Excel\Addins\"
    Private Shared ReadOnly AddInName As String = "GalviNor.GarviLia"
    Private Shared ReadOnly Description As String = "GalviNor.GarviLia"
    Private Shared ReadOnly strFriendly As String = "GalviNor.GarviLia"

    ''' <summary>
    ''' NetOffice wrapper created in OnConnection, also published as Globle.ExcelApp for the rest of
    ''' the add-in, and disposed in OnDisconnection.
    ''' </summary>
    Private ExcelApp As Application
    Private mSelectedIndex As Integer
    Private mTargetSheet As NetOffice.ExcelApi.Worksheet
    Private mInputForm As TextInputDialogs.TextInputForm
    Private mState As Object = 0


    ''' <summary>
    ''' Call when Excel load the addin.
    ''' </summary>
    ''' <param name="Application">Excel Application object</param>
    ''' <param name="ConnectMode"></param>
    ''' <param name="AddInInst"></param>
    ''' <param name="custom"></param>
    ''' <remarks></remarks>
    Public Sub OnConnection(ByVal Application As Object, ByVal ConnectMode As Extensibility.ext_ConnectMode, ByVal AddInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        ' Any exception in the setup below, including a non-numeric key remainder in CLng, lands
        ' in the outer handler and is reported through Globle.ShowMessage instead of reaching
        ' Excel.
        Try
            ' excel application
            Me.ExcelApp = New Application(Nothing, Application)

            Globle.ExcelApp = Me.ExcelApp

            '  read enterprise unique id
            Dim entId As String
            ' The add-in folder is the directory of the loaded assembly, so ent.id must sit beside
            ' the DLL; when the file is absent Globle.EnterpriseId is left as it was.
            Dim AddinFolder = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
            If System.IO.File.Exists(Path.Combine(AddinFolder, "ent.id")) Then
                entId = System.IO.File.ReadAllText(Path.Combine(AddinFolder, "ent.id"))
                Globle.EnterpriseId = entId
            End If

            '  get max excel capability
            Globle.ExcelMaxRows = CLng(Val(Globle.ExcelApp.Version))
            ' Version "16.0" parses to 16, so it takes the large-grid branch: 1048576 rows, 16384
            ' columns and the xlsx default extension; anything below 12 gets 65536 rows and 256
            ' columns.
            If IsNumeric(Me.ExcelApp.Version) Then
                If CDbl(Me.ExcelApp.Version) >= 12 Then
                    Globle.ExcelMaxRows = 1048576
                    Globle.ExcelMaxColumns = 16384
                    Globle.ExcelDefaultExt = My.Resources.File_Const_Ext_xlsx
                Else
                    Globle.ExcelMaxRows = 65536
                    Globle.ExcelMaxColumns = 256
                    Globle.ExcelDefaultExt = My.Resources.File_Const_Ext_xls
                End If
            Else
                ' Reached when the version text does not parse as a number in the current culture;
                ' only the listed version strings get the large grid, any other text falls back to
                ' the small grid.
                If _
                Me.ExcelApp.Version = "12.0" Or _
                Me.ExcelApp.Version = "13.0" Or _
                Me.ExcelApp.Version = "14.0" Or _
                Me.ExcelApp.Version = "15.0" Or _
                Me.ExcelApp.Version = "16.0" Or _
                Me.ExcelApp.Version = "17.0" Then
                    Globle.ExcelMaxRows = 1048576
                    Globle.ExcelMaxColumns = 16384
                    Globle.ExcelDefaultExt = My.Resources.File_Const_Ext_xlsx
                Else
                    Globle.ExcelMaxRows = 65536
                    Globle.ExcelMaxColumns = 256
                    Globle.ExcelDefaultExt = My.Resources.File_Const_Ext_xls
                End If
            End If

            '  check whether register key exist
            Dim validator As New SerialValidation.SerialChecker()

            Dim lcsref As RegistryKey
            Dim keystr As String
            Dim assentid As String
            '  read register key
            Try
                ' If the key is missing, OpenSubKey returns Nothing and GetValue throws; the empty
                ' Catch swallows that, so keystr stays Nothing and the check below marks the key
                ' unavailable.
                lcsref = Registry.CurrentUser.OpenSubKey("Software\Talredor\Zhituadd.ins", False)
                keystr = CStr(lcsref.GetValue("KeyStr"))
                assentid = CStr(lcsref.GetValue("EntId"))
                lcsref.Close()
            Catch ex As Exception

            End Try

            '  validate is the register key match
            Common.IsKeyAvailable = True
            ' Outcomes: no stored key sets IsKeyAvailable False; an empty or missing enterprise id
            ' ends setup with the flag left True; a checksum mismatch sets it False. Each of these
            ' exits before the processing limits further down are assigned.
            If Not keystr Is Nothing Then
                If assentid Is Nothing Then
                    assentid = ""
                End If
                If assentid = "" Then
                    Exit Sub
                End If
                ' After the fixed marker text is removed, a remainder longer than 8 characters
                ' loses its first 8; for example "ABCDEFGH12345" becomes "12345". Shorter
                ' remainders have the enterprise id text removed instead.
                Dim akstrA As String = keystr.Replace("TalredorJYGZDEZhituAdd.ins", "")
                If Len(akstrA) > 8 Then
                    akstrA = akstrA.Substring(8)
                Else
                    akstrA = akstrA.Replace(assentid, "")
                End If

                ' CLng needs the remainder to be numeric; the resulting number is checked by
                ' SerialChecker.MatchesChecksum.
                If Not validator.MatchesChecksum(CLng(akstrA)) Then
                    Common.IsKeyAvailable = False
                    Exit Sub
                End If
            Else
                Common.IsKeyAvailable = False
                Exit Sub
            End If

            ' The row and column limits mirror the grid size chosen above, while the worksheet,
            ' workbook and file counts are fixed caps.
            Globle.MAX_PROCESS_COLUMNS = Globle.ExcelMaxColumns
            Globle.MAX_PROCESS_ROWS = Globle.ExcelMaxRows

            Globle.MAX_PROCESS_WORKSHEETS = 65535
            Globle.MAX_PROCESS_WORKBOOKS = 65535
            Globle.MAX_PROCESS_FILES = 21474836
        Catch ex As Exception
            ' The message resource is formatted with a newline and the exception text, then shown
            ' through the shared Globle helper.
            Dim strMSG As String = String.Format(My.Resources.UnexpectedException, System.Environment.NewLine, ex.Message.ToString)
            Globle.ShowMessage(strMSG, ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Unload addin while excel exit.
    ''' </summary>
    ''' <param name="RemoveMode"></param>
    ''' <param name="custom"></param>
    ''' <remarks></remarks>
    Public Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
        Try
            ' Disposing the NetOffice Application wrapper releases the COM proxies it holds for
            ' Excel; the check covers a failed or skipped OnConnection.
            If Not IsNothing(Me.ExcelApp) Then
                Me.ExcelApp.Dispose()
            End If
        Catch ex As Exception
            Dim strMSG As String = String.Format(My.Resources.UnexpectedException, System.Environment.NewLine, ex.Message)
            MessageBox.Show(strMSG, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Not used by this addin
    ''' </summary>
    ''' <param name="custom"></param>
    ''' <remarks></remarks>
    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete

    End Sub

    ''' <summary>
    ''' Not used by this addin
    ''' </summary>
    ''' <param name="custom"></param>
    ''' <remarks></remarks>
    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate

    End Sub

    ''' <summary>
    ''' Not used by this addin
    ''' </summary>
    ''' <param name="custom"></param>
    ''' <remarks></remarks>
    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown

    End Sub

#End Region

#Region " Class Factory Registration Functions "

    ''' <summary>
    ''' Runs when the assembly is registered for COM. It points the class's InprocServer32 key at
    ''' the assembly's CodeBase, marks the CLSID Programmable, and creates the HKCU Excel Addins
    ''' entry that makes Excel load the add-in.
    ''' </summary>
    <ComRegisterFunction()> <SecurityPermission(SecurityAction.Demand)> Public Shared Sub RegisterFunction(ByVal type As Type)
        Try
            Const COM As String = "CLSID\"
            Const PSA As String = "\InprocServer32"

            Dim key As RegistryKey
            Dim key2 As RegistryKey
            Dim keystr As String

            Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetAssembly(GetType(Addin))

            key = Registry.ClassesRoot.CreateSubKey(COM & type.GUID.ToString.ToUpper & PSA)
            ' CodeBase tells COM where to load the assembly from; the default value stays the
            ' runtime loader that regasm writes.
            key.SetValue("CodeBase", assembly.CodeBase)
            key.Close()

            ' The ProgId subkey's default value is set to the assembly CodeBase.
            key = Registry.ClassesRoot.CreateSubKey(COM & type.GUID.ToString.ToUpper & "\ProgId")
            key.SetValue("", assembly.CodeBase)
            key.Close()


            ' CreateSubKey opens the key if it exists; GetValue returns Nothing when no default
            ' value is set, and only then is CLASS_MenuBarSubClient written, so an existing value
            ' is kept.
            key = Registry.ClassesRoot.CreateSubKey("Excel.Sheet.8\CLSID")
            keystr = CStr(key.GetValue(""))
            If IsNothing(keystr) Then
                key.SetValue("", CLASS_MenuBarSubClient)
            End If
            key.Close()

            Registry.ClassesRoot.CreateSubKey(COM & type.GUID.ToString.ToUpper & "\Programmable")

            Registry.CurrentUser.CreateSubKey(strRegKey & AddInName)

            key2 = Registry.CurrentUser.OpenSubKey(strRegKey & AddInName, True)
            ' LoadBehavior 3 is the Office value for a COM add-in that loads at Excel startup;
            ' Description and FriendlyName are what Excel's COM add-ins dialog shows.
            key2.SetValue("LoadBehavior", 3)
            key2.SetValue("Description", CStr(Description))
            key2.SetValue("FriendlyName", CStr(strFriendly))
            key2.Close()

        Catch ex As Exception
            Dim strError As String

            strError = String.Format(My.Resources.UnexpectedException, ex.Message, System.Environment.NewLine)
            MessageBox.Show(My.Resources.RegisterError & strError, My.Resources.RegisterError_Title & AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the Programmable subkey and the HKCU Addins entry; passing False to
    ''' DeleteSubKey keeps a missing key from throwing, so unregistering twice is harmless.
    ''' </summary>
    <ComUnregisterFunction()> <SecurityPermission(SecurityAction.Demand)> Public Shared Sub UnregisterFunction(ByVal type As Type)
        Try
            Const COM As String = "CLSID\"

            Registry.ClassesRoot.DeleteSubKey(COM & type.GUID.ToString.ToUpper & "\Programmable", False)

            Registry.CurrentUser.DeleteSubKey(strRegKey & AddInName, False)

        Catch ex As Exception
            Dim strError As String

            strError = String.Format(My.Resources.UnexpectedException, ex.Message, System.Environment.NewLine)
            MessageBox.Show(My.Resources.RegisterError & strError, My.Resources.UnregisterError_Title & AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "IRibbonExtensibility Members"

    ''' <summary>
    ''' Excel calls this once for the ribbon XML; on any failure the error is shown and an empty
    ''' string is returned.
    ''' </summary>
    Public Function GetCustomUI(ByVal RibbonID As String) As String Implements NetOffice.OfficeApi.IRibbonExtensibility.GetCustomUI
        Try
            Return LoadResource("customUI.xml")
        Catch ex As Exception
            Dim strError As String = String.Format(My.Resources.UnexpectedException, ex.Message, System.Environment.NewLine)
            MessageBox.Show(My.Resources.RibbonError & strError, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

#End Region

#Region "ribbon button callbacks"

    Public Sub Ribbon_Load(ByVal ribbonUI As NetOffice.OfficeApi.IRibbonUI)

    End Sub

    ''' <summary>
    ''' The manifest resource name is the assembly name, a dot and the file name, so customUI.xml is
    ''' looked up as "&lt;assembly name&gt;.customUI.xml"; a missing resource raises an IOException
    ''' with the ReadEmbeddedUIError text.
    ''' </summary>
    Private Shared Function LoadResource(ByVal name As String) As String
        Dim assm As System.Reflection.Assembly = GetType(Addin).Assembly
        Dim myStream As Stream = assm.GetManifestResourceStream(assm.GetName().Name & "." & name)
        If IsNothing(myStream) Then
            Throw New IOException(My.Resources.ReadEmbeddedUIError)

        Else
            Dim myReader As New StreamReader(myStream)
            If IsNothing(myReader) Then
                Throw New IOException(My.Resources.ReadEmbeddedUIError)
            Else
                Dim result As String = myReader.ReadToEnd()
                myStream.Close()
                myReader.Close()
                Return result
            End If
        End If
    End Function

    ''' <summary>
    ''' Managed layout of the shell's file-info record filled by SHGetFileInfo; the two fixed string
    ''' sizes must match the native buffer sizes or marshalling reads the wrong bytes.
    ''' </summary>
    Private Structure ShellFileInfo
        Public IconHandle As IntPtr
        Public IconIndex As Integer
        Public Attributes As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public DisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
        Public TypeName As String
    End Structure


    ''' <summary>
    ''' Ribbon callback giving the hover text for each control id; unknown ids get an empty string,
    ''' and after an exception the error is shown and the function returns Nothing.
    ''' </summary>
    Public Function GetScreenTip(ByVal control As NetOffice.OfficeApi.IRibbonControl) As String
        Try
            PrepareMenuCall()
            With control
                Select Case (control.Id)

                    Case "btnInputData"
                        Return My.Resources.btnInputData_Tip
                    Case "MenuSheets"
                        Return "Worksheet tools"
                    Case "btnMultiSheetToOne"
                        Return My.Resources.btnMultiSheetToOne_Tip
                    Case "btnExcelOp"
                        Return "Import worksheets from workbooks"
                    Case "btnTableMatching"
                        Return My.Resources.btnTableMatching_Tip
                    Case "btnTextSplit"
                        Return "Split a workbook into worksheets"
                    Case "btnSearchFromExcels"
                        Return My.Resources.btnSearchFromExcels_Tip
                    Case "btnTableGroupBy"
                        Return My.Resources.btnTableGroupBy_Tip
                    Case "btnTableQuery"
                        Return My.Resources.btnTableQuery_Tip
                    Case "btnExportXls"
                        Return "Merge text files into one worksheet"
                    Case Else
                        Return ""
                End Select
            End With

        Catch ex As Exception
            Dim strError As String = String.Format(My.Resources.UnexpectedException, ex.Message, System.Environment.NewLine)
            MessageBox.Show(My.Resources.btnVerifyOptions_Error & strError, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Ribbon callback mapping control ids to embedded bitmaps; btnExcelOp and btnExportXls share
    ''' the same image, and any unlisted id gets Nothing, so the ribbon shows no picture.
    ''' </summary>
    Public Function GetImage(ByVal control As NetOffice.OfficeApi.IRibbonControl) As System.Drawing.Bitmap

        With control
            Select Case (control.Id)
                Case "btnInputData"
                    Return My.Resources.btnInputData
                Case "MenuTable"
                    Return My.Resources.MenuTable
                Case "btnTableQuery"
                    Return My.Resources.btnTableQuery
                Case "btnTableGroupBy"
                    Return My.Resources.btnTableGroupBy
                Case "btnTableMatching"
                    Return My.Resources.btnTableMatching

                Case "MenuSheets"
                    Return My.Resources.MenuSheets

                Case "btnMultiSheetToOne"
                    Return My.Resources.btnMultiSheetToOne
                Case "btnHelp"
                    Return My.Resources.help_icon_32
                Case "btnSearchFromExcels"
                    Return My.Resources.SearchExcels
                Case "btnExcelOp"
                    Return My.Resources.export
                Case "btnExportXls"
                    Return My.Resources.export
            End Select
        End With
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses the control's Tag as a file path and asks the shell for that file's icon, which becomes
    ''' the button bitmap; any failure is swallowed and Nothing is returned.
    ''' </summary>
    Public Function GetDynamicImage(ByVal control As NetOffice.OfficeApi.IRibbonControl) As System.Drawing.Bitmap
        Try
            Dim paths As String = control.Tag
            Dim FII As New ShellFileInfo
            Dim result As IntPtr = Addin.SHGetFileInfo(paths, 0, FII, Marshal.SizeOf(FII), CInt(&H101))
            Dim IconHandle As IntPtr = FII.IconHandle
            Dim icn As Icon = Icon.FromHandle(IconHandle)
            Return icn.ToBitmap
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    Public Function GetDocumentDynamicImage(ByVal control As NetOffice.OfficeApi.IRibbonControl) As System.Drawing.Bitmap
        ' The Tag is split on colons and the second piece is used as the path, so a tag like
        ' "x:report.xlsx" looks up "report.xlsx"; a tag with no colon makes arrTag(1) throw inside
        ' the Try, which returns Nothing.
        Dim arrTag As String() = Split(control.Tag, ":")

        Try
            Dim FII As New ShellFileInfo
            Dim result As IntPtr = Addin.SHGetFileInfo(arrTag(1), 0, FII, Marshal.SizeOf(FII), CInt(&H101))
            Dim IconHandle As IntPtr = FII.IconHandle
            Dim icn As Icon = Icon.FromHandle(IconHandle)
            Return icn.ToBitmap
        Catch ex As Exception

        End Try


        Return Nothing
    End Function

    ''' <summary>
    ''' The supertip text is the control's Tag unchanged; an error is shown in a message box and
    ''' Nothing is returned.
    ''' </summary>
    Public Function GetDynamicSupertip(ByVal control As NetOffice.OfficeApi.IRibbonControl) As String
        Try
            Return control.Tag
        Catch ex As Exception
            MsgBox("Exception occured: " & ex.Message, MsgBoxStyle.Critical, My.Resources.MSGBOX_TITLE)
        End Try
        Return Nothing
    End Function

    Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" Alias "SHGetFileInfo" (ByVal pszPath As String, ByVal dwAttributes As Integer, ByRef psfi As ShellFileInfo, ByVal cbSizeFileInfo As Integer, ByVal uFlags As Integer) As IntPtr

    ''' <summary>
    ''' Called at the start of the screen tip and action callbacks; its body is empty, so those
    ''' calls have no effect.
    ''' </summary>
    Private Sub PrepareMenuCall()
    End Sub

    ''' <summary>
    ''' Central ribbon button handler: it refuses to run while a protected-view window is open, then
    ''' dispatches on control.Id, and ids not listed do nothing.
    ''' </summary>
    Public Sub OnAction(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Try
            PrepareMenuCall()
            With Me.ExcelApp
                Try
                    ' Protected-view windows are checked only for version 13 and above; if reading
                    ' the version or the window collection throws, the empty Catch lets dispatch
                    ' continue.
                    If CDbl(Me.ExcelApp.Version) >= 13 AndAlso Globle.ExcelApp.ProtectedViewWindows.Count > 0 Then
                        '说明是微软的保护视图。
                        MessageBox.Show(My.Resources.OnAction_ProtectViewon, My.Resources.MSGBOX_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                Dim vID As String
                vID = control.Id
                Select Case vID
                    Case "btnInputData"
                        OnInputData(control)
                    Case "btnMultiSheetToOne"
                        Call ExcelSheetConsolidation.SheetConsolidator.ConsolidateWorkbook()
                    Case "btnTableMatching"
                        TableMatching(control)
                    Case "btnExcelOp"
                        ExportData(control)
                    Case "btnTextSplit"
                        TextSplit(control)
                    Case "gqsgdklcdp"
                        CopymoveSheetsToNewBook(control)
                    Case "btnTableGroupBy"
                        TableGroupBy(control)
                    Case "btnTableQuery"
                        TableSelect(control)
                    Case "btnHelp"
                        ShowHelp(control)
                    Case "fzsliud"
                        TableToDatabase(control)
                    ' The btnExportXls button runs SearchFromExcels, which opens
                    ' FormMutipleTextToOne.
                    Case "btnExportXls"
                        SearchFromExcels(control)
                End Select
            End With
        Catch ex As Exception
            Globle.ShowMessage(My.Resources.btnVerifyOptions_Error, ex, True)
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' Opens FormMutipleBooksToOneSheet on the active workbook as a modeless window, so this
    ''' returns at once.
    ''' </summary>
    Private Sub TableMatching(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Try
            Dim form As New FormMutipleBooksToOneSheet()
            Call form.SetActiveWorkbook(Globle.ExcelApp.ActiveWorkbook)
            form.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Opens FormMutipleTextToOne bound to the active workbook, without waiting for it to close.
    ''' </summary>
    Private Sub SearchFromExcels(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Try
            Dim form As New FormMutipleTextToOne()
            Call form.SetExcelWorkbook(Globle.ExcelApp.ActiveWorkbook)
            form.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Opens SheetSelectionForm for the active workbook as a modeless window.
    ''' </summary>
    Private Sub TableSelect(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Try
            Dim form As New SheetNameSelector.SheetSelectionForm()
            Call form.SetWorkbook(Globle.ExcelApp.ActiveWorkbook)
            form.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Opens SearchReplaceForm pre-filled from the selection: the first selected column's address
    ''' becomes the search text, and when more than one column is selected the next column's address
    ''' becomes the replace text. For B2:D5 that gives "$B$2:$B$5" and "$C$2:$C$5".
    ''' </summary>
    Private Sub TableGroupBy(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Dim form As ExcelSearchReplace.SearchReplaceForm
        Dim eColSheet As Integer
        Dim eRowSheet As Long
        Dim sColSheet As Integer
        Dim sRowSheet As Long
        Try

            form = New ExcelSearchReplace.SearchReplaceForm
            form.SetWorkbook(Globle.ExcelApp.ActiveWorkbook)

            ' The end column and row are read from the last column and last row of the selection;
            ' a selection that is not a range makes these property reads throw into the Catch.
            If Not Globle.ExcelApp.Selection Is Nothing Then
                sColSheet = Globle.ExcelApp.Selection.Column
                eColSheet = Globle.ExcelApp.Selection.Columns(Globle.ExcelApp.Selection.Columns.Count).Column

                sRowSheet = Globle.ExcelApp.Selection.Row
                eRowSheet = Globle.ExcelApp.Selection.Rows(Globle.ExcelApp.Selection.Rows.Count).Row

                form.SetSearchText(Globle.ExcelApp.ActiveWorkbook.ActiveSheet.Range(
                                   Globle.ExcelApp.ActiveWorkbook.ActiveSheet.Cells(sRowSheet, sColSheet),
                                   Globle.ExcelApp.ActiveWorkbook.ActiveSheet.Cells(eRowSheet, sColSheet)).Address)
                If eColSheet > sColSheet Then
                    form.SetReplaceText(Globle.ExcelApp.ActiveWorkbook.ActiveSheet.Range(
                                        Globle.ExcelApp.ActiveWorkbook.ActiveSheet.Cells(sRowSheet, sColSheet + 1),
                                        Globle.ExcelApp.ActiveWorkbook.ActiveSheet.Cells(eRowSheet, sColSheet + 1)).Address)
                End If

            Else
                form.SetSearchText("")
            End If
            form.Show()


        Catch ex As Exception
            MessageBox.Show(ex.Message, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds an index sheet named by the DataDisplay resource at the front of the active workbook
    ''' and lists every other sheet's name in column A from row 1, optionally as hyperlinks. With
    ''' sheets Sales and Costs, A1 gets "Sales" and A2 gets "Costs".
    ''' </summary>
    Private Sub CopymoveSheetsToNewBook(ByVal control As NetOffice.OfficeApi.IRibbonControl)

        Dim book As NetOffice.ExcelApi.Workbook
        Dim wsCate As NetOffice.ExcelApi.Worksheet = Nothing
        book = Nothing

        Dim mbRes As Integer
        Dim iRow As Long
        Dim ws As NetOffice.ExcelApi.Worksheet

        Try

            book = Globle.ExcelApp.ActiveWorkbook

            ' When the index sheet already exists, Yes deletes and recreates it and No reuses it
            ' as it is; either way it ends up in wsCate.
            If Common.isSheetExist(book, My.Resources.DataDisplay) Then
                If MessageBox.Show(My.Resources.CreateDataExist, My.Resources.MSGBOX_TITLE, MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' Alerts are turned off only around Delete so Excel does not ask for
                    ' confirmation, and are restored straight after.
                    Globle.ExcelApp.DisplayAlerts = False
                    CType(book, NetOffice.ExcelApi.Workbook).Worksheets(My.Resources.DataDisplay).Delete()
                    Globle.ExcelApp.DisplayAlerts = True
                    wsCate = CType(book, NetOffice.ExcelApi.Workbook).Worksheets.Add(CType(book, NetOffice.ExcelApi.Workbook).Worksheets(1))
                    wsCate.Name = My.Resources.DataDisplay
                Else
                    wsCate = CType(book, NetOffice.ExcelApi.Workbook).Worksheets(My.Resources.DataDisplay)
                End If
            Else
                wsCate = CType(book, NetOffice.ExcelApi.Workbook).Worksheets.Add(CType(book, NetOffice.ExcelApi.Workbook).Worksheets(1))
                wsCate.Name = My.Resources.DataDisplay
            End If
            ' Yes adds hyperlinks, No writes plain names, and Cancel stops here, after the index
            ' sheet has already been created or reused.
            mbRes = MessageBox.Show(My.Resources.ExcelLinkMessage, My.Resources.MSGBOX_TITLE, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If mbRes = vbCancel Then Exit Sub

            iRow = 1

            For Each ws In CType(book, NetOffice.ExcelApi.Workbook).Sheets
                ' The index sheet skips itself so it does not list its own name.
                If wsCate.Name <> ws.Name Then
                    wsCate.Cells(iRow, 1).Value = ws.Name
                    If mbRes = vbYes Then
                        ' The sheet name is wrapped in single quotes so names with spaces or
                        ' punctuation still resolve to cell A1 of that sheet.
                        wsCate.Cells(iRow, 1).Hyperlinks.Add(wsCate.Cells(iRow, 1), "", "'" & ws.Name & "'!A1")
                    End If
                    iRow = iRow + 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Opens FormSplitWorkbookToSheets modeless; no workbook is passed to it here.
    ''' </summary>
    Private Sub TextSplit(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Try
            Dim form As New FormSplitWorkbookToSheets()
            form.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens FormImportSheetsFromWorkbooks modeless; no workbook is passed to it here.
    ''' </summary>
    Private Sub ExportData(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Try
            Dim form As FormImportSheetsFromWorkbooks
            form = New FormImportSheetsFromWorkbooks
            form.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the help workbook whose file name comes from the helpBook resource, resolved against
    ''' Globle.DllFolder.
    ''' </summary>
    Private Sub ShowHelp(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Try
            Dim strHelp As String = Path.Combine(Globle.DllFolder, My.Resources.helpBook)

            Globle.ExcelApp.Workbooks.Open(strHelp)

        Catch ex As Exception
            MessageBox.Show(ex.Message, AddInName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Handles dynamic ribbon items whose Tag holds a workbook path: a non-empty tag is opened in
    ''' Excel. An empty tag shows the file-not-found message and activates the configuration sheet
    ''' of ThisWorkbook.
    ''' </summary>
    Public Sub OnDynamicAction(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Try
            PrepareMenuCall()
            With Me.ExcelApp

                If Not control.Tag = "" Then
                    .Workbooks.Open(control.Tag)

                Else
                    Dim strFormat As String = My.Resources.File_NotExist
                    MsgBox(String.Format(strFormat, control.Tag), MsgBoxStyle.Critical, My.Resources.MSGBOX_TITLE)
                    .ThisWorkbook.Worksheets(My.Resources.Worksheet_Name_Configuration).Activate()
                End If
            End With
        Catch ex As Exception
            Globle.ShowMessage(My.Resources.Message_OnDynamicAction_Exception, ex, False)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Collects the target block and column list into AddinState.Session.SheetSettings, then opens
    ''' FormDataInput, which reads those settings. An empty active sheet stops here with a message.
    ''' </summary>
    Private Sub OnInputData(ByVal control As NetOffice.OfficeApi.IRibbonControl)
        Try
            If XlsUtil.isSheetEmpty(CType(Globle.ExcelApp.ActiveWorkbook.ActiveSheet, NetOffice.ExcelApi.Worksheet)) Then
                MessageBox.Show(My.Resources.Empty_Sheet, My.Resources.MSGBOX_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim rowindex As Integer
            Dim colindex As Integer
            Dim sRowSheet As Long

            Dim currRange As NetOffice.ExcelApi.Range
            currRange = CType(Globle.ExcelApp.Selection, NetOffice.ExcelApi.Range)
            ' The start row is taken before any expansion, so it is the row the user actually
            ' selected, not the top of the region.
            sRowSheet = currRange.Row
            ' A single selected cell is widened to its CurrentRegion, the block bounded by empty
            ' rows and columns; a larger selection is used as it is.
            If currRange.Rows.Count = 1 And currRange.Columns.Count = 1 Then
                Dim sheetname As String = currRange.Worksheet.Name
                currRange = currRange.CurrentRegion
            End If

            AddinState.Session.SheetSettings.StartRow = currRange.Row
            ' For a block of 8 rows starting at row 3 this gives EndRow 3 + 8 - 1 = 10.
            AddinState.Session.SheetSettings.EndRow = AddinState.Session.SheetSettings.StartRow + currRange.Rows.Count - 1

            ' The stored setting is the settings form's DisplayLastRowWhenLoadForm (default "0"). At "1"
            ' input starts on the first row after the region, row 11 for A3:D10. Otherwise it starts
            ' at the originally selected row.
            rowindex = CInt(GetSetting(My.Resources.REGISTER_SYSTEM_CODING, My.Resources.INPUTDATA_FORM, My.Resources.HEADER_STATUS, "0"))
            If rowindex = 1 Then
                AddinState.Session.SheetSettings.CurrentRow = AddinState.Session.SheetSettings.EndRow + 1
            Else
                AddinState.Session.SheetSettings.CurrentRow = sRowSheet
            End If
            ' The second stored setting chooses whether hidden columns are left out of the input
            ' form: 1 keeps only visible columns, and any other value keeps all of them.
            colindex = CInt(GetSetting(My.Resources.REGISTER_SYSTEM_CODING, My.Resources.INPUTDATA_FORM, My.Resources.DATA_STATUS, "0"))

            ' For a block starting in column 3 that is 4 columns wide, EndColumn is 3 + 4 - 1 = 6.
            AddinState.Session.SheetSettings.EndColumn = currRange.Column + currRange.Columns.Count - 1
            AddinState.Session.SheetSettings.StartColumn = currRange.Column
            AddinState.Session.SheetSettings.ShowHideCol = False
            AddinState.Session.SheetSettings.Columns = New List(Of Integer)


            ' With columns 2 to 5 and column 4 hidden, Columns becomes 2, 3, 5 and ShowHideCol is
            ' set True.
            If colindex = 1 Then
                ' store show columns, ignore hidden columns
                For Each col As Object In currRange.Columns
                    If Not col.Hidden Then
                        AddinState.Session.SheetSettings.Columns.Add(CInt(col.Column))
                    Else
                        AddinState.Session.SheetSettings.ShowHideCol = True
                    End If
                Next
            Else
                For Each col As Object In currRange.Columns
                    AddinState.Session.SheetSettings.Columns.Add(CInt(col.Column))
                Next
            End If


            ' SheetIndex receives the worksheet's name, not its position.
            AddinState.Session.SheetSettings.SheetIndex = currRange.Worksheet.Name
            currRange = Nothing
            Dim f As New FormDataInput(Globle.ExcelApp.ActiveWorkbook)
            ' A trial limit closes the form while it is being built.
            If Not f.IsDisposed Then f.Show()
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub


    ''' <summary>
    ''' The button id fzsliud opens FormRegisterEnterprise modeless.
    ''' </summary>
    Private Sub TableToDatabase(ByVal control As NetOffice.OfficeApi.IRibbonControl)

        Dim myRegister As New FormRegisterEnterprise()

        Call myRegister.Show()

    End Sub


#End Region

End Class
End Namespace
