Namespace GalviNor.GarviLia
Partial Public Class FormDataInput

    ' The events the designer wires that no piece handled.

    ''' <summary>The option buttons switch the form into their mode and show that mode's controls
    ''' (mapping mode's own view is ShowMappingPanel's).</summary>
    Private Sub ShowModeControls(ByVal sender As Object, ByVal e As EventArgs) Handles OptionDataInput.CheckedChanged, OptionDataOutput.CheckedChanged, OptionDataImport.CheckedChanged, OptionMapping.CheckedChanged, OptionDataInput.Click, OptionDataOutput.Click, OptionDataImport.Click
        Dim input As Boolean = OptionDataInput.Checked, output As Boolean = OptionDataOutput.Checked, import As Boolean = OptionDataImport.Checked
        For Each c As Control In New Control() {LabelTitleRow, LabelCurrentRow, TextTitleRow, TextCurrentRow, CommandDataInputSettings, CommandNewRow, CommandDeleteRow, CommandCopy, CommandPre, CommandNext}
            c.Visible = input
        Next
        LabelMappingSheet.Visible = Not input
        ComboMappingSheetName.Visible = Not input
        CommandSaveMapping.Visible = OptionMapping.Checked
        LabelOutputTemplate.Visible = output
        ComboOutputSheetName.Visible = output
        CommandDataOutput.Visible = output
        CommandDataImport.Visible = import
        ComboBoxImportType.Visible = import
        OptionDataOutput.Enabled = Not OptionMapping.Checked
        OptionDataImport.Enabled = Not OptionMapping.Checked
        If output Or import Then
            FillSheetNames(ComboMappingSheetName)
            FillSheetNames(ComboOutputSheetName)
        End If
        If import AndAlso ComboBoxImportType.Items.Count = 0 Then
            ComboBoxImportType.Items.AddRange(New Object() {"Folder", "Sheet"})
            ComboBoxImportType.SelectedIndex = 0
        End If
        ShowImportSource(sender, e)
        ' Back in data input the current record is shown again, as on opening (the designer's
        ' first check comes before the boxes exist).
        If input AndAlso _valueBoxes.Count > 0 Then UpdateColumnLabels()
    End Sub

    ''' <summary>Import from every workbook of a folder (0) or from a sheet of this workbook (1).</summary>
    Private Sub ShowImportSource(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxImportType.SelectedIndexChanged
        Dim fromSheet As Boolean = OptionDataImport.Checked And ComboBoxImportType.SelectedIndex = 1
        Dim fromFolder As Boolean = OptionDataImport.Checked And ComboBoxImportType.SelectedIndex = 0
        TextImportFolder.Visible = fromFolder
        CommandRefFolder.Visible = fromFolder
        ComboBoxImportDataSheet.Visible = fromSheet
        If fromSheet Then FillSheetNames(ComboBoxImportDataSheet)
    End Sub

    Private Sub FillSheetNames(ByVal combo As ComboBox)
        Dim current As String = combo.Text
        combo.Items.Clear()
        For Each ws In _workbook.Worksheets
            combo.Items.Add(ws.Name)
        Next
        combo.Text = current
    End Sub

    ''' <summary>The page bar shows the fields of one page (DataField.Page) at a time, page 0 on opening.</summary>
    Private Sub ShowFieldPage(ByVal sender As Object, ByVal e As EventArgs) Handles HScrollColumns.ValueChanged, Me.Load
        For i As Integer = 0 To _valueBoxes.Count - 1
            Dim onPage As Boolean = CType(_valueBoxes(i).Tag, DataField).Page = HScrollColumns.Value
            _labelList(i).Visible = onPage
            _valueBoxes(i).Visible = onPage
            _buttonList(i).Visible = onPage
        Next
    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub StopProcess(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripStatusLabelStop.Click
        Globle.IsCanceled = True
    End Sub

    Private Sub HideCalendar(ByVal sender As Object, ByVal e As EventArgs) Handles GroupBoxInputColumns.Click, GroupBoxInputColumns.Enter
        HideCalendarOnLeave(sender, e)
    End Sub

    ''' <summary>The header row typed in is checked and taken when the box is left (ValidateTitleRow);
    ''' typing shows the same hint as entering the box.</summary>
    Private Sub ShowTitleRowHint(ByVal sender As Object, ByVal e As EventArgs) Handles TextTitleRow.TextChanged
        TextTitleRow_Enter(sender, e)
    End Sub

    ''' <summary>The calendar's pick goes into the box it was opened for (its Tag).</summary>
    Private Sub TakeCalendarDate(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles MonthCalendarSelectValue.DateSelected
        _valueBoxes(CInt(MonthCalendarSelectValue.Tag)).Text = e.Start.ToShortDateString()
        MonthCalendarSelectValue.Visible = False
    End Sub

End Class
End Namespace
