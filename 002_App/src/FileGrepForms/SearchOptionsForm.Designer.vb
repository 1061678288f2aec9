Namespace FileGrepForms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchOptionsForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '为 Windows 窗体设计器的必需项
    Private components As System.ComponentModel.IContainer

    Public HelpTooltip As System.Windows.Forms.ToolTip
    Public WithEvents chkOutputTree As System.Windows.Forms.CheckBox
    Public WithEvents chkOutputLink As System.Windows.Forms.CheckBox
    Public WithEvents chkOutPutAttributes As System.Windows.Forms.CheckBox
    Public WithEvents chkSplitToCells As System.Windows.Forms.CheckBox
    Public WithEvents chkSize As System.Windows.Forms.TextBox
    Public WithEvents chkOnlyFile As System.Windows.Forms.CheckBox
    Public WithEvents chkSubFolder As System.Windows.Forms.CheckBox
    Public WithEvents chkSizeSetting As System.Windows.Forms.CheckBox
    Public WithEvents chkOutputPath As System.Windows.Forms.CheckBox
    Public WithEvents cmdOutputList As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents optAsc As System.Windows.Forms.RadioButton
    Public WithEvents optDesc As System.Windows.Forms.RadioButton
    Public WithEvents chkSortByDate As System.Windows.Forms.CheckBox
    Public WithEvents Label7 As System.Windows.Forms.Label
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents StartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelCurrentFile As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FolderBrowserDialogRootFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel

    'ＮＯＴＥ: 以下の手順は Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchOptionsForm))
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkOnlyFile = New System.Windows.Forms.CheckBox()
        Me.chkSubFolder = New System.Windows.Forms.CheckBox()
        Me.chkOutputPath = New System.Windows.Forms.CheckBox()
        Me.chkOutputTree = New System.Windows.Forms.CheckBox()
        Me.chkOutputLink = New System.Windows.Forms.CheckBox()
        Me.chkOutPutAttributes = New System.Windows.Forms.CheckBox()
        Me.chkSplitToCells = New System.Windows.Forms.CheckBox()
        Me.chkSize = New System.Windows.Forms.TextBox()
        Me.chkSizeSetting = New System.Windows.Forms.CheckBox()
        Me.cmdOutputList = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.optAsc = New System.Windows.Forms.RadioButton()
        Me.optDesc = New System.Windows.Forms.RadioButton()
        Me.chkSortByDate = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.StartDate = New System.Windows.Forms.DateTimePicker()
        Me.StartTime = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkExcludeZeroByteFiles = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EndTime = New System.Windows.Forms.DateTimePicker()
        Me.EndDate = New System.Windows.Forms.DateTimePicker()
        Me.chkDateFlag = New System.Windows.Forms.CheckBox()
        Me.txtPattern3 = New System.Windows.Forms.TextBox()
        Me.txtPattern4 = New System.Windows.Forms.TextBox()
        Me.txtPattern5 = New System.Windows.Forms.TextBox()
        Me.txtPattern2 = New System.Windows.Forms.TextBox()
        Me.txtPattern1 = New System.Windows.Forms.TextBox()
        Me.txtFolderPath = New System.Windows.Forms.TextBox()
        Me.cmdSelectFolder = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelCurrentFile = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FolderBrowserDialogRootFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkOnlyFile
        '
        Me.chkOnlyFile.AutoSize = True
        Me.chkOnlyFile.BackColor = System.Drawing.SystemColors.Control
        Me.chkOnlyFile.Checked = True
        Me.chkOnlyFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOnlyFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOnlyFile.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkOnlyFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOnlyFile.Location = New System.Drawing.Point(24, 28)
        Me.chkOnlyFile.Name = "chkOnlyFile"
        Me.chkOnlyFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOnlyFile.Size = New System.Drawing.Size(154, 27)
        Me.chkOnlyFile.TabIndex = 23
        Me.chkOnlyFile.Text = "ファイルのみ出力"
        Me.HelpTooltip.SetToolTip(Me.chkOnlyFile, "ファイルのみ抽出し、フォルダを抽出しません。")
        Me.chkOnlyFile.UseVisualStyleBackColor = False
        '
        'chkSubFolder
        '
        Me.chkSubFolder.AutoSize = True
        Me.chkSubFolder.BackColor = System.Drawing.SystemColors.Control
        Me.chkSubFolder.Checked = True
        Me.chkSubFolder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSubFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSubFolder.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSubFolder.Location = New System.Drawing.Point(267, 28)
        Me.chkSubFolder.Name = "chkSubFolder"
        Me.chkSubFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSubFolder.Size = New System.Drawing.Size(167, 27)
        Me.chkSubFolder.TabIndex = 13
        Me.chkSubFolder.Text = "サブフォルダ含む"
        Me.HelpTooltip.SetToolTip(Me.chkSubFolder, "ファイル検索にサブフォルダを含みます。")
        Me.chkSubFolder.UseVisualStyleBackColor = False
        '
        'chkOutputPath
        '
        Me.chkOutputPath.AutoSize = True
        Me.chkOutputPath.BackColor = System.Drawing.SystemColors.Control
        Me.chkOutputPath.Checked = True
        Me.chkOutputPath.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOutputPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOutputPath.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkOutputPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOutputPath.Location = New System.Drawing.Point(24, 56)
        Me.chkOutputPath.Name = "chkOutputPath"
        Me.chkOutputPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOutputPath.Size = New System.Drawing.Size(213, 27)
        Me.chkOutputPath.TabIndex = 6
        Me.chkOutputPath.Text = "詳細に出力（絶対パス）"
        Me.HelpTooltip.SetToolTip(Me.chkOutputPath, "ファイル一覧を絶対パスで出力します。")
        Me.chkOutputPath.UseVisualStyleBackColor = False
        '
        'chkOutputTree
        '
        Me.chkOutputTree.AutoSize = True
        Me.chkOutputTree.BackColor = System.Drawing.SystemColors.Control
        Me.chkOutputTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOutputTree.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkOutputTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOutputTree.Location = New System.Drawing.Point(496, 84)
        Me.chkOutputTree.Name = "chkOutputTree"
        Me.chkOutputTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOutputTree.Size = New System.Drawing.Size(111, 27)
        Me.chkOutputTree.TabIndex = 28
        Me.chkOutputTree.Text = "階層に出力"
        Me.chkOutputTree.UseVisualStyleBackColor = False
        '
        'chkOutputLink
        '
        Me.chkOutputLink.AutoSize = True
        Me.chkOutputLink.BackColor = System.Drawing.SystemColors.Control
        Me.chkOutputLink.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOutputLink.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkOutputLink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOutputLink.Location = New System.Drawing.Point(24, 84)
        Me.chkOutputLink.Name = "chkOutputLink"
        Me.chkOutputLink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOutputLink.Size = New System.Drawing.Size(210, 27)
        Me.chkOutputLink.TabIndex = 27
        Me.chkOutputLink.Text = "リンクで出力（絶対パス）"
        Me.chkOutputLink.UseVisualStyleBackColor = False
        '
        'chkOutPutAttributes
        '
        Me.chkOutPutAttributes.AutoSize = True
        Me.chkOutPutAttributes.BackColor = System.Drawing.SystemColors.Control
        Me.chkOutPutAttributes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOutPutAttributes.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkOutPutAttributes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOutPutAttributes.Location = New System.Drawing.Point(267, 56)
        Me.chkOutPutAttributes.Name = "chkOutPutAttributes"
        Me.chkOutPutAttributes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOutPutAttributes.Size = New System.Drawing.Size(199, 27)
        Me.chkOutPutAttributes.TabIndex = 25
        Me.chkOutPutAttributes.Text = "属性一覧を出力"
        Me.chkOutPutAttributes.UseVisualStyleBackColor = False
        '
        'chkSplitToCells
        '
        Me.chkSplitToCells.AutoSize = True
        Me.chkSplitToCells.BackColor = System.Drawing.SystemColors.Control
        Me.chkSplitToCells.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSplitToCells.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSplitToCells.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSplitToCells.Location = New System.Drawing.Point(267, 84)
        Me.chkSplitToCells.Name = "chkSplitToCells"
        Me.chkSplitToCells.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSplitToCells.Size = New System.Drawing.Size(177, 27)
        Me.chkSplitToCells.TabIndex = 24
        Me.chkSplitToCells.Text = "セル単位で出力"
        Me.chkSplitToCells.UseVisualStyleBackColor = False
        '
        'chkSize
        '
        Me.chkSize.AcceptsReturn = True
        Me.chkSize.BackColor = System.Drawing.SystemColors.Window
        Me.chkSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.chkSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkSize.Location = New System.Drawing.Point(263, 219)
        Me.chkSize.MaxLength = 0
        Me.chkSize.Name = "chkSize"
        Me.chkSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSize.Size = New System.Drawing.Size(111, 30)
        Me.chkSize.TabIndex = 22
        '
        'chkSizeSetting
        '
        Me.chkSizeSetting.AutoSize = True
        Me.chkSizeSetting.BackColor = System.Drawing.SystemColors.Control
        Me.chkSizeSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSizeSetting.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSizeSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSizeSetting.Location = New System.Drawing.Point(24, 220)
        Me.chkSizeSetting.Name = "chkSizeSetting"
        Me.chkSizeSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSizeSetting.Size = New System.Drawing.Size(238, 27)
        Me.chkSizeSetting.TabIndex = 5
        Me.chkSizeSetting.Text = "ファイルサイズを指定（KB）"
        Me.chkSizeSetting.UseVisualStyleBackColor = False
        '
        'cmdOutputList
        '
        Me.cmdOutputList.AutoSize = True
        Me.cmdOutputList.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOutputList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutputList.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOutputList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOutputList.Location = New System.Drawing.Point(575, 436)
        Me.cmdOutputList.Name = "cmdOutputList"
        Me.cmdOutputList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutputList.Size = New System.Drawing.Size(89, 33)
        Me.cmdOutputList.TabIndex = 7
        Me.cmdOutputList.Text = "一覧出力 "
        Me.cmdOutputList.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.AutoSize = True
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(467, 436)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(92, 33)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'optAsc
        '
        Me.optAsc.AutoSize = True
        Me.optAsc.BackColor = System.Drawing.SystemColors.Control
        Me.optAsc.Checked = True
        Me.optAsc.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAsc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optAsc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAsc.Location = New System.Drawing.Point(267, 124)
        Me.optAsc.Name = "optAsc"
        Me.optAsc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAsc.Size = New System.Drawing.Size(95, 27)
        Me.optAsc.TabIndex = 1
        Me.optAsc.TabStop = True
        Me.optAsc.Text = "昇順"
        Me.optAsc.UseVisualStyleBackColor = False
        '
        'optDesc
        '
        Me.optDesc.AutoSize = True
        Me.optDesc.BackColor = System.Drawing.SystemColors.Control
        Me.optDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDesc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDesc.Location = New System.Drawing.Point(403, 125)
        Me.optDesc.Name = "optDesc"
        Me.optDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDesc.Size = New System.Drawing.Size(113, 27)
        Me.optDesc.TabIndex = 2
        Me.optDesc.TabStop = True
        Me.optDesc.Text = "降順"
        Me.optDesc.UseVisualStyleBackColor = False
        '
        'chkSortByDate
        '
        Me.chkSortByDate.AutoSize = True
        Me.chkSortByDate.BackColor = System.Drawing.SystemColors.Control
        Me.chkSortByDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSortByDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSortByDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSortByDate.Location = New System.Drawing.Point(24, 125)
        Me.chkSortByDate.Name = "chkSortByDate"
        Me.chkSortByDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSortByDate.Size = New System.Drawing.Size(231, 27)
        Me.chkSortByDate.TabIndex = 3
        Me.chkSortByDate.Text = "ファイル一覧を更新日時で並び替え"
        Me.chkSortByDate.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(380, 222)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(34, 23)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "KB"
        '
        'StartDate
        '
        Me.StartDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDate.Location = New System.Drawing.Point(144, 148)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(134, 30)
        Me.StartDate.TabIndex = 29
        '
        'StartTime
        '
        Me.StartTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.StartTime.Location = New System.Drawing.Point(284, 148)
        Me.StartTime.Name = "StartTime"
        Me.StartTime.ShowUpDown = True
        Me.StartTime.Size = New System.Drawing.Size(130, 30)
        Me.StartTime.TabIndex = 31
        '
        'GroupBox1
        '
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
        Me.GroupBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(665, 258)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "【抽出条件】 "
        '
        'chkExcludeZeroByteFiles
        '
        Me.chkExcludeZeroByteFiles.AutoSize = True
        Me.chkExcludeZeroByteFiles.BackColor = System.Drawing.SystemColors.Control
        Me.chkExcludeZeroByteFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExcludeZeroByteFiles.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkExcludeZeroByteFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExcludeZeroByteFiles.Location = New System.Drawing.Point(431, 220)
        Me.chkExcludeZeroByteFiles.Name = "chkExcludeZeroByteFiles"
        Me.chkExcludeZeroByteFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExcludeZeroByteFiles.Size = New System.Drawing.Size(175, 27)
        Me.chkExcludeZeroByteFiles.TabIndex = 36
        Me.chkExcludeZeroByteFiles.Text = "0KBのファイルも含める"
        Me.chkExcludeZeroByteFiles.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(420, 178)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(39, 23)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "時間"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(420, 154)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(37, 23)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "開始"
        '
        'EndTime
        '
        Me.EndTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.EndTime.Location = New System.Drawing.Point(284, 178)
        Me.EndTime.Name = "EndTime"
        Me.EndTime.ShowUpDown = True
        Me.EndTime.Size = New System.Drawing.Size(130, 30)
        Me.EndTime.TabIndex = 33
        '
        'EndDate
        '
        Me.EndDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDate.Location = New System.Drawing.Point(144, 178)
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(134, 30)
        Me.EndDate.TabIndex = 32
        '
        'chkDateFlag
        '
        Me.chkDateFlag.AutoSize = True
        Me.chkDateFlag.BackColor = System.Drawing.SystemColors.Control
        Me.chkDateFlag.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDateFlag.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkDateFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDateFlag.Location = New System.Drawing.Point(24, 118)
        Me.chkDateFlag.Name = "chkDateFlag"
        Me.chkDateFlag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDateFlag.Size = New System.Drawing.Size(195, 27)
        Me.chkDateFlag.TabIndex = 29
        Me.chkDateFlag.Text = "更新日時を指定 (開始-終了)"
        Me.chkDateFlag.UseVisualStyleBackColor = False
        '
        'txtPattern3
        '
        Me.txtPattern3.AcceptsReturn = True
        Me.txtPattern3.BackColor = System.Drawing.SystemColors.Window
        Me.txtPattern3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPattern3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPattern3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPattern3.Location = New System.Drawing.Point(341, 61)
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
        Me.txtPattern4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPattern4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPattern4.Location = New System.Drawing.Point(422, 61)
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
        Me.txtPattern5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPattern5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPattern5.Location = New System.Drawing.Point(503, 61)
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
        Me.txtPattern2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPattern2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPattern2.Location = New System.Drawing.Point(260, 61)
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
        Me.txtPattern1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPattern1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPattern1.Location = New System.Drawing.Point(179, 61)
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
        Me.txtFolderPath.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFolderPath.Location = New System.Drawing.Point(179, 30)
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
        Me.cmdSelectFolder.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSelectFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectFolder.Location = New System.Drawing.Point(19, 26)
        Me.cmdSelectFolder.Name = "cmdSelectFolder"
        Me.cmdSelectFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectFolder.Size = New System.Drawing.Size(135, 34)
        Me.cmdSelectFolder.TabIndex = 20
        Me.cmdSelectFolder.Text = "フォルダ選択 ..."
        Me.cmdSelectFolder.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(21, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(152, 23)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "抽出ファイルパターン"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(177, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(485, 23)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "複数のパターンを指定するには半角スペースでパターンを区切ります。ファイルは小文字大文字を区別しません。"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkOutputPath)
        Me.GroupBox2.Controls.Add(Me.chkOnlyFile)
        Me.GroupBox2.Controls.Add(Me.chkSubFolder)
        Me.GroupBox2.Controls.Add(Me.chkOutputTree)
        Me.GroupBox2.Controls.Add(Me.chkOutPutAttributes)
        Me.GroupBox2.Controls.Add(Me.optAsc)
        Me.GroupBox2.Controls.Add(Me.optDesc)
        Me.GroupBox2.Controls.Add(Me.chkSplitToCells)
        Me.GroupBox2.Controls.Add(Me.chkOutputLink)
        Me.GroupBox2.Controls.Add(Me.chkSortByDate)
        Me.GroupBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(2, 267)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(665, 163)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "【抽出結果】 "
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelCurrentFile, Me.ToolStripStatusLabelStop})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 474)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(672, 22)
        Me.StatusStrip1.TabIndex = 34
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelCurrentFile
        '
        Me.ToolStripStatusLabelCurrentFile.Name = "ToolStripStatusLabelCurrentFile"
        Me.ToolStripStatusLabelCurrentFile.Size = New System.Drawing.Size(641, 17)
        Me.ToolStripStatusLabelCurrentFile.Spring = True
        Me.ToolStripStatusLabelCurrentFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabelStop
        '
        Me.ToolStripStatusLabelStop.Image = My.Resources.Resources.stopSign
        Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
        Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 17)
        '
        'SearchOptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(672, 496)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdOutputList)
        Me.Controls.Add(Me.cmdClose)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(5, 37)
        Me.MaximizeBox = False
        Me.Name = "SearchOptionsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイル一覧出力"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
