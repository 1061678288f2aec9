' Declares the designer half of a partial Windows Forms dialog that works with Excel through
' NetOffice: the control fields, a private set of search state fields, and the Dispose override.
' Controls are exposed as WithEvents fields, so event handlers elsewhere in the class can bind to
' them with Handles clauses. The state fields hold results, the Excel workbook and worksheet,
' paths, and comparison settings that other parts of the class share.
Imports VB = Microsoft.VisualBasic
Imports NetOffice
Imports NetOffice.ExcelApi
Imports GalviNor.GrepAddin
Namespace App.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control to one of these fields moves every
    ''' Handles-bound handler from the old instance to the new one.
    ''' </summary>
    Public WithEvents Check3D As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchFormula As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchComment As System.Windows.Forms.CheckBox
    Public WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchShape As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchName As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchLink As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchHeader As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchGraph As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchSheetName As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchCells As System.Windows.Forms.CheckBox
    Public WithEvents ckbSearchPrintAreaOnly As System.Windows.Forms.CheckBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents txtRows As System.Windows.Forms.TextBox
    Public WithEvents txtColumns As System.Windows.Forms.TextBox
    Public WithEvents txtSheetName As System.Windows.Forms.TextBox
    Public WithEvents txtFileFilter As System.Windows.Forms.TextBox
    Public WithEvents txtDirectory As System.Windows.Forms.TextBox
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents ckbSubDir As System.Windows.Forms.CheckBox
    Public WithEvents cmdDir As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblFileFilter As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmbOutput As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' These fields are Friend rather than Public, so only code in the same assembly can reach
    ''' them.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents LabelColor As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabelSearch As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBarProcessing As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FolderBrowserDialogSelect As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkLabelRegexHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

#Region "変 数"
    ''' <summary>
    ''' The array is declared without bounds, so it stays Nothing until code elsewhere sizes it, for
    ''' example with ReDim.
    ''' </summary>
    Private _results() As ResultRow
    Private _resultCount As Long
    Private _workbook As NetOffice.ExcelApi.Workbook
    Private _worksheet As NetOffice.ExcelApi.Worksheet
    Private _directoryPath As String
    Private _outputPath As String
    Private _commentTextOld As String
    Private _ignoreErrors As Boolean
    Private _totalHits As Long
    ''' <summary>
    ''' CompareMethod (Binary or Text) is the type that VB runtime string functions such as InStr
    ''' and Replace take, while StringComparison is the type that .NET String methods take.
    ''' </summary>
    Private _compareMode As CompareMethod
    Private _stringComparison As StringComparison
    Private _limitRange As MaxRange
    Private _matchCase As Boolean
#End Region

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when this runs from the finalizer, where managed objects must not be
        ' touched; the Nothing check covers a form whose container was never created.
        If disposing AndAlso Not _components Is Nothing Then
            _components.Dispose()
        End If
        ' The base call runs in every case, so the form's own handle and child controls are
        ' released even when _components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
