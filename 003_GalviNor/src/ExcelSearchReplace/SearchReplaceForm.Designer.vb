Namespace ExcelSearchReplace
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Public WithEvents SearchStatusBar As System.Windows.Forms.StatusStrip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchReplaceForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SearchStatusBar = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBarProcess = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel
        Me.GroupBoxStep1 = New System.Windows.Forms.GroupBox
        Me.ButtonStep1Next = New System.Windows.Forms.Button
        Me.ButtonSelectSearchRange = New System.Windows.Forms.Button
        Me.ButtonStep1Close = New System.Windows.Forms.Button
        Me.PictureSelectRange = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Image2 = New System.Windows.Forms.PictureBox
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBoxSearchRange = New System.Windows.Forms.TextBox
        Me.TextBoxReplaceRange = New System.Windows.Forms.TextBox
        Me.ButtonSelectReplaceRange = New System.Windows.Forms.Button
        Me.GroupBoxStep2 = New System.Windows.Forms.GroupBox
        Me.DataGridViewSearchReplaceList = New System.Windows.Forms.DataGridView
        Me.ColumnSearchSheetName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnReplaceSheetName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ButtonStep2Next = New System.Windows.Forms.Button
        Me.ButtonStep2Close = New System.Windows.Forms.Button
        Me.ButtonStep2Prev = New System.Windows.Forms.Button
        Me.SearchStatusBar.SuspendLayout()
        Me.GroupBoxStep1.SuspendLayout()
        CType(Me.PictureSelectRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxStep2.SuspendLayout()
        CType(Me.DataGridViewSearchReplaceList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SearchStatusBar
        '
        Me.SearchStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBarProcess, Me.ToolStripStatusLabelStop})
        Me.SearchStatusBar.Location = New System.Drawing.Point(0, 292)
        Me.SearchStatusBar.Name = "SearchStatusBar"
        Me.SearchStatusBar.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.SearchStatusBar.Size = New System.Drawing.Size(680, 29)
        Me.SearchStatusBar.TabIndex = 3
        Me.SearchStatusBar.Text = "StatusStrip1"
        '
        'ToolStripProgressBarProcess
        '
        Me.ToolStripProgressBarProcess.Name = "ToolStripProgressBarProcess"
        Me.ToolStripProgressBarProcess.RightToLeftLayout = True
        Me.ToolStripProgressBarProcess.Size = New System.Drawing.Size(562, 23)
        '
        'ToolStripStatusLabelStop
        '
        Me.ToolStripStatusLabelStop.Image = My.Resources.Resources.stopSign
        Me.ToolStripStatusLabelStop.IsLink = True
        Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
        Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 24)
        Me.ToolStripStatusLabelStop.ToolTipText = "Stop Processing"
        '
        'GroupBoxStep1
        '
        Me.GroupBoxStep1.Controls.Add(Me.ButtonStep1Next)
        Me.GroupBoxStep1.Controls.Add(Me.ButtonSelectSearchRange)
        Me.GroupBoxStep1.Controls.Add(Me.ButtonStep1Close)
        Me.GroupBoxStep1.Controls.Add(Me.PictureSelectRange)
        Me.GroupBoxStep1.Controls.Add(Me.Label2)
        Me.GroupBoxStep1.Controls.Add(Me.Image2)
        Me.GroupBoxStep1.Controls.Add(Me.Image1)
        Me.GroupBoxStep1.Controls.Add(Me.Label1)
        Me.GroupBoxStep1.Controls.Add(Me.Label9)
        Me.GroupBoxStep1.Controls.Add(Me.TextBoxSearchRange)
        Me.GroupBoxStep1.Controls.Add(Me.TextBoxReplaceRange)
        Me.GroupBoxStep1.Controls.Add(Me.ButtonSelectReplaceRange)
        Me.GroupBoxStep1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBoxStep1.Location = New System.Drawing.Point(14, 14)
        Me.GroupBoxStep1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBoxStep1.Name = "GroupBoxStep1"
        Me.GroupBoxStep1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBoxStep1.Size = New System.Drawing.Size(655, 271)
        Me.GroupBoxStep1.TabIndex = 13
        Me.GroupBoxStep1.TabStop = False
        Me.GroupBoxStep1.Text = "Step1"
        '
        'ButtonStep1Next
        '
        Me.ButtonStep1Next.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonStep1Next.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonStep1Next.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonStep1Next.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonStep1Next.Location = New System.Drawing.Point(538, 33)
        Me.ButtonStep1Next.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonStep1Next.Name = "ButtonStep1Next"
        Me.ButtonStep1Next.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonStep1Next.Size = New System.Drawing.Size(93, 37)
        Me.ButtonStep1Next.TabIndex = 13
        Me.ButtonStep1Next.Text = "Next"
        Me.ButtonStep1Next.UseVisualStyleBackColor = False
        '
        'ButtonSelectSearchRange
        '
        Me.ButtonSelectSearchRange.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSelectSearchRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonSelectSearchRange.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonSelectSearchRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonSelectSearchRange.Location = New System.Drawing.Point(469, 59)
        Me.ButtonSelectSearchRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonSelectSearchRange.Name = "ButtonSelectSearchRange"
        Me.ButtonSelectSearchRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonSelectSearchRange.Size = New System.Drawing.Size(35, 32)
        Me.ButtonSelectSearchRange.TabIndex = 17
        Me.ButtonSelectSearchRange.Text = "..."
        Me.ButtonSelectSearchRange.UseVisualStyleBackColor = False
        '
        'ButtonStep1Close
        '
        Me.ButtonStep1Close.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonStep1Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonStep1Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonStep1Close.Location = New System.Drawing.Point(538, 211)
        Me.ButtonStep1Close.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonStep1Close.Name = "ButtonStep1Close"
        Me.ButtonStep1Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonStep1Close.Size = New System.Drawing.Size(93, 37)
        Me.ButtonStep1Close.TabIndex = 14
        Me.ButtonStep1Close.Text = "Close"
        Me.ButtonStep1Close.UseVisualStyleBackColor = False
        '
        'PictureSelectRange
        '
        Me.PictureSelectRange.BackColor = System.Drawing.SystemColors.Window
        Me.PictureSelectRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureSelectRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictureSelectRange.Image = CType(resources.GetObject("PictureSelectRange.Image"), System.Drawing.Image)
        Me.PictureSelectRange.Location = New System.Drawing.Point(56, 165)
        Me.PictureSelectRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureSelectRange.Name = "PictureSelectRange"
        Me.PictureSelectRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureSelectRange.Size = New System.Drawing.Size(147, 96)
        Me.PictureSelectRange.TabIndex = 19
        Me.PictureSelectRange.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(298, 207)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(125, 25)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "To"
        '
        'Image2
        '
        Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image2.Image = CType(resources.GetObject("Image2.Image"), System.Drawing.Image)
        Me.Image2.Location = New System.Drawing.Point(212, 236)
        Me.Image2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Image2.Name = "Image2"
        Me.Image2.Size = New System.Drawing.Size(286, 28)
        Me.Image2.TabIndex = 23
        Me.Image2.TabStop = False
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(212, 165)
        Me.Image1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(292, 38)
        Me.Image1.TabIndex = 24
        Me.Image1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(34, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(417, 25)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Defines the scope of range that you ant to replace data"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(34, 33)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(417, 25)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Defines the scope of range that you want to search data"
        '
        'TextBoxSearchRange
        '
        Me.TextBoxSearchRange.Location = New System.Drawing.Point(56, 62)
        Me.TextBoxSearchRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxSearchRange.Name = "TextBoxSearchRange"
        Me.TextBoxSearchRange.Size = New System.Drawing.Size(406, 27)
        Me.TextBoxSearchRange.TabIndex = 25
        '
        'TextBoxReplaceRange
        '
        Me.TextBoxReplaceRange.Location = New System.Drawing.Point(56, 126)
        Me.TextBoxReplaceRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxReplaceRange.Name = "TextBoxReplaceRange"
        Me.TextBoxReplaceRange.Size = New System.Drawing.Size(406, 27)
        Me.TextBoxReplaceRange.TabIndex = 26
        '
        'ButtonSelectReplaceRange
        '
        Me.ButtonSelectReplaceRange.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSelectReplaceRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonSelectReplaceRange.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonSelectReplaceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonSelectReplaceRange.Location = New System.Drawing.Point(469, 123)
        Me.ButtonSelectReplaceRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonSelectReplaceRange.Name = "ButtonSelectReplaceRange"
        Me.ButtonSelectReplaceRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonSelectReplaceRange.Size = New System.Drawing.Size(35, 32)
        Me.ButtonSelectReplaceRange.TabIndex = 18
        Me.ButtonSelectReplaceRange.Text = "..."
        Me.ButtonSelectReplaceRange.UseVisualStyleBackColor = False
        '
        'GroupBoxStep2
        '
        Me.GroupBoxStep2.Controls.Add(Me.DataGridViewSearchReplaceList)
        Me.GroupBoxStep2.Controls.Add(Me.ButtonStep2Next)
        Me.GroupBoxStep2.Controls.Add(Me.ButtonStep2Close)
        Me.GroupBoxStep2.Controls.Add(Me.ButtonStep2Prev)
        Me.GroupBoxStep2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBoxStep2.Location = New System.Drawing.Point(14, 14)
        Me.GroupBoxStep2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBoxStep2.Name = "GroupBoxStep2"
        Me.GroupBoxStep2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBoxStep2.Size = New System.Drawing.Size(655, 271)
        Me.GroupBoxStep2.TabIndex = 14
        Me.GroupBoxStep2.TabStop = False
        Me.GroupBoxStep2.Text = "Step2"
        '
        'DataGridViewSearchReplaceList
        '
        Me.DataGridViewSearchReplaceList.AllowUserToAddRows = False
        Me.DataGridViewSearchReplaceList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewSearchReplaceList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSearchSheetName, Me.ColumnReplaceSheetName})
        Me.DataGridViewSearchReplaceList.Location = New System.Drawing.Point(18, 33)
        Me.DataGridViewSearchReplaceList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DataGridViewSearchReplaceList.Name = "DataGridViewSearchReplaceList"
        Me.DataGridViewSearchReplaceList.RowTemplate.Height = 24
        Me.DataGridViewSearchReplaceList.Size = New System.Drawing.Size(504, 215)
        Me.DataGridViewSearchReplaceList.TabIndex = 15
        '
        'ColumnSearchSheetName
        '
        Me.ColumnSearchSheetName.DataPropertyName = "NoName"
        Me.ColumnSearchSheetName.HeaderText = "Search Worksheet"
        Me.ColumnSearchSheetName.Name = "ColumnSearchSheetName"
        '
        'ColumnReplaceSheetName
        '
        Me.ColumnReplaceSheetName.DataPropertyName = "NoName"
        Me.ColumnReplaceSheetName.HeaderText = "Replace Worksheet"
        Me.ColumnReplaceSheetName.Name = "ColumnReplaceSheetName"
        '
        'ButtonStep2Next
        '
        Me.ButtonStep2Next.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonStep2Next.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonStep2Next.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonStep2Next.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonStep2Next.Location = New System.Drawing.Point(540, 77)
        Me.ButtonStep2Next.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonStep2Next.Name = "ButtonStep2Next"
        Me.ButtonStep2Next.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonStep2Next.Size = New System.Drawing.Size(93, 37)
        Me.ButtonStep2Next.TabIndex = 13
        Me.ButtonStep2Next.Text = "Process"
        Me.ButtonStep2Next.UseVisualStyleBackColor = False
        '
        'ButtonStep2Close
        '
        Me.ButtonStep2Close.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonStep2Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonStep2Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonStep2Close.Location = New System.Drawing.Point(540, 211)
        Me.ButtonStep2Close.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonStep2Close.Name = "ButtonStep2Close"
        Me.ButtonStep2Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonStep2Close.Size = New System.Drawing.Size(93, 37)
        Me.ButtonStep2Close.TabIndex = 14
        Me.ButtonStep2Close.Text = "Close"
        Me.ButtonStep2Close.UseVisualStyleBackColor = False
        '
        'ButtonStep2Prev
        '
        Me.ButtonStep2Prev.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonStep2Prev.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonStep2Prev.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonStep2Prev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonStep2Prev.Location = New System.Drawing.Point(540, 33)
        Me.ButtonStep2Prev.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonStep2Prev.Name = "ButtonStep2Prev"
        Me.ButtonStep2Prev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonStep2Prev.Size = New System.Drawing.Size(93, 37)
        Me.ButtonStep2Prev.TabIndex = 13
        Me.ButtonStep2Prev.Text = "Previous"
        Me.ButtonStep2Prev.UseVisualStyleBackColor = False
        '
        'frmStringReplaceMulti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(680, 321)
        Me.Controls.Add(Me.SearchStatusBar)
        Me.Controls.Add(Me.GroupBoxStep1)
        Me.Controls.Add(Me.GroupBoxStep2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(231, 314)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStringReplaceMulti"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "String Replace Multiple Worksheets"
        Me.SearchStatusBar.ResumeLayout(False)
        Me.SearchStatusBar.PerformLayout()
        Me.GroupBoxStep1.ResumeLayout(False)
        Me.GroupBoxStep1.PerformLayout()
        CType(Me.PictureSelectRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxStep2.ResumeLayout(False)
        CType(Me.DataGridViewSearchReplaceList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBoxStep1 As System.Windows.Forms.GroupBox
    Public WithEvents ButtonStep1Next As System.Windows.Forms.Button
    Public WithEvents ButtonSelectReplaceRange As System.Windows.Forms.Button
    Public WithEvents ButtonSelectSearchRange As System.Windows.Forms.Button
    Public WithEvents ButtonStep1Close As System.Windows.Forms.Button
    Public WithEvents PictureSelectRange As System.Windows.Forms.PictureBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Image2 As System.Windows.Forms.PictureBox
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBoxReplaceRange As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSearchRange As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxStep2 As System.Windows.Forms.GroupBox
    Public WithEvents ButtonStep2Next As System.Windows.Forms.Button
    Public WithEvents ButtonStep2Close As System.Windows.Forms.Button
    Friend WithEvents DataGridViewSearchReplaceList As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripProgressBarProcess As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColumnSearchSheetName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnReplaceSheetName As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents ButtonStep2Prev As System.Windows.Forms.Button

End Class
End Namespace
