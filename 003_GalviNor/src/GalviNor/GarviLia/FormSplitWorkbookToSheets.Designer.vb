Namespace GalviNor.GarviLia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSplitWorkbookToSheets
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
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
	Public WithEvents TextBoxFolderPath As System.Windows.Forms.TextBox
    Public WithEvents CommandSelectFolder As System.Windows.Forms.Button
    Public WithEvents CommandOK As System.Windows.Forms.Button
    Public WithEvents CommandCancel As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.TextBoxFolderPath = New System.Windows.Forms.TextBox
		Me.CommandSelectFolder = New System.Windows.Forms.Button
		Me.CommandOK = New System.Windows.Forms.Button
		Me.CommandCancel = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optAfter = New System.Windows.Forms.RadioButton()
        Me.optBefore = New System.Windows.Forms.RadioButton()
        Me.TextBoxFileName = New System.Windows.Forms.TextBox()
        Me.CheckIncludeSubFolders = New System.Windows.Forms.CheckBox()
        Me.CheckAddToExistFiles = New System.Windows.Forms.CheckBox()
        Me.CheckSelectedSheetsOnly = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialogOutputFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.StatusStripProcess = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBarProcessing = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optError = New System.Windows.Forms.RadioButton()
        Me.optUwagaki = New System.Windows.Forms.RadioButton()
        Me.optRenban = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.StatusStripProcess.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxFolderPath
        '
        Me.TextBoxFolderPath.AcceptsReturn = True
        Me.TextBoxFolderPath.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFolderPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxFolderPath.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxFolderPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxFolderPath.Location = New System.Drawing.Point(200, 14)
        Me.TextBoxFolderPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxFolderPath.MaxLength = 0
        Me.TextBoxFolderPath.Name = "TextBoxFolderPath"
        Me.TextBoxFolderPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxFolderPath.Size = New System.Drawing.Size(438, 30)
        Me.TextBoxFolderPath.TabIndex = 6
        '
        'CommandSelectFolder
        '
        Me.CommandSelectFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSelectFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandSelectFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandSelectFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSelectFolder.Location = New System.Drawing.Point(11, 11)
        Me.CommandSelectFolder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CommandSelectFolder.Name = "CommandSelectFolder"
        Me.CommandSelectFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSelectFolder.Size = New System.Drawing.Size(182, 36)
        Me.CommandSelectFolder.TabIndex = 0
        Me.CommandSelectFolder.Text = "出力フォルダ選択..."
        Me.CommandSelectFolder.UseVisualStyleBackColor = False
        '
        'CommandOK
        '
        Me.CommandOK.BackColor = System.Drawing.SystemColors.Control
        Me.CommandOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandOK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandOK.Location = New System.Drawing.Point(530, 215)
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
        Me.CommandCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCancel.Location = New System.Drawing.Point(423, 215)
        Me.CommandCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CommandCancel.Name = "CommandCancel"
        Me.CommandCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCancel.Size = New System.Drawing.Size(101, 38)
        Me.CommandCancel.TabIndex = 4
        Me.CommandCancel.Text = "キャンセル"
        Me.CommandCancel.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.optAfter)
        Me.GroupBox2.Controls.Add(Me.optBefore)
        Me.GroupBox2.Controls.Add(Me.TextBoxFileName)
        Me.GroupBox2.Controls.Add(Me.CheckIncludeSubFolders)
        Me.GroupBox2.Controls.Add(Me.CheckAddToExistFiles)
        Me.GroupBox2.Controls.Add(Me.CheckSelectedSheetsOnly)
        Me.GroupBox2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(14, 52)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(362, 201)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ファイル吐き出し設定"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(202, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 23)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "拡張子:「xlsx」固定"
        Me.ToolTip1.SetToolTip(Me.Label4, "「シートを保存する際には古いExcelのバージョンを考慮する必要はない」を前提条件として、「xlsx」形式で固定します。")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 23)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "出力元は含める"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(59, 161)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 23)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "（＊＊＊"
        '
        'optAfter
        '
        Me.optAfter.AutoSize = True
        Me.optAfter.BackColor = System.Drawing.SystemColors.Control
        Me.optAfter.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAfter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAfter.Location = New System.Drawing.Point(200, 162)
        Me.optAfter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.optAfter.Name = "optAfter"
        Me.optAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAfter.Size = New System.Drawing.Size(71, 27)
        Me.optAfter.TabIndex = 14
        Me.optAfter.TabStop = True
        Me.optAfter.Text = "付加"
        Me.optAfter.UseVisualStyleBackColor = False
        '
        'optBefore
        '
        Me.optBefore.AutoSize = True
        Me.optBefore.BackColor = System.Drawing.SystemColors.Control
        Me.optBefore.Checked = True
        Me.optBefore.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBefore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBefore.Location = New System.Drawing.Point(126, 162)
        Me.optBefore.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.optBefore.Name = "optBefore"
        Me.optBefore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBefore.Size = New System.Drawing.Size(71, 27)
        Me.optBefore.TabIndex = 13
        Me.optBefore.TabStop = True
        Me.optBefore.Text = "先頭"
        Me.optBefore.UseVisualStyleBackColor = False
        '
        'TextBoxFileName
        '
        Me.TextBoxFileName.AcceptsReturn = True
        Me.TextBoxFileName.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxFileName.Location = New System.Drawing.Point(120, 127)
        Me.TextBoxFileName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxFileName.MaxLength = 0
        Me.TextBoxFileName.Name = "TextBoxFileName"
        Me.TextBoxFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxFileName.Size = New System.Drawing.Size(77, 30)
        Me.TextBoxFileName.TabIndex = 6
        Me.TextBoxFileName.Text = "*"
        '
        'CheckIncludeSubFolders
        '
        Me.CheckIncludeSubFolders.AutoSize = True
        Me.CheckIncludeSubFolders.BackColor = System.Drawing.SystemColors.Control
        Me.CheckIncludeSubFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckIncludeSubFolders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckIncludeSubFolders.Location = New System.Drawing.Point(29, 96)
        Me.CheckIncludeSubFolders.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckIncludeSubFolders.Name = "CheckIncludeSubFolders"
        Me.CheckIncludeSubFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckIncludeSubFolders.Size = New System.Drawing.Size(251, 27)
        Me.CheckIncludeSubFolders.TabIndex = 12
        Me.CheckIncludeSubFolders.Text = "下位（サブ）フォルダも対象にする"
        Me.CheckIncludeSubFolders.UseVisualStyleBackColor = False
        '
        'CheckAddToExistFiles
        '
        Me.CheckAddToExistFiles.AutoSize = True
        Me.CheckAddToExistFiles.BackColor = System.Drawing.SystemColors.Control
        Me.CheckAddToExistFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckAddToExistFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckAddToExistFiles.Location = New System.Drawing.Point(16, 64)
        Me.CheckAddToExistFiles.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckAddToExistFiles.Name = "CheckAddToExistFiles"
        Me.CheckAddToExistFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckAddToExistFiles.Size = New System.Drawing.Size(251, 27)
        Me.CheckAddToExistFiles.TabIndex = 12
        Me.CheckAddToExistFiles.Text = "既存ファイルにシート追加"
        Me.CheckAddToExistFiles.UseVisualStyleBackColor = False
        '
        'CheckSelectedSheetsOnly
        '
        Me.CheckSelectedSheetsOnly.AutoSize = True
        Me.CheckSelectedSheetsOnly.BackColor = System.Drawing.SystemColors.Control
        Me.CheckSelectedSheetsOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckSelectedSheetsOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckSelectedSheetsOnly.Location = New System.Drawing.Point(16, 30)
        Me.CheckSelectedSheetsOnly.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckSelectedSheetsOnly.Name = "CheckSelectedSheetsOnly"
        Me.CheckSelectedSheetsOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckSelectedSheetsOnly.Size = New System.Drawing.Size(188, 27)
        Me.CheckSelectedSheetsOnly.TabIndex = 11
        Me.CheckSelectedSheetsOnly.Text = "選択シートの吐き出し"
        Me.CheckSelectedSheetsOnly.UseVisualStyleBackColor = False
        '
        'StatusStripProcess
        '
        Me.StatusStripProcess.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBarProcessing, Me.ToolStripStatusLabelStop})
        Me.StatusStripProcess.Location = New System.Drawing.Point(0, 263)
        Me.StatusStripProcess.Name = "StatusStripProcess"
        Me.StatusStripProcess.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStripProcess.Size = New System.Drawing.Size(652, 29)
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
        Me.ToolStripStatusLabelStop.ToolTipText = "処理中断"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optError)
        Me.GroupBox1.Controls.Add(Me.optUwagaki)
        Me.GroupBox1.Controls.Add(Me.optRenban)
        Me.GroupBox1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(382, 52)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(256, 87)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "上書きオプション"
        '
        'optError
        '
        Me.optError.AutoSize = True
        Me.optError.BackColor = System.Drawing.SystemColors.Control
        Me.optError.Cursor = System.Windows.Forms.Cursors.Default
        Me.optError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optError.Location = New System.Drawing.Point(14, 56)
        Me.optError.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.optError.Name = "optError"
        Me.optError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optError.Size = New System.Drawing.Size(71, 27)
        Me.optError.TabIndex = 8
        Me.optError.TabStop = True
        Me.optError.Text = "確認"
        Me.optError.UseVisualStyleBackColor = False
        '
        'optUwagaki
        '
        Me.optUwagaki.AutoSize = True
        Me.optUwagaki.BackColor = System.Drawing.SystemColors.Control
        Me.optUwagaki.Checked = True
        Me.optUwagaki.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUwagaki.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUwagaki.Location = New System.Drawing.Point(32, 25)
        Me.optUwagaki.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.optUwagaki.Name = "optUwagaki"
        Me.optUwagaki.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optUwagaki.Size = New System.Drawing.Size(85, 27)
        Me.optUwagaki.TabIndex = 3
        Me.optUwagaki.TabStop = True
        Me.optUwagaki.Text = "上書き"
        Me.optUwagaki.UseVisualStyleBackColor = False
        '
        'optRenban
        '
        Me.optRenban.AutoSize = True
        Me.optRenban.BackColor = System.Drawing.SystemColors.Control
        Me.optRenban.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRenban.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRenban.Location = New System.Drawing.Point(94, 56)
        Me.optRenban.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.optRenban.Name = "optRenban"
        Me.optRenban.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRenban.Size = New System.Drawing.Size(168, 27)
        Me.optRenban.TabIndex = 2
        Me.optRenban.TabStop = True
        Me.optRenban.Text = "連番をつけて保存"
        Me.optRenban.UseVisualStyleBackColor = False
        Me.optRenban.Visible = False
        '
        'FormSplitWorkbookToSheets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(652, 292)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStripProcess)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TextBoxFolderPath)
        Me.Controls.Add(Me.CommandSelectFolder)
        Me.Controls.Add(Me.CommandOK)
        Me.Controls.Add(Me.CommandCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(4, 36)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSplitWorkbookToSheets"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "シートを、シート名が名前のワークブックへ"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.StatusStripProcess.ResumeLayout(False)
        Me.StatusStripProcess.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents CheckAddToExistFiles As System.Windows.Forms.CheckBox
    Public WithEvents CheckSelectedSheetsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialogOutputFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents StatusStripProcess As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBarProcessing As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents CheckIncludeSubFolders As System.Windows.Forms.CheckBox
    Public WithEvents optAfter As System.Windows.Forms.RadioButton
    Public WithEvents optBefore As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents TextBoxFileName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents optError As System.Windows.Forms.RadioButton
    Public WithEvents optUwagaki As System.Windows.Forms.RadioButton
    Public WithEvents optRenban As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region
End Class
End Namespace
