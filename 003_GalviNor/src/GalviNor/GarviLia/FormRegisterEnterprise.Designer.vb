Namespace GalviNor.GarviLia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRegisterEnterprise
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtEnterpriseId = New System.Windows.Forms.TextBox()
        Me.txtSerial = New System.Windows.Forms.TextBox()
        Me.LabelBody = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.LabelSubject = New System.Windows.Forms.Label()
        Me.txtLicenseMail = New System.Windows.Forms.TextBox()
        Me.LabelEnterpriseId = New System.Windows.Forms.Label()
        Me.LinkLabelPurchase = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtVersion = New System.Windows.Forms.TextBox()
        Me.LabelMailDescription = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtEnterpriseId
        '
        Me.txtEnterpriseId.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEnterpriseId.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEnterpriseId.Location = New System.Drawing.Point(377, 94)
        Me.txtEnterpriseId.Name = "txtEnterpriseId"
        Me.txtEnterpriseId.ReadOnly = True
        Me.txtEnterpriseId.Size = New System.Drawing.Size(232, 16)
        Me.txtEnterpriseId.TabIndex = 79
        '
        'txtSerial
        '
        Me.txtSerial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSerial.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSerial.Location = New System.Drawing.Point(96, 127)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.ReadOnly = True
        Me.txtSerial.Size = New System.Drawing.Size(513, 16)
        Me.txtSerial.TabIndex = 74
        '
        'LabelBody
        '
        Me.LabelBody.AutoSize = True
        Me.LabelBody.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelBody.ForeColor = System.Drawing.Color.Red
        Me.LabelBody.Location = New System.Drawing.Point(36, 334)
        Me.LabelBody.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelBody.Name = "LabelBody"
        Me.LabelBody.Size = New System.Drawing.Size(43, 15)
        Me.LabelBody.TabIndex = 83
        Me.LabelBody.Text = "*内容"
        '
        'txtSubject
        '
        Me.txtSubject.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSubject.Location = New System.Drawing.Point(110, 295)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(499, 23)
        Me.txtSubject.TabIndex = 82
        '
        'LabelSubject
        '
        Me.LabelSubject.AutoSize = True
        Me.LabelSubject.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSubject.ForeColor = System.Drawing.Color.Red
        Me.LabelSubject.Location = New System.Drawing.Point(36, 298)
        Me.LabelSubject.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelSubject.Name = "LabelSubject"
        Me.LabelSubject.Size = New System.Drawing.Size(43, 15)
        Me.LabelSubject.TabIndex = 81
        Me.LabelSubject.Text = "*主题"
        '
        'txtLicenseMail
        '
        Me.txtLicenseMail.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLicenseMail.Location = New System.Drawing.Point(110, 334)
        Me.txtLicenseMail.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLicenseMail.Multiline = True
        Me.txtLicenseMail.Name = "txtLicenseMail"
        Me.txtLicenseMail.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLicenseMail.Size = New System.Drawing.Size(499, 162)
        Me.txtLicenseMail.TabIndex = 80
        '
        'LabelEnterpriseId
        '
        Me.LabelEnterpriseId.AutoSize = True
        Me.LabelEnterpriseId.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEnterpriseId.Location = New System.Drawing.Point(310, 94)
        Me.LabelEnterpriseId.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelEnterpriseId.Name = "LabelEnterpriseId"
        Me.LabelEnterpriseId.Size = New System.Drawing.Size(50, 15)
        Me.LabelEnterpriseId.TabIndex = 78
        Me.LabelEnterpriseId.Text = "公司名称"
        '
        'LinkLabelPurchase
        '
        Me.LinkLabelPurchase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelPurchase.AutoSize = True
        Me.LinkLabelPurchase.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabelPurchase.Location = New System.Drawing.Point(466, 60)
        Me.LinkLabelPurchase.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LinkLabelPurchase.Name = "LinkLabelPurchase"
        Me.LinkLabelPurchase.Size = New System.Drawing.Size(96, 15)
        Me.LinkLabelPurchase.TabIndex = 77
        Me.LinkLabelPurchase.TabStop = True
        Me.LinkLabelPurchase.Text = "和我联系购买"
        Me.ToolTip1.SetToolTip(Me.LinkLabelPurchase, "和我联系购买")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(11, 160)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 15)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "*注册串码"
        '
        'txtKey
        '
        Me.txtKey.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey.Location = New System.Drawing.Point(96, 157)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(513, 23)
        Me.txtKey.TabIndex = 75
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(421, 189)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 34)
        Me.btnCancel.TabIndex = 73
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnRegister
        '
        Me.btnRegister.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnRegister.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRegister.Location = New System.Drawing.Point(522, 189)
        Me.btnRegister.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(87, 34)
        Me.btnRegister.TabIndex = 71
        Me.btnRegister.Text = "注册"
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 127)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 15)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "序列号："
        '
        'LabelDescription
        '
        Me.LabelDescription.ForeColor = System.Drawing.Color.Red
        Me.LabelDescription.Location = New System.Drawing.Point(12, 9)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(598, 43)
        Me.LabelDescription.TabIndex = 85
        Me.LabelDescription.Text = "请复制下面的文字，并以公司名称命名，发送到邮箱register@vendor.example获取注册码，解锁全部功能。"
        Me.ToolTip1.SetToolTip(Me.LabelDescription, "请复制下面的文字，并以你的公司名称命名，发送到邮箱register@vendor.example获取注册码，解锁全部功能。")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 94)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 15)
        Me.Label8.TabIndex = 72
        Me.Label8.Text = "版本号："
        '
        'txtVersion
        '
        Me.txtVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVersion.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtVersion.Location = New System.Drawing.Point(96, 94)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(209, 16)
        Me.txtVersion.TabIndex = 87
        Me.txtVersion.Text = Global.My.Resources.Resources.GalviNorVersion
        '
        'LabelMailDescription
        '
        Me.LabelMailDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LabelMailDescription.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMailDescription.Location = New System.Drawing.Point(21, 228)
        Me.LabelMailDescription.Multiline = True
        Me.LabelMailDescription.Name = "LabelMailDescription"
        Me.LabelMailDescription.ReadOnly = True
        Me.LabelMailDescription.Size = New System.Drawing.Size(588, 52)
        Me.LabelMailDescription.TabIndex = 74
        Me.LabelMailDescription.Text = "请复制下面的文字，发送到register@vendor.example获取注册码，解锁全部功能。"
        '
        'FormRegisterEnterprise
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(622, 508)
        Me.Controls.Add(Me.LinkLabelPurchase)
        Me.Controls.Add(Me.txtVersion)
        Me.Controls.Add(Me.txtEnterpriseId)
        Me.Controls.Add(Me.LabelMailDescription)
        Me.Controls.Add(Me.txtSerial)
        Me.Controls.Add(Me.LabelBody)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.LabelSubject)
        Me.Controls.Add(Me.txtLicenseMail)
        Me.Controls.Add(Me.LabelEnterpriseId)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtKey)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelDescription)
        Me.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FormRegisterEnterprise"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Excel瑞士军刀（GalviNor）注册 - 公司"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtEnterpriseId As System.Windows.Forms.TextBox
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents LabelBody As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents LabelSubject As System.Windows.Forms.Label
    Friend WithEvents txtLicenseMail As System.Windows.Forms.TextBox
    Friend WithEvents LabelEnterpriseId As System.Windows.Forms.Label
    Friend WithEvents LinkLabelPurchase As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents LabelMailDescription As System.Windows.Forms.TextBox
End Class
End Namespace
