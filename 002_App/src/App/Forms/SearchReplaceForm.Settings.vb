' Loads the search and replace form's saved options when it opens, and handles a few keyboard and
' visibility details. LoadSettings reads each option by key from the "Option" section under
' AppTitle. It turns the stored strings back into text, check states and list indexes, filling the
' two drop-down lists before their saved positions are applied. Each text box has a KeyPress
' handler that selects all its text on Ctrl+A. The save folder controls show only for the third
' target entry, checked when the replace radio button changes.
Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores every option from the "Option" section of the user's saved settings. A key that was
    ''' never saved falls back to the default given here, so on a first run only cell text is
    ''' searched.
    ''' </summary>
    Private Sub LoadSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' GetSetting returns a string in each case, so text boxes take it directly. Defaults given
        ' as False or True become "False" or "True" and are parsed back by CBool below; a stored
        ' value CBool cannot read raises an exception that this method does not catch.
        Me.txtSearch.Text = GetSetting(AppTitle, "Option", "SearchString", "")
        Me.txtReplace.Text = GetSetting(AppTitle, "Option", "ReplaceString", "")
        Me.txtComment.Text = GetSetting(AppTitle, "Option", "CommentString", "")
        Me.txtDirectory.Text = GetSetting(AppTitle, "Option", "FolderPath", "")
        Me.ckbCaseSensitive.Checked = CBool(GetSetting(AppTitle, "Option", "CaseSensitive", False))
        Me.ckbSearchPrintAreaOnly.Checked = CBool(GetSetting(AppTitle, "Option", "SearchPrintAreaOnly", False))
        Me.ckbSubDir.Checked = CBool(GetSetting(AppTitle, "Option", "SubDir", False))
        Me.chkRegExp.Checked = CBool(GetSetting(AppTitle, "Option", "RegExp", False))

        Me.chkSelectAll.Checked = CBool(GetSetting(AppTitle, "Option", "SelectAll", False))
        Me.chkRegExp.Checked = CBool(GetSetting(AppTitle, "Option", "RegExp", False))
        Me.ckbSearchCells.Checked = CBool(GetSetting(AppTitle, "Option", "SearchCells", True))
        Me.ckbSearchFormula.Checked = CBool(GetSetting(AppTitle, "Option", "SearchFormula", False))
        Me.ckbSearchShape.Checked = CBool(GetSetting(AppTitle, "Option", "SearchShape", False))
        Me.ckbSearchComment.Checked = CBool(GetSetting(AppTitle, "Option", "SearchComment", False))
        Me.ckbSearchName.Checked = CBool(GetSetting(AppTitle, "Option", "SearchName", False))
        Me.ckbSearchSheetName.Checked = CBool(GetSetting(AppTitle, "Option", "SearchSheetName", False))
        Me.ckbSearchLink.Checked = CBool(GetSetting(AppTitle, "Option", "SearchHyperLink", False))
        Me.ckbSearchHeader.Checked = CBool(GetSetting(AppTitle, "Option", "SearchHeader", False))

        Me.ckbSearchGraph.Checked = CBool(GetSetting(AppTitle, "Option", "SearchChart", False))


        Me.txtColumns.Text = GetSetting(AppTitle, "Option", "Columns", "")
        Me.txtRows.Text = GetSetting(AppTitle, "Option", "Rows", "")
        ' The password is saved encrypted (ExecuteSearch). A value that does not decrypt, such as
        ' one saved in plain text before, is left out.
        Try
            ' The Base64 text is decoded to bytes and unprotected with the Windows data protection
            ' API under the current user's scope, so only the same Windows account can read it
            ' back; the bytes are then read as UTF-8, and an exception from any of these steps
            ' ends in the Catch.
            Me.txtPassword.Text = System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(GetSetting(AppTitle, "Option", "PassWord", "")), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Me.txtPassword.Text = ""
        End Try

        ' The list texts are added below in array order, so their positions are the indexes saved
        ' as "SearchTarget" and "Output"; reordering them changes which entry a saved index
        ' selects.
        Dim targetitems As String() = {
            "ظ¤ éûî┐",
            "³ð¢ùÅfÅWé╠Å═¢╩¢û",
            "ÅoÅ═é╬é½é╠Å­æ╠éð¢ùÅfÅWé╔Éfé½Åwé÷"
        }
        Dim outputitems As String() = {
            "ð¢ùÅfÅW¢╝",
            "ÅoÅ═é╬é½é╠Å­æ╠",
            "Grepã╩ë₧Å¾",
            "ÅoÅ═é╬é½é╠Å­æ╠é¿éµé┌Grepã╩ë₧Å¾"
        }
        cmbTarget.Items.Add(targetitems(0))
        cmbTarget.Items.Add(targetitems(1))
        cmbTarget.Items.Add(targetitems(2))
        cmbOutput.Items.Add(outputitems(0))
        cmbOutput.Items.Add(outputitems(1))
        cmbOutput.Items.Add(outputitems(2))
        cmbOutput.Items.Add(outputitems(3))

        ' This must run after the items are added, as SelectedIndex may only name an existing
        ' item: a saved 2 picks the third target entry, and a stored index at or above the item
        ' count throws here.
        Me.cmbTarget.SelectedIndex = CInt(GetSetting(AppTitle, "Option", "SearchTarget", 0))
        Me.cmbOutput.SelectedIndex = CInt(GetSetting(AppTitle, "Option", "Output", 0))

        ' With no saved values, the text option starts checked and the range option unchecked.
        Me.OptionSearchRange.Checked = CBool(GetSetting(AppTitle, "Option", "Range", False))
        Me.OptionSearchText.Checked = CBool(GetSetting(AppTitle, "Option", "Text", True))

    End Sub

    ''' <summary>
    ''' Fields for one line of search output: book and sheet names, row number, column text, the
    ''' value and formula, whether a hyperlink is present, the replacement text and a remark.
    ''' </summary>
    Private Structure ResultRow
        Public BookName As String
        Public SheetName As String

        Public Row As Long
        Public Columns As String

        Public Value As String
        Public Formula As String
        Public HasLink As Boolean
        Public ReplaceText As String
        Public Remark As String
    End Structure

    ''' <summary>
    ''' Ctrl+A reaches KeyPress as character code 1; after selecting all text, marking the key
    ''' handled stops that character from being processed further. The same body is repeated for
    ''' each text box below.
    ''' </summary>
    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub


    Private Sub txtReplace_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReplace.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    Private Sub txtComment_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComment.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    Private Sub txtSheetName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSheetName.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    Private Sub txtColumns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtColumns.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    Private Sub txtRows_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRows.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The password box gets the same Ctrl+A handling, over the text restored from the encrypted
    ''' setting.
    ''' </summary>
    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    Private Sub txtFileFilter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileFilter.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    Private Sub txtDirectory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDirectory.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    Private Sub txtFileSaveFolder_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileSaveFolder.KeyPress

        If (e.KeyChar = Convert.ToChar(1)) Then
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This runs only when RadioButtonReplace's checked state changes, yet it decides by the
    ''' current target choice. Index 2, the third entry added in LoadSettings, shows LabelColor, the
    ''' folder button and the save folder box; any other index, including -1 for no choice, hides
    ''' them.
    ''' </summary>
    Private Sub UpdateFolderControlsVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonReplace.CheckedChanged

        Select Case cmbTarget.SelectedIndex
            Case 2
                LabelColor.Visible = True
                cmdSelectReplaceFolder.Visible = True
                txtFileSaveFolder.Visible = True
            Case Else
                LabelColor.Visible = False
                cmdSelectReplaceFolder.Visible = False
                txtFileSaveFolder.Visible = False

        End Select


    End Sub


End Class
End Namespace
