Namespace TextInputDialogs
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextInputForm
#Region "Windows Form デザイナーで生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        '    この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public Hints As System.Windows.Forms.ToolTip
    Public WithEvents TextData As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Hints = New System.Windows.Forms.ToolTip(components)
        Me.TextData = New System.Windows.Forms.TextBox
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.TextData.AcceptsReturn = True
        Me.TextData.BackColor = System.Drawing.SystemColors.Window
        Me.TextData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextData.Font = New System.Drawing.Font(Localization.StringTable.o8TqddY8oe(6972), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextData.Location = New System.Drawing.Point(0, 0)
        Me.TextData.MaxLength = 0
        Me.TextData.Multiline = True
        Me.TextData.Name = Localization.StringTable.o8TqddY8oe(12852)
        Me.TextData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextData.Size = New System.Drawing.Size(451, 330)
        Me.TextData.TabIndex = 0
        Me.TextData.WordWrap = False
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(525, 286)
        Me.ButtonCancel.Name = Localization.StringTable.o8TqddY8oe(8752)
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 29)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = Localization.StringTable.o8TqddY8oe(12872)
        Me.ButtonCancel.UseVisualStyleBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(461, 343)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.TextData)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font(Localization.StringTable.o8TqddY8oe(6972), 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(4, 28)
        Me.Name = Localization.StringTable.o8TqddY8oe(12888)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = Localization.StringTable.o8TqddY8oe(12930)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
#End Region
End Class
End Namespace
