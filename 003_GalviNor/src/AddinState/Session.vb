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

    ''' <summary>One row of a mapping sheet as the output and import modes read it: a data column and
    ''' the range it maps to on the other sheet, with its slot number.</summary>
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
    End Structure

    ''' <summary>One column of the data sheet and the single cell it maps to on another sheet
    ''' (output template or imported sheet).</summary>
    Public Structure CellTarget
        Public intInColumn As Integer
        Public strOutColumn As String
    End Structure

    ''' <summary>A range of the other sheet (output template or imported sheet) that holds several
    ''' records: the data columns (SourceColumns) and their columns or rows there, one slot per record.</summary>
    Public Structure ColumnBlock
        Public FieldColumn() As Integer
        Public RangeAddress() As String
        Public SpecyColumnNO() As Integer
        Public SourceColumns() As Integer
        Public TargetColumns() As Integer
        Public TargetRows() As Integer
        Public Offsets() As Integer
        Public FirstRow As Integer
        Public LastRow As Integer
        Public FirstColumn As Integer
        Public LastColumn As Integer
        Public RecordCount As Integer
        Public Direction As Integer
    End Structure

    Public SheetSettings As New Settings
    Public InputDataColumnCount As Integer
    Public CellTargets() As CellTarget
    Public ColumnBlocks() As ColumnBlock

    ''' <summary>Records a mapped range (not a single cell): the data column goes into the block of
    ''' that range (one block for all columns mapped to the same rows, or columns), at the slot its
    ''' field number gives (0: every slot). A range of one column runs down (Direction 0), a range of
    ''' one row across.</summary>
    Public Sub AddDataColumn(row As MappingRow)
        Dim vertical As Boolean = row.intRowCount > 1 Or row.intColumnCount = 1
        Dim index As Integer = 0
        For n As Integer = 1 To UBound(ColumnBlocks)
            If (ColumnBlocks(n).Direction = 0) = vertical AndAlso
               If(vertical, ColumnBlocks(n).FirstRow = row.intCurrentRow And ColumnBlocks(n).LastRow = row.intMaxRow,
                  ColumnBlocks(n).FirstColumn = row.intCurrentColumn And ColumnBlocks(n).LastColumn = row.intMaxColumn) Then index = n
        Next
        If index = 0 Then
            ReDim Preserve ColumnBlocks(UBound(ColumnBlocks) + 1)
            index = UBound(ColumnBlocks)
            ColumnBlocks(index).Direction = If(vertical, 0, 1)
            ColumnBlocks(index).FirstRow = row.intCurrentRow
            ColumnBlocks(index).LastRow = row.intMaxRow
            ColumnBlocks(index).FirstColumn = row.intCurrentColumn
            ColumnBlocks(index).LastColumn = row.intMaxColumn
        End If
        ' The largest field number is the number of slots one record takes.
        ColumnBlocks(index).RecordCount = Math.Max(row.intOutColumnCount, 1)
        ColumnBlocks(index).SourceColumns = Append(ColumnBlocks(index).SourceColumns, row.intInColumn)
        ColumnBlocks(index).TargetColumns = Append(ColumnBlocks(index).TargetColumns, row.intCurrentColumn)
        ColumnBlocks(index).TargetRows = Append(ColumnBlocks(index).TargetRows, row.intCurrentRow)
        ColumnBlocks(index).Offsets = Append(ColumnBlocks(index).Offsets, row.intOutColumnNumber)
    End Sub

    ''' <summary>values with value added at the end; slot 0 stays unused, as in the other lists.</summary>
    Private Function Append(values() As Integer, value As Integer) As Integer()
        Dim result As New List(Of Integer)(If(values, New Integer() {0}))
        result.Add(value)
        Return result.ToArray()
    End Function

    ''' <summary>How many records fill one output page: the slots of the first block divided by the
    ''' slots one record takes.</summary>
    Public Function GetPageSize() As Integer
        If ColumnBlocks Is Nothing OrElse UBound(ColumnBlocks) < 1 Then Return 0
        With ColumnBlocks(1)
            Return If(.Direction = 0, .LastRow - .FirstRow + 1, .LastColumn - .FirstColumn + 1) \ Math.Max(.RecordCount, 1)
        End With
    End Function

End Module
End Namespace
