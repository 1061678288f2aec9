Namespace GalviNor.GarviLia
Public Module ExcelUtils

    ''' <summary>
    ''' Column letters to the column number ("A" gives 1, "AB" gives 28); 0 when the text is not one to
    ''' three letters. Common.gfGetColIndexString is its inverse.
    ''' </summary>
    Public Function gfGetColIndexFromString(colString As String) As Integer
        If Not System.Text.RegularExpressions.Regex.IsMatch(colString, "^[A-Za-z]{1,3}$") Then Return 0
        Dim result As Integer = 0
        For Each ch As Char In colString.ToUpper()
            result = result * 26 + (Asc(ch) - 64)
        Next
        Return result
    End Function

End Module
End Namespace
