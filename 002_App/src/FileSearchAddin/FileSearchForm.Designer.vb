Namespace FileSearchAddin
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileSearchForm
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public Hints As System.Windows.Forms.ToolTip
	Public WithEvents chkSize As System.Windows.Forms.TextBox
	Public WithEvents chkSizeSetting As System.Windows.Forms.CheckBox
	Public WithEvents cmdOutputList As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileSearchForm))
    Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
    Me.chkSubFolder = New System.Windows.Forms.CheckBox
    Me.chkSize = New System.Windows.Forms.TextBox
    Me.chkSizeSetting = New System.Windows.Forms.CheckBox
    Me.cmdOutputList = New System.Windows.Forms.Button
    Me.cmdClose = New System.Windows.Forms.Button
    Me.Label7 = New System.Windows.Forms.Label
    Me.StartDate = New System.Windows.Forms.DateTimePicker
    Me.StartTime = New System.Windows.Forms.DateTimePicker
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.chkOutputLink = New System.Windows.Forms.CheckBox
    Me.chkExcludeZeroByteFiles = New System.Windows.Forms.CheckBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.EndTime = New System.Windows.Forms.DateTimePicker
    Me.EndDate = New System.Windows.Forms.DateTimePicker
    Me.chkDateFlag = New System.Windows.Forms.CheckBox
    Me.txtPattern3 = New System.Windows.Forms.TextBox
    Me.txtPattern4 = New System.Windows.Forms.TextBox
    Me.txtPattern5 = New System.Windows.Forms.TextBox
    Me.txtPattern2 = New System.Windows.Forms.TextBox
    Me.txtPattern1 = New System.Windows.Forms.TextBox
    Me.txtFolderPath = New System.Windows.Forms.TextBox
    Me.cmdSelectFolder = New System.Windows.Forms.Button
    Me.Label1 = New System.Windows.Forms.Label
    Me.Label5 = New System.Windows.Forms.Label
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
    Me.ToolStripStatusLabelCurrentFile = New System.Windows.Forms.ToolStripStatusLabel
    Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel
    Me.FolderBrowserDialogRootFolder = New System.Windows.Forms.FolderBrowserDialog
    Me.GroupBox1.SuspendLayout()
    Me.StatusStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'chkSubFolder
    '
    Me.chkSubFolder.AutoSize = True
    Me.chkSubFolder.BackColor = System.Drawing.SystemColors.Control
    Me.chkSubFolder.Checked = True
    Me.chkSubFolder.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkSubFolder.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkSubFolder.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.chkSubFolder.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkSubFolder.Location = New System.Drawing.Point(19, 261)
    Me.chkSubFolder.Name = "chkSubFolder"
    Me.chkSubFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkSubFolder.Size = New System.Drawing.Size(167, 27)
    Me.chkSubFolder.TabIndex = 37
    Me.chkSubFolder.Text = "サブフォルダも対象とする"
    Me.Hints.SetToolTip(Me.chkSubFolder, "指定したフォルダ内のサブフォルダ内のファイルも対象とします。")
    Me.chkSubFolder.UseVisualStyleBackColor = False
    '
    'chkSize
    '
    Me.chkSize.AcceptsReturn = True
    Me.chkSize.BackColor = System.Drawing.SystemColors.Window
    Me.chkSize.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.chkSize.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.chkSize.ForeColor = System.Drawing.SystemColors.WindowText
    Me.chkSize.Location = New System.Drawing.Point(263, 219)
    Me.chkSize.MaxLength = 0
    Me.chkSize.Name = "chkSize"
    Me.chkSize.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkSize.Size = New System.Drawing.Size(122, 30)
    Me.chkSize.TabIndex = 22
    '
    'chkSizeSetting
    '
    Me.chkSizeSetting.AutoSize = True
    Me.chkSizeSetting.BackColor = System.Drawing.SystemColors.Control
    Me.chkSizeSetting.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkSizeSetting.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.chkSizeSetting.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkSizeSetting.Location = New System.Drawing.Point(19, 221)
    Me.chkSizeSetting.Name = "chkSizeSetting"
    Me.chkSizeSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkSizeSetting.Size = New System.Drawing.Size(238, 27)
    Me.chkSizeSetting.TabIndex = 5
    Me.chkSizeSetting.Text = "ファイルサイズ指定(KB以下)ON"
    Me.chkSizeSetting.UseVisualStyleBackColor = False
    '
    'cmdOutputList
    '
    Me.cmdOutputList.AutoSize = True
    Me.cmdOutputList.BackColor = System.Drawing.SystemColors.Control
    Me.cmdOutputList.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdOutputList.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.cmdOutputList.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdOutputList.Location = New System.Drawing.Point(568, 303)
    Me.cmdOutputList.Name = "cmdOutputList"
    Me.cmdOutputList.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdOutputList.Size = New System.Drawing.Size(89, 33)
    Me.cmdOutputList.TabIndex = 7
    Me.cmdOutputList.Text = "実行(F9)"
    Me.cmdOutputList.UseVisualStyleBackColor = False
    '
    'cmdClose
    '
    Me.cmdClose.AutoSize = True
    Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
    Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdClose.Location = New System.Drawing.Point(460, 303)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdClose.Size = New System.Drawing.Size(92, 33)
    Me.cmdClose.TabIndex = 8
    Me.cmdClose.Text = "閉じる(Esc)"
    Me.cmdClose.UseVisualStyleBackColor = False
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.BackColor = System.Drawing.SystemColors.Control
    Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label7.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label7.Location = New System.Drawing.Point(391, 222)
    Me.Label7.Name = "Label7"
    Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label7.Size = New System.Drawing.Size(34, 23)
    Me.Label7.TabIndex = 11
    Me.Label7.Text = "KB"
    '
    'StartDate
    '
    Me.StartDate.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.StartDate.Location = New System.Drawing.Point(173, 145)
    Me.StartDate.Name = "StartDate"
    Me.StartDate.Size = New System.Drawing.Size(134, 30)
    Me.StartDate.TabIndex = 29
    '
    'StartTime
    '
    Me.StartTime.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.StartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
    Me.StartTime.Location = New System.Drawing.Point(313, 145)
    Me.StartTime.Name = "StartTime"
    Me.StartTime.ShowUpDown = True
    Me.StartTime.Size = New System.Drawing.Size(130, 30)
    Me.StartTime.TabIndex = 31
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.chkSubFolder)
    Me.GroupBox1.Controls.Add(Me.chkOutputLink)
    Me.GroupBox1.Controls.Add(Me.chkExcludeZeroByteFiles)
    Me.GroupBox1.Controls.Add(Me.Label7)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Controls.Add(Me.EndTime)
    Me.GroupBox1.Controls.Add(Me.EndDate)
    Me.GroupBox1.Controls.Add(Me.chkDateFlag)
    Me.GroupBox1.Controls.Add(Me.StartTime)
    Me.GroupBox1.Controls.Add(Me.chkSize)
    Me.GroupBox1.Controls.Add(Me.txtPattern3)
    Me.GroupBox1.Controls.Add(Me.StartDate)
    Me.GroupBox1.Controls.Add(Me.txtPattern4)
    Me.GroupBox1.Controls.Add(Me.chkSizeSetting)
    Me.GroupBox1.Controls.Add(Me.txtPattern5)
    Me.GroupBox1.Controls.Add(Me.txtPattern2)
    Me.GroupBox1.Controls.Add(Me.txtPattern1)
    Me.GroupBox1.Controls.Add(Me.txtFolderPath)
    Me.GroupBox1.Controls.Add(Me.cmdSelectFolder)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Controls.Add(Me.Label5)
    Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
    Me.GroupBox1.Location = New System.Drawing.Point(2, 3)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(662, 294)
    Me.GroupBox1.TabIndex = 32
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "検索項目"
    '
    'chkOutputLink
    '
    Me.chkOutputLink.AutoSize = True
    Me.chkOutputLink.BackColor = System.Drawing.SystemColors.Control
    Me.chkOutputLink.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkOutputLink.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.chkOutputLink.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkOutputLink.Location = New System.Drawing.Point(209, 261)
    Me.chkOutputLink.Name = "chkOutputLink"
    Me.chkOutputLink.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkOutputLink.Size = New System.Drawing.Size(147, 27)
    Me.chkOutputLink.TabIndex = 38
    Me.chkOutputLink.Text = "結果にリンク出力"
    Me.chkOutputLink.UseVisualStyleBackColor = False
    '
    'chkExcludeZeroByteFiles
    '
    Me.chkExcludeZeroByteFiles.AutoSize = True
    Me.chkExcludeZeroByteFiles.BackColor = System.Drawing.SystemColors.Control
    Me.chkExcludeZeroByteFiles.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkExcludeZeroByteFiles.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.chkExcludeZeroByteFiles.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkExcludeZeroByteFiles.Location = New System.Drawing.Point(442, 220)
    Me.chkExcludeZeroByteFiles.Name = "chkExcludeZeroByteFiles"
    Me.chkExcludeZeroByteFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkExcludeZeroByteFiles.Size = New System.Drawing.Size(175, 27)
    Me.chkExcludeZeroByteFiles.TabIndex = 36
    Me.chkExcludeZeroByteFiles.Text = "0バイトのファイルを除く"
    Me.chkExcludeZeroByteFiles.UseVisualStyleBackColor = False
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.BackColor = System.Drawing.SystemColors.Control
    Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label3.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label3.Location = New System.Drawing.Point(449, 176)
    Me.Label3.Name = "Label3"
    Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label3.Size = New System.Drawing.Size(39, 23)
    Me.Label3.TabIndex = 35
    Me.Label3.Text = "時刻○"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.SystemColors.Control
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(449, 151)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(37, 23)
    Me.Label2.TabIndex = 34
    Me.Label2.Text = "日付〜"
    '
    'EndTime
    '
    Me.EndTime.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.EndTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
    Me.EndTime.Location = New System.Drawing.Point(313, 176)
    Me.EndTime.Name = "EndTime"
    Me.EndTime.ShowUpDown = True
    Me.EndTime.Size = New System.Drawing.Size(130, 30)
    Me.EndTime.TabIndex = 33
    '
    'EndDate
    '
    Me.EndDate.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.EndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.EndDate.Location = New System.Drawing.Point(173, 176)
    Me.EndDate.Name = "EndDate"
    Me.EndDate.Size = New System.Drawing.Size(134, 30)
    Me.EndDate.TabIndex = 32
    '
    'chkDateFlag
    '
    Me.chkDateFlag.AutoSize = True
    Me.chkDateFlag.BackColor = System.Drawing.SystemColors.Control
    Me.chkDateFlag.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkDateFlag.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.chkDateFlag.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkDateFlag.Location = New System.Drawing.Point(19, 116)
    Me.chkDateFlag.Name = "chkDateFlag"
    Me.chkDateFlag.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkDateFlag.Size = New System.Drawing.Size(195, 27)
    Me.chkDateFlag.TabIndex = 29
    Me.chkDateFlag.Text = "更新日時で絞込みを行う"
    Me.chkDateFlag.UseVisualStyleBackColor = False
    '
    'txtPattern3
    '
    Me.txtPattern3.AcceptsReturn = True
    Me.txtPattern3.BackColor = System.Drawing.SystemColors.Window
    Me.txtPattern3.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtPattern3.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtPattern3.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtPattern3.Location = New System.Drawing.Point(336, 58)
    Me.txtPattern3.MaxLength = 0
    Me.txtPattern3.Name = "txtPattern3"
    Me.txtPattern3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtPattern3.Size = New System.Drawing.Size(75, 30)
    Me.txtPattern3.TabIndex = 28
    '
    'txtPattern4
    '
    Me.txtPattern4.AcceptsReturn = True
    Me.txtPattern4.BackColor = System.Drawing.SystemColors.Window
    Me.txtPattern4.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtPattern4.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtPattern4.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtPattern4.Location = New System.Drawing.Point(417, 58)
    Me.txtPattern4.MaxLength = 0
    Me.txtPattern4.Name = "txtPattern4"
    Me.txtPattern4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtPattern4.Size = New System.Drawing.Size(75, 30)
    Me.txtPattern4.TabIndex = 27
    '
    'txtPattern5
    '
    Me.txtPattern5.AcceptsReturn = True
    Me.txtPattern5.BackColor = System.Drawing.SystemColors.Window
    Me.txtPattern5.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtPattern5.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtPattern5.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtPattern5.Location = New System.Drawing.Point(498, 58)
    Me.txtPattern5.MaxLength = 0
    Me.txtPattern5.Name = "txtPattern5"
    Me.txtPattern5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtPattern5.Size = New System.Drawing.Size(74, 30)
    Me.txtPattern5.TabIndex = 26
    '
    'txtPattern2
    '
    Me.txtPattern2.AcceptsReturn = True
    Me.txtPattern2.BackColor = System.Drawing.SystemColors.Window
    Me.txtPattern2.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtPattern2.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtPattern2.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtPattern2.Location = New System.Drawing.Point(255, 58)
    Me.txtPattern2.MaxLength = 0
    Me.txtPattern2.Name = "txtPattern2"
    Me.txtPattern2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtPattern2.Size = New System.Drawing.Size(75, 30)
    Me.txtPattern2.TabIndex = 25
    '
    'txtPattern1
    '
    Me.txtPattern1.AcceptsReturn = True
    Me.txtPattern1.BackColor = System.Drawing.SystemColors.Window
    Me.txtPattern1.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtPattern1.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtPattern1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtPattern1.Location = New System.Drawing.Point(174, 58)
    Me.txtPattern1.MaxLength = 0
    Me.txtPattern1.Name = "txtPattern1"
    Me.txtPattern1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtPattern1.Size = New System.Drawing.Size(75, 30)
    Me.txtPattern1.TabIndex = 24
    '
    'txtFolderPath
    '
    Me.txtFolderPath.AcceptsReturn = True
    Me.txtFolderPath.BackColor = System.Drawing.SystemColors.Window
    Me.txtFolderPath.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtFolderPath.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtFolderPath.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtFolderPath.Location = New System.Drawing.Point(174, 27)
    Me.txtFolderPath.MaxLength = 0
    Me.txtFolderPath.Name = "txtFolderPath"
    Me.txtFolderPath.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtFolderPath.Size = New System.Drawing.Size(398, 30)
    Me.txtFolderPath.TabIndex = 23
    '
    'cmdSelectFolder
    '
    Me.cmdSelectFolder.AutoSize = True
    Me.cmdSelectFolder.BackColor = System.Drawing.SystemColors.Control
    Me.cmdSelectFolder.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdSelectFolder.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.cmdSelectFolder.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdSelectFolder.Location = New System.Drawing.Point(19, 23)
    Me.cmdSelectFolder.Name = "cmdSelectFolder"
    Me.cmdSelectFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdSelectFolder.Size = New System.Drawing.Size(149, 34)
    Me.cmdSelectFolder.TabIndex = 20
    Me.cmdSelectFolder.Text = "検索フォルダ選択"
    Me.cmdSelectFolder.UseVisualStyleBackColor = False
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.SystemColors.Control
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label1.Location = New System.Drawing.Point(21, 61)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(152, 23)
    Me.Label1.TabIndex = 22
    Me.Label1.Text = "ファイル名(検索文字列)"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.BackColor = System.Drawing.SystemColors.Control
    Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label5.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label5.Location = New System.Drawing.Point(170, 90)
    Me.Label5.Name = "Label5"
    Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label5.Size = New System.Drawing.Size(485, 23)
    Me.Label5.TabIndex = 21
    Me.Label5.Text = "フォルダ内の探索項目を選択してください。（フォルダ内からフ" & _
        "ァイル名を複数の条件にて探索を行います）"
    '
    'StatusStrip1
    '
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelCurrentFile, Me.ToolStripStatusLabelStop})
    Me.StatusStrip1.Location = New System.Drawing.Point(0, 340)
    Me.StatusStrip1.Name = "StatusStrip1"
    Me.StatusStrip1.Size = New System.Drawing.Size(668, 22)
    Me.StatusStrip1.TabIndex = 34
    Me.StatusStrip1.Text = "StatusStrip1"
    '
    'ToolStripStatusLabelCurrentFile
    '
    Me.ToolStripStatusLabelCurrentFile.Name = "ToolStripStatusLabelCurrentFile"
    Me.ToolStripStatusLabelCurrentFile.Size = New System.Drawing.Size(637, 17)
    Me.ToolStripStatusLabelCurrentFile.Spring = True
    Me.ToolStripStatusLabelCurrentFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripStatusLabelStop
    '
    Me.ToolStripStatusLabelStop.Image = Global.My.Resources.Resources.stopSign
    Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
    Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 17)
    '
    'FileSearchForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(668, 362)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.cmdOutputList)
    Me.Controls.Add(Me.cmdClose)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("MS UI Gothic消Gothic", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(5, 37)
    Me.MaximizeBox = False
    Me.Name = "FileSearchForm"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "フォルダ検索"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.StatusStrip1.ResumeLayout(False)
    Me.StatusStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents StartDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents Label3 As System.Windows.Forms.Label
  Public WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents EndTime As System.Windows.Forms.DateTimePicker
  Friend WithEvents EndDate As System.Windows.Forms.DateTimePicker
  Public WithEvents chkDateFlag As System.Windows.Forms.CheckBox
	Public WithEvents txtPattern3 As System.Windows.Forms.TextBox
  Public WithEvents txtPattern4 As System.Windows.Forms.TextBox
  Public WithEvents txtPattern5 As System.Windows.Forms.TextBox
  Public WithEvents txtPattern2 As System.Windows.Forms.TextBox
  Public WithEvents txtPattern1 As System.Windows.Forms.TextBox
  Public WithEvents txtFolderPath As System.Windows.Forms.TextBox
	Public WithEvents cmdSelectFolder As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
  Public WithEvents Label5 As System.Windows.Forms.Label
  Public WithEvents chkExcludeZeroByteFiles As System.Windows.Forms.CheckBox
  Friend WithEvents StartTime As System.Windows.Forms.DateTimePicker
  Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
  Friend WithEvents ToolStripStatusLabelCurrentFile As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents FolderBrowserDialogRootFolder As System.Windows.Forms.FolderBrowserDialog
  Public WithEvents chkSubFolder As System.Windows.Forms.CheckBox
  Public WithEvents chkOutputLink As System.Windows.Forms.CheckBox
  Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
#End Region 
End Class
End Namespace
