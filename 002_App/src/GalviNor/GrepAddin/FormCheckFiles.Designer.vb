Namespace GalviNor.GrepAddin
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCheckFiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelColor = New System.Windows.Forms.Label
        Me.CheckBoxOther = New System.Windows.Forms.CheckBox
        Me.CheckBoxIgnoreNotPath = New System.Windows.Forms.CheckBox
        Me.CheckBoxCrlf = New System.Windows.Forms.CheckBox
        Me.TextBoxOther = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtonNext = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.FolderBrowserDialogRootFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelCurrentFile = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelStop = New System.Windows.Forms.ToolStripStatusLabel
        Me.Panel1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelColor)
        Me.Panel1.Controls.Add(Me.CheckBoxOther)
        Me.Panel1.Controls.Add(Me.CheckBoxIgnoreNotPath)
        Me.Panel1.Controls.Add(Me.CheckBoxCrlf)
        Me.Panel1.Controls.Add(Me.TextBoxOther)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ButtonNext)
        Me.Panel1.Controls.Add(Me.ButtonCancel)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(534, 195)
        Me.Panel1.TabIndex = 0
        '
        'LabelColor
        '
        Me.LabelColor.BackColor = System.Drawing.Color.Red
        Me.LabelColor.ForeColor = System.Drawing.Color.Blue
        Me.LabelColor.Location = New System.Drawing.Point(14, 38)
        Me.LabelColor.Name = "LabelColor"
        Me.LabelColor.Size = New System.Drawing.Size(163, 19)
        Me.LabelColor.TabIndex = 58
        Me.LabelColor.Text = "設定"
        '
        'CheckBoxOther
        '
        Me.CheckBoxOther.AutoSize = True
        Me.CheckBoxOther.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxOther.Location = New System.Drawing.Point(101, 104)
        Me.CheckBoxOther.Name = "CheckBoxOther"
        Me.CheckBoxOther.Size = New System.Drawing.Size(69, 23)
        Me.CheckBoxOther.TabIndex = 60
        Me.CheckBoxOther.Text = "その他"
        Me.CheckBoxOther.UseVisualStyleBackColor = True
        '
        'CheckBoxIgnoreNotPath
        '
        Me.CheckBoxIgnoreNotPath.AutoSize = True
        Me.CheckBoxIgnoreNotPath.Checked = True
        Me.CheckBoxIgnoreNotPath.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIgnoreNotPath.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxIgnoreNotPath.Location = New System.Drawing.Point(17, 157)
        Me.CheckBoxIgnoreNotPath.Name = "CheckBoxIgnoreNotPath"
        Me.CheckBoxIgnoreNotPath.Size = New System.Drawing.Size(229, 23)
        Me.CheckBoxIgnoreNotPath.TabIndex = 60
        Me.CheckBoxIgnoreNotPath.Text = "パスの形式でないものは検査を除外する"
        Me.CheckBoxIgnoreNotPath.UseVisualStyleBackColor = True
        '
        'CheckBoxCrlf
        '
        Me.CheckBoxCrlf.AutoSize = True
        Me.CheckBoxCrlf.Checked = True
        Me.CheckBoxCrlf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCrlf.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxCrlf.Location = New System.Drawing.Point(17, 104)
        Me.CheckBoxCrlf.Name = "CheckBoxCrlf"
        Me.CheckBoxCrlf.Size = New System.Drawing.Size(61, 23)
        Me.CheckBoxCrlf.TabIndex = 60
        Me.CheckBoxCrlf.Text = "改行"
        Me.CheckBoxCrlf.UseVisualStyleBackColor = True
        '
        'TextBoxOther
        '
        Me.TextBoxOther.Location = New System.Drawing.Point(187, 103)
        Me.TextBoxOther.Name = "TextBoxOther"
        Me.TextBoxOther.Size = New System.Drawing.Size(100, 24)
        Me.TextBoxOther.TabIndex = 59
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(278, 19)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "改行で分離する文字（日本語入力をOFFに）"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(204, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "以下の色で塗りつぶされたセルは"
        '
        'ButtonNext
        '
        Me.ButtonNext.AutoSize = True
        Me.ButtonNext.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonNext.Location = New System.Drawing.Point(401, 31)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(118, 29)
        Me.ButtonNext.TabIndex = 1
        Me.ButtonNext.Text = "実行"
        Me.ButtonNext.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.AutoSize = True
        Me.ButtonCancel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonCancel.Location = New System.Drawing.Point(401, 72)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(118, 29)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "閉じる"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelCurrentFile, Me.ToolStripStatusLabelStop})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 214)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(559, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelCurrentFile
        '
        Me.ToolStripStatusLabelCurrentFile.Name = "ToolStripStatusLabelCurrentFile"
        Me.ToolStripStatusLabelCurrentFile.Size = New System.Drawing.Size(528, 17)
        Me.ToolStripStatusLabelCurrentFile.Spring = True
        Me.ToolStripStatusLabelCurrentFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabelStop
        '
        Me.ToolStripStatusLabelStop.Image = My.Resources.Resources.stopSign
        Me.ToolStripStatusLabelStop.Name = "ToolStripStatusLabelStop"
        Me.ToolStripStatusLabelStop.Size = New System.Drawing.Size(16, 17)
        '
        'FormCheckFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 236)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "FormCheckFiles"
        Me.Text = "ファイル存在チェック"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FolderBrowserDialogRootFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ButtonNext As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelColor As System.Windows.Forms.Label
    Friend WithEvents TextBoxOther As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxOther As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCrlf As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIgnoreNotPath As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelCurrentFile As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
End Class
End Namespace
