' Holds shared state for the add-in (the Excel application handle, file locations, registry names
' and processing limits) together with helpers that use it. The row and column validators read
' ExcelApp, so it must be assigned before they are called. Errors are reported through
' ShowMessage, which uses GetExcelException to pick the most relevant inner exception.
Imports System.IO
Imports Microsoft.Win32

Namespace GalviNor.GarviLia
Public Class Globle
    Public Shared ExcelApp As NetOffice.ExcelApi.Application
    Public Shared XlsExt As String
    ''' <summary>
    ''' Full path of the assembly that holds the Addin type; DllFolder is derived from it when the
    ''' shared fields are initialized.
    ''' </summary>
    Public Shared DllPath As String = Path.GetFullPath((GetType(Addin)).Assembly.Location)
    Public Shared DllFolder As String = Path.GetDirectoryName(DllPath)
    ''' <summary>
    ''' Per-user folder under the Documents (Personal) folder; the path is only built here, not
    ''' created.
    ''' </summary>
    Public Shared DataFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".NorsatorExcelAddin")
    Public Shared ShareFolder As String = ""
    Public Shared SPLIT_STR As String = "\@/"
    Public Shared SeperateChar As String = "@#S#@"
    Public Shared IsCanceled As Boolean
    ' Registry names the forms keep their settings under, and the shared completion message.
    Public Shared GalviNorSettingAppName As String = "GalviNor.GarviLia"
    Public Shared RegistryApp As String = "GalviNor.GarviLia"
    Public Shared RegistrySection As String = "FormImportSheetsFromWorkbooks"
    Public Shared msgProcessComplete As String = "The process is complete."
    Public Shared PROGRAM_NAME As String = "GalviNor.GrepAddin"

    Public Shared EnterpriseId As String = "EA7F012B-90A8-49a1-ACA6-1B78F268451C"

    ' Limits 
    Public Shared ExcelMaxRows As Long
    Public Shared ExcelMaxColumns As Long
    Public Shared ExcelDefaultExt As String
    Public Shared MAX_PROCESS_COLUMNS As Long = 80 'Default Max Processing Column
    Public Shared MAX_PROCESS_ROWS As Long = 1999 'Default Max Processing Row
    Public Shared MAX_PROCESS_WORKSHEETS As Long = 50 'Default Max Processing worksheet
    Public Shared MAX_PROCESS_WORKBOOKS As Long = 50 ''Default Max Processing workbooks
    Public Shared MAX_PROCESS_FILES As Long = 50 ''Default Max Processing files

    ''' <summary>
    ''' Accepts a column number or column letters, which are converted by
    ''' ExcelUtils.gfGetColIndexFromString; either must fall in 1..maxColumns, where the limit is
    ''' 256 for version 11 and earlier, so "0" and "" both fail.
    ''' </summary>
    Public Shared Function IsValidColumn(sCol As String) As Boolean

        If sCol = "" Then
            Return False
        End If

        Dim maxColumns As Long

        If ExcelApp.Version <= 11 Then
            maxColumns = 256
        Else
            maxColumns = ExcelApp.Columns.CountLarge
        End If

        If IsNumeric(sCol) Then
            If CType(sCol, Integer) <= 0 Or (CType(sCol, Integer) > maxColumns) Then
                Return False
            End If
        Else
            Dim colIndex As Integer
            colIndex = ExcelUtils.gfGetColIndexFromString(sCol)
            If colIndex <= 0 Or colIndex > maxColumns Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Only numeric text passes; "0" fails the lower bound and a number above the application's row
    ''' count fails the upper one.
    ''' </summary>
    Public Shared Function IsValidRow(sRow As String) As Boolean
        If sRow = "" Then
            Return False
        End If

        If Not IsNumeric(sRow) Then
            Return False
        End If

        Dim maxRows As Long

        ' Version 11 and earlier use a fixed limit; later versions ask the application for its row
        ' count.
        If ExcelApp.Version <= 11 Then
            maxRows = 65535
        Else
            maxRows = ExcelApp.Rows.CountLarge
        End If

        Dim rowIndex As Integer

        rowIndex = CType(sRow, Int64)

        If (rowIndex <= 0) Or (rowIndex > maxRows) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Walks the InnerException chain and returns the first inner exception whose Source is the
    ''' Excel interop name; if none matches, the deepest exception is returned, and one with no
    ''' inner exception comes back as is.
    ''' </summary>
    Public Shared Function GetExcelException(ex As Exception) As Exception
        If ex.InnerException Is Nothing Then
            Return ex
        End If

        If "Microsoft.Office.Interop.Excel".Equals(ex.InnerException.Source) Then
            Return ex.InnerException
        Else
            Return GetExcelException(ex.InnerException)
        End If
    End Function

    ''' <summary>
    ''' Dashes are removed and the rest must parse as a 64-bit integer before
    ''' SerialChecker.MatchesChecksum decides; "12-34" becomes 1234, while any letter returns False
    ''' first.
    ''' </summary>
    Public Shared Function IsLicenseValid(ByVal remark As String)
        Dim enterpriseID As Int64
        Dim helper As New SerialValidation.SerialChecker

        remark = remark.Replace("-", "")

        If Int64.TryParse(remark, enterpriseID) = False Then
            Return False
        End If

        If helper.MatchesChecksum(enterpriseID) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Lowercases the default command of the MhtmlFile class; when it does not end in exe, the text
    ''' is cut one character past the last "exe", so a quoted path keeps its closing quote and drops
    ''' its arguments.
    ''' </summary>
    Public Shared Function GetDefaultBrowser() As String
        Dim browser As String = String.Empty
        Dim key As RegistryKey = Nothing
        Dim commandPath As String = "MhtmlFile\shell\open\command"
        Try
            key = Registry.ClassesRoot.OpenSubKey("MhtmlFile\shell\open\command", False)
            browser = key.GetValue(Nothing).ToString().ToLower().Replace(commandPath, "")

            If Not browser.EndsWith("exe") Then
                browser = browser.Substring(0, browser.LastIndexOf("exe") + 4)
            End If

        Finally
            If key IsNot Nothing Then
                key.Close()
            End If
        End Try
        Return browser
    End Function


    ''' <summary>
    ''' Joins the caller's message (left out when empty or Nothing), the exception message and the
    ''' interop-level message, plus the stack trace when needShowStack is set.
    ''' </summary>
    Public Shared Sub ShowMessage(message As String, ex As System.Exception, Optional needShowStack As Boolean = False)
        If "".Equals(message) Or (message Is Nothing) Then
            If needShowStack Then
                MsgBox(ex.Message & vbCrLf & GetExcelException(ex).Message & vbCrLf & ex.StackTrace, vbCritical, My.Resources.MSGBOX_TITLE)
            Else
                MsgBox(ex.Message & vbCrLf & GetExcelException(ex).Message, vbCritical, My.Resources.MSGBOX_TITLE)
            End If
        Else
            If needShowStack Then
                MsgBox(message & vbCrLf & ex.Message & vbCrLf & GetExcelException(ex).Message & vbCrLf & ex.StackTrace, vbCritical, My.Resources.MSGBOX_TITLE)
            Else
                MsgBox(message & vbCrLf & ex.Message & vbCrLf & GetExcelException(ex).Message, vbCritical, My.Resources.MSGBOX_TITLE)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the file with FileShare.None: success means no other process holds it, so the result
    ''' is False. An IOException containing either sharing-violation fragment gives True; any other
    ''' IOException, such as a missing file, gives False.
    ''' </summary>
    Public Shared Function IsBookOpened(ByVal fullFilePath As String) As Boolean
        Try
            Using stream As New FileStream(fullFilePath, FileMode.Open, FileAccess.Read, FileShare.None)
                stream.ReadByte()
                Return False
            End Using
        Catch ex As IOException
            If ex.Message IsNot Nothing AndAlso (ex.Message.Contains("另一个线程当中的另一个程序") Or ex.Message.Contains("being used by another process")) Then
                Return True
            Else
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Also removes dots, so "C:\a\b.xlsx" becomes "Cabxlsx".
    ''' </summary>
    Public Shared Function RemoveFileNameSpecialChars(ByVal fullFilePath As String) As String
        Return fullFilePath.Replace("\", "").Replace("\", "").Replace("/", "").Replace(":", "").Replace("*", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("|", "").Replace(".", "")
    End Function
End Class
End Namespace
