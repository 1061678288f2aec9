' Designer part of a Windows Forms form that declares its tooltip, folder browser, combo box and
' calendar controls, holds a NetOffice Excel workbook reference and several integer settings, and
' releases its component container on disposal.
Imports System.ComponentModel
Imports NetOffice.ExcelApi

Namespace GalviNor.GarviLia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormDataInput
    Inherits System.Windows.Forms.Form

    'ノート: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets other parts of this partial class handle these controls' events with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ToolTipFormDataInput As System.Windows.Forms.ToolTip
    Friend WithEvents FolderBrowserDialogImport As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ComboBoxImportDataSheet As System.Windows.Forms.ComboBox
    Friend WithEvents MonthCalendarSelectValue As System.Windows.Forms.MonthCalendar

#Region "変数"
    Private _dataGroups As Integer
    Private _groupCount As Integer

    'コントロールの配列を作成する

    Private _workbook As Workbook
    Private _activeIndex As Integer
    Private _savedTabIndex As Integer
    Private _deleteLastCrlf As Integer
    Private _changeBackgroundIfChange As Integer
    Private _displayLastRowWhenLoadForm As Integer
    Private _showColumnName As Integer
    '

    Private _outputWorkbook As Object
#End Region

    'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit dispose (disposing True) and only if
            ' it was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Finally makes base Form cleanup run even when disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
