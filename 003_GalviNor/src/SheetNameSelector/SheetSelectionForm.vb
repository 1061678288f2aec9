' Creates one worksheet for each non-empty cell in a chosen range of the active sheet, and names
' each new sheet after that cell's value. SetWorkbook must be called before the form is shown,
' because Load reads the workbook's selection and its worksheet list. The range can be typed in or
' picked through Excel's input box. OK then adds each sheet either blank or as a copy of the
' chosen template, always placing it after the last worksheet. The range text is kept between runs
' through VB's SaveSetting/GetSetting.
Imports GalviNor.GarviLia
Imports NetOffice.ExcelApi
Imports NetOffice.OfficeApi
Namespace SheetNameSelector
Friend Class SheetSelectionForm
    ''' <summary>
    ''' Holds the range set by Load or the picker, but OK always rebuilds it from the range text.
    ''' </summary>
    Private oSelectResult As Object
    Private OneWorkBook As Workbook
	
	Sub New()
		MyBase.New()
		
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
		
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Call Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Try
            If TextSheetNameRange.Text = "" Then
                MessageBox.Show(Me, "Field 'Sheets Name Range' cann't be blank.", "Norsator", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The address is resolved on the active sheet. An invalid address throws, and the
            ' catch handler reports it.
            oSelectResult = OneWorkBook.ActiveSheet.Range(TextSheetNameRange.Text)
            SaveSetting("Norsator", "Source", "TextSheetNameRange", TextSheetNameRange.Text)
            ToolStripProgressBarProcessing.Minimum = 0
            ' Blank cells count toward Maximum but never advance the bar, so the bar is filled
            ' after the loop.
            ToolStripProgressBarProcessing.Maximum = oSelectResult.count()
            ToolStripProgressBarProcessing.Value = 0
            Dim ToNumber As Long = 0
            ' The limit is checked before any sheet is added, so an over-limit range creates
            ' nothing.
            If oSelectResult.count() > Globle.MAX_PROCESS_WORKSHEETS Then
                Common.ShowLicenseMessage()
                Return
            End If
            For Each CellRange As Object In oSelectResult
                ' Compared as text, so a number is a sheet name too.
                If CStr(CellRange.Value) <> "" Then
                    If ComboTemplateSheetName.Text = "" Then
                        ' The new sheet goes after the last worksheet, so it is the last worksheet
                        ' and is named through the worksheet list (chart sheets aside).
                        OneWorkBook.Worksheets.Add(Nothing, OneWorkBook.Worksheets(OneWorkBook.Worksheets.Count))
                        ' Excel rejects a duplicate or invalid name with an exception. Sheets
                        ' added before that cell stay in the workbook.
                        OneWorkBook.Worksheets(OneWorkBook.Worksheets.Count).Name = CellRange.Value
                    Else
                        ' The copy is placed after the last worksheet, so it becomes the last one
                        ' and is renamed next.
                        OneWorkBook.Worksheets(ComboTemplateSheetName.Text).Copy(Nothing, After:=OneWorkBook.Worksheets(OneWorkBook.Worksheets.Count))
                        OneWorkBook.Worksheets(OneWorkBook.Worksheets.Count).Name = CellRange.Value
                    End If
                    ToolStripProgressBarProcessing.Value = ToolStripProgressBarProcessing.Value + 1
                    ToNumber = ToNumber + 1
                End If
            Next
            ToolStripProgressBarProcessing.Value = ToolStripProgressBarProcessing.Maximum
            ' When no sheet is created, the form stays open so the range can be changed.
            If ToNumber = 0 Then
                MessageBox.Show(Me, String.Format("Has created {0} sheets.", ToNumber), "Norsator", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            MessageBox.Show(Me, String.Format("Has created {0} sheets.", ToNumber), "Norsator", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
	End Sub
	
	Private Sub CommandSelectRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSelectRange.Click
		Try
            Me.Hide()
            Dim OldSelectRange As String
            If OneWorkBook.Application.Selection IsNot Nothing Then
                OldSelectRange = OneWorkBook.Application.Selection.Address
            Else
                OldSelectRange = ""
            End If
            Me.Hide()
            ' Type 8 asks for a cell reference and returns a Range. Cancel returns False instead,
            ' which TryCast turns into Nothing.
            Dim inputResult As Object = Me.OneWorkBook.Application.InputBox("Select Worksheet/Cells Sheets To Create New Sheet:", "Norsator", Nothing, Nothing, Nothing, Nothing, Nothing, 8)
            Dim replaceResult As NetOffice.ExcelApi.Range = TryCast(inputResult, NetOffice.ExcelApi.Range)
            If Not replaceResult Is Nothing And replaceResult <> False Then
                TextSheetNameRange.Text = replaceResult.Address
                oSelectResult = replaceResult
            End If
            Me.Show()
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub
	
	Private Sub SheetSelectionForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If OneWorkBook.Application.Selection IsNot Nothing Then
			oSelectResult = OneWorkBook.Application.Selection
            TextSheetNameRange.Text = oSelectResult.Address
		End If
        ComboTemplateSheetName.Items.Clear()
        ' Only worksheets can serve as templates, not chart sheets.
        For Each SheetItem As Object In OneWorkBook.Worksheets
            ComboTemplateSheetName.Items.Add(SheetItem.Name)
        Next
        ' The saved range text replaces the selection address set above.
        TextSheetNameRange.Text = GetSetting("Norsator", "Source", "TextSheetNameRange", "")
    End Sub

    ''' <summary>
    ''' Must run before the form loads, since Load and both buttons use this workbook.
    ''' </summary>
    Friend Sub SetWorkbook(ByVal value As Object)
        Me.OneWorkBook = value
    End Sub

End Class
End Namespace
