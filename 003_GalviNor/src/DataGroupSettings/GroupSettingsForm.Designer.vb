Namespace DataGroupSettings
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupSettingsForm
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	'Windows フォームが Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
#End Region
    Public HintToolTip As System.Windows.Forms.ToolTip
	Public WithEvents CheckNotDisplayInvisibleColumns As System.Windows.Forms.CheckBox
	Public WithEvents CheckDisplayLastRowWhenLoadForm As System.Windows.Forms.CheckBox
	Public WithEvents CheckChangeBackgroudIfChange As System.Windows.Forms.CheckBox
	Public WithEvents CheckDeleteLastCrlf As System.Windows.Forms.CheckBox
	Public WithEvents TextBoxDataGroups As System.Windows.Forms.TextBox
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents CheckShowOnlyVisible As System.Windows.Forms.CheckBox
	Public WithEvents LabelGroups As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckChangeBackgroudIfChange = New System.Windows.Forms.CheckBox
        Me.CheckDeleteLastCrlf = New System.Windows.Forms.CheckBox
        Me.CheckShowOnlyVisible = New System.Windows.Forms.CheckBox
        Me.CheckNotDisplayInvisibleColumns = New System.Windows.Forms.CheckBox
        Me.CheckDisplayLastRowWhenLoadForm = New System.Windows.Forms.CheckBox
        Me.TextBoxDataGroups = New System.Windows.Forms.TextBox
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.LabelGroups = New System.Windows.Forms.Label
        Me.LabelLabelWidth = New System.Windows.Forms.Label
        Me.TextBoxLabelWidth = New System.Windows.Forms.TextBox
        Me.LabelTextWidth = New System.Windows.Forms.Label
        Me.TextBoxTextBoxWidth = New System.Windows.Forms.TextBox
        Me.CheckShowColumnName = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'CheckChangeBackgroudIfChange
        '
        Me.CheckChangeBackgroudIfChange.AutoSize = True
        Me.CheckChangeBackgroudIfChange.BackColor = System.Drawing.SystemColors.Control
        Me.CheckChangeBackgroudIfChange.Checked = True
        Me.CheckChangeBackgroudIfChange.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckChangeBackgroudIfChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckChangeBackgroudIfChange.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckChangeBackgroudIfChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckChangeBackgroudIfChange.Location = New System.Drawing.Point(18, 190)
        Me.CheckChangeBackgroudIfChange.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckChangeBackgroudIfChange.Name = "CheckChangeBackgroudIfChange"
        Me.CheckChangeBackgroudIfChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckChangeBackgroudIfChange.Size = New System.Drawing.Size(247, 27)
        Me.CheckChangeBackgroudIfChange.TabIndex = 6
        Me.CheckChangeBackgroudIfChange.Text = "changeback"
        Me.HintToolTip.SetToolTip(Me.CheckChangeBackgroudIfChange, "ツウタンソウ")
        Me.CheckChangeBackgroudIfChange.UseVisualStyleBackColor = False
        '
        'CheckDeleteLastCrlf
        '
        Me.CheckDeleteLastCrlf.AutoSize = True
        Me.CheckDeleteLastCrlf.BackColor = System.Drawing.SystemColors.Control
        Me.CheckDeleteLastCrlf.Checked = True
        Me.CheckDeleteLastCrlf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckDeleteLastCrlf.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckDeleteLastCrlf.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckDeleteLastCrlf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckDeleteLastCrlf.Location = New System.Drawing.Point(18, 163)
        Me.CheckDeleteLastCrlf.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckDeleteLastCrlf.Name = "CheckDeleteLastCrlf"
        Me.CheckDeleteLastCrlf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckDeleteLastCrlf.Size = New System.Drawing.Size(242, 27)
        Me.CheckDeleteLastCrlf.TabIndex = 5
        Me.CheckDeleteLastCrlf.Text = "Auto Delete LF"
        Me.HintToolTip.SetToolTip(Me.CheckDeleteLastCrlf, "ツウタンソウ")
        Me.CheckDeleteLastCrlf.UseVisualStyleBackColor = False
        '
        'CheckShowOnlyVisible
        '
        Me.CheckShowOnlyVisible.AutoSize = True
        Me.CheckShowOnlyVisible.BackColor = System.Drawing.SystemColors.Control
        Me.CheckShowOnlyVisible.Checked = True
        Me.CheckShowOnlyVisible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckShowOnlyVisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckShowOnlyVisible.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckShowOnlyVisible.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckShowOnlyVisible.Location = New System.Drawing.Point(18, 135)
        Me.CheckShowOnlyVisible.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckShowOnlyVisible.Name = "CheckShowOnlyVisible"
        Me.CheckShowOnlyVisible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckShowOnlyVisible.Size = New System.Drawing.Size(248, 27)
        Me.CheckShowOnlyVisible.TabIndex = 4
        Me.CheckShowOnlyVisible.Text = "Only Visible Columns"
        Me.HintToolTip.SetToolTip(Me.CheckShowOnlyVisible, "ツウタンソウ")
        Me.CheckShowOnlyVisible.UseVisualStyleBackColor = False
        '
        'CheckNotDisplayInvisibleColumns
        '
        Me.CheckNotDisplayInvisibleColumns.AutoSize = True
        Me.CheckNotDisplayInvisibleColumns.BackColor = System.Drawing.SystemColors.Control
        Me.CheckNotDisplayInvisibleColumns.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckNotDisplayInvisibleColumns.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckNotDisplayInvisibleColumns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckNotDisplayInvisibleColumns.Location = New System.Drawing.Point(331, 163)
        Me.CheckNotDisplayInvisibleColumns.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckNotDisplayInvisibleColumns.Name = "CheckNotDisplayInvisibleColumns"
        Me.CheckNotDisplayInvisibleColumns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckNotDisplayInvisibleColumns.Size = New System.Drawing.Size(248, 27)
        Me.CheckNotDisplayInvisibleColumns.TabIndex = 8
        Me.CheckNotDisplayInvisibleColumns.Text = "Hidden Column"
        Me.CheckNotDisplayInvisibleColumns.UseVisualStyleBackColor = False
        '
        'CheckDisplayLastRowWhenLoadForm
        '
        Me.CheckDisplayLastRowWhenLoadForm.AutoSize = True
        Me.CheckDisplayLastRowWhenLoadForm.BackColor = System.Drawing.SystemColors.Control
        Me.CheckDisplayLastRowWhenLoadForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckDisplayLastRowWhenLoadForm.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckDisplayLastRowWhenLoadForm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckDisplayLastRowWhenLoadForm.Location = New System.Drawing.Point(331, 135)
        Me.CheckDisplayLastRowWhenLoadForm.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckDisplayLastRowWhenLoadForm.Name = "CheckDisplayLastRowWhenLoadForm"
        Me.CheckDisplayLastRowWhenLoadForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckDisplayLastRowWhenLoadForm.Size = New System.Drawing.Size(291, 27)
        Me.CheckDisplayLastRowWhenLoadForm.TabIndex = 7
        Me.CheckDisplayLastRowWhenLoadForm.Text = "Show Last Row"
        Me.CheckDisplayLastRowWhenLoadForm.UseVisualStyleBackColor = False
        '
        'TextBoxDataGroups
        '
        Me.TextBoxDataGroups.AcceptsReturn = True
        Me.TextBoxDataGroups.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxDataGroups.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxDataGroups.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxDataGroups.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxDataGroups.Location = New System.Drawing.Point(331, 10)
        Me.TextBoxDataGroups.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDataGroups.MaxLength = 2
        Me.TextBoxDataGroups.Name = "TextBoxDataGroups"
        Me.TextBoxDataGroups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxDataGroups.Size = New System.Drawing.Size(49, 30)
        Me.TextBoxDataGroups.TabIndex = 3
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(520, 66)
        Me.CancelButton_Renamed.Margin = New System.Windows.Forms.Padding(4)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(136, 41)
        Me.CancelButton_Renamed.TabIndex = 1
        Me.CancelButton_Renamed.Text = "&キャンセル"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(520, 13)
        Me.OKButton.Margin = New System.Windows.Forms.Padding(4)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(136, 41)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'LabelGroups
        '
        Me.LabelGroups.AutoSize = True
        Me.LabelGroups.BackColor = System.Drawing.SystemColors.Control
        Me.LabelGroups.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelGroups.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelGroups.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelGroups.Location = New System.Drawing.Point(15, 13)
        Me.LabelGroups.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelGroups.Name = "LabelGroups"
        Me.LabelGroups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelGroups.Size = New System.Drawing.Size(311, 23)
        Me.LabelGroups.TabIndex = 2
        Me.LabelGroups.Text = "選択肢行表示数"
        '
        'LabelLabelWidth
        '
        Me.LabelLabelWidth.AutoSize = True
        Me.LabelLabelWidth.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLabelWidth.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelLabelWidth.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelLabelWidth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelLabelWidth.Location = New System.Drawing.Point(185, 46)
        Me.LabelLabelWidth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelLabelWidth.Name = "LabelLabelWidth"
        Me.LabelLabelWidth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LabelLabelWidth.Size = New System.Drawing.Size(85, 23)
        Me.LabelLabelWidth.TabIndex = 2
        Me.LabelLabelWidth.Text = "Label幅　:"
        '
        'TextBoxLabelWidth
        '
        Me.TextBoxLabelWidth.AcceptsReturn = True
        Me.TextBoxLabelWidth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLabelWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxLabelWidth.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxLabelWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxLabelWidth.Location = New System.Drawing.Point(331, 42)
        Me.TextBoxLabelWidth.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxLabelWidth.MaxLength = 3
        Me.TextBoxLabelWidth.Name = "TextBoxLabelWidth"
        Me.TextBoxLabelWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxLabelWidth.Size = New System.Drawing.Size(49, 30)
        Me.TextBoxLabelWidth.TabIndex = 3
        '
        'LabelTextWidth
        '
        Me.LabelTextWidth.AutoSize = True
        Me.LabelTextWidth.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTextWidth.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelTextWidth.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTextWidth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelTextWidth.Location = New System.Drawing.Point(133, 75)
        Me.LabelTextWidth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelTextWidth.Name = "LabelTextWidth"
        Me.LabelTextWidth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LabelTextWidth.Size = New System.Drawing.Size(150, 23)
        Me.LabelTextWidth.TabIndex = 2
        Me.LabelTextWidth.Text = "テキストボックス幅　:"
        '
        'TextBoxTextBoxWidth
        '
        Me.TextBoxTextBoxWidth.AcceptsReturn = True
        Me.TextBoxTextBoxWidth.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTextBoxWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxTextBoxWidth.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxTextBoxWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxTextBoxWidth.Location = New System.Drawing.Point(331, 72)
        Me.TextBoxTextBoxWidth.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxTextBoxWidth.MaxLength = 3
        Me.TextBoxTextBoxWidth.Name = "TextBoxTextBoxWidth"
        Me.TextBoxTextBoxWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxTextBoxWidth.Size = New System.Drawing.Size(49, 30)
        Me.TextBoxTextBoxWidth.TabIndex = 3
        '
        'CheckShowColumnName
        '
        Me.CheckShowColumnName.AutoSize = True
        Me.CheckShowColumnName.BackColor = System.Drawing.SystemColors.Control
        Me.CheckShowColumnName.Checked = True
        Me.CheckShowColumnName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckShowColumnName.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckShowColumnName.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckShowColumnName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckShowColumnName.Location = New System.Drawing.Point(331, 190)
        Me.CheckShowColumnName.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckShowColumnName.Name = "CheckShowColumnName"
        Me.CheckShowColumnName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckShowColumnName.Size = New System.Drawing.Size(260, 27)
        Me.CheckShowColumnName.TabIndex = 8
        Me.CheckShowColumnName.Text = "Show Column Name"
        Me.CheckShowColumnName.UseVisualStyleBackColor = False
        '
        'GroupSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(671, 235)
        Me.Controls.Add(Me.CheckShowColumnName)
        Me.Controls.Add(Me.CheckNotDisplayInvisibleColumns)
        Me.Controls.Add(Me.CheckDisplayLastRowWhenLoadForm)
        Me.Controls.Add(Me.CheckChangeBackgroudIfChange)
        Me.Controls.Add(Me.CheckDeleteLastCrlf)
        Me.Controls.Add(Me.TextBoxTextBoxWidth)
        Me.Controls.Add(Me.TextBoxLabelWidth)
        Me.Controls.Add(Me.TextBoxDataGroups)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.LabelTextWidth)
        Me.Controls.Add(Me.CheckShowOnlyVisible)
        Me.Controls.Add(Me.LabelLabelWidth)
        Me.Controls.Add(Me.LabelGroups)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Ü滀激椀渀Ĕ佣\", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(230, 313)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GroupSettingsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "オプション"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents LabelLabelWidth As System.Windows.Forms.Label
    Public WithEvents TextBoxLabelWidth As System.Windows.Forms.TextBox
    Public WithEvents LabelTextWidth As System.Windows.Forms.Label
    Public WithEvents TextBoxTextBoxWidth As System.Windows.Forms.TextBox
    Public WithEvents CheckShowColumnName As System.Windows.Forms.CheckBox
End Class
End Namespace
