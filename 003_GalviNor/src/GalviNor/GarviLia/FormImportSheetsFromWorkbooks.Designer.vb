Namespace GalviNor.GarviLia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImportSheetsFromWorkbooks
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents TextBoxFolderPath As System.Windows.Forms.TextBox
	Public WithEvents CommandSelectFolder As System.Windows.Forms.Button
	Public WithEvents CommandOK As System.Windows.Forms.Button
	Public WithEvents CommandCancel As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.TextBoxFolderPath = New System.Windows.Forms.TextBox()
		Me.CommandSelectFolder = New System.Windows.Forms.Button()
		Me.CommandOK = New System.Windows.Forms.Button()
		Me.CommandCancel = New System.Windows.Forms.Button()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.TextBoxXlsFileName = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.CheckIncludeSubFolders = New System.Windows.Forms.CheckBox()
		Me.TextBoxSheetName = New System.Windows.Forms.TextBox()
		Me.FolderBrowserDialogOutputFolder = New System.Windows.Forms.FolderBrowserDialog()
		Me.StatusStripProcess = New System.Windows.Forms.StatusStrip()
		Me.ToolStripProgressBarProcessing = New System.Windows.Forms.ToolStripProgressBar()
		Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.GroupBox2.SuspendLayout()
		Me.StatusStripProcess.SuspendLayout()
		Me.SuspendLayout()
		'
		'TextBoxFolderPath
		'
		Me.TextBoxFolderPath.AcceptsReturn = True
		Me.TextBoxFolderPath.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxFolderPath.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBoxFolderPath.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TextBoxFolderPath.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBoxFolderPath.Location = New System.Drawing.Point(200, 14)
		Me.TextBoxFolderPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.TextBoxFolderPath.MaxLength = 0
		Me.TextBoxFolderPath.Name = "TextBoxFolderPath"
		Me.TextBoxFolderPath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBoxFolderPath.Size = New System.Drawing.Size(422, 30)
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
		Me.CommandSelectFolder.Size = New System.Drawing.Size(182, 33)
		Me.CommandSelectFolder.TabIndex = 0
		Me.CommandSelectFolder.Text = "対象フォルダ指定"
		Me.CommandSelectFolder.UseVisualStyleBackColor = False
		'
		'CommandOK
		'
		Me.CommandOK.BackColor = System.Drawing.SystemColors.Control
		Me.CommandOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.CommandOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CommandOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CommandOK.Location = New System.Drawing.Point(531, 196)
		Me.CommandOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.CommandOK.Name = "CommandOK"
		Me.CommandOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CommandOK.Size = New System.Drawing.Size(92, 38)
		Me.CommandOK.TabIndex = 3
		Me.CommandOK.Text = "実行"
		Me.CommandOK.UseVisualStyleBackColor = False
		'
		'CommandCancel
		'
		Me.CommandCancel.BackColor = System.Drawing.SystemColors.Control
		Me.CommandCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.CommandCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CommandCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CommandCancel.Location = New System.Drawing.Point(432, 196)
		Me.CommandCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.CommandCancel.Name = "CommandCancel"
		Me.CommandCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CommandCancel.Size = New System.Drawing.Size(92, 38)
		Me.CommandCancel.TabIndex = 4
		Me.CommandCancel.Text = "キャンセル"
		Me.CommandCancel.UseVisualStyleBackColor = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label4)
		Me.GroupBox2.Controls.Add(Me.Label3)
		Me.GroupBox2.Controls.Add(Me.TextBoxXlsFileName)
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Controls.Add(Me.CheckIncludeSubFolders)
		Me.GroupBox2.Controls.Add(Me.TextBoxSheetName)
		Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(14, 52)
		Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.GroupBox2.Size = New System.Drawing.Size(610, 137)
		Me.GroupBox2.TabIndex = 12
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "条件"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(334, 96)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(112, 23)
		Me.Label4.TabIndex = 19
		Me.Label4.Text = "ワイルドカード可"
		Me.ToolTip1.SetToolTip(Me.Label4, "「*」で任意の文字列を除外、「?」で任意の１文字を除外できます。")
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(58, 96)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(87, 23)
		Me.Label3.TabIndex = 18
		Me.Label3.Text = "スキップファイル"
		'
		'TextBoxXlsFileName
		'
		Me.TextBoxXlsFileName.AcceptsReturn = True
		Me.TextBoxXlsFileName.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxXlsFileName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBoxXlsFileName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBoxXlsFileName.Location = New System.Drawing.Point(146, 96)
		Me.TextBoxXlsFileName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.TextBoxXlsFileName.MaxLength = 0
		Me.TextBoxXlsFileName.Name = "TextBoxXlsFileName"
		Me.TextBoxXlsFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBoxXlsFileName.Size = New System.Drawing.Size(182, 30)
		Me.TextBoxXlsFileName.TabIndex = 17
		Me.TextBoxXlsFileName.Text = "*"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(334, 65)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(272, 23)
		Me.Label2.TabIndex = 13
		Me.Label2.Text = "*無し、空白、スペースはすべてのシート"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(65, 65)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(79, 23)
		Me.Label1.TabIndex = 13
		Me.Label1.Text = "対象シート"
		'
		'CheckIncludeSubFolders
		'
		Me.CheckIncludeSubFolders.AutoSize = True
		Me.CheckIncludeSubFolders.BackColor = System.Drawing.SystemColors.Control
		Me.CheckIncludeSubFolders.Cursor = System.Windows.Forms.Cursors.Default
		Me.CheckIncludeSubFolders.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CheckIncludeSubFolders.Location = New System.Drawing.Point(74, 32)
		Me.CheckIncludeSubFolders.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.CheckIncludeSubFolders.Name = "CheckIncludeSubFolders"
		Me.CheckIncludeSubFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CheckIncludeSubFolders.Size = New System.Drawing.Size(251, 27)
		Me.CheckIncludeSubFolders.TabIndex = 12
		Me.CheckIncludeSubFolders.Text = "サブフォルダは検索しない"
		Me.CheckIncludeSubFolders.UseVisualStyleBackColor = False
		'
		'TextBoxSheetName
		'
		Me.TextBoxSheetName.AcceptsReturn = True
		Me.TextBoxSheetName.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSheetName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBoxSheetName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBoxSheetName.Location = New System.Drawing.Point(146, 61)
		Me.TextBoxSheetName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.TextBoxSheetName.MaxLength = 0
		Me.TextBoxSheetName.Name = "TextBoxSheetName"
		Me.TextBoxSheetName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBoxSheetName.Size = New System.Drawing.Size(182, 30)
		Me.TextBoxSheetName.TabIndex = 6
		Me.TextBoxSheetName.Text = "*"
		'
		'StatusStripProcess
		'
		Me.StatusStripProcess.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBarProcessing, Me.ToolStripStatusLabelStop})
		Me.StatusStripProcess.Location = New System.Drawing.Point(0, 247)
		Me.StatusStripProcess.Name = "StatusStripProcess"
		Me.StatusStripProcess.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
		Me.StatusStripProcess.Size = New System.Drawing.Size(638, 29)
		Me.StatusStripProcess.TabIndex = 13
		Me.StatusStripProcess.Text = "00/00:コメント"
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
		Me.ToolStripStatusLabelStop.ToolTipText = "処理を中止します。"
		'
		'FormImportSheetsFromWorkbooks
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 23.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(638, 276)
		Me.Controls.Add(Me.StatusStripProcess)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.TextBoxFolderPath)
		Me.Controls.Add(Me.CommandSelectFolder)
		Me.Controls.Add(Me.CommandOK)
		Me.Controls.Add(Me.CommandCancel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(4, 36)
		Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FormImportSheetsFromWorkbooks"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "ブックからシート取り込み"
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.StatusStripProcess.ResumeLayout(False)
		Me.StatusStripProcess.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents FolderBrowserDialogOutputFolder As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents StatusStripProcess As System.Windows.Forms.StatusStrip
	Friend WithEvents ToolStripProgressBarProcessing As System.Windows.Forms.ToolStripProgressBar
	Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents CheckIncludeSubFolders As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents TextBoxSheetName As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents TextBoxXlsFileName As System.Windows.Forms.TextBox
#End Region
End Class
End Namespace
