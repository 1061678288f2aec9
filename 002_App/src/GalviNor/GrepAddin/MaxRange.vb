' Turns the user's row and column filter text into inclusive numeric bounds held in four public
' fields. GetRowScope fills MinRow and MaxRow, and GetColScope fills MinCol and MaxCol; each
' returns True on success, or shows an error box and returns False. Empty input means the whole
' sheet, from 1 up to ExcelMaxRows or ExcelMaxColumns. Callers should read a pair only after its
' method returns True, since a failed call can leave it partly changed.
Imports System.Text.RegularExpressions

Namespace GalviNor.GrepAddin
Public Class MaxRange

    Public MaxRow As Long
    Public MaxCol As Integer

    Public MinRow As Long
    Public MinCol As Integer

    Public Function GetRowScope(rowString As String) As Boolean
        Try
            If rowString = "" Then
                MinRow = 1
                MaxRow = ExcelMaxRows
                Return True
            End If

            ' Accepts digits only, or two digit runs joined by one hyphen; empty sides still
            ' match, so "-" and "5-" pass here and are rejected when TryParse meets the empty
            ' part.
            Dim regex As New Regex("^[0-9]*$|^[0-9]*-[0-9]*$")
            If (regex.IsMatch(rowString) = False) Then
                MessageBox.Show(ERROR_INVALID_INPUT, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim parts As String() = rowString.Split(New [Char]() {"-"})
            Dim tmp As Long
            ' "7" gives MinRow = MaxRow = 7, and "3-10" goes to the Else and gives 3 to 10. "10-3"
            ' sets both fields before the order check rejects it.
            If parts.Length = 1 Then
                If Long.TryParse(parts(0), tmp) Then

                    MinRow = tmp
                    MaxRow = tmp
                    Return True
                Else
                    MessageBox.Show(ERROR_INVALID_ROWS, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Else
                If Long.TryParse(parts(0), tmp) Then

                    MinRow = tmp
                Else
                    MessageBox.Show(ERROR_INVALID_ROWS, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                If Long.TryParse(parts(1), tmp) Then

                    MaxRow = tmp
                Else
                    MessageBox.Show(ERROR_INVALID_ROWS, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
                ' Rejects a reversed range, as GetColScope does.
                If MinRow > MaxRow Then
                    MessageBox.Show(ERROR_INVALID_INPUT, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If


            Return True
        Catch
            MessageBox.Show(ERROR_INVALID_ROWS, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Function GetColScope(colString As String) As Boolean
        Try
            If colString = "" Then
                MinCol = 1
                MaxCol = ExcelMaxColumns
                Return True
            End If

            ' Same shape as the row pattern but with letters, in either case.
            Dim regex As New Regex("^[A-Za-z]*$|^[A-Za-z]*-[A-Za-z]*$")
            If (regex.IsMatch(colString) = False) Then
                MessageBox.Show(ERROR_INVALID_INPUT, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim columnList As List(Of Integer) = GalviNor.Helper.ColumnNumberConverter.ConvertStringToColumnArrayList(colString)

            If columnList.Count = 0 Then
                MessageBox.Show(ERROR_INVALID_INPUT, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' A single entry sets both bounds; with more entries, the first and last entries in
            ' the list become MinCol and MaxCol.
            If columnList.Count = 1 Then
                MinCol = columnList(0)
                MaxCol = columnList(0)
            End If
            If columnList.Count > 1 Then
                MinCol = columnList(0)
                MaxCol = columnList(columnList.Count - 1)
            End If

            If MinCol > MaxCol Then
                MessageBox.Show(ERROR_INVALID_INPUT, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' The exception message is appended to the column error text.
            MessageBox.Show(ERROR_INVALID_COLUMNS + ex.Message, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


End Class
End Namespace
