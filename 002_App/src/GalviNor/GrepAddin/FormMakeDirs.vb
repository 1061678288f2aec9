' Builds a two-step wizard that creates folders under a chosen parent folder from names listed in
' an Excel cell range. The first panel collects the parent folder and the range address, and both
' are kept between sessions with GetSetting/SaveSetting. Next reads the range into the grid as
' full paths and checks for repeats and the count limit before it shows the second panel. OK
' creates the grid's paths in order, and the Stop label ends that loop through the shared
' Globle.IsCanceled flag. Excel is reached late-bound through Globle.ExcelApp.
Imports System.IO

Namespace GalviNor.GrepAddin
Public Class FormMakeDirs

    '选择父目录，父目录必须在Excel整理成路径单元格之上，且只能选定一个目录
    Private Sub ButtonSelectRootFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectRootFolder.Click
        Try
            ' Setting RootFolder to Desktop makes the desktop the top of the browsing tree.
            FolderBrowserDialogRootFolder.RootFolder = Environment.SpecialFolder.Desktop
            If (FolderBrowserDialogRootFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                TextBoxRootFolder.Text = FolderBrowserDialogRootFolder.SelectedPath
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    '选择保存了路径列表的单元格区域
    Private Sub ButtonSelectPathRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectPathRange.Click
        Try
            Dim ObjRange As Object
            Dim objExcelAppActiveWorkBook As Object = Globle.ExcelApp.ActiveWorkbook
            Dim strPathRange As String
            If Not Globle.ExcelApp.Selection Is Nothing Then
                strPathRange = Globle.ExcelApp.Selection.Address
            Else
                strPathRange = Nothing
            End If
            ' The form is hidden so the user can click cells in the worksheet. It is shown again
            ' after the input box returns, or when a step fails (Finally).
            Me.Hide()
            ' Type 8 makes Excel's InputBox return a Range object, and Cancel returns False
            ' instead. The current selection's address is offered as the default.
            ObjRange = Globle.ExcelApp.InputBox("请选择或输入路径列表所在的单元格区域,Excel文件必须事先打开,择完后按ESC键返回窗口", "选择路径列表", strPathRange, Nothing, Nothing, Nothing, Nothing, 8)
            ' A cancelled box leaves the text box and the Excel selection as they were.
            If ObjRange <> False Then
                Me.TextBoxPathRange.Text = ObjRange.Address
                ObjRange.Select()
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        Finally
            Me.Show()
        End Try
    End Sub

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        TextBoxRootFolder.Text = GetSetting(AppName:="ExcelGrepWithVBA", Section:="FormMakeDirs", Key:="RootFolder", Default:="")
        TextBoxPathRange.Text = GetSetting(AppName:="ExcelGrepWithVBA", Section:="FormMakeDirs", Key:="PathRange", Default:="")
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Panel1.Visible = True
        Panel2.Visible = False
        Try
            ' On load, a selection of more than one cell replaces the saved address. With a single
            ' cell selected, the saved address is selected in Excel instead, so the user sees the
            ' range that will be used.
            Dim objSelection As Object = Globle.ExcelApp.ActiveWorkbook.Application.Selection
            If Not objSelection Is Nothing Then
                If objSelection.Cells.Count > 1 Then
                    Me.TextBoxPathRange.Text = objSelection.Address
                Else
                    If Not Me.TextBoxPathRange.Text = "" Then

                        Try
                            Dim objRange As Object = Globle.ExcelApp.ActiveWorkbook.Application.Range(UCase(Me.TextBoxPathRange.Text))
                            If Not objRange Is Nothing Then
                                objRange.Select()
                            End If

                        Catch ex As Exception
                            ' A saved address that no longer resolves ends the load quietly, and
                            ' the text stays as restored.
                            Exit Sub
                        End Try
                    End If

                End If
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the panels are swapped. The grid is cleared and rebuilt on the next Next.
    ''' </summary>
    Private Sub ButtonPre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPre.Click
        '上一步
        Panel1.Visible = True
        Panel2.Visible = False
    End Sub

    Private Sub ButtonNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        '下一步
        Try
            Dim objWorkbook As Object = Globle.ExcelApp.ActiveWorkbook
            If Me.TextBoxRootFolder.Text = "" Then
                MessageBox.Show(owner:=Me, text:="请选择父目录", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Error, buttons:=MessageBoxButtons.OK)
                Me.TextBoxRootFolder.Focus()
                Exit Sub
            End If
            If Not Directory.Exists(Me.TextBoxRootFolder.Text.Trim) Then
                MessageBox.Show(owner:=Me, text:="请选择父目录", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Error, buttons:=MessageBoxButtons.OK)
                Me.TextBoxRootFolder.Focus()
                Exit Sub
            End If

            If Me.TextBoxPathRange.Text = "" Then
                MessageBox.Show(owner:=Me, text:="请输入路径列表", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Error, buttons:=MessageBoxButtons.OK)
                Me.TextBoxPathRange.Focus()
                Exit Sub
            End If

            Dim objPathRange As Object
            Try
                ' The address is resolved on whichever sheet is active when Next is pressed, not
                ' necessarily the sheet where it was picked.
                objPathRange = objWorkbook.ActiveSheet.Range(UCase(Me.TextBoxPathRange.Text))
                If objPathRange Is Nothing Then
                    MessageBox.Show(owner:=Me, text:="请选择路径列表所在的单元格区域", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Error, buttons:=MessageBoxButtons.OK)
                    Me.TextBoxPathRange.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show(owner:=Me, text:="请选择路径列表所在的单元格区域", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Error, buttons:=MessageBoxButtons.OK)
                Exit Sub
            End Try

            ' Counts every non-empty cell, repeats included. The count numbers the row headers and
            ' drives both checks after the loop.
            Dim lngColNo As Long
            Dim PathsList = New List(Of String)
            Me.DataGridViewPaths.Rows.Clear()
            ' Cells are read row by row and left to right, so for A1:B2 the order is A1, B1, A2,
            ' B2.
            For intRowNo = 1 To objPathRange.Rows.Count
                For intColNo = 1 To objPathRange.Columns.Count
                    ' Compared as text, so a number such as a year is a folder name too.
                    If CStr(objPathRange.Cells(intRowNo, intColNo).Value) <> "" Then
                        lngColNo += 1
                        If Not PathsList.Contains(objPathRange.Cells(intRowNo, intColNo).Value) Then
                            PathsList.Add(objPathRange.Cells(intRowNo, intColNo).Value)
                            Dim DGV_Row As Windows.Forms.DataGridViewRow = New DataGridViewRow

                            ' Leading backslashes are trimmed because Path.Combine returns the
                            ' second part alone when it is rooted. With root C:\Work and cell
                            ' "\A\B" the path becomes C:\Work\A\B rather than \A\B.
                            DGV_Row.CreateCells(Me.DataGridViewPaths, IO.Path.Combine(Me.TextBoxRootFolder.Text, (objPathRange.Cells(intRowNo, intColNo).Value.ToString()).TrimStart("\")))
                            DGV_Row.HeaderCell.Value = CStr(lngColNo) ' text: Mono's row header cell takes only strings
                            Me.DataGridViewPaths.Rows.Add(DGV_Row)
                        End If
                    End If
                Next
            Next

            ' The limit is tested on all non-empty cells before repeats are reported.
            If lngColNo > Globle.MAX_PROCESS_FILES Then
                Common.ShowLicenseMessage()
                Exit Sub
            End If

            ' A count larger than the distinct list means a name was repeated. For cells X, Y, X
            ' the count is 3 and the list holds 2, so the wizard stays on the first panel.
            If lngColNo > PathsList.Count Then
                MessageBox.Show(owner:=Me, text:="你选择了相同的路径!", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Error, buttons:=MessageBoxButtons.OK)
                Exit Sub
            End If
            ' Sorting ascending puts a parent path such as C:\W\A before C:\W\A\B. Otherwise
            ' creating the child first would make the parent exist and trip the exists check.
            Me.DataGridViewPaths.Sort(Me.DataGridViewPaths.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
            Panel1.Visible = False
            Panel2.Visible = True
            Panel2.Refresh()
            Me.DataGridViewPaths.Refresh()
            ' Settings are saved only after every check above has passed.
            SaveSetting(AppName:="ExcelGrepWithVBA", Section:="FormMakeDirs", Key:="RootFolder", Setting:=Me.TextBoxRootFolder.Text)
            SaveSetting(AppName:="ExcelGrepWithVBA", Section:="FormMakeDirs", Key:="PathRange", Setting:=Me.TextBoxPathRange.Text)
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        '確定 开始建立目录。
        Globle.IsCanceled = False
        Try
            If Me.DataGridViewPaths.Rows.Count < 1 Then
                MessageBox.Show(owner:=Me, text:="建立目录列表中没有找到需要建立的目录，请选择其他路径列表所在的单元格区域", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Error, buttons:=MessageBoxButtons.OK)
                Exit Sub
            Else
                ' Rechecked on the grid rows, which hold only distinct paths.
                If Me.DataGridViewPaths.Rows.Count > Globle.MAX_PROCESS_FILES Then
                    Common.ShowLicenseMessage()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Globle.ShowMessage("", ex, False)
        End Try

        If MessageBox.Show(owner:=Me, text:="确定要建立目录吗？", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Question, buttons:=MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Me.ToolStripProgressBarMakeDirs.Value = 0
        Me.ToolStripProgressBarMakeDirs.Minimum = 0
        ' One step per folder, so the bar is full when the last folder is made.
        Me.ToolStripProgressBarMakeDirs.Maximum = Me.DataGridViewPaths.Rows.Count
        For i As Integer = 0 To Me.DataGridViewPaths.Rows.Count - 1
            ' DoEvents lets the Stop label's click run during the loop. A stop takes effect before
            ' the next folder, and folders already made remain.
            System.Windows.Forms.Application.DoEvents()
            If Globle.IsCanceled Then
                Exit Sub
            End If
            ' With the box checked, the first existing folder stops the run, and the folders
            ' before it stay created.
            If Me.CheckBoxErrorIfExists.Checked Then
                If Directory.Exists(CStr(Me.DataGridViewPaths.Rows(i).Cells(0).Value)) Then
                    MessageBox.Show(owner:=Me, text:=String.Format("目录{0}已经存在！", CStr(Me.DataGridViewPaths.Rows(i).Cells(0).Value)), caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Error, buttons:=MessageBoxButtons.OK)
                    Exit Sub
                End If
            End If
            ' A folder that can't be made (no access, a file of that name) is reported and ends the
            ' run; the folders made before it stay.
            Try
                ' CreateDirectory also makes any missing intermediate folders. With the box
                ' unchecked, an existing folder passes without error.
                Directory.CreateDirectory(Me.DataGridViewPaths.Rows(i).Cells(0).Value)
            Catch ex As Exception
                Globle.ShowMessage("", ex, False)
                Exit Sub
            End Try
            Me.ToolStripProgressBarMakeDirs.Value += 1
        Next
        Globle.IsCanceled = False
        MessageBox.Show(owner:=Me, text:="建立目录已经完成！", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Information, buttons:=MessageBoxButtons.OK)
    End Sub

    Private Sub ToolStripStatusLabelStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabelStop.Click
        ' Only the flag is set here. The loop in ButtonOK_Click sees it at its next pass.
        If MessageBox.Show(owner:=Me, text:="确定要中断创建目录吗?", caption:="ExcelGrepWithVBA", icon:=MessageBoxIcon.Question, buttons:=MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Globle.IsCanceled = True
        End If
    End Sub


End Class
End Namespace
