Namespace GalviNor.GarviLia
Partial Class FormDataInput
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナによって生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDataInput))
        Me.GroupBoxInputColumns = New System.Windows.Forms.GroupBox
        Me.HScrollColumns = New System.Windows.Forms.HScrollBar
        Me.ComboColumnValue = New System.Windows.Forms.ComboBox
        Me.FrameInputColumns = New System.Windows.Forms.GroupBox
        Me.CommandDataImport = New System.Windows.Forms.Button
        Me.CommandRefFolder = New System.Windows.Forms.Button
        Me.OptionDataImport = New System.Windows.Forms.RadioButton
        Me.OptionDataOutput = New System.Windows.Forms.RadioButton
        Me.OptionMapping = New System.Windows.Forms.RadioButton
        Me.OptionDataInput = New System.Windows.Forms.RadioButton
        Me.ComboOutputSheetName = New System.Windows.Forms.ComboBox
        Me.ComboMappingSheetName = New System.Windows.Forms.ComboBox
        Me.CommandSaveMapping = New System.Windows.Forms.Button
        Me.CommandDataOutput = New System.Windows.Forms.Button
        Me.TextImportFolder = New System.Windows.Forms.TextBox
        Me.LabelMappingSheet = New System.Windows.Forms.Label
        Me.LabelOutputTemplate = New System.Windows.Forms.Label
        Me.StatusStripInputData = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelInout = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBarDataInOut = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.CommandSearchCondition = New System.Windows.Forms.Button
        Me.CommandDeleteRow = New System.Windows.Forms.Button
        Me.CommandCopy = New System.Windows.Forms.Button
        Me.CommandDataInputSettings = New System.Windows.Forms.Button
        Me.CommandNewRow = New System.Windows.Forms.Button
        Me.CommandNext = New System.Windows.Forms.Button
        Me.CommandPre = New System.Windows.Forms.Button
        Me.TextTitleRow = New System.Windows.Forms.TextBox
        Me.TextCurrentRow = New System.Windows.Forms.TextBox
        Me.LabelTitleRow = New System.Windows.Forms.Label
        Me.LabelCurrentRow = New System.Windows.Forms.Label
        Me.FolderDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ComboBoxImportType = New System.Windows.Forms.ComboBox
        Me.ComboBoxImportDataSheet = New System.Windows.Forms.ComboBox
        Me.MonthCalendarSelectValue = New System.Windows.Forms.MonthCalendar
        Me.GroupBoxInputColumns.SuspendLayout()
        Me.StatusStripInputData.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxInputColumns
        '
        Me.GroupBoxInputColumns.Controls.Add(Me.MonthCalendarSelectValue)
        Me.GroupBoxInputColumns.Controls.Add(Me.HScrollColumns)
        Me.GroupBoxInputColumns.Controls.Add(Me.ComboColumnValue)
        Me.GroupBoxInputColumns.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxInputColumns.Location = New System.Drawing.Point(12, 74)
        Me.GroupBoxInputColumns.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBoxInputColumns.Name = "GroupBoxInputColumns"
        Me.GroupBoxInputColumns.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBoxInputColumns.Size = New System.Drawing.Size(667, 446)
        Me.GroupBoxInputColumns.TabIndex = 0
        Me.GroupBoxInputColumns.TabStop = False
        '
        'HScrollColumns
        '
        Me.HScrollColumns.LargeChange = 1
        Me.HScrollColumns.Location = New System.Drawing.Point(3, 415)
        Me.HScrollColumns.Name = "HScrollColumns"
        Me.HScrollColumns.Size = New System.Drawing.Size(943, 21)
        Me.HScrollColumns.TabIndex = 29
        '
        'ComboColumnValue
        '
        Me.ComboColumnValue.BackColor = System.Drawing.SystemColors.Window
        Me.ComboColumnValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboColumnValue.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!)
        Me.ComboColumnValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboColumnValue.Location = New System.Drawing.Point(17, 22)
        Me.ComboColumnValue.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ComboColumnValue.Name = "ComboColumnValue"
        Me.ComboColumnValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboColumnValue.Size = New System.Drawing.Size(161, 24)
        Me.ComboColumnValue.TabIndex = 27
        Me.ComboColumnValue.Text = "Language"
        Me.ComboColumnValue.Visible = False
        '
        'FrameInputColumns
        '
        Me.FrameInputColumns.Location = New System.Drawing.Point(12, 41)
        Me.FrameInputColumns.Name = "FrameInputColumns"
        Me.FrameInputColumns.Size = New System.Drawing.Size(1004, 486)
        Me.FrameInputColumns.TabIndex = 0
        Me.FrameInputColumns.TabStop = False
        '
        'CommandDataImport
        '
        Me.CommandDataImport.BackColor = System.Drawing.SystemColors.Control
        Me.CommandDataImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandDataImport.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandDataImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandDataImport.Location = New System.Drawing.Point(324, 6)
        Me.CommandDataImport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandDataImport.Name = "CommandDataImport"
        Me.CommandDataImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandDataImport.Size = New System.Drawing.Size(72, 30)
        Me.CommandDataImport.TabIndex = 56
        Me.CommandDataImport.Text = "データ取込"
        Me.CommandDataImport.UseVisualStyleBackColor = False
        Me.CommandDataImport.Visible = False
        '
        'CommandRefFolder
        '
        Me.CommandRefFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CommandRefFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandRefFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandRefFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandRefFolder.Location = New System.Drawing.Point(324, 38)
        Me.CommandRefFolder.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandRefFolder.Name = "CommandRefFolder"
        Me.CommandRefFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandRefFolder.Size = New System.Drawing.Size(72, 30)
        Me.CommandRefFolder.TabIndex = 55
        Me.CommandRefFolder.Text = "参照"
        Me.CommandRefFolder.UseVisualStyleBackColor = False
        Me.CommandRefFolder.Visible = False
        '
        'OptionDataImport
        '
        Me.OptionDataImport.BackColor = System.Drawing.SystemColors.Control
        Me.OptionDataImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionDataImport.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionDataImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionDataImport.Location = New System.Drawing.Point(562, 4)
        Me.OptionDataImport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OptionDataImport.Name = "OptionDataImport"
        Me.OptionDataImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionDataImport.Size = New System.Drawing.Size(80, 30)
        Me.OptionDataImport.TabIndex = 52
        Me.OptionDataImport.TabStop = True
        Me.OptionDataImport.Text = "データ取込"
        Me.HelpToolTip.SetToolTip(Me.OptionDataImport, "取込用フォルダ内のファイルを切り替えて、データを取り込みます")
        Me.OptionDataImport.UseVisualStyleBackColor = False
        '
        'OptionDataOutput
        '
        Me.OptionDataOutput.BackColor = System.Drawing.SystemColors.Control
        Me.OptionDataOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionDataOutput.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionDataOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionDataOutput.Location = New System.Drawing.Point(486, 4)
        Me.OptionDataOutput.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OptionDataOutput.Name = "OptionDataOutput"
        Me.OptionDataOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionDataOutput.Size = New System.Drawing.Size(71, 30)
        Me.OptionDataOutput.TabIndex = 47
        Me.OptionDataOutput.TabStop = True
        Me.OptionDataOutput.Text = "データ出力"
        Me.HelpToolTip.SetToolTip(Me.OptionDataOutput, "データ入力・計算結果を対話形式でExcelテンプレートへ出力します")
        Me.OptionDataOutput.UseVisualStyleBackColor = False
        '
        'OptionMapping
        '
        Me.OptionMapping.BackColor = System.Drawing.SystemColors.Control
        Me.OptionMapping.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionMapping.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionMapping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionMapping.Location = New System.Drawing.Point(405, 37)
        Me.OptionMapping.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OptionMapping.Name = "OptionMapping"
        Me.OptionMapping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionMapping.Size = New System.Drawing.Size(191, 30)
        Me.OptionMapping.TabIndex = 44
        Me.OptionMapping.TabStop = True
        Me.OptionMapping.Text = "マッピング情報のカスタマイズ"
        Me.OptionMapping.UseVisualStyleBackColor = False
        '
        'OptionDataInput
        '
        Me.OptionDataInput.BackColor = System.Drawing.SystemColors.Control
        Me.OptionDataInput.Checked = True
        Me.OptionDataInput.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionDataInput.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionDataInput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionDataInput.Location = New System.Drawing.Point(405, 4)
        Me.OptionDataInput.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OptionDataInput.Name = "OptionDataInput"
        Me.OptionDataInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionDataInput.Size = New System.Drawing.Size(76, 30)
        Me.OptionDataInput.TabIndex = 43
        Me.OptionDataInput.TabStop = True
        Me.OptionDataInput.Text = "データ入力"
        Me.HelpToolTip.SetToolTip(Me.OptionDataInput, "画面を使用したデータ入力を可能にします")
        Me.OptionDataInput.UseVisualStyleBackColor = False
        '
        'ComboOutputSheetName
        '
        Me.ComboOutputSheetName.BackColor = System.Drawing.SystemColors.Window
        Me.ComboOutputSheetName.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboOutputSheetName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboOutputSheetName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboOutputSheetName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboOutputSheetName.Items.AddRange(New Object() {"Analysis(Maturity/Credit Quality)", "Analysis(Maturity/Country of Issuer 'Parent Démicile)", "Analsysi(Maturity/Currency)", "Analysis(Sector/Country of Issuer 'Parent Dé", "Analysis(Credit Quality/Maturity)"})
        Me.ComboOutputSheetName.Location = New System.Drawing.Point(131, 40)
        Me.ComboOutputSheetName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ComboOutputSheetName.Name = "ComboOutputSheetName"
        Me.ComboOutputSheetName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboOutputSheetName.Size = New System.Drawing.Size(163, 27)
        Me.ComboOutputSheetName.TabIndex = 49
        Me.ComboOutputSheetName.Visible = False
        '
        'ComboMappingSheetName
        '
        Me.ComboMappingSheetName.BackColor = System.Drawing.SystemColors.Window
        Me.ComboMappingSheetName.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboMappingSheetName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboMappingSheetName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboMappingSheetName.Location = New System.Drawing.Point(131, 6)
        Me.ComboMappingSheetName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ComboMappingSheetName.Name = "ComboMappingSheetName"
        Me.ComboMappingSheetName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboMappingSheetName.Size = New System.Drawing.Size(163, 27)
        Me.ComboMappingSheetName.TabIndex = 41
        Me.ComboMappingSheetName.Visible = False
        '
        'CommandSaveMapping
        '
        Me.CommandSaveMapping.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSaveMapping.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandSaveMapping.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandSaveMapping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSaveMapping.Location = New System.Drawing.Point(324, 5)
        Me.CommandSaveMapping.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandSaveMapping.Name = "CommandSaveMapping"
        Me.CommandSaveMapping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSaveMapping.Size = New System.Drawing.Size(72, 30)
        Me.CommandSaveMapping.TabIndex = 46
        Me.CommandSaveMapping.TabStop = False
        Me.CommandSaveMapping.Text = "保存"
        Me.CommandSaveMapping.UseVisualStyleBackColor = False
        Me.CommandSaveMapping.Visible = False
        '
        'CommandDataOutput
        '
        Me.CommandDataOutput.BackColor = System.Drawing.SystemColors.Control
        Me.CommandDataOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandDataOutput.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandDataOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandDataOutput.Location = New System.Drawing.Point(324, 38)
        Me.CommandDataOutput.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandDataOutput.Name = "CommandDataOutput"
        Me.CommandDataOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandDataOutput.Size = New System.Drawing.Size(72, 30)
        Me.CommandDataOutput.TabIndex = 48
        Me.CommandDataOutput.TabStop = False
        Me.CommandDataOutput.Text = "データ出力"
        Me.CommandDataOutput.UseVisualStyleBackColor = False
        Me.CommandDataOutput.Visible = False
        '
        'TextImportFolder
        '
        Me.TextImportFolder.AcceptsReturn = True
        Me.TextImportFolder.BackColor = System.Drawing.SystemColors.Window
        Me.TextImportFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextImportFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextImportFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextImportFolder.Location = New System.Drawing.Point(98, 39)
        Me.TextImportFolder.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextImportFolder.MaxLength = 0
        Me.TextImportFolder.Name = "TextImportFolder"
        Me.TextImportFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextImportFolder.Size = New System.Drawing.Size(195, 27)
        Me.TextImportFolder.TabIndex = 53
        Me.TextImportFolder.Visible = False
        '
        'LabelMappingSheet
        '
        Me.LabelMappingSheet.AutoSize = True
        Me.LabelMappingSheet.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMappingSheet.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelMappingSheet.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMappingSheet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMappingSheet.Location = New System.Drawing.Point(8, 12)
        Me.LabelMappingSheet.Name = "LabelMappingSheet"
        Me.LabelMappingSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelMappingSheet.Size = New System.Drawing.Size(98, 19)
        Me.LabelMappingSheet.TabIndex = 45
        Me.LabelMappingSheet.Text = "マッピングシート："
        '
        'LabelOutputTemplate
        '
        Me.LabelOutputTemplate.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOutputTemplate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelOutputTemplate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelOutputTemplate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelOutputTemplate.Location = New System.Drawing.Point(8, 44)
        Me.LabelOutputTemplate.Name = "LabelOutputTemplate"
        Me.LabelOutputTemplate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelOutputTemplate.Size = New System.Drawing.Size(111, 22)
        Me.LabelOutputTemplate.TabIndex = 50
        Me.LabelOutputTemplate.Text = "出力テンプレート："
        '
        'StatusStripInputData
        '
        Me.StatusStripInputData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelInout, Me.ToolStripProgressBarDataInOut, Me.ToolStripStatusLabelStop})
        Me.StatusStripInputData.Location = New System.Drawing.Point(0, 567)
        Me.StatusStripInputData.Name = "StatusStripInputData"
        Me.StatusStripInputData.Padding = New System.Windows.Forms.Padding(1, 0, 13, 0)
        Me.StatusStripInputData.Size = New System.Drawing.Size(1075, 26)
        Me.StatusStripInputData.TabIndex = 57
        Me.StatusStripInputData.Text = "StatusStripInputData"
        '
        'ToolStripStatusLabelInout
        '
        Me.ToolStripStatusLabelInout.AutoToolTip = True
        Me.ToolStripStatusLabelInout.Name = "ToolStripStatusLabelInout"
        Me.ToolStripStatusLabelInout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabelInout.Size = New System.Drawing.Size(843, 21)
        Me.ToolStripStatusLabelInout.Spring = True
        Me.ToolStripStatusLabelInout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripProgressBarDataInOut
        '
        Me.ToolStripProgressBarDataInOut.Name = "ToolStripProgressBarDataInOut"
        Me.ToolStripProgressBarDataInOut.RightToLeftLayout = True
        Me.ToolStripProgressBarDataInOut.Size = New System.Drawing.Size(200, 20)
        '
        'ToolStripStatusLabelStop
        '
        Me.ToolStripStatusLabelStop.Image = My.Resources.Resources.stopSign
        Me.ToolStripStatusLabelStop.IsLink = True
        Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
        Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 21)
        Me.ToolStripStatusLabelStop.ToolTipText = "処理をキャンセル"
        '
        'CommandSearchCondition
        '
        Me.CommandSearchCondition.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSearchCondition.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandSearchCondition.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandSearchCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSearchCondition.Location = New System.Drawing.Point(717, 425)
        Me.CommandSearchCondition.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandSearchCondition.Name = "CommandSearchCondition"
        Me.CommandSearchCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSearchCondition.Size = New System.Drawing.Size(149, 30)
        Me.CommandSearchCondition.TabIndex = 81
        Me.CommandSearchCondition.Text = "検索条件を指定"
        Me.CommandSearchCondition.UseVisualStyleBackColor = False
        Me.CommandSearchCondition.Visible = False
        '
        'CommandDeleteRow
        '
        Me.CommandDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.CommandDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandDeleteRow.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandDeleteRow.Location = New System.Drawing.Point(324, 6)
        Me.CommandDeleteRow.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandDeleteRow.Name = "CommandDeleteRow"
        Me.CommandDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandDeleteRow.Size = New System.Drawing.Size(72, 30)
        Me.CommandDeleteRow.TabIndex = 79
        Me.CommandDeleteRow.TabStop = False
        Me.CommandDeleteRow.Text = "削除"
        Me.CommandDeleteRow.UseVisualStyleBackColor = False
        '
        'CommandCopy
        '
        Me.CommandCopy.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCopy.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCopy.Location = New System.Drawing.Point(246, 6)
        Me.CommandCopy.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandCopy.Name = "CommandCopy"
        Me.CommandCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCopy.Size = New System.Drawing.Size(72, 30)
        Me.CommandCopy.TabIndex = 80
        Me.CommandCopy.TabStop = False
        Me.CommandCopy.Text = "複製"
        Me.CommandCopy.UseVisualStyleBackColor = False
        '
        'CommandDataInputSettings
        '
        Me.CommandDataInputSettings.BackColor = System.Drawing.SystemColors.Control
        Me.CommandDataInputSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandDataInputSettings.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandDataInputSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandDataInputSettings.Location = New System.Drawing.Point(324, 39)
        Me.CommandDataInputSettings.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandDataInputSettings.Name = "CommandDataInputSettings"
        Me.CommandDataInputSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandDataInputSettings.Size = New System.Drawing.Size(72, 30)
        Me.CommandDataInputSettings.TabIndex = 78
        Me.CommandDataInputSettings.TabStop = False
        Me.CommandDataInputSettings.Text = "入力設定"
        Me.CommandDataInputSettings.UseVisualStyleBackColor = False
        '
        'CommandNewRow
        '
        Me.CommandNewRow.BackColor = System.Drawing.SystemColors.Control
        Me.CommandNewRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandNewRow.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandNewRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandNewRow.Location = New System.Drawing.Point(168, 5)
        Me.CommandNewRow.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandNewRow.Name = "CommandNewRow"
        Me.CommandNewRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandNewRow.Size = New System.Drawing.Size(72, 30)
        Me.CommandNewRow.TabIndex = 75
        Me.CommandNewRow.TabStop = False
        Me.CommandNewRow.Text = "新規行"
        Me.CommandNewRow.UseVisualStyleBackColor = False
        '
        'CommandNext
        '
        Me.CommandNext.BackColor = System.Drawing.SystemColors.Control
        Me.CommandNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandNext.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandNext.Location = New System.Drawing.Point(246, 38)
        Me.CommandNext.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandNext.Name = "CommandNext"
        Me.CommandNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandNext.Size = New System.Drawing.Size(72, 30)
        Me.CommandNext.TabIndex = 76
        Me.CommandNext.Text = "下へ CTRL+↓"
        Me.CommandNext.UseVisualStyleBackColor = False
        '
        'CommandPre
        '
        Me.CommandPre.BackColor = System.Drawing.SystemColors.Control
        Me.CommandPre.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandPre.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandPre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandPre.Location = New System.Drawing.Point(168, 38)
        Me.CommandPre.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CommandPre.Name = "CommandPre"
        Me.CommandPre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandPre.Size = New System.Drawing.Size(72, 30)
        Me.CommandPre.TabIndex = 77
        Me.CommandPre.Text = "上へ CTRL+↑"
        Me.CommandPre.UseVisualStyleBackColor = False
        '
        'TextTitleRow
        '
        Me.TextTitleRow.AcceptsReturn = True
        Me.TextTitleRow.BackColor = System.Drawing.Color.White
        Me.TextTitleRow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextTitleRow.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextTitleRow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextTitleRow.Location = New System.Drawing.Point(95, 6)
        Me.TextTitleRow.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextTitleRow.MaxLength = 7
        Me.TextTitleRow.Name = "TextTitleRow"
        Me.TextTitleRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextTitleRow.Size = New System.Drawing.Size(67, 27)
        Me.TextTitleRow.TabIndex = 74
        Me.TextTitleRow.TabStop = False
        Me.TextTitleRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextCurrentRow
        '
        Me.TextCurrentRow.AcceptsReturn = True
        Me.TextCurrentRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextCurrentRow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextCurrentRow.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextCurrentRow.ForeColor = System.Drawing.Color.Red
        Me.TextCurrentRow.Location = New System.Drawing.Point(95, 40)
        Me.TextCurrentRow.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextCurrentRow.MaxLength = 7
        Me.TextCurrentRow.Name = "TextCurrentRow"
        Me.TextCurrentRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextCurrentRow.Size = New System.Drawing.Size(67, 27)
        Me.TextCurrentRow.TabIndex = 72
        Me.TextCurrentRow.TabStop = False
        Me.TextCurrentRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelTitleRow
        '
        Me.LabelTitleRow.AutoSize = True
        Me.LabelTitleRow.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTitleRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelTitleRow.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTitleRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelTitleRow.Location = New System.Drawing.Point(8, 11)
        Me.LabelTitleRow.Name = "LabelTitleRow"
        Me.LabelTitleRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelTitleRow.Size = New System.Drawing.Size(68, 19)
        Me.LabelTitleRow.TabIndex = 73
        Me.LabelTitleRow.Text = "タイトル行："
        '
        'LabelCurrentRow
        '
        Me.LabelCurrentRow.AutoSize = True
        Me.LabelCurrentRow.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCurrentRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCurrentRow.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelCurrentRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCurrentRow.Location = New System.Drawing.Point(8, 46)
        Me.LabelCurrentRow.Name = "LabelCurrentRow"
        Me.LabelCurrentRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelCurrentRow.Size = New System.Drawing.Size(66, 19)
        Me.LabelCurrentRow.TabIndex = 71
        Me.LabelCurrentRow.Text = "処理行："
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(797, 490)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 24)
        Me.ButtonCancel.TabIndex = 82
        Me.ButtonCancel.Text = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        Me.ButtonCancel.Visible = False
        '
        'ComboBoxImportType
        '
        Me.ComboBoxImportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxImportType.FormattingEnabled = True
        Me.ComboBoxImportType.Location = New System.Drawing.Point(12, 40)
        Me.ComboBoxImportType.Name = "ComboBoxImportType"
        Me.ComboBoxImportType.Size = New System.Drawing.Size(80, 25)
        Me.ComboBoxImportType.TabIndex = 83
        '
        'ComboBoxImportDataSheet
        '
        Me.ComboBoxImportDataSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxImportDataSheet.FormattingEnabled = True
        Me.ComboBoxImportDataSheet.Location = New System.Drawing.Point(98, 40)
        Me.ComboBoxImportDataSheet.Name = "ComboBoxImportDataSheet"
        Me.ComboBoxImportDataSheet.Size = New System.Drawing.Size(196, 25)
        Me.ComboBoxImportDataSheet.TabIndex = 84
        '
        'MonthCalendarSelectValue
        '
        Me.MonthCalendarSelectValue.Location = New System.Drawing.Point(199, 120)
        Me.MonthCalendarSelectValue.Margin = New System.Windows.Forms.Padding(9, 10, 9, 10)
        Me.MonthCalendarSelectValue.MaxSelectionCount = 1
        Me.MonthCalendarSelectValue.Name = "MonthCalendarSelectValue"
        Me.MonthCalendarSelectValue.TabIndex = 86
        '
        'FormDataInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(1075, 593)
        Me.Controls.Add(Me.ComboBoxImportType)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.StatusStripInputData)
        Me.Controls.Add(Me.OptionDataImport)
        Me.Controls.Add(Me.OptionDataOutput)
        Me.Controls.Add(Me.OptionMapping)
        Me.Controls.Add(Me.OptionDataInput)
        Me.Controls.Add(Me.GroupBoxInputColumns)
        Me.Controls.Add(Me.CommandSearchCondition)
        Me.Controls.Add(Me.LabelMappingSheet)
        Me.Controls.Add(Me.ComboMappingSheetName)
        Me.Controls.Add(Me.CommandDataImport)
        Me.Controls.Add(Me.CommandSaveMapping)
        Me.Controls.Add(Me.CommandRefFolder)
        Me.Controls.Add(Me.CommandDataOutput)
        Me.Controls.Add(Me.CommandCopy)
        Me.Controls.Add(Me.LabelCurrentRow)
        Me.Controls.Add(Me.LabelTitleRow)
        Me.Controls.Add(Me.CommandDataInputSettings)
        Me.Controls.Add(Me.CommandNewRow)
        Me.Controls.Add(Me.CommandNext)
        Me.Controls.Add(Me.CommandPre)
        Me.Controls.Add(Me.TextCurrentRow)
        Me.Controls.Add(Me.CommandDeleteRow)
        Me.Controls.Add(Me.ComboOutputSheetName)
        Me.Controls.Add(Me.TextTitleRow)
        Me.Controls.Add(Me.LabelOutputTemplate)
        Me.Controls.Add(Me.ComboBoxImportDataSheet)
        Me.Controls.Add(Me.TextImportFolder)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "FormDataInput"
        Me.Text = "オンライン情報"
        Me.TopMost = True
        Me.GroupBoxInputColumns.ResumeLayout(False)
        Me.StatusStripInputData.ResumeLayout(False)
        Me.StatusStripInputData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
End Namespace
