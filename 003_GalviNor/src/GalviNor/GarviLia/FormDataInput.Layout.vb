' Builds the data-input form's field grid, at construction time, from the session's mapped sheet
' columns. Stored options are read first. Then the number of side-by-side groups is chosen, from
' the setting or from the primary screen width when the setting is 0. Each mapped column gets a
' caption label, a value box and a narrow picker button, all tagged with one DataField that
' records its page, group and row. The three lists stay parallel by index, and the layout they
' produce sets the group box size, the horizontal scroll bar's range and the form's outer size.
Imports NetOffice

Namespace GalviNor.GarviLia

    Partial Public Class FormDataInput
        Inherits Form

        ''' <summary>
        ''' Pixel width of each caption label; the constructor replaces this initial value with the
        ''' LabelWidth setting, whose default is 120.
        ''' </summary>
        Dim _labelWidth As Integer = 160 '显示的最小宽度
        ''' <summary>
        ''' Width of each value box in pixels.
        ''' </summary>
        Dim _textBoxWidth As Integer = 200 '显示的最小宽度
        ''' <summary>
        ''' 标题输入框
        ''' </summary>
        ''' <remarks></remarks>
        Dim _labelList As New List(Of Label)
        ''' <summary>
        ''' 主内容区，因除了列名，还需要显示更多数据内容
        ''' </summary>
        ''' <remarks></remarks>
        Dim _valueBoxes As New List(Of RichTextBox)

        ''' <summary>
        ''' Picker buttons, kept at the same index as the matching label and value box in the other
        ''' two lists.
        ''' </summary>
        Dim _buttonList As New List(Of Button)

        ''' <summary>
        ''' Holds the raw DataGroups setting; unlike _dataGroups it gets no screen-based fallback
        ''' when the setting is 0.
        ''' </summary>
        Dim maxGroup As Integer

        ''' <summary>
        ''' Replaces the workbook passed to the constructor; the field layout built there is left as
        ''' it is.
        ''' </summary>
        Friend Sub SetActiveWorkbook(ByVal Value As Object)
            _workbook = Value
        End Sub

        ''' <summary>
        ''' The session's SheetSettings must already hold the mapped columns, start row and current
        ''' row, since the whole layout and the row boxes are built from them.
        ''' </summary>
        Public Sub New(ByVal currentActiveBook As Object)
            ' 此调用是设计器所必需的。
            InitializeComponent()
            ' 在 InitializeComponent() 调用之后添加任何初始化。
            Dim widthSpliter As Integer = Me.Width - Me.ClientSize.Width
            ' The division gives a Double that is rounded back to Integer, so an odd total such as
            ' 17 becomes 8, rounding half to even.
            widthSpliter = widthSpliter / 2
            ' What is left is the title bar height, used at the end to turn the client layout back
            ' into an outer form height.
            Dim formHeightDiff As Integer = (Me.Height - Me.ClientSize.Height) - (2 * widthSpliter)

            ' A failed parse sets the target to 0, replacing the field's initial value, so a zero
            ' _dataGroups is treated below as "not set".
            ' The settings are the ones GroupSettingsForm saves, with its defaults.
            Integer.TryParse(GetSetting(REG_AppName, "OPTION", "DataGroups", "2"), _dataGroups)
            Integer.TryParse(GetSetting(REG_AppName, "OPTION", "DataGroups", "2"), maxGroup)
            Integer.TryParse(GetSetting(REG_AppName, "OPTION", "DeleteLastCrlf", "1"), _deleteLastCrlf)
            Integer.TryParse(GetSetting(REG_AppName, "OPTION", "ChangeBackgroudIfChange", "1"), _changeBackgroundIfChange)
            Integer.TryParse(GetSetting(REG_AppName, "OPTION", "DisplayLastRowWhenLoadForm", "0"), _displayLastRowWhenLoadForm)
            Integer.TryParse(GetSetting(REG_AppName, "OPTION", "ShowColumnName", "1"), _showColumnName)
            Integer.TryParse(GetSetting(REG_AppName, "OPTION", "LabelWidth", "120"), _labelWidth)
            Integer.TryParse(GetSetting(REG_AppName, "OPTION", "TextBoxWidth", "160"), _textBoxWidth)
            ' Hidden rows are skipped (moving, searching, loading) when only visible data is shown.
            Integer.TryParse(GetSetting(REG_AppName, "OPTION", "ShowOnlyVisible", "1"), _showOnlyVisible)

            _workbook = currentActiveBook
            '如果显示的文本的最有宽度是占的行数，则最多能显示多少行
            Dim GroupWidth As Integer
            Dim GroupHeight As Integer
            If _dataGroups = 0 Then
                GroupWidth = Screen.PrimaryScreen.Bounds.Width
                GroupHeight = Screen.PrimaryScreen.Bounds.Height

                ' A width of exactly 1200 falls to the Else branch and gets 3 groups; 1600 and
                ' above get 5.
                If GroupWidth > 1200 And GroupWidth < 1600 Then
                    _dataGroups = 4
                ElseIf GroupWidth >= 1600 Then
                    _dataGroups = 5
                Else
                    _dataGroups = 3
                End If
            End If
            Dim columns As Integer
            Try
                ' Each group is one column of 20 fields; / is floating division here, so 45 mapped
                ' columns give Ceiling(2.25) = 3 groups.
                _groupCount = Math.Ceiling(AddinState.Session.SheetSettings.Columns.Count / 20)
                ' Show at most _dataGroups groups side by side, and never fewer than 2. With no
                ' mapped columns this stays 0, and the code below ends in the Catch.
                If _groupCount > _dataGroups Then '横向平铺大于指定列暂时竖向平铺
                    columns = _dataGroups
                Else
                    columns = _groupCount
                End If
                If columns = 1 Then
                    columns = 2
                End If
                ' The number of pages of side-by-side groups: 3 groups with columns = 2 give
                ' Ceiling(1.5) = 2, and this sets the scroll bar range below.
                AddinState.Session.SheetSettings.GroupColumn = Math.Ceiling(_groupCount / columns)
                Dim sizeFont As System.Drawing.Font = New System.Drawing.Font(Me.LabelTitleRow.Font.FontFamily, 26, Me.LabelTitleRow.Font.Style)
                Dim i As Integer
                Dim field As DataField
                Dim pickerButton As Button
                For i = 0 To AddinState.Session.SheetSettings.Columns.Count - 1
                    field = New DataField
                    field.Index = i
                    ' Worked example with columns = 2 and i = 45: Page = Ceiling(46 / 40) - 1 = 1,
                    ' Group = Ceiling(46 / 20) - 1 = 2, GroupRow = 5.
                    field.Page = Math.Ceiling((i + 1) / (20 * columns)) - 1
                    field.Column = AddinState.Session.SheetSettings.Columns(i)
                    field.Group = Math.Ceiling((i + 1) / 20) - 1
                    field.GroupRow = i Mod 20

                    Dim captionLabel As New Label
                    With captionLabel
                        .Visible = True
                        .Parent = GroupBoxInputColumns
                        .Width = _labelWidth
                        .Height = 25
                        .TextAlign = ContentAlignment.TopRight
                        .Font = LabelMappingSheet.Font
                        ' Groups on different pages reuse the same slots, so the horizontal
                        ' position comes only from Group Mod columns; with the default widths 120
                        ' and 160 each slot is 300 px, and row 5 sits at Top 15 + 5 * 27 = 150.
                        .Left = 4 + (field.Group Mod columns) * (4 + _labelWidth + _textBoxWidth + 12 + 4)
                        .Top = 15 + field.GroupRow * 27
                        ' The shared DataField tag is what lets the event handlers map a label,
                        ' box or button back to its sheet column.
                        .Tag = field
                    End With
                    AddHandler captionLabel.Click, AddressOf HideCalendarOnLeave

                    Dim valueBox As New RichTextBox

                    With valueBox
                        .Visible = True
                        .Parent = GroupBoxInputColumns
                        .Width = _textBoxWidth
                        .Height = 25
                        .Left = captionLabel.Left + 4 + captionLabel.Width + 4
                        .Top = captionLabel.Top
                        .Tag = field
                        .TabStop = True
                        ' Tab order follows the field index across all groups; picker buttons are
                        ' kept out of it.
                        .TabIndex = i
                        .ScrollBars = RichTextBoxScrollBars.None
                        .Multiline = True
                    End With
                    AddHandler valueBox.Click, AddressOf OnFieldCellSelect
                    AddHandler valueBox.Enter, AddressOf OnValueBoxEnter
                    AddHandler valueBox.KeyDown, AddressOf OnGridKeyDown
                    AddHandler valueBox.Leave, AddressOf OnCellEnter
                    AddHandler valueBox.MouseWheel, AddressOf InputBox_MouseWheel
                    pickerButton = New Button
                    pickerButton.Text = ""
                    With pickerButton
                        .Visible = True
                        .Parent = GroupBoxInputColumns
                        .Width = 12
                        .Height = 25
                        .Left = valueBox.Left + valueBox.Width
                        .Top = valueBox.Top
                        .Text = ""
                        .Tag = field
                        .TabStop = False
                    End With
                    AddHandler pickerButton.Click, AddressOf OnPickerClicked

                    _labelList.Add(captionLabel)
                    _valueBoxes.Add(valueBox)
                    _buttonList.Add(pickerButton)
                Next

                Dim r As Integer
                For r = 0 To AddinState.Session.SheetSettings.Columns.Count - 1
                    GroupBoxInputColumns.Controls.Add(_valueBoxes(r))
                    GroupBoxInputColumns.Controls.Add(_labelList(r))
                    GroupBoxInputColumns.Controls.Add(_buttonList(r))
                Next r
                MonthCalendarSelectValue.Visible = False
                GroupBoxInputColumns.Controls.Add(MonthCalendarSelectValue)
                ' After the loop r equals the column count, so the new-row and previous buttons
                ' follow the last value box in tab order; 45 boxes (0 to 44) give 45 and 46.
                CommandPre.TabIndex = r + 1
                CommandNewRow.TabIndex = r
                GroupBoxInputColumns.Left = LabelTitleRow.Left
                GroupBoxInputColumns.Top = CommandPre.Top + CommandPre.Height + 5
                Dim formWidth As Integer
                ' One slot per visible group plus outer padding; with 2 groups and the default
                ' widths this is 4 + 2 * (4 + 120 + 4 + 160 + 12) + 6 = 610.
                formWidth = 4 + columns * (4 + (_labelList(0).Width + 4 + _valueBoxes(0).Width + _buttonList(0).Width)) + 1 + 5
                GroupBoxInputColumns.Width = formWidth
                If GroupBoxInputColumns.Width > formWidth Then
                    GroupBoxInputColumns.Width = formWidth
                End If
                HScrollColumns.Left = 0
                HScrollColumns.Width = GroupBoxInputColumns.Width - 1
                ' Places the scroll bar under the 20th row: 20 rows of 27 px below the first row's
                ' top of 15 give 555.
                HScrollColumns.Top = 20 * (1 + _buttonList(0).Height + 1) + _buttonList(0).Top
                GroupBoxInputColumns.Height = HScrollColumns.Top + HScrollColumns.Height + 1
                HScrollColumns.Minimum = 0
                ' One scroll position per page of groups, matching the values in DataField.Page.
                HScrollColumns.Maximum = AddinState.Session.SheetSettings.GroupColumn - 1

                ' The right margin mirrors LabelTitleRow.Left, and the border widths measured at
                ' the start convert the client layout into outer form dimensions.
                Me.Width = GroupBoxInputColumns.Left + GroupBoxInputColumns.Width + LabelTitleRow.Left + widthSpliter * 2
                Me.Height = GroupBoxInputColumns.Top + GroupBoxInputColumns.Height + StatusStripInputData.Height + formHeightDiff + (widthSpliter * 2)
                ' The user can scroll only up to Maximum - LargeChange + 1, so when that equals
                ' Minimum there is no other position and the bar is hidden.
                If HScrollColumns.Maximum - HScrollColumns.LargeChange + 1 = HScrollColumns.Minimum Then
                    HScrollColumns.Visible = False
                End If

                TextTitleRow.Text = AddinState.Session.SheetSettings.StartRow
                TextCurrentRow.Text = AddinState.Session.SheetSettings.CurrentRow
                ' The calendar was added after the fields, which puts it behind them in z-order;
                ' bringing it to the front lets it cover them when it is shown.
                MonthCalendarSelectValue.BringToFront()
                UpdateColumnLabels()
                Globle.IsCanceled = False
            Catch ex As Exception
                ' The constructor still returns after the message, so the form can be shown with
                ' whatever part of the layout was built before the failure.
                Globle.ShowMessage("", ex, False)
            End Try

        End Sub

    End Class
End Namespace
