Namespace GalviNor.GrepAddin
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRenameFiles
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRenameFiles))
        Me.CheckIgnoreExist = New System.Windows.Forms.CheckBox()
        Me.PictureSelectRange = New System.Windows.Forms.PictureBox()
        Me.ComboSearchRange = New System.Windows.Forms.ComboBox()
        Me.ComboReplaceRange = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdSelectReplaceRange = New System.Windows.Forms.Button()
        Me.cmdSelectSearchRange = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.StatusStripMakeDirs = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBarMakeDirs = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DataGridViewPaths = New System.Windows.Forms.DataGridView()
        Me.OriginalFileColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReplaceFileColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.LabelColor = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PictureSelectRange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStripMakeDirs.SuspendLayout()
        CType(Me.DataGridViewPaths, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckIgnoreExist
        '
        Me.CheckIgnoreExist.BackColor = System.Drawing.SystemColors.Control
        Me.CheckIgnoreExist.Checked = True
        Me.CheckIgnoreExist.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckIgnoreExist.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckIgnoreExist.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckIgnoreExist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckIgnoreExist.Location = New System.Drawing.Point(459, 6)
        Me.CheckIgnoreExist.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CheckIgnoreExist.Name = "CheckIgnoreExist"
        Me.CheckIgnoreExist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckIgnoreExist.Size = New System.Drawing.Size(178, 18)
        Me.CheckIgnoreExist.TabIndex = 19
        Me.CheckIgnoreExist.Text = "CheckIgnoreExist"
        Me.CheckIgnoreExist.UseVisualStyleBackColor = False
        '
        'PictureSelectRange
        '
        Me.PictureSelectRange.BackColor = System.Drawing.SystemColors.Window
        Me.PictureSelectRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureSelectRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictureSelectRange.Image = CType(resources.GetObject("PictureSelectRange.Image"), System.Drawing.Image)
        Me.PictureSelectRange.Location = New System.Drawing.Point(266, 7)
        Me.PictureSelectRange.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.PictureSelectRange.Name = "PictureSelectRange"
        Me.PictureSelectRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureSelectRange.Size = New System.Drawing.Size(67, 49)
        Me.PictureSelectRange.TabIndex = 18
        Me.PictureSelectRange.TabStop = False
        '
        'ComboSearchRange
        '
        Me.ComboSearchRange.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ComboSearchRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboSearchRange.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboSearchRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboSearchRange.Location = New System.Drawing.Point(99, 7)
        Me.ComboSearchRange.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ComboSearchRange.Name = "ComboSearchRange"
        Me.ComboSearchRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboSearchRange.Size = New System.Drawing.Size(116, 23)
        Me.ComboSearchRange.TabIndex = 17
        '
        'ComboReplaceRange
        '
        Me.ComboReplaceRange.BackColor = System.Drawing.SystemColors.Window
        Me.ComboReplaceRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboReplaceRange.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboReplaceRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboReplaceRange.Location = New System.Drawing.Point(99, 32)
        Me.ComboReplaceRange.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ComboReplaceRange.Name = "ComboReplaceRange"
        Me.ComboReplaceRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboReplaceRange.Size = New System.Drawing.Size(116, 23)
        Me.ComboReplaceRange.TabIndex = 16
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(554, 29)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(71, 25)
        Me.cmdOK.TabIndex = 11
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdSelectReplaceRange
        '
        Me.cmdSelectReplaceRange.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectReplaceRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectReplaceRange.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSelectReplaceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectReplaceRange.Location = New System.Drawing.Point(219, 34)
        Me.cmdSelectReplaceRange.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdSelectReplaceRange.Name = "cmdSelectReplaceRange"
        Me.cmdSelectReplaceRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectReplaceRange.Size = New System.Drawing.Size(23, 17)
        Me.cmdSelectReplaceRange.TabIndex = 15
        Me.cmdSelectReplaceRange.Text = "▼"
        Me.cmdSelectReplaceRange.UseVisualStyleBackColor = False
        '
        'cmdSelectSearchRange
        '
        Me.cmdSelectSearchRange.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectSearchRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectSearchRange.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSelectSearchRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectSearchRange.Location = New System.Drawing.Point(219, 10)
        Me.cmdSelectSearchRange.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdSelectSearchRange.Name = "cmdSelectSearchRange"
        Me.cmdSelectSearchRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectSearchRange.Size = New System.Drawing.Size(23, 17)
        Me.cmdSelectSearchRange.TabIndex = 14
        Me.cmdSelectSearchRange.Text = "▼"
        Me.cmdSelectSearchRange.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(9, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(83, 17)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "ReplaceBy"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(9, 10)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(83, 17)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "SearchFor"
        '
        'StatusStripMakeDirs
        '
        Me.StatusStripMakeDirs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBarMakeDirs, Me.ToolStripStatusLabelStop})
        Me.StatusStripMakeDirs.Location = New System.Drawing.Point(0, 244)
        Me.StatusStripMakeDirs.Name = "StatusStripMakeDirs"
        Me.StatusStripMakeDirs.Padding = New System.Windows.Forms.Padding(1, 0, 11, 0)
        Me.StatusStripMakeDirs.Size = New System.Drawing.Size(809, 22)
        Me.StatusStripMakeDirs.TabIndex = 20
        Me.StatusStripMakeDirs.Text = "StatusStrip1"
        '
        'ToolStripProgressBarMakeDirs
        '
        Me.ToolStripProgressBarMakeDirs.Name = "ToolStripProgressBarMakeDirs"
        Me.ToolStripProgressBarMakeDirs.Size = New System.Drawing.Size(563, 16)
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
        Me.DataGridViewPaths.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OriginalFileColumn, Me.ReplaceFileColumn})
        Me.DataGridViewPaths.Location = New System.Drawing.Point(0, 62)
        Me.DataGridViewPaths.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DataGridViewPaths.Name = "DataGridViewPaths"
        Me.DataGridViewPaths.ReadOnly = True
        Me.DataGridViewPaths.RowTemplate.Height = 24
        Me.DataGridViewPaths.Size = New System.Drawing.Size(809, 182)
        Me.DataGridViewPaths.TabIndex = 21
        '
        'OriginalFileColumn
        '
        Me.OriginalFileColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.OriginalFileColumn.HeaderText = "オリジナルパス"
        Me.OriginalFileColumn.MinimumWidth = 370
        Me.OriginalFileColumn.Name = "OriginalFileColumn"
        Me.OriginalFileColumn.ReadOnly = True
        Me.OriginalFileColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.OriginalFileColumn.Width = 370
        '
        'ReplaceFileColumn
        '
        Me.ReplaceFileColumn.HeaderText = "新しいパス"
        Me.ReplaceFileColumn.MinimumWidth = 370
        Me.ReplaceFileColumn.Name = "ReplaceFileColumn"
        Me.ReplaceFileColumn.ReadOnly = True
        Me.ReplaceFileColumn.Width = 370
        '
        'ButtonCancel
        '
        Me.ButtonCancel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonCancel.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonCancel.Location = New System.Drawing.Point(475, 29)
        Me.ButtonCancel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonCancel.Size = New System.Drawing.Size(74, 25)
        Me.ButtonCancel.TabIndex = 11
        Me.ButtonCancel.Text = "閉じる"
        Me.ButtonCancel.UseVisualStyleBackColor = False
        '
        'LabelColor
        '
        Me.LabelColor.BackColor = System.Drawing.Color.Red
        Me.LabelColor.ForeColor = System.Drawing.Color.Blue
        Me.LabelColor.Location = New System.Drawing.Point(341, 29)
        Me.LabelColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelColor.Name = "LabelColor"
        Me.LabelColor.Size = New System.Drawing.Size(89, 16)
        Me.LabelColor.TabIndex = 60
        Me.LabelColor.Text = "透過枠線の色"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(338, 7)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 15)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "マッタク同じ対象"
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipTitle = "CheckIgnoreExist"
        '
        'FormRenameFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(809, 266)
        Me.Controls.Add(Me.LabelColor)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DataGridViewPaths)
        Me.Controls.Add(Me.StatusStripMakeDirs)
        Me.Controls.Add(Me.CheckIgnoreExist)
        Me.Controls.Add(Me.PictureSelectRange)
        Me.Controls.Add(Me.ComboSearchRange)
        Me.Controls.Add(Me.ComboReplaceRange)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdSelectReplaceRange)
        Me.Controls.Add(Me.cmdSelectSearchRange)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label9)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.Name = "FormRenameFiles"
        Me.Text = "リネーム"
        CType(Me.PictureSelectRange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStripMakeDirs.ResumeLayout(False)
        Me.StatusStripMakeDirs.PerformLayout()
        CType(Me.DataGridViewPaths, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents CheckIgnoreExist As System.Windows.Forms.CheckBox
    Public WithEvents PictureSelectRange As System.Windows.Forms.PictureBox
    Public WithEvents ComboSearchRange As System.Windows.Forms.ComboBox
    Public WithEvents ComboReplaceRange As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdSelectReplaceRange As System.Windows.Forms.Button
    Public WithEvents cmdSelectSearchRange As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents StatusStripMakeDirs As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBarMakeDirs As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DataGridViewPaths As System.Windows.Forms.DataGridView
    Public WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents OriginalFileColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReplaceFileColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LabelColor As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
