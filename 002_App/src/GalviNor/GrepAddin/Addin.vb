' Connects a COM add-in to Excel. On load it wraps the host Application in a NetOffice object that
' is shared through Globle, sets row and column limits from the Excel version, and checks a
' registry key before it raises the processing limits. Ribbon callbacks supply tooltips, images
' and the custom UI XML from an embedded resource, and OnAction sends each button Id to a method
' that opens a non-modal form. RegisterFunction and UnregisterFunction write and remove the CLSID
' entries and the per-user add-in entries during COM registration. OnStartupComplete and OnAction
' read the Application field, so OnConnection must set it first.
Imports Extensibility
Imports NetOffice.OfficeApi
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Reflection

Namespace GalviNor.GrepAddin
''' <summary>
''' COM Addin für Ribbon Grep Datei
''' </summary>
<ProgId("GalviNor.GrepAddin"), _
 Guid("658C6CF2-B029-4C01-9D28-C44B54AE0D13"), _
 ComVisible(True)> _
Public Class Addin
    Implements IDTExtensibility2, IRibbonExtensibility

    ''' <summary>
    ''' Built from character codes. Reg_Addin_Subkey followed by Messagebox_Title forms the
    ''' CurrentUser key path that RegisterFunction creates and UnregisterFunction deletes.
    ''' </summary>
    Private Shared ReadOnly Reg_Addin_Subkey As String = ChrW(83) + ChrW(111) + ChrW(102) + ChrW(116) + ChrW(119) + ChrW(97) + ChrW(114) + ChrW(101) + ChrW(92) + ChrW(77) + ChrW(105) + ChrW(99) + ChrW(114) + ChrW(111) + ChrW(115) + ChrW(111) + ChrW(102) + ChrW(116) + ChrW(92) + ChrW(79) + ChrW(102) + ChrW(102) + ChrW(105) + ChrW(99) + ChrW(101) + ChrW(92) + ChrW(65) + ChrW(100) + ChrW(100) + ChrW(105) + ChrW(110) + ChrW(115)
    ''' <summary>
    ''' Caption for every error box in this class, and also the last segment of the per-user add-in
    ''' registry key.
    ''' </summary>
    Private Shared ReadOnly Messagebox_Title As String = ChrW(71) + ChrW(114) + ChrW(101) + ChrW(112) + ChrW(69) + ChrW(120) + ChrW(99) + ChrW(101) + ChrW(108) + ChrW(65) + ChrW(100) + ChrW(100) + ChrW(105) + ChrW(110)
    ''' <summary>
    ''' Used only as the FriendlyName value written in RegisterFunction.
    ''' </summary>
    Private Shared ReadOnly Ribbon_Tab_ID As String = ChrW(76) + ChrW(101) + ChrW(114) + ChrW(110) + ChrW(104) + ChrW(105) + ChrW(108) + ChrW(102) + ChrW(101) + ChrW(108) + ChrW(100)
    ''' <summary>
    ''' Used only as the Description value written in RegisterFunction.
    ''' </summary>
    Private Shared ReadOnly Ribbon_Group_ID As String = ChrW(76) + ChrW(101) + ChrW(114) + ChrW(110) + ChrW(65) + ChrW(100) + ChrW(100) + ChrW(105) + ChrW(110)

    ''' <summary>
    ''' NetOffice wrapper around the host Application, set in OnConnection and disposed in
    ''' OnDisconnection. OnStartupComplete and OnAction read it, so a failed connection leaves them
    ''' working on Nothing, and their Catch blocks handle that.
    ''' </summary>
    Private Ribbon_Genau_Applikation As NetOffice.ExcelApi.Application
    Private MiddleMinutecount As Integer
    Private Ribbon_Genau_Tabelle As NetOffice.ExcelApi.Worksheet
    Private DynamicSuperTip As Object = 0

    ''' <summary>
    ''' Win32 shell call that fills a ShellFileInfo. Declare Auto marshals strings with the platform
    ''' character set, which the ByValTStr fields of the structure follow.
    ''' </summary>
    Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" ( _
             ByVal pszPath As String, _
             ByVal dwAttributes As Integer, _
             ByRef psfi As ShellFileInfo, _
             ByVal cbSizeFileInfo As Integer, _
             ByVal uFlags As Integer) As IntPtr

    Public Sub OnConnection(ByVal Application As Object, ByVal ConnectMode As Extensibility.ext_ConnectMode, _
       ByVal AddInInst As Object, ByRef custom As System.Array) _
       Implements Extensibility.IDTExtensibility2.OnConnection
        '/// What to do when the add-in is loaded
        Dim sDllFolder As String
        ' Both values stay Nothing when the registry read below fails. Test being Nothing is then
        ' the signal that no key exists.
        Dim userName As String = Nothing
        Dim test As String = Nothing
        Try
            ' Wraps the raw COM Application object that the host passes in, so the rest of the
            ' add-in uses typed NetOffice calls.
            Ribbon_Genau_Applikation = New NetOffice.ExcelApi.Application(Nothing, Application)
            ' Globle.ExcelApp shares this same wrapper with the forms opened from the ribbon.
            Globle.ExcelApp = Ribbon_Genau_Applikation
            Dim sXlaPath As String = System.Reflection.Assembly.GetExecutingAssembly().Location
            sDllFolder = IO.Path.GetDirectoryName(sXlaPath)
            ' The file is optional. When present, its entire text, including any trailing newline,
            ' becomes Globle.EnterpriseId.
            If IO.File.Exists(IO.Path.Combine(sDllFolder, "EnterpriseId.txt")) Then
                Globle.EnterpriseId = IO.File.ReadAllText(IO.Path.Combine(sDllFolder, "EnterpriseId.txt"))
            End If
            Globle.ExcelMaxRows = Globle.ExcelApp.Version
            ' A numeric version string is compared as a number. For example, "16.0" gives 16 >=
            ' 12, so the limits become 1048576 rows, 16384 columns and ".xlsx"; "11.0" gives the
            ' 65536 by 256 ".xls" limits.
            If IsNumeric(Ribbon_Genau_Applikation.Version) Then
                If Ribbon_Genau_Applikation.Version >= 12 Then
                    Globle.ExcelMaxRows = 1048576
                    Globle.ExcelMaxColumns = 16384
                    Globle.ExcelDefaultExt = ".xlsx"
                Else
                    Globle.ExcelMaxRows = 65536
                    Globle.ExcelMaxColumns = 256
                    Globle.ExcelDefaultExt = ".xls"
                End If
            ElseIf (Ribbon_Genau_Applikation.Version = "12.0" Or Ribbon_Genau_Applikation.Version = "12.1" Or Ribbon_Genau_Applikation.Version = "12.2" Or Ribbon_Genau_Applikation.Version = "12.3" Or Ribbon_Genau_Applikation.Version = "12.8" Or Ribbon_Genau_Applikation.Version = "12.9") Then
                Globle.ExcelMaxRows = 1048576
                Globle.ExcelMaxColumns = 16384
                Globle.ExcelDefaultExt = ".xlsx"
            Else
                Globle.ExcelMaxRows = 65536
                Globle.ExcelMaxColumns = 256
                Globle.ExcelDefaultExt = ".xls"
            End If
            Dim pr As New SerialValidation.SerialChecker
            Try
                ' If the key is absent, OpenSubKey returns Nothing and the next line throws. The
                ' empty Catch swallows that, so test stays Nothing and the key check below fails.
                Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("SortGrepAddinKey", False)
                test = key.GetValue("Test")
                userName = key.GetValue("UserName")
                key.Close()
            Catch ex As Exception
            End Try
            ' The flag starts as True, and every path below that rejects the key exits early. The
            ' process limits further down are assigned only when a Test value exists, the user
            ' name is not empty, and MatchesChecksum accepts the number.
            Common.IsKeyAvailable = True
            If test IsNot Nothing Then
                If userName Is Nothing Then userName = ""
                If userName = "" Then
                    Exit Sub
                End If
                ' The prefix and the user name are both removed from the stored value, and the
                ' remainder is parsed as a Long. If the remainder is not numeric, CLng throws and
                ' the outer Catch shows the initialization error, leaving the process limits
                ' unassigned.
                If Not pr.MatchesChecksum(CLng(test.Replace("LICENSE_KEY_PREFIX_PLACEHOLDER", "").Replace(userName, ""))) Then
                    Common.IsKeyAvailable = False
                    Exit Sub
                End If
            Else
                Common.IsKeyAvailable = False
                Exit Sub
            End If

            ' Reached only after the key check passes. Row and column limits follow the
            ' version-based sizes chosen above, while worksheet, workbook and file counts get
            ' fixed ceilings.
            Globle.MAX_PROCESS_COLUMNS = Globle.ExcelMaxColumns
            Globle.MAX_PROCESS_ROWS = Globle.ExcelMaxRows
            Globle.MAX_PROCESS_WORKSHEETS = 65535
            Globle.MAX_PROCESS_WORKBOOKS = 65535
            Globle.MAX_PROCESS_FILES = 21474836
        Catch ex As Exception
            ' Any failure during connection is reported once and then swallowed, so Excel keeps
            ' loading even when the add-in is only partly set up.
            Dim errupt As String = String.Format("Initializing error !!{0}{1}", System.Environment.NewLine, ex.Message.ToString())
            MessageBox.Show(errupt, Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, _
      ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
        Try
            ' Disposing releases the NetOffice wrapper that OnConnection created. The check skips
            ' disposal when the connection failed before the wrapper existed.
            If IsNothing(Ribbon_Genau_Applikation) = False Then
                Ribbon_Genau_Applikation.Dispose()
            End If
        Catch ex As Exception
            Dim errupt As String = String.Format("Closing deep error !!{0}{1}", System.Environment.NewLine, ex.Message)
            MessageBox.Show(errupt, Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the Office UI language ID for Excel versions 12 and 14, defaulting to 1033 when no
    ''' registry value is found.
    ''' </summary>
    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
        'Get Translation of Excel menu
        Dim Local_Excel_Last As Integer = 1033

        Try
            Dim intVersionNo As Integer
            ' Both branches run only when Version parses as a whole number equal to 14 or 12. Any
            ' other text skips the lookup and keeps the default.
            If Integer.TryParse(Ribbon_Genau_Applikation.Version, intVersionNo) Then
                If intVersionNo = 14 Then
                    Try
                        Dim Reg_CounterKey_CU As Microsoft.Win32.RegistryKey
                        Reg_CounterKey_CU = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\14.0\Common\LanguageResources")
                        If Reg_CounterKey_CU Is Nothing = False Then
                            If Reg_CounterKey_CU.GetValue("UILanguage") Is Nothing = False Then
                                Local_Excel_Last = CLng(Reg_CounterKey_CU.GetValue("UILanguage"))
                            End If
                        End If
                    Catch ex As Exception
                        'Nothing
                    End Try
                    ' The LocalMachine value is read after the CurrentUser value, so when both
                    ' exist the machine-wide setting is the one kept.
                    Try 'For Administrator installed packages    
                        Dim Reg_CounterKey_LM As Microsoft.Win32.RegistryKey
                        Reg_CounterKey_LM = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Office\14.0\Common\LanguageResources")
                        If Reg_CounterKey_LM Is Nothing = False Then
                            If Reg_CounterKey_LM.GetValue("UILanguage") Is Nothing = False Then
                                Local_Excel_Last = CLng(Reg_CounterKey_LM.GetValue("UILanguage"))
                            End If
                        End If
                    Catch ex As Exception
                        'Nothing
                    End Try
                ElseIf intVersionNo = 12 Then
                    ' Same two-step lookup as the version 14 branch, using the 12.0 key path. Each
                    ' read has its own Try, so a failure in the CurrentUser read does not prevent
                    ' the LocalMachine read.
                    Try
                        Dim Reg_CounterKey_CU As Microsoft.Win32.RegistryKey
                        Reg_CounterKey_CU = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\12.0\Common\LanguageResources")
                        If Reg_CounterKey_CU Is Nothing = False Then
                            If Reg_CounterKey_CU.GetValue("UILanguage") Is Nothing = False Then
                                Local_Excel_Last = CLng(Reg_CounterKey_CU.GetValue("UILanguage"))
                            End If
                        End If
                    Catch
                        'Nothing
                    End Try
                    Try 'For Administrator installed packages
                        Dim Reg_CounterKey_LM As Microsoft.Win32.RegistryKey
                        Reg_CounterKey_LM = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Office\12.0\Common\LanguageResources")
                        If Reg_CounterKey_LM Is Nothing = False Then
                            If Reg_CounterKey_LM.GetValue("UILanguage") Is Nothing = False Then
                                Local_Excel_Last = CLng(Reg_CounterKey_LM.GetValue("UILanguage"))
                            End If
                        End If
                    Catch
                        'Nothing
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Appends the inner exception message when one exists, since COM interop errors often
            ' carry the useful text there.
            Dim innerMessage As String = ""
            If ex.InnerException IsNot Nothing Then innerMessage = ex.InnerException.Message
            Dim errupt As String = String.Format("Closing deep error !!{0}{1}", System.Environment.NewLine, ex.Message & " " & innerMessage)
            MessageBox.Show(errupt, Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate
    End Sub

    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown
    End Sub

    ''' <summary>
    ''' Runs during COM registration. It records the assembly location under the class CLSID, marks
    ''' the class in the add-in component category, and creates the per-user Office add-in key so
    ''' the host finds the add-in.
    ''' </summary>
    <ComRegisterFunction()> Public Shared Sub RegisterFunction(ByVal type As Type)
        Dim strDefault As String
        Try
            Dim asm As [Assembly] = [Assembly].GetAssembly(GetType(Addin))

            ' CreateSubKey opens the key if it already exists, so registering again overwrites
            ' CodeBase instead of failing.
            Dim key As RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("CLSID\{" & type.GUID.ToString().ToUpper() & "}\InprocServer32")
            key.SetValue("CodeBase", asm.CodeBase)
            key.Close()

            key = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("CLSID\{" & type.GUID.ToString().ToUpper() & "}\CodeBase")
            key.SetValue("CodeBase", asm.CodeBase)
            key.Close()

            ' This category entry is under a fixed CLSID, not the type's GUID. Its default value
            ' is set only when empty, so an existing default is kept.
            key = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("CLSID\{B5416678-E315-4254-AC81-A10B9A9D76A8}\Implemented Categories\{62C8FE65-4EBB-45e7-B440-6E39B2CDBF29}")
            strDefault = key.GetValue("")
            If IsNothing(strDefault) = True Then
                key.SetValue("", "GalviNor.GrepAddin")
            End If
            key.Close()

            Dim KeystringClient As String = "CLSID\{" & type.GUID.ToString().ToUpper() & "}\Implemented Categories\{62C8FE65-4EBB-45e7-B440-6E39B2CDBF29}"
            Dim key1 As RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeystringClient)

            ' The key is created first and then reopened writable, because the values below need
            ' write access.
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Reg_Addin_Subkey + Messagebox_Title)
            Dim CU As RegistryKey = Registry.CurrentUser.OpenSubKey(Reg_Addin_Subkey + Messagebox_Title, True)
            CU.SetValue("LoadBehavior", 3)
            CU.SetValue("FriendlyName", Ribbon_Tab_ID)
            CU.SetValue("Description", Ribbon_Group_ID)
            CU.Close()

        Catch ex As Exception
            ' Any registration failure is shown in a message box instead of being thrown, so the
            ' registration call itself does not fail.
            Dim errupt As String = String.Format("Error registering COM add-in !!{0}{1}", ex.Message, System.Environment.NewLine)
            MessageBox.Show("Excel register:" + errupt, "Error" + Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    <ComUnregisterFunction()> Public Shared Sub UnregisterFunction(ByVal type As Type)
        Try
            ' Passing False to DeleteSubKey makes a missing key a no-op, so unregistering twice
            ' does not raise an error.
            Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("CLSID\{" & type.GUID.ToString().ToUpper() & "}\Implemented Categories\{62C8FE65-4EBB-45e7-B440-6E39B2CDBF29}", False)
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(Reg_Addin_Subkey + Messagebox_Title, False)
        Catch ex As Exception
            Dim errupt As String = String.Format("Error registering COM add-in !!{0}{1}", ex.Message, System.Environment.NewLine)
            MessageBox.Show("Excel register:" + errupt, "Unregister error " + Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    #Region "implementation IRibbonExtensibility"

    ''' <summary>
    ''' Returns the tooltip text for each known control Id. Unknown Ids get an empty string, and
    ''' Nothing is returned only after an exception has been shown.
    ''' </summary>
    Public Function GetScreenTip(ByVal control As IRibbonControl) As String
        Try
            Initialize_Workbook_Application()
            Select Case control.Id
                Case "GrepTextAsExcel"
                    Return "搜索Excel文件内容"
                Case "GrepHelp"
                    Return "打开帮助文件"
                Case "FileLst"
                    Return "导出当前目录及子目录下文件列表"
                Case "FileRename"
                    Return "批量文件重命名"
                Case "MakeDirs"
                    Return "根据Excel表的列创建文件夹"
                Case "FileDup"
                    Return "根据文件内容删除重复文件"
                Case "FileCheck"
                    Return "检查Excel文件名，或文件内容是否有误"
                Case "FileDeleted"
                    Return "根据Excel表中的列，删除文件"
                Case "DeleteNotice"
                    Return "删除提示"
                Case "RegisterEnterprise"
                    Return "注册企业版"
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            Dim errupt As String = String.Format("Error registering COM add-in !!{0}{1}", ex.Message, System.Environment.NewLine)
            MessageBox.Show("Grep Text As Excel" + errupt, Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Maps control Ids to embedded bitmaps. "GrepHelp" reuses the GrepText image, and unknown Ids
    ''' return Nothing.
    ''' </summary>
    Public Function GetImage(ByVal control As IRibbonControl) As System.Drawing.Bitmap
        Select Case control.Id
            Case "GrepTextAsExcel"
                Return My.Resources.GrepExcel
            Case "GrepText"
                Return My.Resources.GrepText
            Case "GrepHelp"
                Return My.Resources.GrepText
            Case "FileLst"
                Return My.Resources.FileList
            Case "FileRename"
                Return My.Resources.FileRename
            Case "MakeDirs"
                Return My.Resources.FolderAdd
            Case "FileDup"
                Return My.Resources.FileDuplicate
            Case "FileCheck"
                Return My.Resources.FileCheck
            Case "Help"
                Return My.Resources.help_icon_32
            Case "FileDeleted"
                Return My.Resources.FileDeletion
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Treats the control Tag as a file path and turns the icon handle that SHGetFileInfo writes
    ''' into a bitmap. Any exception is swallowed and yields Nothing, so the ribbon simply shows no
    ''' image.
    ''' </summary>
    Public Function GetDynamicImage(ByVal control As IRibbonControl) As System.Drawing.Bitmap
        Try
            Dim fi As New ShellFileInfo()
            Dim path As String = control.Tag
            Dim hl As IntPtr = SHGetFileInfo(path, 0, fi, Marshal.SizeOf(fi), &H101)
            Return System.Drawing.Icon.FromHandle(fi.IconHandle).ToBitmap()
        Catch
        End Try
        Return Nothing
    End Function

    Public Function GetDocumentDynamicImage(ByVal control As IRibbonControl) As System.Drawing.Bitmap
        ' The Tag is expected to be comma-separated with the file path in the second part. For
        ' example, "doc,C:\a.xlsx" uses "C:\a.xlsx"; a Tag without a comma makes objTags(1) throw
        ' inside the Try, and the method returns Nothing.
        Dim objTags() As String = Split(control.Tag, ",")
        Try
            Dim fi As New ShellFileInfo()
            Dim hl As IntPtr = SHGetFileInfo(objTags(1), 0, fi, Marshal.SizeOf(fi), &H101)
            Return System.Drawing.Icon.FromHandle(fi.IconHandle).ToBitmap()
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the control's Tag unchanged as its super tip, so the ribbon XML decides the text.
    ''' </summary>
    Public Function GetDynamicSupertip(ByVal control As IRibbonControl) As String
        Try
            Return control.Tag
        Catch ex As Exception
            MsgBox("Error Load:" + ex.Message, MsgBoxStyle.Critical, My.Resources.MSGBOX_TITLE)
        End Try
        Return Nothing
    End Function

    Private Sub Initialize_Workbook_Application()
    End Sub

    ''' <summary>
    ''' Central click handler. It first blocks use while a Protected View window is open on version
    ''' 13 or later, then sends the control Id to its handler.
    ''' </summary>
    Public Sub OnAction(ByVal control As IRibbonControl)
        Try
            Initialize_Workbook_Application()
            Try
                ' CDbl accepts decimal version text such as "15.0". Any exception from this check
                ' is swallowed, so the command still runs when the check cannot be made.
                If CDbl(Ribbon_Genau_Applikation.Version) >= 13 AndAlso Globle.ExcelApp.ProtectedViewWindows.Count > 0 Then
                    MessageBox.Show("你正在保护视图，本软件无法使用。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
            Catch ex As Exception

            End Try
            ' An Id with no matching Case does nothing. Errors thrown by a handler reach the outer
            ' Catch and are reported through Globle.ShowMessage.
            Select Case control.Id
                Case "GrepTextAsExcel"
                    FileGrep(control)
                Case "GrepHelp"
                    OpenHelp(control)
                Case "FileLst"
                    FileList(control)
                Case "FileRename"
                    FileRename(control)
                Case "MakeDirs"
                    FileMkDirs(control)
                Case "FileDup"
                    FileDuplicate(control)
                Case "FileCheck"
                    FileCheck(control)
                Case "FileDeleted"
                    FileDeleted(control)
                Case "DeleteNotice"
                    FileDeleteNotice(control)
                Case "RegisterEnterprise"
                    RegisterEnterprise(control)
            End Select
        Catch ex As Exception
            Globle.ShowMessage("Grep Text As Excel", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each click creates a new non-modal search form, so repeated clicks open separate instances.
    ''' The other form-opening handlers below behave the same way.
    ''' </summary>
    Private Sub FileGrep(ByVal control As IRibbonControl)
        Try
            Dim form As New App.Forms.SearchReplaceForm()
            form.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OpenHelp(ByVal control As IRibbonControl)
        Try
            If Environment.Is64BitProcess Then
                ' Starts the help file through its shell file association, using the folder stored
                ' in Globle.DllFolder.
                System.Diagnostics.Process.Start(Path.Combine(Globle.DllFolder, "GrepExcel_Help.chm"))
                Return
            End If
            System.Diagnostics.Process.Start(Path.Combine(Globle.DllFolder, "GrepExcel_Help.chm"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only shows an informational message advising a backup before deleting files listed in a
    ''' sheet.
    ''' </summary>
    Private Sub FileDeleteNotice(ByVal control As IRibbonControl)
        Try
            MessageBox.Show("如果你是列表中，删除文件的操作，请在删除文件前备份", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RegisterEnterprise(ByVal control As IRibbonControl)
        Dim form As New FormRegisterEnterprise()
        form.Show()
    End Sub

    ''' <summary>
    ''' Returns the ribbon XML stored as an embedded resource. On failure it shows the error and
    ''' returns an empty string, so no custom ribbon is loaded.
    ''' </summary>
    Public Function GetCustomUI(ByVal RibbonID As String) As String Implements NetOffice.OfficeApi.IRibbonExtensibility.GetCustomUI
        Try
            Return GetResourceText("GalviNor.GrepAddin.Ribbon.xml")
        Catch ex As Exception
            Dim errupt As String = String.Format("Error registering COM add-in !!{0}{1}", ex.Message, System.Environment.NewLine)
            MessageBox.Show("Error Load Ribbon:" + errupt, Messagebox_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

    Public Sub Ribbon_Load(ByVal ribbonUI As NetOffice.OfficeApi.IRibbonUI)
    End Sub

    ''' <summary>
    ''' Reads an embedded resource as text. The manifest name is the assembly name, a dot, then the
    ''' given name, so "GalviNor.GrepAddin.Ribbon.xml" is looked up as
    ''' "&lt;AssemblyName&gt;.GalviNor.GrepAddin.Ribbon.xml".
    ''' </summary>
    Private Shared Function GetResourceText(ByVal resourceName As String) As String
        Dim asm As [Assembly] = GetType(Addin).Assembly
        Dim resourceStream As Stream = asm.GetManifestResourceStream(asm.GetName().Name & "." & resourceName)
        ' GetManifestResourceStream returns Nothing when no resource matches that name, which is
        ' turned here into an IOException for GetCustomUI to report.
        If IsNothing(resourceStream) = True Then
            Throw New IOException(("[GetResourceText] Missing resource"))
        End If
        Dim resourceReader As StreamReader = New StreamReader(resourceStream)
        If IsNothing(resourceReader) = True Then
            Throw New IOException(("[GetResourceText] Error from StreamReader"))
        End If
        ' The whole stream is read before both objects are closed, so the returned string does not
        ' depend on the stream staying open.
        Dim resourceText As String = resourceReader.ReadToEnd()
        resourceStream.Close()
        resourceReader.Close()
        Return resourceText
    End Function

    Private Sub FileList(ByVal control As IRibbonControl)
        Dim form As New FileGrepForms.SearchOptionsForm()
        form.Show()
    End Sub

    Private Sub FileRename(ByVal control As IRibbonControl)
        Dim form As New FormRenameFiles()
        form.Show()
    End Sub

    Private Sub FileMkDirs(ByVal control As IRibbonControl)
        Dim form As New FormMakeDirs()
        form.Show()
    End Sub

    Private Sub FileDuplicate(ByVal control As IRibbonControl)
        Dim form As New FileSearchAddin.FileSearchForm()
        form.Show()
    End Sub

    Private Sub FileCheck(ByVal control As IRibbonControl)
        Dim form As New FormCheckFiles()
        form.Show()
    End Sub

    Private Sub FileDeleted(ByVal control As IRibbonControl)
        Dim form As New FormDeleteFiles()
        form.Show()
    End Sub
#End Region

    ''' <summary>
    ''' Managed copy of the Win32 file-info structure passed to SHGetFileInfo. Sequential layout and
    ''' the fixed string sizes keep the field offsets that the native call expects, and
    ''' Marshal.SizeOf of this type supplies the size argument.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure ShellFileInfo
        Public IconHandle As IntPtr      ' : Handle des Dateisymbols
        Public IconIndex As Integer     ' : Symbolindex
        Public Attributes As Integer ' : SFGAO_Flags
        ''' <summary>
        ''' Fixed buffer of 260 characters, marshaled inline rather than as a pointer.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public DisplayName As String '  Anzeigename (oder Pfad)
        ''' <summary>
        ''' Fixed buffer of 80 characters for the type description.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public TypeName As String '  Typbeschreibung
    End Structure

End Class

End Namespace
