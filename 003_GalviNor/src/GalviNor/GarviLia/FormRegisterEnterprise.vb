' Runs the registration dialog, which shows a serial made of a stored "Version" stamp followed by
' a machine code, and accepts a key. A key is checked by removing dashes and a prefix, parsing
' what is left as a Long and passing it to SerialChecker.MatchesChecksum. Load creates the
' per-user registry key if it is missing and seeds the stamp. It then picks between a short layout
' and a mail-request layout, and locks the form if the stored key already validates. A key
' accepted by Register is saved under "Key" and lifts the shared processing limits in Globle.
Namespace GalviNor.GarviLia
Public Class FormRegisterEnterprise

    ''' <summary>
    ''' Joined with regPathProduct to form one subkey path under HKEY_CURRENT_USER, which Load and
    ''' Register both open.
    ''' </summary>
    Private Shared ReadOnly regPathRoot As String = "Software\MireRia\"    '注册表路径
    Private Shared ReadOnly regPathProduct As String = "GalviNor"

    ''' <summary>
    ''' Load overwrites this text, and the purchase link sends whatever it holds at click time to
    ''' the browser.
    ''' </summary>
    Dim desc As String = "和我联系购买"
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim version As String
        Try
            If txtKey.Text = "" Then
                MessageBox.Show(Me, "注册码为空，无效注册。")
                Return
            End If
            ' Opened writable so the accepted key can be stored, and this relies on Load having
            ' created the subkey and its Version value.
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(regPathRoot & regPathProduct, True)
            version = regKey.GetValue("Version")
            ' Example: "11112222-33333" becomes "1111222233333", which is 13 characters, so
            ' Substring(8) leaves "33333". A key of 8 characters or fewer instead has every copy
            ' of the Version stamp removed.
            Dim value As String = txtKey.Text.Replace("-", "")
            If Len(value) > 8 Then
                value = value.Substring(8)
            Else
                value = value.Replace(version, "")
            End If
            Dim targetNumber As Long
            ' TryParse fails on letters, on an empty remainder and on values beyond the Long
            ' range, so each of these ends here.
            If Not Long.TryParse(value, targetNumber) Then
                regKey.Close()
                MessageBox.Show(Me, String.Format("无效的注册码：{0}，注册码：{1}", targetNumber, "  " & txtKey.Text))
                Return
            End If

            Dim vSerialChecker = New SerialValidation.SerialChecker
            ' Only a matching key is saved, and it is saved as typed, dashes included, so Load
            ' must strip the dashes again.
            If vSerialChecker.MatchesChecksum(targetNumber) = True Then
                regKey.SetValue("Key", txtKey.Text)
                regKey.Close()

                ' Unlocking raises the row and column limits to the Excel maxima and the sheet,
                ' workbook and file counts to fixed large values.
                Common.IsKeyAvailable = True
                GalviNor.GarviLia.Globle.MAX_PROCESS_COLUMNS = GalviNor.GarviLia.Globle.ExcelMaxColumns
                GalviNor.GarviLia.Globle.MAX_PROCESS_ROWS = GalviNor.GarviLia.Globle.ExcelMaxRows
                GalviNor.GarviLia.Globle.MAX_PROCESS_WORKSHEETS = 65535
                GalviNor.GarviLia.Globle.MAX_PROCESS_WORKBOOKS = 65535
                GalviNor.GarviLia.Globle.MAX_PROCESS_FILES = 21474836
                MessageBox.Show(Me, "注册成功！")
                MyBase.Close()

            Else
                regKey.Close()
                MessageBox.Show(Me, "序列号不匹配，请获取正确的注册码一序列号组合。")
            End If

        Catch ex As Exception
            ' Any exception in the handler, a registry failure included, is reported through
            ' Globle.ShowMessage and the dialog stays open.
            Globle.ShowMessage("", ex, False)
        End Try

    End Sub

    Private Sub FormRegisterUser_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim addinPath As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim version As String
        Try
            Dim vSerialChecker = New SerialValidation.SerialChecker
            ' Appended after the Version stamp to build the serial shown in txtSerial.
            Dim exectime As Long = vSerialChecker.GetMachineCode()
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(regPathRoot & regPathProduct, True)
            If regKey Is Nothing Then
                regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regPathRoot & regPathProduct)
            End If
            txtKey.Text = regKey.GetValue("Key")
            version = regKey.GetValue("Version")
            ' The stamp is written only when absent, so later loads reuse it and the serial stays
            ' the same across sessions.
            If version Is Nothing Or "".Equals(version) Then
                version = Now.ToString("yyyyMMdd")
                regKey.SetValue("Version", version)
            End If
            txtSerial.Text = version & exectime.ToString
            regKey.Close()
            txtEnterpriseId.Text = Globle.EnterpriseId
            addinPath = System.Reflection.Assembly.GetExecutingAssembly().Location
            Dim directoryPath As String = System.IO.Path.GetDirectoryName(addinPath)
            ' A Registration.ini beside the executing assembly overrides the enterprise id and
            ' also replaces Globle.EnterpriseId.
            If IO.File.Exists(System.IO.Path.Combine(directoryPath, "Registration.ini")) Then
                txtEnterpriseId.Text = System.IO.File.ReadAllText(System.IO.Path.Combine(directoryPath, "Registration.ini"))
                Globle.EnterpriseId = txtEnterpriseId.Text()
            End If
            ' The placeholder name gives the compact layout: the mail fields are hidden, the
            ' height is 350 and desc is shown in the label. Any other name fills in a mail subject
            ' and body.
            If txtEnterpriseId.Text.Equals("公司名称") Then
                desc = "我已阅读并同意相关授权条款且支付相应授权费用，请发送注册码到我的邮箱：" & txtSerial.Text() & "  GalviNor版本号：" & txtVersion.Text & "  "
                LabelSubject.Visible = False
                txtSubject.Visible = False
                LabelBody.Visible = False
                txtLicenseMail.Visible = False
                Me.Height = 350
                LabelEnterpriseId.Visible = False
                txtEnterpriseId.Visible = False
                LabelMailDescription.Text = desc
            Else
                desc = "贵公司 「" & txtEnterpriseId.Text & "」我已阅读并同意相关授权条款且支付相应授权费用，请发送注册码到我的邮箱：" & txtSerial.Text() & "  GalviNor版本号：" & txtVersion.Text & "  "
                LabelMailDescription.Text = "请复制下面的文字，发送到register@vendor.example获取注册码，解锁全部功能。"
                LabelSubject.Visible = True
                txtSubject.Visible = True
                LabelBody.Visible = True
                txtLicenseMail.Visible = True

                ' Appends to whatever txtLicenseMail already contains rather than replacing it.
                txtLicenseMail.Text = txtLicenseMail.Text & "贵公司 「" & txtEnterpriseId.Text & "」"
                txtLicenseMail.Text = txtLicenseMail.Text & "我已阅读并同意相关授权条款且支付相应授权费用，请发送注册码到我的邮箱：" & txtSerial.Text() & "  "
                txtLicenseMail.Text = txtLicenseMail.Text & vbCrLf & vbCrLf
                txtLicenseMail.Text = txtLicenseMail.Text & "希望尽快收到注册码，谢谢！！"
                txtLicenseMail.Text = txtLicenseMail.Text & vbCrLf & vbCrLf
                txtLicenseMail.Text = txtLicenseMail.Text & "GalviNor版本号：" & txtVersion.Text & "  "
                txtSubject.Text = "申请版GalviNor注册码 - " & Format(Now, "yyyy-MM-dd")
            End If


            ' Unlike Register, which drops the first 8 characters of long keys, this check removes
            ' every copy of the Version stamp from the stored key.
            Dim titleDriver As String = txtKey.Text.Replace("-", "").Replace(version, "")

            Dim targetNumber As Long
            ' A stored key that does not parse is cleared, and the registered-state layout is
            ' skipped.
            If Not Long.TryParse(titleDriver, targetNumber) Then
                txtKey.Text = ""
                Return
            End If

            ' A valid stored key locks the entry controls, hides the mail section and shrinks the
            ' form to 290.
            If vSerialChecker.MatchesChecksum(targetNumber) Then
                txtKey.Enabled = False
                btnRegister.Enabled = False
                LabelDescription.Text = "您使用的是企业版,可不定期更新版本。"
                txtSubject.Enabled = False
                txtLicenseMail.Enabled = False
                txtKey.Enabled = False
                LabelSubject.Visible = False
                LabelBody.Visible = False
                txtSubject.Visible = False
                txtLicenseMail.Visible = False
                LabelMailDescription.Visible = False
                txtSerial.Text = version & exectime.ToString
                Me.Height = 290
            Else
                txtKey.Text = ""
            End If

        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try

    End Sub

    Private Sub LinkLabelPurchase_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelPurchase.LinkClicked
        Try
            Dim myProcess As New Process
            ' Close and Dispose release only this Process object, so the browser that was started
            ' keeps running.
            myProcess.StartInfo.FileName = Globle.GetDefaultBrowser()
            myProcess.StartInfo.Arguments = desc
            myProcess.Start()
            myProcess.Close()
            myProcess.Dispose()
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

End Class
End Namespace
