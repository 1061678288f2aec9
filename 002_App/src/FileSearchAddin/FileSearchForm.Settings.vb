Namespace FileSearchAddin
Partial Class FileSearchForm
    ' Where the form keeps its settings, and the defaults of a first run.
    Private Const APP_NAME As String = "GalviNor.GrepAddin"
    Private Const CONFIG_FOLDER As String = "FileSearchForm"
    Private Const CONST_txt1DefultVal As String = "*.*"
    Private Const CONST_txtDateFlag As String = "False"
    Private Const CONST_txtFileSize As String = "False"
    Private Const CONST_Val1M As String = "1024"
    Private Const CONST_txtZeroByteFiles As String = "True"
    Private Const CONST_txtSubFolder As String = "True"
    Private Const CONST_txtOutputLink As String = "False"
End Class
End Namespace
