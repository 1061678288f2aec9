Namespace GalviNor.GarviLia
Public Module Common

    Public IsKeyAvailable As Boolean
    Public Const REG_KEY_PREFIX As String = "GalviNor.GarviLia"
    Public Const REG_KEY_SPLITBOOK As String = "FormSplitWorkbookToSheets"
    Public Const REG_VAL_DEFAULT_TRUE As String = "True"
    Public Const REG_VAL_DEFAULT_FALSE As String = "False"

#Region "Utils for workbook and worksheet in workbook"

    ''' <summary>
    ''' Gets the Range for the given address on the given Application
    ''' </summary>
    ''' <param name="addr">The address of cells to return</param>
    ''' <returns>The Range of cells that was requested</returns>
    Public Function GetRange(ByVal addr As String, ByVal wrkDatabook As Object) As Object
' If the address cannot be resolved, the error is swallowed and the function returns Nothing, so
' callers must test for Nothing.
On Error Resume Next
        GetRange = wrkDatabook.Application.Range(addr)
    End Function

    ''' <summary>
    ''' Checks whether a worksheet with the given name exists in the workbook and activates it
    ''' </summary>
    ''' <param name="wrkDatabook">The workbook to search</param>
    ''' <param name="shtName">The name of the worksheet to look for</param>
    ''' <returns>True or false</returns>
    Public Function isSheetExist(ByVal wrkDatabook As Object, ByVal shtName As String) As Boolean
        ' Loop through the sheets for the given name
        Dim wrkSheet
        isSheetExist = False

        ' Only the Worksheets collection is searched, so chart sheets with the name are not found.
        For Each wrkSheet In wrkDatabook.Worksheets
            If wrkSheet.Name = shtName Then
                isSheetExist = True
                ' Activating the match is a side effect, so a plain existence check also changes
                ' the active sheet.
                wrkSheet.Activate()
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Gets the Column address for the given Range address
    ''' </summary>
    ''' <param name="cellAddr">The Range to get the Column address of</param>
    ''' <param name="keepAbs">Boolean indicating whether to keep or remove the Column address's absolute indicator</param>
    ''' <returns>The generated Column address</returns>
    Public Function GetColumnAddress(ByVal cellAddr As String, ByVal keepAbs As Boolean) As String
        ' Ensure we have an address to start with
        If cellAddr = "" Then
            GetColumnAddress = ""
            Exit Function
        End If

        ' Declare the variables we'll use
        Dim i As Integer = 1
        Dim temp As String
        Dim attAns As String = ""

        ' Determine if we need to leave an absolute indicator on the address we return
        If Left(cellAddr, 1) = "$" Then
            ' Skip a leading "$". For "$AB$12" with keepAbs True the result is "$AB"; for "AB12"
            ' it is "AB".
            i = 2
            If keepAbs Then attAns = "$"
        End If

        ' Loop through the passed address until we have the whole column address
        temp = Mid(cellAddr, i, 1)
        ' Stops at the first digit, at the row's "$", or past the end of the string, where Mid
        ' returns "".
        While Not IsNumeric(temp) And Not temp = "$" And Not temp = ""
            attAns = attAns + temp
            i = i + 1
            temp = Mid(cellAddr, i, 1)
        End While

        GetColumnAddress = attAns
    End Function

#End Region

    ''' <summary>
    ''' Validates the extension of a specific argument file
    ''' If the file extension matches the argument pattern of allowed file types then
    ''' returns true, else returns false
    ''' </summary>
    Public Function IsFilePatternMatched(ByVal vFileName As String, ByVal vFileExtArr() As String) As Boolean
        ' on general error resume next
        On Error Resume Next

        ' loop through approved extensions if any one are matched return true
        Dim vcnt As Integer = 0
        ' An empty array (UBound -1) runs no iteration and the result is False. Patterns use VB
        ' Like wildcards, e.g. "*.xls".
        For j As Short = vcnt To UBound(vFileExtArr)
            If vFileName Like vFileExtArr(j) Then
                IsFilePatternMatched = True
                Exit Function
            End If
        Next j
        IsFilePatternMatched = False
    End Function

    Public Function IsSheetEmpty(ws) As Boolean
        Dim sht As Object = Nothing
        On Error Resume Next
        ' Find("*") gives Nothing when no cell has content. If Find raises, sht stays Nothing and
        ' the sheet is reported empty.
        sht = ws.Cells.Find("*")
        IsSheetEmpty = sht Is Nothing
    End Function

    ''' <summary>
    ''' FilesCount is only incremented, never reset, so the caller sets its start value. Only the
    ''' file name is matched against the Like pattern. An error shows a message and ends counting
    ''' for that folder only; the caller's loop carries on.
    ''' </summary>
    Public Sub GetFilesCount(ByVal objFolder As String, ByVal [extension] As String, ByRef FilesCount As Long)
        Try
            Dim objItem
            Dim objsubItem

            If (System.IO.Directory.GetFiles(objFolder).Length + System.IO.Directory.GetDirectories(objFolder).Length) = 0 Then
                Exit Sub
            Else
                'Looking for files on current node
                For Each objItem In System.IO.Directory.GetFiles(objFolder)
                    If System.IO.Path.GetFileName(objItem) Like [extension] Then
                        FilesCount = FilesCount + 1
                    End If
                Next
                'Proceed recursively with the subnodes
                For Each objsubItem In System.IO.Directory.GetDirectories(objFolder)
                    GetFilesCount(objsubItem, [extension], FilesCount)
                Next
            End If

        Catch ex As Exception
            Globle.ShowMessage("", ex)
        End Try
    End Sub

    Public Function IsWorkbookAlreadyOpen(app As NetOffice.ExcelApi.Application, workbookName As Object) As Boolean
        Dim result = True

        Try
            ' The Workbooks indexer raises when no workbook has that name or index, and the Catch
            ' turns that into False.
            If app.Workbooks(workbookName) IsNot Nothing Then
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Bijective base 26 with no zero digit. The loop body always runs once, so targetVal should be
    ''' 1 or more. For example, 28 gives "B", then Int(27/26)=1 gives "A", so the result is "AB"; 52
    ''' gives "AZ".
    ''' </summary>
    Public Function gfGetColIndexString(targetVal As Integer)
        Dim IndexVal As Integer
        Dim IndexStr As String = ""

        Do
            ' A remainder of 0 means "Z" (26), because there is no zero letter.
            IndexVal = IIf(targetVal Mod 26 = 0, 26, targetVal Mod 26)
            IndexStr = Chr(64 + IndexVal) & IndexStr
            ' Subtract 1 before dividing to match the 1-based digits, so 26 ends here as "Z"
            ' rather than "AZ".
            targetVal = Int((targetVal - 1) / 26)
        Loop Until targetVal < 1

        gfGetColIndexString = IndexStr
    End Function

    Public Sub ShowLicenseMessage()
        Dim form = New FormRegisterEnterprise()
        ' Show is modeless, so this returns at once without waiting for registration.
        form.Show()
    End Sub

End Module
End Namespace
