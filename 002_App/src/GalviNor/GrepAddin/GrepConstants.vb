Namespace GalviNor.GrepAddin
''' <summary>
''' The title and input-error texts the grep forms show.
''' </summary>
Public Module GrepConstants
    Public Const AppTitle As String = "GalviNor.GrepAddin"
    Public Const ERROR_INVALID_INPUT As String = "The input is not valid."
    Public Const ERROR_INVALID_ROWS As String = "Enter a row number, or two joined by '-', such as 3-10."
    Public Const ERROR_INVALID_COLUMNS As String = "The columns could not be read: "
End Module
End Namespace
