Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    '以下のプロシージャは Windows フォーム デザイナで必要です
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchReplaceForm))
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.txtReplaceRange = New System.Windows.Forms.TextBox
        Me.txtSearchRange = New System.Windows.Forms.TextBox
        Me.txtCommentRange = New System.Windows.Forms.TextBox
        Me.Check3D = New System.Windows.Forms.CheckBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.ckbSearchFormula = New System.Windows.Forms.CheckBox
        Me.ckbSearchComment = New System.Windows.Forms.CheckBox
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.ckbSearchShape = New System.Windows.Forms.CheckBox
        Me.ckbSearchName = New System.Windows.Forms.CheckBox
        Me.ckbSearchSheetName = New System.Windows.Forms.CheckBox
        Me.ckbSearchLink = New System.Windows.Forms.CheckBox
        Me.ckbSearchHeader = New System.Windows.Forms.CheckBox
        Me.ckbSearchGraph = New System.Windows.Forms.CheckBox
        Me.ckbSearchCells = New System.Windows.Forms.CheckBox
        Me.ckbSearchPrintAreaOnly = New System.Windows.Forms.CheckBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.txtFileFilter = New System.Windows.Forms.TextBox
        Me.cmbTarget = New System.Windows.Forms.ComboBox
        Me.txtRows = New System.Windows.Forms.TextBox
        Me.txtColumns = New System.Windows.Forms.TextBox
        Me.txtSheetName = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtDirectory = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ckbSubDir = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdDir = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblFileFilter = New System.Windows.Forms.Label
        Me.cmbOutput = New System.Windows.Forms.ComboBox
        Me.lblOutput = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LinkLabelRegexHelp = New System.Windows.Forms.LinkLabel
        Me.chkRegExp = New System.Windows.Forms.CheckBox
        Me.ckbCaseSensitive = New System.Windows.Forms.CheckBox
        Me.PictureSearchRange = New System.Windows.Forms.PictureBox
        Me.cmdSelectSearchRange = New System.Windows.Forms.Button
        Me.txtReplace = New System.Windows.Forms.TextBox
        Me.LabelReplace = New System.Windows.Forms.Label
        Me.LabelComment = New System.Windows.Forms.Label
        Me.LabelSearch = New System.Windows.Forms.Label
        Me.OptionSearchRange = New System.Windows.Forms.RadioButton
        Me.OptionSearchText = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ButtonExecute = New System.Windows.Forms.Button
        Me.RadioButtonReplace = New System.Windows.Forms.RadioButton
        Me.RadioButtonSearch = New System.Windows.Forms.RadioButton
        Me.cmdSelectReplaceFolder = New System.Windows.Forms.Button
        Me.txtFileSaveFolder = New System.Windows.Forms.TextBox
        Me.LabelColor = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelSearch = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBarProcessing = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel
        Me._folderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me._toolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureSearchRange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtComment
        '
        Me.txtComment.AcceptsReturn = True
        Me.txtComment.BackColor = System.Drawing.SystemColors.Window
        Me.txtComment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComment.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtComment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComment.Location = New System.Drawing.Point(119, 86)
        Me.txtComment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtComment.MaxLength = 0
        Me.txtComment.Name = "txtComment"
        Me.txtComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComment.Size = New System.Drawing.Size(404, 21)
        Me.txtComment.TabIndex = 71
        '
        'txtSearch
        '
        Me.txtSearch.AcceptsReturn = True
        Me.txtSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSearch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearch.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearch.Location = New System.Drawing.Point(119, 34)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSearch.MaxLength = 0
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearch.Size = New System.Drawing.Size(404, 21)
        Me.txtSearch.TabIndex = 70
        '
        'txtReplaceRange
        '
        Me.txtReplaceRange.AcceptsReturn = True
        Me.txtReplaceRange.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtReplaceRange.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReplaceRange.Enabled = False
        Me.txtReplaceRange.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtReplaceRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReplaceRange.Location = New System.Drawing.Point(119, 60)
        Me.txtReplaceRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtReplaceRange.MaxLength = 0
        Me.txtReplaceRange.Name = "txtReplaceRange"
        Me.txtReplaceRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplaceRange.Size = New System.Drawing.Size(168, 21)
        Me.txtReplaceRange.TabIndex = 86
        Me.txtReplaceRange.Text = "TextBox4"
        '
        'txtSearchRange
        '
        Me.txtSearchRange.AcceptsReturn = True
        Me.txtSearchRange.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSearchRange.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchRange.Enabled = False
        Me.txtSearchRange.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSearchRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchRange.Location = New System.Drawing.Point(119, 34)
        Me.txtSearchRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSearchRange.MaxLength = 0
        Me.txtSearchRange.Name = "txtSearchRange"
        Me.txtSearchRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchRange.Size = New System.Drawing.Size(168, 21)
        Me.txtSearchRange.TabIndex = 85
        Me.txtSearchRange.Text = "TextBox3"
        '
        'txtCommentRange
        '
        Me.txtCommentRange.AcceptsReturn = True
        Me.txtCommentRange.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommentRange.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCommentRange.Enabled = False
        Me.txtCommentRange.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCommentRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCommentRange.Location = New System.Drawing.Point(119, 86)
        Me.txtCommentRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommentRange.MaxLength = 0
        Me.txtCommentRange.Name = "txtCommentRange"
        Me.txtCommentRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCommentRange.Size = New System.Drawing.Size(168, 21)
        Me.txtCommentRange.TabIndex = 82
        Me.txtCommentRange.Text = "TextBox2"
        '
        'Check3D
        '
        Me.Check3D.AutoSize = True
        Me.Check3D.BackColor = System.Drawing.SystemColors.Control
        Me.Check3D.Checked = True
        Me.Check3D.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check3D.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check3D.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check3D.Location = New System.Drawing.Point(415, 3)
        Me.Check3D.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Check3D.Name = "Check3D"
        Me.Check3D.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D.Size = New System.Drawing.Size(199, 19)
        Me.Check3D.TabIndex = 56
        Me.Check3D.Text = "REM-DATA(3D)便利箇所を検索"
        Me.Check3D.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.ckbSearchFormula)
        Me.Frame1.Controls.Add(Me.ckbSearchComment)
        Me.Frame1.Controls.Add(Me.chkSelectAll)
        Me.Frame1.Controls.Add(Me.ckbSearchShape)
        Me.Frame1.Controls.Add(Me.ckbSearchName)
        Me.Frame1.Controls.Add(Me.ckbSearchSheetName)
        Me.Frame1.Controls.Add(Me.ckbSearchLink)
        Me.Frame1.Controls.Add(Me.ckbSearchHeader)
        Me.Frame1.Controls.Add(Me.ckbSearchGraph)
        Me.Frame1.Controls.Add(Me.ckbSearchCells)
        Me.Frame1.Controls.Add(Me.ckbSearchPrintAreaOnly)
        Me.Frame1.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.Blue
        Me.Frame1.Location = New System.Drawing.Point(4, 252)
        Me.Frame1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(757, 98)
        Me.Frame1.TabIndex = 15
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "検索対象"
        '
        'ckbSearchFormula
        '
        Me.ckbSearchFormula.AutoSize = True
        Me.ckbSearchFormula.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchFormula.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchFormula.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchFormula.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchFormula.Location = New System.Drawing.Point(146, 31)
        Me.ckbSearchFormula.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchFormula.Name = "ckbSearchFormula"
        Me.ckbSearchFormula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchFormula.Size = New System.Drawing.Size(50, 19)
        Me.ckbSearchFormula.TabIndex = 55
        Me.ckbSearchFormula.Text = "数式"
        Me.ckbSearchFormula.UseVisualStyleBackColor = False
        '
        'ckbSearchComment
        '
        Me.ckbSearchComment.AutoSize = True
        Me.ckbSearchComment.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchComment.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchComment.Location = New System.Drawing.Point(415, 31)
        Me.ckbSearchComment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchComment.Name = "ckbSearchComment"
        Me.ckbSearchComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchComment.Size = New System.Drawing.Size(59, 19)
        Me.ckbSearchComment.TabIndex = 19
        Me.ckbSearchComment.Text = "ｺﾒﾝﾄ"
        Me.ckbSearchComment.UseVisualStyleBackColor = False
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.chkSelectAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSelectAll.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSelectAll.Location = New System.Drawing.Point(111, 0)
        Me.chkSelectAll.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSelectAll.Size = New System.Drawing.Size(71, 19)
        Me.chkSelectAll.TabIndex = 7
        Me.chkSelectAll.Text = "全選択"
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'ckbSearchShape
        '
        Me.ckbSearchShape.AutoSize = True
        Me.ckbSearchShape.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchShape.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchShape.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchShape.Location = New System.Drawing.Point(274, 31)
        Me.ckbSearchShape.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchShape.Name = "ckbSearchShape"
        Me.ckbSearchShape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchShape.Size = New System.Drawing.Size(62, 19)
        Me.ckbSearchShape.TabIndex = 9
        Me.ckbSearchShape.Text = "図形"
        Me.ckbSearchShape.UseVisualStyleBackColor = False
        '
        'ckbSearchName
        '
        Me.ckbSearchName.AutoSize = True
        Me.ckbSearchName.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchName.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchName.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchName.Location = New System.Drawing.Point(274, 62)
        Me.ckbSearchName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchName.Name = "ckbSearchName"
        Me.ckbSearchName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchName.Size = New System.Drawing.Size(70, 19)
        Me.ckbSearchName.TabIndex = 10
        Me.ckbSearchName.Text = "名前定義"
        Me.ckbSearchName.UseVisualStyleBackColor = False
        '
        'ckbSearchSheetName
        '
        Me.ckbSearchSheetName.AutoSize = True
        Me.ckbSearchSheetName.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchSheetName.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchSheetName.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchSheetName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchSheetName.Location = New System.Drawing.Point(415, 62)
        Me.ckbSearchSheetName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchSheetName.Name = "ckbSearchSheetName"
        Me.ckbSearchSheetName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchSheetName.Size = New System.Drawing.Size(66, 19)
        Me.ckbSearchSheetName.TabIndex = 14
        Me.ckbSearchSheetName.Text = "ｼｰﾄ名"
        Me.ckbSearchSheetName.UseVisualStyleBackColor = False
        '
        'ckbSearchLink
        '
        Me.ckbSearchLink.AutoSize = True
        Me.ckbSearchLink.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchLink.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchLink.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchLink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchLink.Location = New System.Drawing.Point(555, 31)
        Me.ckbSearchLink.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchLink.Name = "ckbSearchLink"
        Me.ckbSearchLink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchLink.Size = New System.Drawing.Size(89, 19)
        Me.ckbSearchLink.TabIndex = 11
        Me.ckbSearchLink.Text = "ﾊｲﾊﾟｰﾘﾝｸ"
        Me.ckbSearchLink.UseVisualStyleBackColor = False
        '
        'ckbSearchHeader
        '
        Me.ckbSearchHeader.AutoSize = True
        Me.ckbSearchHeader.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchHeader.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchHeader.Location = New System.Drawing.Point(146, 62)
        Me.ckbSearchHeader.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchHeader.Name = "ckbSearchHeader"
        Me.ckbSearchHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchHeader.Size = New System.Drawing.Size(81, 19)
        Me.ckbSearchHeader.TabIndex = 12
        Me.ckbSearchHeader.Text = "ﾍｯﾀﾞｰ/ﾌｯﾀｰ"
        Me.ckbSearchHeader.UseVisualStyleBackColor = False
        '
        'ckbSearchGraph
        '
        Me.ckbSearchGraph.AutoSize = True
        Me.ckbSearchGraph.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchGraph.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchGraph.Location = New System.Drawing.Point(24, 62)
        Me.ckbSearchGraph.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchGraph.Name = "ckbSearchGraph"
        Me.ckbSearchGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchGraph.Size = New System.Drawing.Size(51, 19)
        Me.ckbSearchGraph.TabIndex = 13
        Me.ckbSearchGraph.Text = "ｸﾞﾗﾌ"
        Me.ckbSearchGraph.UseVisualStyleBackColor = False
        '
        'ckbSearchCells
        '
        Me.ckbSearchCells.AutoSize = True
        Me.ckbSearchCells.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchCells.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchCells.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchCells.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchCells.Location = New System.Drawing.Point(24, 31)
        Me.ckbSearchCells.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchCells.Name = "ckbSearchCells"
        Me.ckbSearchCells.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchCells.Size = New System.Drawing.Size(38, 19)
        Me.ckbSearchCells.TabIndex = 4
        Me.ckbSearchCells.Text = "ｾﾙ"
        Me._toolTip.SetToolTip(Me.ckbSearchCells, "結合セルも含む")
        Me.ckbSearchCells.UseVisualStyleBackColor = False
        '
        'ckbSearchPrintAreaOnly
        '
        Me.ckbSearchPrintAreaOnly.AutoSize = True
        Me.ckbSearchPrintAreaOnly.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSearchPrintAreaOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSearchPrintAreaOnly.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSearchPrintAreaOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSearchPrintAreaOnly.Location = New System.Drawing.Point(274, 0)
        Me.ckbSearchPrintAreaOnly.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSearchPrintAreaOnly.Name = "ckbSearchPrintAreaOnly"
        Me.ckbSearchPrintAreaOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSearchPrintAreaOnly.Size = New System.Drawing.Size(146, 19)
        Me.ckbSearchPrintAreaOnly.TabIndex = 8
        Me.ckbSearchPrintAreaOnly.Text = "ﾌﾟﾘﾝﾄ範囲のみ検索"
        Me.ckbSearchPrintAreaOnly.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.txtFileFilter)
        Me.Frame2.Controls.Add(Me.cmbTarget)
        Me.Frame2.Controls.Add(Me.txtRows)
        Me.Frame2.Controls.Add(Me.txtColumns)
        Me.Frame2.Controls.Add(Me.txtSheetName)
        Me.Frame2.Controls.Add(Me.txtPassword)
        Me.Frame2.Controls.Add(Me.txtDirectory)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Controls.Add(Me.ckbSubDir)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.cmdDir)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.lblFileFilter)
        Me.Frame2.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame2.ForeColor = System.Drawing.Color.Blue
        Me.Frame2.Location = New System.Drawing.Point(4, 131)
        Me.Frame2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(757, 110)
        Me.Frame2.TabIndex = 22
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "検索対象範囲"
        '
        'txtFileFilter
        '
        Me.txtFileFilter.AcceptsReturn = True
        Me.txtFileFilter.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileFilter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileFilter.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileFilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileFilter.Location = New System.Drawing.Point(179, 65)
        Me.txtFileFilter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFileFilter.MaxLength = 0
        Me.txtFileFilter.Name = "txtFileFilter"
        Me.txtFileFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileFilter.Size = New System.Drawing.Size(141, 21)
        Me.txtFileFilter.TabIndex = 29
        '
        'cmbTarget
        '
        Me.cmbTarget.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTarget.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTarget.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTarget.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTarget.Location = New System.Drawing.Point(179, 0)
        Me.cmbTarget.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbTarget.Name = "cmbTarget"
        Me.cmbTarget.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTarget.Size = New System.Drawing.Size(141, 21)
        Me.cmbTarget.TabIndex = 69
        '
        'txtRows
        '
        Me.txtRows.AcceptsReturn = True
        Me.txtRows.BackColor = System.Drawing.SystemColors.Window
        Me.txtRows.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRows.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRows.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRows.Location = New System.Drawing.Point(502, 30)
        Me.txtRows.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRows.MaxLength = 7
        Me.txtRows.Name = "txtRows"
        Me.txtRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRows.Size = New System.Drawing.Size(73, 23)
        Me.txtRows.TabIndex = 37
        Me.txtRows.Text = "255"
        '
        'txtColumns
        '
        Me.txtColumns.AcceptsReturn = True
        Me.txtColumns.BackColor = System.Drawing.SystemColors.Window
        Me.txtColumns.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtColumns.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColumns.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtColumns.Location = New System.Drawing.Point(388, 30)
        Me.txtColumns.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtColumns.MaxLength = 3
        Me.txtColumns.Name = "txtColumns"
        Me.txtColumns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtColumns.Size = New System.Drawing.Size(49, 23)
        Me.txtColumns.TabIndex = 36
        Me.txtColumns.Text = "30"
        '
        'txtSheetName
        '
        Me.txtSheetName.AcceptsReturn = True
        Me.txtSheetName.BackColor = System.Drawing.SystemColors.Window
        Me.txtSheetName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSheetName.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSheetName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSheetName.Location = New System.Drawing.Point(179, 30)
        Me.txtSheetName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSheetName.MaxLength = 0
        Me.txtSheetName.Name = "txtSheetName"
        Me.txtSheetName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSheetName.Size = New System.Drawing.Size(141, 23)
        Me.txtSheetName.TabIndex = 31
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.Location = New System.Drawing.Point(669, 32)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(80, 23)
        Me.txtPassword.TabIndex = 23
        '
        'txtDirectory
        '
        Me.txtDirectory.AcceptsReturn = True
        Me.txtDirectory.BackColor = System.Drawing.SystemColors.Window
        Me.txtDirectory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDirectory.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDirectory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDirectory.Location = New System.Drawing.Point(472, 64)
        Me.txtDirectory.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDirectory.MaxLength = 0
        Me.txtDirectory.Name = "txtDirectory"
        Me.txtDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDirectory.Size = New System.Drawing.Size(192, 21)
        Me.txtDirectory.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(439, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(43, 15)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "行数："
        '
        'ckbSubDir
        '
        Me.ckbSubDir.AutoSize = True
        Me.ckbSubDir.BackColor = System.Drawing.SystemColors.Control
        Me.ckbSubDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbSubDir.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbSubDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbSubDir.Location = New System.Drawing.Point(669, 64)
        Me.ckbSubDir.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbSubDir.Name = "ckbSubDir"
        Me.ckbSubDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbSubDir.Size = New System.Drawing.Size(54, 19)
        Me.ckbSubDir.TabIndex = 25
        Me.ckbSubDir.Text = "再帰"
        Me._toolTip.SetToolTip(Me.ckbSubDir, "サブディレクトリも再帰的に検索します")
        Me.ckbSubDir.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(324, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(43, 15)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "列数："
        '
        'cmdDir
        '
        Me.cmdDir.AutoSize = True
        Me.cmdDir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDir.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDir.Location = New System.Drawing.Point(324, 61)
        Me.cmdDir.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdDir.Name = "cmdDir"
        Me.cmdDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDir.Size = New System.Drawing.Size(144, 33)
        Me.cmdDir.TabIndex = 5
        Me.cmdDir.Text = "検索フォルダ選択"
        Me.cmdDir.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(581, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(53, 15)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Pass："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(17, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(97, 15)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "シート名称："
        '
        'lblFileFilter
        '
        Me.lblFileFilter.AutoSize = True
        Me.lblFileFilter.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileFilter.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFileFilter.Location = New System.Drawing.Point(17, 65)
        Me.lblFileFilter.Name = "lblFileFilter"
        Me.lblFileFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileFilter.Size = New System.Drawing.Size(108, 15)
        Me.lblFileFilter.TabIndex = 26
        Me.lblFileFilter.Text = "ファイル名フィルタ："
        '
        'cmbOutput
        '
        Me.cmbOutput.BackColor = System.Drawing.SystemColors.Window
        Me.cmbOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbOutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutput.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbOutput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbOutput.Location = New System.Drawing.Point(94, 36)
        Me.cmbOutput.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbOutput.Name = "cmbOutput"
        Me.cmbOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbOutput.Size = New System.Drawing.Size(136, 21)
        Me.cmbOutput.TabIndex = 33
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutput.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutput.Location = New System.Drawing.Point(18, 39)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutput.Size = New System.Drawing.Size(56, 14)
        Me.lblOutput.TabIndex = 35
        Me.lblOutput.Text = "出力先："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkLabelRegexHelp)
        Me.GroupBox1.Controls.Add(Me.chkRegExp)
        Me.GroupBox1.Controls.Add(Me.ckbCaseSensitive)
        Me.GroupBox1.Controls.Add(Me.txtReplaceRange)
        Me.GroupBox1.Controls.Add(Me.txtSearchRange)
        Me.GroupBox1.Controls.Add(Me.txtCommentRange)
        Me.GroupBox1.Controls.Add(Me.PictureSearchRange)
        Me.GroupBox1.Controls.Add(Me.cmdSelectSearchRange)
        Me.GroupBox1.Controls.Add(Me.txtComment)
        Me.GroupBox1.Controls.Add(Me.txtSearch)
        Me.GroupBox1.Controls.Add(Me.txtReplace)
        Me.GroupBox1.Controls.Add(Me.LabelReplace)
        Me.GroupBox1.Controls.Add(Me.LabelComment)
        Me.GroupBox1.Controls.Add(Me.LabelSearch)
        Me.GroupBox1.Controls.Add(Me.OptionSearchRange)
        Me.GroupBox1.Controls.Add(Me.OptionSearchText)
        Me.GroupBox1.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(757, 120)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索"
        '
        'LinkLabelRegexHelp
        '
        Me.LinkLabelRegexHelp.AutoSize = True
        Me.LinkLabelRegexHelp.Location = New System.Drawing.Point(559, 85)
        Me.LinkLabelRegexHelp.Name = "LinkLabelRegexHelp"
        Me.LinkLabelRegexHelp.Size = New System.Drawing.Size(85, 15)
        Me.LinkLabelRegexHelp.TabIndex = 90
        Me.LinkLabelRegexHelp.TabStop = True
        Me.LinkLabelRegexHelp.Text = "LinkLabelRegexHelp"
        '
        'chkRegExp
        '
        Me.chkRegExp.AutoSize = True
        Me.chkRegExp.BackColor = System.Drawing.SystemColors.Control
        Me.chkRegExp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRegExp.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkRegExp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRegExp.Location = New System.Drawing.Point(540, 60)
        Me.chkRegExp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkRegExp.Name = "chkRegExp"
        Me.chkRegExp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRegExp.Size = New System.Drawing.Size(74, 19)
        Me.chkRegExp.TabIndex = 88
        Me.chkRegExp.Text = "正規表現"
        Me._toolTip.SetToolTip(Me.chkRegExp, "使用可能な正規表現はEXCELの機能制限により0文字以上の数量指定子（＊と｛ｘ，｝） のみ")
        Me.chkRegExp.UseVisualStyleBackColor = False
        '
        'ckbCaseSensitive
        '
        Me.ckbCaseSensitive.AutoSize = True
        Me.ckbCaseSensitive.BackColor = System.Drawing.SystemColors.Control
        Me.ckbCaseSensitive.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckbCaseSensitive.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ckbCaseSensitive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbCaseSensitive.Location = New System.Drawing.Point(540, 34)
        Me.ckbCaseSensitive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbCaseSensitive.Name = "ckbCaseSensitive"
        Me.ckbCaseSensitive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckbCaseSensitive.Size = New System.Drawing.Size(139, 19)
        Me.ckbCaseSensitive.TabIndex = 87
        Me.ckbCaseSensitive.Text = "大文字小文字を区別"
        Me.ckbCaseSensitive.UseVisualStyleBackColor = False
        '
        'PictureSearchRange
        '
        Me.PictureSearchRange.BackColor = System.Drawing.SystemColors.Window
        Me.PictureSearchRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureSearchRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictureSearchRange.Image = CType(resources.GetObject("PictureSearchRange.Image"), System.Drawing.Image)
        Me.PictureSearchRange.Location = New System.Drawing.Point(321, 34)
        Me.PictureSearchRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureSearchRange.Name = "PictureSearchRange"
        Me.PictureSearchRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureSearchRange.Size = New System.Drawing.Size(202, 76)
        Me.PictureSearchRange.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureSearchRange.TabIndex = 80
        Me.PictureSearchRange.TabStop = False
        '
        'cmdSelectSearchRange
        '
        Me.cmdSelectSearchRange.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectSearchRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectSearchRange.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSelectSearchRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectSearchRange.Location = New System.Drawing.Point(286, 36)
        Me.cmdSelectSearchRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdSelectSearchRange.Name = "cmdSelectSearchRange"
        Me.cmdSelectSearchRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectSearchRange.Size = New System.Drawing.Size(35, 75)
        Me.cmdSelectSearchRange.TabIndex = 79
        Me.cmdSelectSearchRange.Text = "▼"
        Me.cmdSelectSearchRange.UseVisualStyleBackColor = False
        '
        'txtReplace
        '
        Me.txtReplace.AcceptsReturn = True
        Me.txtReplace.BackColor = System.Drawing.SystemColors.Window
        Me.txtReplace.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReplace.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtReplace.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReplace.Location = New System.Drawing.Point(119, 60)
        Me.txtReplace.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtReplace.MaxLength = 0
        Me.txtReplace.Name = "txtReplace"
        Me.txtReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplace.Size = New System.Drawing.Size(404, 21)
        Me.txtReplace.TabIndex = 74
        '
        'LabelReplace
        '
        Me.LabelReplace.AutoSize = True
        Me.LabelReplace.BackColor = System.Drawing.SystemColors.Control
        Me.LabelReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelReplace.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelReplace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelReplace.Location = New System.Drawing.Point(17, 61)
        Me.LabelReplace.Name = "LabelReplace"
        Me.LabelReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelReplace.Size = New System.Drawing.Size(67, 15)
        Me.LabelReplace.TabIndex = 75
        Me.LabelReplace.Text = "置換文字："
        '
        'LabelComment
        '
        Me.LabelComment.AutoSize = True
        Me.LabelComment.BackColor = System.Drawing.SystemColors.Control
        Me.LabelComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelComment.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelComment.Location = New System.Drawing.Point(17, 86)
        Me.LabelComment.Name = "LabelComment"
        Me.LabelComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelComment.Size = New System.Drawing.Size(64, 15)
        Me.LabelComment.TabIndex = 73
        Me.LabelComment.Text = "ｺﾒﾝﾄ行："
        '
        'LabelSearch
        '
        Me.LabelSearch.AutoSize = True
        Me.LabelSearch.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSearch.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelSearch.Location = New System.Drawing.Point(17, 35)
        Me.LabelSearch.Name = "LabelSearch"
        Me.LabelSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelSearch.Size = New System.Drawing.Size(67, 15)
        Me.LabelSearch.TabIndex = 72
        Me.LabelSearch.Text = "検索文字："
        '
        'OptionSearchRange
        '
        Me.OptionSearchRange.AutoSize = True
        Me.OptionSearchRange.BackColor = System.Drawing.SystemColors.Control
        Me.OptionSearchRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionSearchRange.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionSearchRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionSearchRange.Location = New System.Drawing.Point(280, 0)
        Me.OptionSearchRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OptionSearchRange.Name = "OptionSearchRange"
        Me.OptionSearchRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionSearchRange.Size = New System.Drawing.Size(133, 19)
        Me.OptionSearchRange.TabIndex = 69
        Me.OptionSearchRange.Text = "指定範囲と一致する"
        Me.OptionSearchRange.UseVisualStyleBackColor = False
        '
        'OptionSearchText
        '
        Me.OptionSearchText.AutoSize = True
        Me.OptionSearchText.BackColor = System.Drawing.SystemColors.Control
        Me.OptionSearchText.Checked = True
        Me.OptionSearchText.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionSearchText.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionSearchText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionSearchText.Location = New System.Drawing.Point(111, 0)
        Me.OptionSearchText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OptionSearchText.Name = "OptionSearchText"
        Me.OptionSearchText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionSearchText.Size = New System.Drawing.Size(61, 19)
        Me.OptionSearchText.TabIndex = 68
        Me.OptionSearchText.TabStop = True
        Me.OptionSearchText.Text = "一致する"
        Me.OptionSearchText.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonExecute)
        Me.GroupBox2.Controls.Add(Me.RadioButtonReplace)
        Me.GroupBox2.Controls.Add(Me.RadioButtonSearch)
        Me.GroupBox2.Controls.Add(Me.cmdSelectReplaceFolder)
        Me.GroupBox2.Controls.Add(Me.txtFileSaveFolder)
        Me.GroupBox2.Controls.Add(Me.LabelColor)
        Me.GroupBox2.Controls.Add(Me.cmbOutput)
        Me.GroupBox2.Controls.Add(Me.Check3D)
        Me.GroupBox2.Controls.Add(Me.lblOutput)
        Me.GroupBox2.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(4, 360)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(754, 72)
        Me.GroupBox2.TabIndex = 64
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "動作選択"
        '
        'ButtonExecute
        '
        Me.ButtonExecute.AutoSize = True
        Me.ButtonExecute.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExecute.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonExecute.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonExecute.ForeColor = System.Drawing.Color.Red
        Me.ButtonExecute.Location = New System.Drawing.Point(622, 33)
        Me.ButtonExecute.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonExecute.Name = "ButtonExecute"
        Me.ButtonExecute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonExecute.Size = New System.Drawing.Size(131, 33)
        Me.ButtonExecute.TabIndex = 72
        Me.ButtonExecute.Text = "実行"
        Me.ButtonExecute.UseVisualStyleBackColor = False
        '
        'RadioButtonReplace
        '
        Me.RadioButtonReplace.AutoSize = True
        Me.RadioButtonReplace.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButtonReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButtonReplace.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonReplace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonReplace.Location = New System.Drawing.Point(280, 1)
        Me.RadioButtonReplace.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonReplace.Name = "RadioButtonReplace"
        Me.RadioButtonReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButtonReplace.Size = New System.Drawing.Size(49, 19)
        Me.RadioButtonReplace.TabIndex = 71
        Me.RadioButtonReplace.Text = "置換"
        Me.RadioButtonReplace.UseVisualStyleBackColor = False
        '
        'RadioButtonSearch
        '
        Me.RadioButtonSearch.AutoSize = True
        Me.RadioButtonSearch.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButtonSearch.Checked = True
        Me.RadioButtonSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButtonSearch.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonSearch.Location = New System.Drawing.Point(111, 0)
        Me.RadioButtonSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonSearch.Name = "RadioButtonSearch"
        Me.RadioButtonSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButtonSearch.Size = New System.Drawing.Size(49, 19)
        Me.RadioButtonSearch.TabIndex = 70
        Me.RadioButtonSearch.TabStop = True
        Me.RadioButtonSearch.Text = "検索"
        Me.RadioButtonSearch.UseVisualStyleBackColor = False
        '
        'cmdSelectReplaceFolder
        '
        Me.cmdSelectReplaceFolder.AutoSize = True
        Me.cmdSelectReplaceFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectReplaceFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectReplaceFolder.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSelectReplaceFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectReplaceFolder.Location = New System.Drawing.Point(252, 34)
        Me.cmdSelectReplaceFolder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdSelectReplaceFolder.Name = "cmdSelectReplaceFolder"
        Me.cmdSelectReplaceFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectReplaceFolder.Size = New System.Drawing.Size(109, 30)
        Me.cmdSelectReplaceFolder.TabIndex = 60
        Me.cmdSelectReplaceFolder.Text = "保存先フォルダ"
        Me.cmdSelectReplaceFolder.UseVisualStyleBackColor = False
        '
        'txtFileSaveFolder
        '
        Me.txtFileSaveFolder.AcceptsReturn = True
        Me.txtFileSaveFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileSaveFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileSaveFolder.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileSaveFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileSaveFolder.Location = New System.Drawing.Point(367, 37)
        Me.txtFileSaveFolder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFileSaveFolder.MaxLength = 0
        Me.txtFileSaveFolder.Name = "txtFileSaveFolder"
        Me.txtFileSaveFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileSaveFolder.Size = New System.Drawing.Size(252, 21)
        Me.txtFileSaveFolder.TabIndex = 59
        '
        'LabelColor
        '
        Me.LabelColor.BackColor = System.Drawing.Color.Red
        Me.LabelColor.Location = New System.Drawing.Point(236, 38)
        Me.LabelColor.Name = "LabelColor"
        Me.LabelColor.Size = New System.Drawing.Size(10, 19)
        Me.LabelColor.TabIndex = 57
        Me.LabelColor.Text = " "
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelSearch, Me.ToolStripProgressBarProcessing, Me.ToolStripStatusLabelStop})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 442)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(765, 22)
        Me.StatusStrip1.TabIndex = 66
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelSearch
        '
        Me.ToolStripStatusLabelSearch.AutoToolTip = True
        Me.ToolStripStatusLabelSearch.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripStatusLabelSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabelSearch.Name = "ToolStripStatusLabelSearch"
        Me.ToolStripStatusLabelSearch.Size = New System.Drawing.Size(582, 17)
        Me.ToolStripStatusLabelSearch.Spring = True
        Me.ToolStripStatusLabelSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripProgressBarProcessing
        '
        Me.ToolStripProgressBarProcessing.Name = "ToolStripProgressBarProcessing"
        Me.ToolStripProgressBarProcessing.Size = New System.Drawing.Size(150, 16)
        '
        'ToolStripStatusLabelStop
        '
        Me.ToolStripStatusLabelStop.Image = My.Resources.Resources.stopSign
        Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
        Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 17)
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(773, 348)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 32)
        Me.ButtonCancel.TabIndex = 67
        Me.ButtonCancel.Text = "閉じる"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'GrepUserForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(765, 464)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font(My.Resources.Resources.MsGothicFont, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(231, 314)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "GrepUserForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Grep(Replace)"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureSearchRange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
End Namespace
