Namespace GalviNor.GarviLia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMutipleTextToOne
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region "Windows フォーム デザイナで必要です。"

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TextBoxFolderPath = New System.Windows.Forms.TextBox()
        Me.CommandSelectFolder = New System.Windows.Forms.Button()
        Me.CommandOK = New System.Windows.Forms.Button()
        Me.CommandCancel = New System.Windows.Forms.Button()
        Me.GroupBoxExcelOptions = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonGeneralFormat = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTextFormat = New System.Windows.Forms.RadioButton()
        Me.LabelFieldInforSample = New System.Windows.Forms.Label()
        Me.CheckBoxSpace = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSemicolon = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOther = New System.Windows.Forms.CheckBox()
        Me.CheckBoxComma = New System.Windows.Forms.CheckBox()
        Me.CheckBoxTab = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonFixedWidth = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDelimited = New System.Windows.Forms.RadioButton()
        Me.LabelDelimiter = New System.Windows.Forms.Label()
        Me.LabelColumnLength = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBoxConsecutiveDelimiter = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxOther = New System.Windows.Forms.TextBox()
        Me.TextBoxFieldInfor = New System.Windows.Forms.TextBox()
        Me.ComboBoxTextQualifier = New System.Windows.Forms.ComboBox()
        Me.CheckIncludeSubFolders = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialogOutputFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.StatusStripProcess = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBarProcessing = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadioButtonOutputText = New System.Windows.Forms.RadioButton()
        Me.TextBoxStartRow = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxXlsFileName = New System.Windows.Forms.TextBox()
        Me.RadioButtonOutputExcel = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxOpenByExcel = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SaveFileDialogCsv = New System.Windows.Forms.SaveFileDialog()
        Me.ComboBoxCodePage = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBoxExcelOptions.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStripProcess.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxFolderPath
        '
        Me.TextBoxFolderPath.AcceptsReturn = True
        Me.TextBoxFolderPath.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFolderPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxFolderPath.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxFolderPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxFolderPath.Location = New System.Drawing.Point(170, 13)
        Me.TextBoxFolderPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxFolderPath.MaxLength = 0
        Me.TextBoxFolderPath.Name = "TextBoxFolderPath"
        Me.TextBoxFolderPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxFolderPath.Size = New System.Drawing.Size(487, 30)
        Me.TextBoxFolderPath.TabIndex = 6
        '
        'CommandSelectFolder
        '
        Me.CommandSelectFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSelectFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandSelectFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandSelectFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSelectFolder.Location = New System.Drawing.Point(11, 12)
        Me.CommandSelectFolder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CommandSelectFolder.Name = "CommandSelectFolder"
        Me.CommandSelectFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSelectFolder.Size = New System.Drawing.Size(148, 33)
        Me.CommandSelectFolder.TabIndex = 0
        Me.CommandSelectFolder.Text = "フォルダ指定..."
        Me.CommandSelectFolder.UseVisualStyleBackColor = False
        '
        'CommandOK
        '
        Me.CommandOK.BackColor = System.Drawing.SystemColors.Control
        Me.CommandOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandOK.Location = New System.Drawing.Point(540, 486)
        Me.CommandOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CommandOK.Name = "CommandOK"
        Me.CommandOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandOK.Size = New System.Drawing.Size(92, 38)
        Me.CommandOK.TabIndex = 3
        Me.CommandOK.Text = "OK"
        Me.CommandOK.UseVisualStyleBackColor = False
        '
        'CommandCancel
        '
        Me.CommandCancel.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCancel.Location = New System.Drawing.Point(431, 486)
        Me.CommandCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CommandCancel.Name = "CommandCancel"
        Me.CommandCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCancel.Size = New System.Drawing.Size(92, 38)
        Me.CommandCancel.TabIndex = 4
        Me.CommandCancel.Text = "中止(&C)"
        Me.CommandCancel.UseVisualStyleBackColor = False
        '
        'GroupBoxExcelOptions
        '
        Me.GroupBoxExcelOptions.Controls.Add(Me.GroupBox3)
        Me.GroupBoxExcelOptions.Controls.Add(Me.LabelFieldInforSample)
        Me.GroupBoxExcelOptions.Controls.Add(Me.CheckBoxSpace)
        Me.GroupBoxExcelOptions.Controls.Add(Me.CheckBoxSemicolon)
        Me.GroupBoxExcelOptions.Controls.Add(Me.CheckBoxOther)
        Me.GroupBoxExcelOptions.Controls.Add(Me.CheckBoxComma)
        Me.GroupBoxExcelOptions.Controls.Add(Me.CheckBoxTab)
        Me.GroupBoxExcelOptions.Controls.Add(Me.GroupBox1)
        Me.GroupBoxExcelOptions.Controls.Add(Me.LabelDelimiter)
        Me.GroupBoxExcelOptions.Controls.Add(Me.LabelColumnLength)
        Me.GroupBoxExcelOptions.Controls.Add(Me.Label7)
        Me.GroupBoxExcelOptions.Controls.Add(Me.CheckBoxConsecutiveDelimiter)
        Me.GroupBoxExcelOptions.Controls.Add(Me.Label10)
        Me.GroupBoxExcelOptions.Controls.Add(Me.Label9)
        Me.GroupBoxExcelOptions.Controls.Add(Me.TextBoxOther)
        Me.GroupBoxExcelOptions.Controls.Add(Me.TextBoxFieldInfor)
        Me.GroupBoxExcelOptions.Controls.Add(Me.ComboBoxTextQualifier)
        Me.GroupBoxExcelOptions.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBoxExcelOptions.Location = New System.Drawing.Point(11, 247)
        Me.GroupBoxExcelOptions.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBoxExcelOptions.Name = "GroupBoxExcelOptions"
        Me.GroupBoxExcelOptions.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBoxExcelOptions.Size = New System.Drawing.Size(646, 231)
        Me.GroupBoxExcelOptions.TabIndex = 12
        Me.GroupBoxExcelOptions.TabStop = False
        Me.GroupBoxExcelOptions.Text = "Excel設定"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButtonGeneralFormat)
        Me.GroupBox3.Controls.Add(Me.RadioButtonTextFormat)
        Me.GroupBox3.Location = New System.Drawing.Point(205, 169)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(338, 53)
        Me.GroupBox3.TabIndex = 33
        Me.GroupBox3.TabStop = False
        '
        'RadioButtonGeneralFormat
        '
        Me.RadioButtonGeneralFormat.AutoSize = True
        Me.RadioButtonGeneralFormat.Location = New System.Drawing.Point(176, 19)
        Me.RadioButtonGeneralFormat.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonGeneralFormat.Name = "RadioButtonGeneralFormat"
        Me.RadioButtonGeneralFormat.Size = New System.Drawing.Size(71, 27)
        Me.RadioButtonGeneralFormat.TabIndex = 33
        Me.RadioButtonGeneralFormat.TabStop = True
        Me.RadioButtonGeneralFormat.Text = "標準"
        Me.RadioButtonGeneralFormat.UseVisualStyleBackColor = True
        '
        'RadioButtonTextFormat
        '
        Me.RadioButtonTextFormat.AutoSize = True
        Me.RadioButtonTextFormat.Checked = True
        Me.RadioButtonTextFormat.Location = New System.Drawing.Point(7, 19)
        Me.RadioButtonTextFormat.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonTextFormat.Name = "RadioButtonTextFormat"
        Me.RadioButtonTextFormat.Size = New System.Drawing.Size(89, 27)
        Me.RadioButtonTextFormat.TabIndex = 32
        Me.RadioButtonTextFormat.TabStop = True
        Me.RadioButtonTextFormat.Text = "テキスト"
        Me.RadioButtonTextFormat.UseVisualStyleBackColor = True
        '
        'LabelFieldInforSample
        '
        Me.LabelFieldInforSample.AutoSize = True
        Me.LabelFieldInforSample.Location = New System.Drawing.Point(539, 108)
        Me.LabelFieldInforSample.Name = "LabelFieldInforSample"
        Me.LabelFieldInforSample.Size = New System.Drawing.Size(109, 23)
        Me.LabelFieldInforSample.TabIndex = 19
        Me.LabelFieldInforSample.Text = "例：4,2,3,5"
        '
        'CheckBoxSpace
        '
        Me.CheckBoxSpace.AutoSize = True
        Me.CheckBoxSpace.Location = New System.Drawing.Point(445, 106)
        Me.CheckBoxSpace.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckBoxSpace.Name = "CheckBoxSpace"
        Me.CheckBoxSpace.Size = New System.Drawing.Size(94, 27)
        Me.CheckBoxSpace.TabIndex = 32
        Me.CheckBoxSpace.Text = "スペース"
        Me.CheckBoxSpace.UseVisualStyleBackColor = True
        '
        'CheckBoxSemicolon
        '
        Me.CheckBoxSemicolon.AutoSize = True
        Me.CheckBoxSemicolon.Location = New System.Drawing.Point(345, 106)
        Me.CheckBoxSemicolon.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckBoxSemicolon.Name = "CheckBoxSemicolon"
        Me.CheckBoxSemicolon.Size = New System.Drawing.Size(100, 27)
        Me.CheckBoxSemicolon.TabIndex = 32
        Me.CheckBoxSemicolon.Text = "セミコロン"
        Me.CheckBoxSemicolon.UseVisualStyleBackColor = True
        '
        'CheckBoxOther
        '
        Me.CheckBoxOther.AutoSize = True
        Me.CheckBoxOther.Location = New System.Drawing.Point(205, 138)
        Me.CheckBoxOther.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckBoxOther.Name = "CheckBoxOther"
        Me.CheckBoxOther.Size = New System.Drawing.Size(82, 27)
        Me.CheckBoxOther.TabIndex = 32
        Me.CheckBoxOther.Text = "その他"
        Me.CheckBoxOther.UseVisualStyleBackColor = True
        '
        'CheckBoxComma
        '
        Me.CheckBoxComma.AutoSize = True
        Me.CheckBoxComma.Checked = True
        Me.CheckBoxComma.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxComma.Location = New System.Drawing.Point(206, 107)
        Me.CheckBoxComma.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckBoxComma.Name = "CheckBoxComma"
        Me.CheckBoxComma.Size = New System.Drawing.Size(76, 27)
        Me.CheckBoxComma.TabIndex = 32
        Me.CheckBoxComma.Text = "カンマ"
        Me.CheckBoxComma.UseVisualStyleBackColor = True
        '
        'CheckBoxTab
        '
        Me.CheckBoxTab.AutoSize = True
        Me.CheckBoxTab.Location = New System.Drawing.Point(283, 106)
        Me.CheckBoxTab.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckBoxTab.Name = "CheckBoxTab"
        Me.CheckBoxTab.Size = New System.Drawing.Size(62, 27)
        Me.CheckBoxTab.TabIndex = 32
        Me.CheckBoxTab.Text = "タブ"
        Me.CheckBoxTab.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonFixedWidth)
        Me.GroupBox1.Controls.Add(Me.RadioButtonDelimited)
        Me.GroupBox1.Location = New System.Drawing.Point(202, 14)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(333, 53)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        '
        'RadioButtonFixedWidth
        '
        Me.RadioButtonFixedWidth.AutoSize = True
        Me.RadioButtonFixedWidth.Location = New System.Drawing.Point(182, 19)
        Me.RadioButtonFixedWidth.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonFixedWidth.Name = "RadioButtonFixedWidth"
        Me.RadioButtonFixedWidth.Size = New System.Drawing.Size(89, 27)
        Me.RadioButtonFixedWidth.TabIndex = 31
        Me.RadioButtonFixedWidth.TabStop = True
        Me.RadioButtonFixedWidth.Text = "固定長"
        Me.RadioButtonFixedWidth.UseVisualStyleBackColor = True
        '
        'RadioButtonDelimited
        '
        Me.RadioButtonDelimited.AutoSize = True
        Me.RadioButtonDelimited.Checked = True
        Me.RadioButtonDelimited.Location = New System.Drawing.Point(7, 19)
        Me.RadioButtonDelimited.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonDelimited.Name = "RadioButtonDelimited"
        Me.RadioButtonDelimited.Size = New System.Drawing.Size(136, 27)
        Me.RadioButtonDelimited.TabIndex = 30
        Me.RadioButtonDelimited.TabStop = True
        Me.RadioButtonDelimited.Text = "区切り文字付"
        Me.RadioButtonDelimited.UseVisualStyleBackColor = True
        '
        'LabelDelimiter
        '
        Me.LabelDelimiter.AutoSize = True
        Me.LabelDelimiter.Location = New System.Drawing.Point(100, 110)
        Me.LabelDelimiter.Name = "LabelDelimiter"
        Me.LabelDelimiter.Size = New System.Drawing.Size(101, 23)
        Me.LabelDelimiter.TabIndex = 28
        Me.LabelDelimiter.Text = "区切り文字"
        '
        'LabelColumnLength
        '
        Me.LabelColumnLength.AutoSize = True
        Me.LabelColumnLength.Location = New System.Drawing.Point(2, 108)
        Me.LabelColumnLength.Name = "LabelColumnLength"
        Me.LabelColumnLength.Size = New System.Drawing.Size(202, 23)
        Me.LabelColumnLength.TabIndex = 28
        Me.LabelColumnLength.Text = "項目ごとのフィールド幅"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(28, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(173, 23)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "テキスト修飾子(&Q)"
        '
        'CheckBoxConsecutiveDelimiter
        '
        Me.CheckBoxConsecutiveDelimiter.AutoSize = True
        Me.CheckBoxConsecutiveDelimiter.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBoxConsecutiveDelimiter.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBoxConsecutiveDelimiter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBoxConsecutiveDelimiter.Location = New System.Drawing.Point(363, 138)
        Me.CheckBoxConsecutiveDelimiter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckBoxConsecutiveDelimiter.Name = "CheckBoxConsecutiveDelimiter"
        Me.CheckBoxConsecutiveDelimiter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBoxConsecutiveDelimiter.Size = New System.Drawing.Size(278, 27)
        Me.CheckBoxConsecutiveDelimiter.TabIndex = 12
        Me.CheckBoxConsecutiveDelimiter.Text = "前後に空白がある場合は１つにまとめる"
        Me.CheckBoxConsecutiveDelimiter.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(76, 188)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(130, 23)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "取り込み範囲"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(93, 33)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 23)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "カラムの型"
        '
        'TextBoxOther
        '
        Me.TextBoxOther.Location = New System.Drawing.Point(287, 136)
        Me.TextBoxOther.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxOther.Name = "TextBoxOther"
        Me.TextBoxOther.Size = New System.Drawing.Size(58, 30)
        Me.TextBoxOther.TabIndex = 27
        '
        'TextBoxFieldInfor
        '
        Me.TextBoxFieldInfor.Location = New System.Drawing.Point(205, 105)
        Me.TextBoxFieldInfor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxFieldInfor.Name = "TextBoxFieldInfor"
        Me.TextBoxFieldInfor.Size = New System.Drawing.Size(277, 30)
        Me.TextBoxFieldInfor.TabIndex = 27
        Me.TextBoxFieldInfor.Text = "X"
        '
        'ComboBoxTextQualifier
        '
        Me.ComboBoxTextQualifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTextQualifier.FormattingEnabled = True
        Me.ComboBoxTextQualifier.Location = New System.Drawing.Point(206, 72)
        Me.ComboBoxTextQualifier.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBoxTextQualifier.Name = "ComboBoxTextQualifier"
        Me.ComboBoxTextQualifier.Size = New System.Drawing.Size(338, 31)
        Me.ComboBoxTextQualifier.TabIndex = 31
        '
        'CheckIncludeSubFolders
        '
        Me.CheckIncludeSubFolders.AutoSize = True
        Me.CheckIncludeSubFolders.BackColor = System.Drawing.SystemColors.Control
        Me.CheckIncludeSubFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckIncludeSubFolders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckIncludeSubFolders.Location = New System.Drawing.Point(488, 68)
        Me.CheckIncludeSubFolders.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckIncludeSubFolders.Name = "CheckIncludeSubFolders"
        Me.CheckIncludeSubFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckIncludeSubFolders.Size = New System.Drawing.Size(167, 27)
        Me.CheckIncludeSubFolders.TabIndex = 12
        Me.CheckIncludeSubFolders.Text = "サブフォルダも含む"
        Me.CheckIncludeSubFolders.UseVisualStyleBackColor = False
        '
        'StatusStripProcess
        '
        Me.StatusStripProcess.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBarProcessing, Me.ToolStripStatusLabelStop})
        Me.StatusStripProcess.Location = New System.Drawing.Point(0, 531)
        Me.StatusStripProcess.Name = "StatusStripProcess"
        Me.StatusStripProcess.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStripProcess.Size = New System.Drawing.Size(669, 29)
        Me.StatusStripProcess.TabIndex = 13
        Me.StatusStripProcess.Text = "StatusStrip1"
        '
        'ToolStripProgressBarProcessing
        '
        Me.ToolStripProgressBarProcessing.Name = "ToolStripProgressBarProcessing"
        Me.ToolStripProgressBarProcessing.RightToLeftLayout = True
        Me.ToolStripProgressBarProcessing.Size = New System.Drawing.Size(562, 23)
        '
        'ToolStripStatusLabelStop
        '
        Me.ToolStripStatusLabelStop.Image = My.Resources.Resources.stopSign
        Me.ToolStripStatusLabelStop.IsLink = True
        Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
        Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 24)
        Me.ToolStripStatusLabelStop.ToolTipText = "処理を中止"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(373, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 23)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "ワークシート数"
        Me.ToolTip1.SetToolTip(Me.Label4, "21世紀に開発されたコンピューターに搭載されている" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "表計算ソフトの場合、1000以下にして下さい。")
        '
        'RadioButtonOutputText
        '
        Me.RadioButtonOutputText.AutoSize = True
        Me.RadioButtonOutputText.Checked = True
        Me.RadioButtonOutputText.Location = New System.Drawing.Point(19, 18)
        Me.RadioButtonOutputText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonOutputText.Name = "RadioButtonOutputText"
        Me.RadioButtonOutputText.Size = New System.Drawing.Size(91, 27)
        Me.RadioButtonOutputText.TabIndex = 32
        Me.RadioButtonOutputText.TabStop = True
        Me.RadioButtonOutputText.Text = "テキスト"
        Me.RadioButtonOutputText.UseVisualStyleBackColor = True
        '
        'TextBoxStartRow
        '
        Me.TextBoxStartRow.Location = New System.Drawing.Point(170, 174)
        Me.TextBoxStartRow.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxStartRow.MaxLength = 6
        Me.TextBoxStartRow.Name = "TextBoxStartRow"
        Me.TextBoxStartRow.Size = New System.Drawing.Size(182, 30)
        Me.TextBoxStartRow.TabIndex = 42
        Me.TextBoxStartRow.Text = "2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(373, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(215, 23)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "データの先頭を指定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(66, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 23)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "出力形式"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(70, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 23)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Excel名"
        '
        'TextBoxXlsFileName
        '
        Me.TextBoxXlsFileName.AcceptsReturn = True
        Me.TextBoxXlsFileName.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxXlsFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxXlsFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxXlsFileName.Location = New System.Drawing.Point(170, 140)
        Me.TextBoxXlsFileName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxXlsFileName.MaxLength = 0
        Me.TextBoxXlsFileName.Name = "TextBoxXlsFileName"
        Me.TextBoxXlsFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxXlsFileName.Size = New System.Drawing.Size(182, 30)
        Me.TextBoxXlsFileName.TabIndex = 37
        Me.TextBoxXlsFileName.Text = "混合.xlsx"
        '
        'RadioButtonOutputExcel
        '
        Me.RadioButtonOutputExcel.AutoSize = True
        Me.RadioButtonOutputExcel.Location = New System.Drawing.Point(200, 18)
        Me.RadioButtonOutputExcel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonOutputExcel.Name = "RadioButtonOutputExcel"
        Me.RadioButtonOutputExcel.Size = New System.Drawing.Size(91, 27)
        Me.RadioButtonOutputExcel.TabIndex = 33
        Me.RadioButtonOutputExcel.TabStop = True
        Me.RadioButtonOutputExcel.Text = "Excel"
        Me.RadioButtonOutputExcel.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBoxOpenByExcel)
        Me.GroupBox4.Controls.Add(Me.RadioButtonOutputExcel)
        Me.GroupBox4.Controls.Add(Me.RadioButtonOutputText)
        Me.GroupBox4.Location = New System.Drawing.Point(170, 49)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox4.Size = New System.Drawing.Size(306, 83)
        Me.GroupBox4.TabIndex = 44
        Me.GroupBox4.TabStop = False
        '
        'CheckBoxOpenByExcel
        '
        Me.CheckBoxOpenByExcel.AutoSize = True
        Me.CheckBoxOpenByExcel.Location = New System.Drawing.Point(26, 49)
        Me.CheckBoxOpenByExcel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckBoxOpenByExcel.Name = "CheckBoxOpenByExcel"
        Me.CheckBoxOpenByExcel.Size = New System.Drawing.Size(188, 27)
        Me.CheckBoxOpenByExcel.TabIndex = 45
        Me.CheckBoxOpenByExcel.Text = "完了後にExcelで開く"
        Me.CheckBoxOpenByExcel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(45, 174)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 23)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "取込開始行"
        '
        'ComboBoxCodePage
        '
        Me.ComboBoxCodePage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCodePage.FormattingEnabled = True
        Me.ComboBoxCodePage.Location = New System.Drawing.Point(170, 207)
        Me.ComboBoxCodePage.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBoxCodePage.Name = "ComboBoxCodePage"
        Me.ComboBoxCodePage.Size = New System.Drawing.Size(487, 31)
        Me.ComboBoxCodePage.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(56, 210)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 23)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "文字コード"
        '
        'FormMutipleTextToOne
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(669, 560)
        Me.Controls.Add(Me.TextBoxStartRow)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxXlsFileName)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.StatusStripProcess)
        Me.Controls.Add(Me.GroupBoxExcelOptions)
        Me.Controls.Add(Me.TextBoxFolderPath)
        Me.Controls.Add(Me.CommandSelectFolder)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CommandOK)
        Me.Controls.Add(Me.CommandCancel)
        Me.Controls.Add(Me.CheckIncludeSubFolders)
        Me.Controls.Add(Me.ComboBoxCodePage)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(4, 36)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMutipleTextToOne"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "テキスト⇒Excel"
        Me.TopMost = True
        Me.GroupBoxExcelOptions.ResumeLayout(False)
        Me.GroupBoxExcelOptions.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.StatusStripProcess.ResumeLayout(False)
        Me.StatusStripProcess.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Public WithEvents TextBoxFolderPath As System.Windows.Forms.TextBox
    Public WithEvents CommandSelectFolder As System.Windows.Forms.Button
    Public WithEvents CommandOK As System.Windows.Forms.Button
    Public WithEvents CommandCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxExcelOptions As System.Windows.Forms.GroupBox
    Friend WithEvents FolderBrowserDialogOutputFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents StatusStripProcess As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBarProcessing As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents CheckIncludeSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonFixedWidth As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxSpace As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSemicolon As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOther As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxComma As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTab As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxTextQualifier As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents CheckBoxConsecutiveDelimiter As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxOther As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonDelimited As System.Windows.Forms.RadioButton
    Friend WithEvents LabelColumnLength As System.Windows.Forms.Label
    Friend WithEvents TextBoxFieldInfor As System.Windows.Forms.TextBox
    Friend WithEvents LabelFieldInforSample As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonGeneralFormat As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTextFormat As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LabelDelimiter As System.Windows.Forms.Label
    Friend WithEvents RadioButtonOutputText As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxStartRow As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents TextBoxXlsFileName As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonOutputExcel As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialogCsv As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCodePage As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxOpenByExcel As System.Windows.Forms.CheckBox
End Class
End Namespace
