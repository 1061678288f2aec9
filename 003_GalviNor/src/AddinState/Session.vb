Namespace AddinState

''' <summary>
''' The state of the data-input form for the table the user selected (btnInputData): where the
''' table is, and what a mapping sheet maps where.
''' </summary>
Public Module Session

    Public Class Settings
        Public SheetIndex As Object = 1
        Public StartRow As Integer
        Public EndRow As Integer
        Public CurrentRow As Integer
        Public StartColumn As Integer
        Public EndColumn As Integer
        Public GroupColumn As Integer
        Public ShowHideCol As Boolean
        Public Columns As New List(Of Integer)
        Public MappingSheetName As String = ""
        Public DataSheetName As String = ""
    End Class

    ''' <summary>One row of a mapping sheet as SubmitMappingSheet reads it.</summary>
    Public Structure MappingRow
        Public intInColumn As Integer
        Public intCurrentRow As Integer
        Public intCurrentColumn As Integer
        Public intMaxRow As Integer
        Public intMaxColumn As Integer
        Public intRowCount As Integer
        Public intColumnCount As Integer
        Public intOutColumnNumber As Integer
        Public intOutColumnCount As Integer
        Public strOutSheet As String
        Public GridID As String
        Public RangeSetting As String
        Public StartRowIndex As Integer
        Public StartColumnIndex As Integer
        Public EndRowIndex As Integer
        Public EndColumnIndex As Integer
        Public RangeRowCount As Integer
        Public RangeColumnCount As Integer
        Public Rowcount As Integer
        Public MaxRowcount As Integer
        Public ColDataCheck() As Object
        Public RowDataCheck() As Object
        Public CellReadOnly() As Object
    End Structure

    ''' <summary>One column of the data sheet and the single cell it maps to on another sheet
    ''' (output template or imported sheet).</summary>
    Public Structure CellTarget
        Public intInColumn As Integer
        Public strOutColumn As String
    End Structure

    ''' <summary>An output block that receives several records, one slot per record.</summary>
    Public Structure ColumnBlock
        Public FieldColumn() As Integer
        Public RangeAddress() As String
        Public SpecyColumnNO() As Integer
        Public SourceColumns() As Integer
        Public TargetColumns() As Integer
        Public SourceRows() As Integer
        Public TargetRows() As Integer
        Public Offsets() As Integer
        Public GroupPositions() As Integer
        Public FirstRow As Integer
        Public LastRow As Integer
        Public FirstColumn As Integer
        Public LastColumn As Integer
        Public FirstIndex As Integer
        Public LastIndex As Integer
        Public RecordCount As Integer
        Public GroupSize As Integer
        Public GroupStart As Integer
        Public Direction As Integer
        Public Orientation As Integer
    End Structure

    Public SheetSettings As New Settings
    Public InputDataColumnCount As Integer
    Public CellTargets() As CellTarget
    Public ColumnBlocks() As ColumnBlock
    Public gridArray() As MappingRow

    ''' <summary>The columns of the data table (set when the form loads the table).</summary>
    Public ReadOnly Property ColumnCount As Integer
        Get
            Return InputDataColumnCount
        End Get
    End Property

    ''' <summary>Records a mapped range (not a single cell) as a column block, from its first
    ''' row and column, its size and the record field it takes.</summary>
    Public Sub AddDataColumn(row As MappingRow)
        ReDim Preserve ColumnBlocks(UBound(ColumnBlocks) + 1)
        Dim block As New ColumnBlock
        block.FirstRow = row.intCurrentRow
        block.LastRow = row.intCurrentRow + Math.Max(row.intRowCount, 1) - 1
        block.FirstColumn = row.intCurrentColumn
        block.LastColumn = row.intCurrentColumn + Math.Max(row.intColumnCount, 1) - 1
        block.RecordCount = Math.Max(row.intRowCount, 1)
        block.GroupSize = Math.Max(row.intOutColumnCount, 1)
        block.SourceColumns = New Integer() {0, row.intInColumn}
        block.TargetColumns = New Integer() {0, row.intCurrentColumn}
        block.SourceRows = New Integer() {0, row.intCurrentRow}
        block.TargetRows = New Integer() {0, row.intCurrentRow}
        block.Offsets = New Integer() {0, row.intOutColumnNumber}
        block.GroupPositions = New Integer() {0, row.intOutColumnNumber}
        ColumnBlocks(UBound(ColumnBlocks)) = block
    End Sub

    ''' <summary>Adds a mapped range that grows with the imported rows.</summary>
    Public Sub AddArrayExportDataStrcExtendExcel(row As MappingRow)
        ReDim Preserve gridArray(UBound(gridArray) + 1)
        gridArray(UBound(gridArray)) = row
    End Sub

    ''' <summary>How many records fill one output page: the record count of the first block.</summary>
    Public Function GetPageSize() As Integer
        If ColumnBlocks Is Nothing OrElse UBound(ColumnBlocks) < 1 Then Return 0
        Return ColumnBlocks(1).RecordCount
    End Function

End Module
End Namespace
