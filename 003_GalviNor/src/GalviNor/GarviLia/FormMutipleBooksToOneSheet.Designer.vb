Namespace GalviNor.GarviLia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMutipleBooksToOneSheet
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents TextBoxFolderPath As System.Windows.Forms.TextBox
    Public WithEvents CommandSelectFolder As System.Windows.Forms.Button
    Public WithEvents CommandOK As System.Windows.Forms.Button
    Public WithEvents CommandCancel As System.Windows.Forms.Button

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TextBoxFolderPath = New System.Windows.Forms.TextBox()
        Me.CommandSelectFolder = New System.Windows.Forms.Button()
        Me.CommandOK = New System.Windows.Forms.Button()
        Me.CommandCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonCopyFormulas = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCopyValues = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonSelectHeaderRange = New System.Windows.Forms.Button()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.TextBoxHeaderRange = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxXlsFileName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckOutputOriginalNames = New System.Windows.Forms.CheckBox()
        Me.CheckIncludeSubFolders = New System.Windows.Forms.CheckBox()
        Me.TextBoxSheetName = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialogOutputFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.StatusStripProcess = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBarProcessing = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStripProcess.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxFolderPath
        '
        Me.TextBoxFolderPath.AcceptsReturn = True
        Me.TextBoxFolderPath.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFolderPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxFolderPath.Font = New System.Drawing.Font("System", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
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
        Me.CommandSelectFolder.Font = New System.Drawing.Font("System", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandSelectFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSelectFolder.Location = New System.Drawing.Point(11, 12)
        Me.CommandSelectFolder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CommandSelectFolder.Name = "CommandSelectFolder"
        Me.CommandSelectFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSelectFolder.Size = New System.Drawing.Size(182, 33)
        Me.CommandSelectFolder.TabIndex = 0
        Me.CommandSelectFolder.Text = "選擇檔案資料夾"
        Me.CommandSelectFolder.UseVisualStyleBackColor = False
        '
        'CommandOK
        '
        Me.CommandOK.BackColor = System.Drawing.SystemColors.Control
        Me.CommandOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandOK.Font = New System.Drawing.Font("System", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandOK.Location = New System.Drawing.Point(529, 338)
        Me.CommandOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CommandOK.Name = "CommandOK"
        Me.CommandOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandOK.Size = New System.Drawing.Size(92, 38)
        Me.CommandOK.TabIndex = 3
        Me.CommandOK.Text = "確定"
        Me.CommandOK.UseVisualStyleBackColor = False
        '
        'CommandCancel
        '
        Me.CommandCancel.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCancel.Font = New System.Drawing.Font("System", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCancel.Location = New System.Drawing.Point(429, 338)
        Me.CommandCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CommandCancel.Name = "CommandCancel"
        Me.CommandCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCancel.Size = New System.Drawing.Size(92, 38)
        Me.CommandCancel.TabIndex = 4
        Me.CommandCancel.Text = "取消"
        Me.CommandCancel.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButtonCopyFormulas)
        Me.GroupBox2.Controls.Add(Me.RadioButtonCopyValues)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.ButtonSelectHeaderRange)
        Me.GroupBox2.Controls.Add(Me.TextBoxPassword)
        Me.GroupBox2.Controls.Add(Me.TextBoxHeaderRange)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TextBoxXlsFileName)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CheckOutputOriginalNames)
        Me.GroupBox2.Controls.Add(Me.CheckIncludeSubFolders)
        Me.GroupBox2.Controls.Add(Me.TextBoxSheetName)
        Me.GroupBox2.Font = New System.Drawing.Font("System", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(11, 52)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(610, 273)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "說明"
        '
        'RadioButtonCopyFormulas
        '
        Me.RadioButtonCopyFormulas.AutoSize = True
        Me.RadioButtonCopyFormulas.Checked = True
        Me.RadioButtonCopyFormulas.Location = New System.Drawing.Point(75, 231)
        Me.RadioButtonCopyFormulas.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonCopyFormulas.Name = "RadioButtonCopyFormulas"
        Me.RadioButtonCopyFormulas.Size = New System.Drawing.Size(275, 27)
        Me.RadioButtonCopyFormulas.TabIndex = 29
        Me.RadioButtonCopyFormulas.TabStop = True
        Me.RadioButtonCopyFormulas.Text = "複製公式(匯入資料要花較長的時間)"
        Me.RadioButtonCopyFormulas.UseVisualStyleBackColor = True
        '
        'RadioButtonCopyValues
        '
        Me.RadioButtonCopyValues.AutoSize = True
        Me.RadioButtonCopyValues.Location = New System.Drawing.Point(365, 231)
        Me.RadioButtonCopyValues.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioButtonCopyValues.Name = "RadioButtonCopyValues"
        Me.RadioButtonCopyValues.Size = New System.Drawing.Size(171, 27)
        Me.RadioButtonCopyValues.TabIndex = 29
        Me.RadioButtonCopyValues.Text = "只複製值(資料可能會遺失)"
        Me.RadioButtonCopyValues.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(36, 189)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 23)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "工作表密碼:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(36, 151)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 23)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "要複製的範圍:"
        '
        'ButtonSelectHeaderRange
        '
        Me.ButtonSelectHeaderRange.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSelectHeaderRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonSelectHeaderRange.Font = New System.Drawing.Font("微軟正黑體", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonSelectHeaderRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonSelectHeaderRange.Location = New System.Drawing.Point(318, 149)
        Me.ButtonSelectHeaderRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonSelectHeaderRange.Name = "ButtonSelectHeaderRange"
        Me.ButtonSelectHeaderRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonSelectHeaderRange.Size = New System.Drawing.Size(35, 32)
        Me.ButtonSelectHeaderRange.TabIndex = 26
        Me.ButtonSelectHeaderRange.Text = "▦"
        Me.ButtonSelectHeaderRange.UseVisualStyleBackColor = False
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(128, 187)
        Me.TextBoxPassword.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.Size = New System.Drawing.Size(182, 30)
        Me.TextBoxPassword.TabIndex = 27
        '
        'TextBoxHeaderRange
        '
        Me.TextBoxHeaderRange.Location = New System.Drawing.Point(128, 149)
        Me.TextBoxHeaderRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxHeaderRange.Name = "TextBoxHeaderRange"
        Me.TextBoxHeaderRange.Size = New System.Drawing.Size(182, 30)
        Me.TextBoxHeaderRange.TabIndex = 27
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(361, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 23)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "舉例: A1:B2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(316, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 23)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "(支援萬用字元)"
        Me.ToolTip1.SetToolTip(Me.Label4, "你可以使用星號(*)及問號(?)來代表一個或多個字元")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 23)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "檔名與副檔名:"
        '
        'TextBoxXlsFileName
        '
        Me.TextBoxXlsFileName.AcceptsReturn = True
        Me.TextBoxXlsFileName.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxXlsFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxXlsFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxXlsFileName.Location = New System.Drawing.Point(127, 113)
        Me.TextBoxXlsFileName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxXlsFileName.MaxLength = 0
        Me.TextBoxXlsFileName.Name = "TextBoxXlsFileName"
        Me.TextBoxXlsFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxXlsFileName.Size = New System.Drawing.Size(182, 30)
        Me.TextBoxXlsFileName.TabIndex = 17
        Me.TextBoxXlsFileName.Text = "*.*"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(315, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 23)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "(以下欄位可填入萬用字元*及?),如全部檔案則填*.*"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 23)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "工作表名:"
        '
        'CheckOutputOriginalNames
        '
        Me.CheckOutputOriginalNames.AutoSize = True
        Me.CheckOutputOriginalNames.BackColor = System.Drawing.SystemColors.Control
        Me.CheckOutputOriginalNames.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckOutputOriginalNames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckOutputOriginalNames.Location = New System.Drawing.Point(310, 36)
        Me.CheckOutputOriginalNames.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckOutputOriginalNames.Name = "CheckOutputOriginalNames"
        Me.CheckOutputOriginalNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckOutputOriginalNames.Size = New System.Drawing.Size(295, 27)
        Me.CheckOutputOriginalNames.TabIndex = 12
        Me.CheckOutputOriginalNames.Text = "原來檔案來源不要加工作表名在前面"
        Me.CheckOutputOriginalNames.UseVisualStyleBackColor = False
        '
        'CheckIncludeSubFolders
        '
        Me.CheckIncludeSubFolders.AutoSize = True
        Me.CheckIncludeSubFolders.BackColor = System.Drawing.SystemColors.Control
        Me.CheckIncludeSubFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckIncludeSubFolders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckIncludeSubFolders.Location = New System.Drawing.Point(55, 36)
        Me.CheckIncludeSubFolders.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckIncludeSubFolders.Name = "CheckIncludeSubFolders"
        Me.CheckIncludeSubFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckIncludeSubFolders.Size = New System.Drawing.Size(251, 27)
        Me.CheckIncludeSubFolders.TabIndex = 12
        Me.CheckIncludeSubFolders.Text = "包含子資料夾內的檔案"
        Me.CheckIncludeSubFolders.UseVisualStyleBackColor = False
        '
        'TextBoxSheetName
        '
        Me.TextBoxSheetName.AcceptsReturn = True
        Me.TextBoxSheetName.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSheetName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxSheetName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxSheetName.Location = New System.Drawing.Point(127, 76)
        Me.TextBoxSheetName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxSheetName.MaxLength = 0
        Me.TextBoxSheetName.Name = "TextBoxSheetName"
        Me.TextBoxSheetName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxSheetName.Size = New System.Drawing.Size(182, 30)
        Me.TextBoxSheetName.TabIndex = 6
        Me.TextBoxSheetName.Text = "*.*"
        '
        'StatusStripProcess
        '
        Me.StatusStripProcess.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBarProcessing, Me.ToolStripStatusLabelStop})
        Me.StatusStripProcess.Location = New System.Drawing.Point(0, 386)
        Me.StatusStripProcess.Name = "StatusStripProcess"
        Me.StatusStripProcess.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStripProcess.Size = New System.Drawing.Size(630, 25)
        Me.StatusStripProcess.TabIndex = 13
        Me.StatusStripProcess.Text = "StatusStrip1"
        '
        'ToolStripProgressBarProcessing
        '
        Me.ToolStripProgressBarProcessing.Name = "ToolStripProgressBarProcessing"
        Me.ToolStripProgressBarProcessing.RightToLeftLayout = True
        Me.ToolStripProgressBarProcessing.Size = New System.Drawing.Size(500, 19)
        '
        'ToolStripStatusLabelStop
        '
        Me.ToolStripStatusLabelStop.Image = My.Resources.Resources.stopSign
        Me.ToolStripStatusLabelStop.IsLink = True
        Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
        Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 20)
        Me.ToolStripStatusLabelStop.ToolTipText = "停止"
        '
        'LabelDescription
        '
        Me.LabelDescription.Font = New System.Drawing.Font("System", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelDescription.Location = New System.Drawing.Point(38, 333)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(385, 45)
        Me.LabelDescription.TabIndex = 14
        '
        'FormMutipleBooksToOneSheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(630, 411)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.StatusStripProcess)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TextBoxFolderPath)
        Me.Controls.Add(Me.CommandSelectFolder)
        Me.Controls.Add(Me.CommandOK)
        Me.Controls.Add(Me.CommandCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("System", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(4, 36)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMutipleBooksToOneSheet"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "將多個活頁簿匯入同一個工作表"
        Me.TopMost = True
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
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents ButtonSelectHeaderRange As System.Windows.Forms.Button
    Friend WithEvents TextBoxHeaderRange As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonCopyValues As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCopyFormulas As System.Windows.Forms.RadioButton
    Public WithEvents CheckOutputOriginalNames As System.Windows.Forms.CheckBox
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
End Class
End Namespace
