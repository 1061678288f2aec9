Namespace GalviNor.GrepAddin
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMakeDirs
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonSelectPathRange = New System.Windows.Forms.Button()
        Me.ButtonSelectRootFolder = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBoxPathRange = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonNext = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.TextBoxRootFolder = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialogRootFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxErrorIfExists = New System.Windows.Forms.CheckBox()
        Me.StatusStripMakeDirs = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBarMakeDirs = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DataGridViewPaths = New System.Windows.Forms.DataGridView()
        Me.ColumnPath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonPre = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.StatusStripMakeDirs.SuspendLayout()
        CType(Me.DataGridViewPaths, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonSelectPathRange)
        Me.Panel1.Controls.Add(Me.ButtonSelectRootFolder)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.TextBoxPathRange)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ButtonNext)
        Me.Panel1.Controls.Add(Me.ButtonCancel)
        Me.Panel1.Controls.Add(Me.TextBoxRootFolder)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(493, 233)
        Me.Panel1.TabIndex = 0
        '
        'ButtonSelectPathRange
        '
        Me.ButtonSelectPathRange.AutoSize = True
        Me.ButtonSelectPathRange.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonSelectPathRange.Location = New System.Drawing.Point(309, 86)
        Me.ButtonSelectPathRange.Name = "ButtonSelectPathRange"
        Me.ButtonSelectPathRange.Size = New System.Drawing.Size(53, 33)
        Me.ButtonSelectPathRange.TabIndex = 1
        Me.ButtonSelectPathRange.Text = "..."
        Me.ButtonSelectPathRange.UseVisualStyleBackColor = True
        '
        'ButtonSelectRootFolder
        '
        Me.ButtonSelectRootFolder.AutoSize = True
        Me.ButtonSelectRootFolder.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonSelectRootFolder.Location = New System.Drawing.Point(309, 30)
        Me.ButtonSelectRootFolder.Name = "ButtonSelectRootFolder"
        Me.ButtonSelectRootFolder.Size = New System.Drawing.Size(56, 33)
        Me.ButtonSelectRootFolder.TabIndex = 1
        Me.ButtonSelectRootFolder.Text = "浏览"
        Me.ButtonSelectRootFolder.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(138, 139)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 80)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = ">>>>>>>>>>>>"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.My.Resources.Resources.FolderListFolders
        Me.PictureBox2.Location = New System.Drawing.Point(181, 126)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(181, 100)
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.My.Resources.Resources.FolderList
        Me.PictureBox1.Location = New System.Drawing.Point(13, 126)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(106, 100)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'TextBoxPathRange
        '
        Me.TextBoxPathRange.Location = New System.Drawing.Point(14, 90)
        Me.TextBoxPathRange.Name = "TextBoxPathRange"
        Me.TextBoxPathRange.Size = New System.Drawing.Size(289, 27)
        Me.TextBoxPathRange.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(379, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "选择保存目录的单元格中的内容（Excel文件要先打开）"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(298, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "建立目录列表的父目录（要建立目录）"
        '
        'ButtonNext
        '
        Me.ButtonNext.AutoSize = True
        Me.ButtonNext.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonNext.Location = New System.Drawing.Point(383, 29)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(93, 33)
        Me.ButtonNext.TabIndex = 1
        Me.ButtonNext.Text = "下一步(&N)>"
        Me.ButtonNext.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.AutoSize = True
        Me.ButtonCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonCancel.Location = New System.Drawing.Point(383, 86)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(93, 33)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "取消(&C)"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'TextBoxRootFolder
        '
        Me.TextBoxRootFolder.Location = New System.Drawing.Point(11, 33)
        Me.TextBoxRootFolder.Name = "TextBoxRootFolder"
        Me.TextBoxRootFolder.Size = New System.Drawing.Size(292, 27)
        Me.TextBoxRootFolder.TabIndex = 0
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CheckBoxErrorIfExists)
        Me.Panel2.Controls.Add(Me.StatusStripMakeDirs)
        Me.Panel2.Controls.Add(Me.DataGridViewPaths)
        Me.Panel2.Controls.Add(Me.ButtonOK)
        Me.Panel2.Controls.Add(Me.ButtonPre)
        Me.Panel2.Location = New System.Drawing.Point(5, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(493, 233)
        Me.Panel2.TabIndex = 1
        '
        'CheckBoxErrorIfExists
        '
        Me.CheckBoxErrorIfExists.Location = New System.Drawing.Point(387, 114)
        Me.CheckBoxErrorIfExists.Name = "CheckBoxErrorIfExists"
        Me.CheckBoxErrorIfExists.Size = New System.Drawing.Size(103, 58)
        Me.CheckBoxErrorIfExists.TabIndex = 4
        Me.CheckBoxErrorIfExists.Text = "目录存在时停止"
        Me.CheckBoxErrorIfExists.UseVisualStyleBackColor = True
        '
        'StatusStripMakeDirs
        '
        Me.StatusStripMakeDirs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBarMakeDirs, Me.ToolStripStatusLabelStop})
        Me.StatusStripMakeDirs.Location = New System.Drawing.Point(0, 211)
        Me.StatusStripMakeDirs.Name = "StatusStripMakeDirs"
        Me.StatusStripMakeDirs.Size = New System.Drawing.Size(493, 22)
        Me.StatusStripMakeDirs.TabIndex = 3
        Me.StatusStripMakeDirs.Text = "StatusStrip1"
        '
        'ToolStripProgressBarMakeDirs
        '
        Me.ToolStripProgressBarMakeDirs.Name = "ToolStripProgressBarMakeDirs"
        Me.ToolStripProgressBarMakeDirs.Size = New System.Drawing.Size(450, 16)
        '
        'ToolStripStatusLabelStop
        '
        Me.ToolStripStatusLabelStop.Image = Global.My.Resources.Resources.stopSign
        Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
        Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 17)
        '
        'DataGridViewPaths
        '
        Me.DataGridViewPaths.AllowUserToAddRows = False
        Me.DataGridViewPaths.AllowUserToDeleteRows = False
        Me.DataGridViewPaths.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewPaths.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPaths.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnPath})
        Me.DataGridViewPaths.Location = New System.Drawing.Point(4, 12)
        Me.DataGridViewPaths.Name = "DataGridViewPaths"
        Me.DataGridViewPaths.ReadOnly = True
        Me.DataGridViewPaths.RowTemplate.Height = 24
        Me.DataGridViewPaths.Size = New System.Drawing.Size(367, 196)
        Me.DataGridViewPaths.TabIndex = 2
        '
        'ColumnPath
        '
        Me.ColumnPath.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColumnPath.HeaderText = "建立目录列表"
        Me.ColumnPath.MinimumWidth = 300
        Me.ColumnPath.Name = "ColumnPath"
        Me.ColumnPath.ReadOnly = True
        Me.ColumnPath.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnPath.Width = 300
        '
        'ButtonOK
        '
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonOK.Location = New System.Drawing.Point(387, 27)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(93, 33)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "确定(&O)"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonPre
        '
        Me.ButtonPre.AutoSize = True
        Me.ButtonPre.Location = New System.Drawing.Point(387, 75)
        Me.ButtonPre.Name = "ButtonPre"
        Me.ButtonPre.Size = New System.Drawing.Size(93, 30)
        Me.ButtonPre.TabIndex = 1
        Me.ButtonPre.Text = "上一步(&P)"
        Me.ButtonPre.UseVisualStyleBackColor = True
        '
        'FormMakeDirs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 242)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("微软雅黑", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "FormMakeDirs"
        Me.Text = "建立目录"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.StatusStripMakeDirs.ResumeLayout(False)
        Me.StatusStripMakeDirs.PerformLayout()
        CType(Me.DataGridViewPaths, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxPathRange As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonSelectRootFolder As System.Windows.Forms.Button
    Friend WithEvents TextBoxRootFolder As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialogRootFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonSelectPathRange As System.Windows.Forms.Button
    Friend WithEvents ButtonNext As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonPre As System.Windows.Forms.Button
    Friend WithEvents DataGridViewPaths As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStripMakeDirs As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBarMakeDirs As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents CheckBoxErrorIfExists As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnPath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel

End Class
End Namespace
