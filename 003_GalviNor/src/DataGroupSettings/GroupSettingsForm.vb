' A settings dialog for data groups and display options, kept in the per-user Visual Basic
' application settings store under the "OPTION" section for APPNAME. Load reads each stored value,
' or its default, into the controls and lines up the text boxes with their labels. OK checks the
' three numeric fields and writes them back with the six check box states. Cancel closes without
' writing anything.
Namespace DataGroupSettings
Partial Class GroupSettingsForm
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナでは必要です。
		InitializeComponent()
	End Sub

    Private Sub CancelButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.Close()
    End Sub

    Private Sub frmOption_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' The three text boxes form one column 2 pixels right of LabelGroups, and their labels end
        ' 2 pixels left of it. For example, if LabelGroups.Right is 100, each box sits at Left
        ' 102, and a label 60 wide sits at Left 40.
        TextBoxDataGroups.Left = LabelGroups.Right + 2
        TextBoxLabelWidth.Left = TextBoxDataGroups.Left
        TextBoxTextBoxWidth.Left = TextBoxLabelWidth.Left

        LabelLabelWidth.Left = TextBoxLabelWidth.Left - 2 - LabelLabelWidth.Width
        LabelTextWidth.Left = TextBoxTextBoxWidth.Left - 2 - LabelTextWidth.Width

        ' The defaults of 2, 120 and 160 apply when a key has never been saved, and each lies
        ' inside the range that OK enforces.
        TextBoxDataGroups.Text = GetSetting(APPNAME, "OPTION", "DataGroups", 2)
        TextBoxLabelWidth.Text = GetSetting(APPNAME, "OPTION", "LabelWidth", 120)
        TextBoxTextBoxWidth.Text = GetSetting(APPNAME, "OPTION", "TextBoxWidth", 160)

        ' Check states are stored as the numeric string of their CheckState value, and CShort
        ' turns that string back into the enum. Under Resume Next, a stored value that cannot
        ' convert leaves that box at its designer state.
        CheckShowOnlyVisible.CheckState = CShort(GetSetting(APPNAME, "OPTION", "ShowOnlyVisible", CStr(CheckState.Checked)))
        CheckDeleteLastCrlf.CheckState = CShort(GetSetting(APPNAME, "OPTION", "DeleteLastCrlf", CStr(CheckState.Checked)))
        CheckChangeBackgroudIfChange.CheckState = CShort(GetSetting(APPNAME, "OPTION", "ChangeBackgroudIfChange", CStr(CheckState.Checked)))
        CheckDisplayLastRowWhenLoadForm.CheckState = CShort(GetSetting(APPNAME, "OPTION", "DisplayLastRowWhenLoadForm", CStr(CheckState.Unchecked)))
        CheckNotDisplayInvisibleColumns.CheckState = CShort(GetSetting(APPNAME, "OPTION", "NotDisplayInvisibleColumns", CStr(CheckState.Unchecked)))
        CheckShowColumnName.CheckState = CShort(GetSetting(APPNAME, "OPTION", "ShowColumnName", CStr(CheckState.Checked)))

    End Sub

    ''' <summary>
    ''' The fields are checked in order, and each is saved as soon as it passes, so if a later field
    ''' fails, the earlier ones are already written. A field that is empty or only spaces is skipped
    ''' and keeps its stored value.
    ''' </summary>
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        On Error Resume Next

        Dim dataGroups As Short
        Dim boxWidth As Short

        ' Len returns a number here, and any nonzero length counts as True.
        If Len(Trim(TextBoxDataGroups.Text)) Then
            If IsNumeric(TextBoxDataGroups.Text) Then
                dataGroups = CShort(TextBoxDataGroups.Text)
            Else
                MessageBox.Show(Me, "OPTION_DATA_GROUP_INVALID", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextBoxDataGroups.Focus()
                Exit Sub
            End If

            ' Only values from 2 to 10 are accepted, so 10 is saved and 11 is rejected. A numeric
            ' entry too large for Short, such as 40000, fails in CShort and is skipped, which
            ' leaves dataGroups at 0 and fails this check.
            If dataGroups > 10 Or dataGroups < 2 Then
                MessageBox.Show(Me, "OPTION_DATA_GROUP_RANGE_INVALID",
                                APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextBoxDataGroups.Focus()
                Exit Sub
            Else
                SaveSetting(APPNAME, "OPTION",
                            "DataGroups", CStr(dataGroups))
            End If
        End If

        If Len(Trim(TextBoxLabelWidth.Text)) Then
            If IsNumeric(TextBoxLabelWidth.Text) Then
                boxWidth = CShort(TextBoxLabelWidth.Text)
            Else
                MessageBox.Show(Me, "OPTION_DATA_GROUP_INVALID", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextBoxLabelWidth.Focus()
                Exit Sub
            End If

            ' Widths are accepted from 50 to 300, and boxWidth still holds 0 here if the
            ' conversion failed.
            If boxWidth > 300 Or boxWidth < 50 Then
                MessageBox.Show(Me, "OPTION_WIDTH_RANGE_INVALID",
                                APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextBoxLabelWidth.Focus()
                Exit Sub
            Else
                SaveSetting(APPNAME, "OPTION",
                            "LabelWidth", CStr(boxWidth))
            End If
        End If

        If Len(Trim(TextBoxTextBoxWidth.Text)) Then
            ' Cleared first, so a number too large for Short (skipped by Resume Next) fails the
            ' range check instead of keeping the label width.
            boxWidth = 0
            If IsNumeric(TextBoxTextBoxWidth.Text) Then
                boxWidth = CShort(TextBoxTextBoxWidth.Text)
            Else
                MessageBox.Show(Me, "OPTION_DATA_GROUP_INVALID", APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextBoxTextBoxWidth.Focus()
                Exit Sub
            End If

            If boxWidth > 300 Or boxWidth < 50 Then
                MessageBox.Show(Me, "OPTION_WIDTH_RANGE_INVALID",
                                APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.TextBoxTextBoxWidth.Focus()
                Exit Sub
            Else
                SaveSetting(APPNAME, "OPTION",
                            "TextBoxWidth", CStr(boxWidth))
            End If
        End If


        ' The check box states are saved only after all three numeric fields have passed or been
        ' skipped, because any failure above returns early.
        SaveSetting(APPNAME, "OPTION",
                    "ShowOnlyVisible", CStr(CheckShowOnlyVisible.CheckState))
        SaveSetting(APPNAME, "OPTION",
                    "DeleteLastCrlf", CStr(CheckDeleteLastCrlf.CheckState))
        SaveSetting(APPNAME, "OPTION",
                    "ChangeBackgroudIfChange", CStr(CheckChangeBackgroudIfChange.CheckState))

        SaveSetting(APPNAME, "OPTION",
                    "DisplayLastRowWhenLoadForm", CStr(CheckDisplayLastRowWhenLoadForm.CheckState))
        SaveSetting(APPNAME, "OPTION",
                    "NotDisplayInvisibleColumns", CStr(CheckNotDisplayInvisibleColumns.CheckState))

        SaveSetting(APPNAME, "OPTION",
                    "ShowColumnName", CStr(CheckShowColumnName.CheckState))


        ' The notice says that display settings take effect from the next time, so the new values
        ' do not change the current view.
        MessageBox.Show(Me, "表示設定は次回から有効です。",
                APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Me.Close()
    End Sub

    Private Sub GetValue(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxDataGroups.TextChanged, TextBoxTextBoxWidth.TextChanged, TextBoxLabelWidth.TextChanged
    End Sub
End Class
End Namespace
