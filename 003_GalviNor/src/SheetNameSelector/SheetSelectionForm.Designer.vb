Namespace SheetNameSelector
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SheetSelectionForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Public TooltipHelper As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TooltipHelper = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComboTemplateSheetName = New System.Windows.Forms.ComboBox()
        Me.CommandSelectRange = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.SearchStatusBar = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBarProcessing = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextSheetNameRange = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SearchStatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboTemplateSheetName
        '
        Me.ComboTemplateSheetName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ComboTemplateSheetName.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboTemplateSheetName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTemplateSheetName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboTemplateSheetName.Location = New System.Drawing.Point(183, 53)
        Me.ComboTemplateSheetName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboTemplateSheetName.Name = "ComboTemplateSheetName"
        Me.ComboTemplateSheetName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboTemplateSheetName.Size = New System.Drawing.Size(238, 31)
        Me.ComboTemplateSheetName.TabIndex = 2
        Me.TooltipHelper.SetToolTip(Me.ComboTemplateSheetName, "Select Workbook or Worksheet or Cells")
        '
        'CommandSelectRange
        '
        Me.CommandSelectRange.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSelectRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandSelectRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSelectRange.Location = New System.Drawing.Point(350, 12)
        Me.CommandSelectRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CommandSelectRange.Name = "CommandSelectRange"
        Me.CommandSelectRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSelectRange.Size = New System.Drawing.Size(71, 33)
        Me.CommandSelectRange.TabIndex = 6
        Me.CommandSelectRange.Text = "&Select"
        Me.CommandSelectRange.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(183, 98)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(114, 35)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Cancel"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(312, 98)
        Me.cmdOk.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(109, 35)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Text = "&OK"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'SearchStatusBar
        '
        Me.SearchStatusBar.Font = New System.Drawing.Font("Times New Roman", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SearchStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBarProcessing, Me.ToolStripStatusLabelStop})
        Me.SearchStatusBar.Location = New System.Drawing.Point(0, 161)
        Me.SearchStatusBar.Name = "SearchStatusBar"
        Me.SearchStatusBar.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.SearchStatusBar.Size = New System.Drawing.Size(433, 22)
        Me.SearchStatusBar.TabIndex = 1
        Me.SearchStatusBar.Text = "StatusStrip1"
        '
        'ToolStripProgressBarProcessing
        '
        Me.ToolStripProgressBarProcessing.Name = "ToolStripProgressBarProcessing"
        Me.ToolStripProgressBarProcessing.Size = New System.Drawing.Size(350, 16)
        '
        'ToolStripStatusLabelStop
        '
        Me.ToolStripStatusLabelStop.Image = My.Resources.Resources.stopSign
        Me.ToolStripStatusLabelStop.IsLink = True
        Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
        Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 17)
        Me.ToolStripStatusLabelStop.ToolTipText = "stop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(145, 23)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Find What(&W): "
        '
        'TextSheetNameRange
        '
        Me.TextSheetNameRange.Location = New System.Drawing.Point(183, 15)
        Me.TextSheetNameRange.Name = "TextSheetNameRange"
        Me.TextSheetNameRange.Size = New System.Drawing.Size(161, 30)
        Me.TextSheetNameRange.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(21, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(136, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Sheet Template(&T):"
        '
        'frmOperationArray
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(433, 183)
        Me.Controls.Add(Me.TextSheetNameRange)
        Me.Controls.Add(Me.CommandSelectRange)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.ComboTemplateSheetName)
        Me.Controls.Add(Me.SearchStatusBar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(233, 315)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "frmOperationArray"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Sheets"
        Me.TopMost = True
        Me.SearchStatusBar.ResumeLayout(False)
        Me.SearchStatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents CommandSelectRange As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents ComboTemplateSheetName As System.Windows.Forms.ComboBox
    Public WithEvents SearchStatusBar As System.Windows.Forms.StatusStrip
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextSheetNameRange As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolStripProgressBarProcessing As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
End Class
End Namespace
