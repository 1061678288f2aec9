Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>The sheet the range mode works on.</summary>
    Private _targetSheetName As String

    ''' <summary>Status text of the chart search: {0} sheet, {1} search text, {2} book.</summary>
    Public Shared ReadOnly ReplaceGraphMsg1 As String = "Searching the charts of {0} for {1} ({2})..."

    ''' <summary>The command that opens the regular-expression help, and the help file beside the add-in.</summary>
    Private Const RegexHelpUrl As String = "hh.exe "
    Private Const RegexHelp As String = "GrepExcel_Help.chm"

    ''' <summary>Range mode: the list is picked on the sheet (InputBox type 8). Its first column
    ''' gives the search strings, its second the replacements and its third the notes; a column
    ''' not picked leaves its box empty. The list's sheet is _outputPath, which is never searched.</summary>
    Private Sub cmdSelectSearchRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectSearchRange.Click
        Dim selected As Object = GalviNor.GarviLia.Globle.ExcelApp.InputBox("Select the search range.", AppTitle, Nothing, Nothing, Nothing, Nothing, Nothing, 8)
        If selected <> False Then
            _outputPath = selected.Worksheet.Name
            Dim boxes = {txtSearchRange, txtReplaceRange, txtCommentRange}
            For c = 0 To 2
                boxes(c).Text = If(c < selected.Columns.Count, "'" & _outputPath & "'!" & selected.Columns(c + 1).Address, "")
            Next
        End If
    End Sub

    Private Enum ControlMessage
        ButtonSearchText
        ButtonReplaceText
    End Enum

    Private Enum StatusMessage
        Ready
        CurrentSheet
        NoOutput
        OutputMessage
        Not3D
        ReplaceRangeHelp
    End Enum

    Private Enum PromptMessage
        Cancel
        ConfirmTitle
    End Enum

    Private Shared ReadOnly _messages As New Dictionary(Of Object, String) From {
        {ControlMessage.ButtonSearchText, "Search"},
        {ControlMessage.ButtonReplaceText, "Replace"},
        {StatusMessage.Ready, "Ready."},
        {StatusMessage.CurrentSheet, "Searches the active sheet."},
        {StatusMessage.NoOutput, "The hits are listed in a new workbook; their cells are left unmarked."},
        {StatusMessage.OutputMessage, "The hits are listed in a new workbook."},
        {StatusMessage.Not3D, "Searches one sheet at a time."},
        {StatusMessage.ReplaceRangeHelp, "Each cell of the search range is replaced by the cell beside it in the replace range."},
        {PromptMessage.Cancel, "Stop the search?"},
        {PromptMessage.ConfirmTitle, AppTitle}
    }

    Private Function Messages(ByVal key As Object) As String
        Return _messages(key)
    End Function

End Class

''' <summary>The status and hit-kind texts of the cell search.</summary>
Friend Class StringResource
    ' {0} sheet, {1} row, {2} search text, {3} column, {4} book.
    Public Const UI_StatusMsgSearching1 As String = "Searching {4} {0} R{1}C{3} for {2}..."
    ' {0} sheet, {1} search text, {2} book.
    Public Const UI_StatusMsgSearching2 As String = "Searching the names of {2} {0} for {1}..."
    Public Const UI_HitKindCells As String = "Cell"
    Public Const UI_HitKindComment As String = "Comment"
    Public Const UI_HitKindFormula As String = "Formula"
    Public Const UI_HitKindObject As String = "Name"
    Public Const UI_HitKindWorksheet As String = "Sheet name"
End Class
End Namespace
