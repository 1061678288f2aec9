Namespace GalviNor.GarviLia

''' <summary>
''' The data-input form's texts by key (kept in Resources.resx); args fill the key's placeholders.
''' </summary>
Public Class resources
    Public Shared Function getResString(key As String, ParamArray args() As Object) As String
        Dim text As String = Global.My.Resources.ResourceManager.GetString(key)
        Return If(args.Length = 0, text, String.Format(text, args))
    End Function
End Class

Public Class AddinStringResource
    Public Const v10007 As String = "Enter the header row as a number."
    Public Const v10008 As String = "The row number must be between 1 and "
    Public Const v10018 As String = "Enter the header row number."
    Public Const v10019 As String = "."
End Class

Public Class AddinConst
    Public Const txtError As String = "Error"
    ' Marks in a cell that lock its value box or make it read-only.
    Public Const cellsCondiLockFlag As String = "[LOCK]"
    Public Const cellsCondiReadonlyFlag As String = "[READONLY]"
End Class

End Namespace
