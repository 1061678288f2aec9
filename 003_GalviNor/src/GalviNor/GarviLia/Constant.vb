Namespace GalviNor.GarviLia
Public Module Constant

    ''' <summary>
    ''' Both patterns anchor the whole string and need at least one character, so "" matches
    ''' neither.
    ''' </summary>
    Public Const REGEX_NUMBER As String = "^([0-9]+)$"
    Public Const REGEX_ALPHABET As String = "^([a-zA-Z]+)$"

#Region "PowerKeyTools"
    Public Const TRAIL_RUNS As Integer = 5000

#End Region

#Region "ToRightTool"
    ' Process Action
    Public Const ToRightAction_ToRightDelete As Integer = 0
    Public Const ToRightAction_ToRightDeleteEntireColumn As Integer = 1
    Public Const ToRightAction_ToRightInsert As Integer = 2
    Public Const ToRightAction_ToRightInsertEntireColumn As Integer = 3
    Public Const ToRightAction_ToRightClear As Integer = 4

#End Region

#Region "DigData"
    ' Copy Range To Where
    Public Const CopyRngToWhere_ToDigTempsheet As Integer = 0
    Public Const CopyRngToWhere_ToNewSheet As Integer = 1
    Public Const CopyRngToWhere_ToStartCel As Integer = 2

    Public Const DigXlsTempWorksheet As String = "DigXlsTempWorksheet"

#End Region

#Region "Settings"

    Public Const DefaultUserFormFontSize As Integer = 8

    ''' <summary>
    ''' Corner codes 1 to 4; no code is defined for 0.
    ''' </summary>
    Public Const RIGHT_BOTTOM As Integer = 1
    Public Const RIGHT_TOP As Integer = 2
    Public Const LEFT_TOP As Integer = 3
    Public Const LEFT_BOTTOM As Integer = 4

#End Region

    Public Const APP_TITLE = "Excel GarviLia"
    Public Const g_ProductTitle As String = APP_TITLE
    Public Const g_MyProductName As String = "GalviNor.GarviLia"
    Public Const Const_TARGET_ALL As String = "*"
    ' The data-input settings: GroupSettingsForm writes them and FormDataInput reads them.
    Public Const APPNAME As String = "GalviNor.GarviLia"
    Public Const REG_AppName As String = APPNAME
    Public Const MESSAGE_TITLE_ERROR As String = APP_TITLE
    Public Const CANCEL_MESSAGE As String = "Stop the process?"
    Public Const INPUT_DATA_FILE_PATTERN As String = "*.xlsx,*.xlsm,*.xls"
    ' The header cells A1 and B1 of a mapping sheet, as FormDataInput.SubmitMappingSheet writes them.
    Public ReadOnly GRID_RangeSetting_Row As String = Localization.StringTable.GetString(9616)
    Public ReadOnly GRID_RangeSetting_Column As String = Localization.StringTable.GetString(9634)
    ' The COM class of an Excel 97 worksheet.
    Public Const CLASS_MenuBarSubClient As String = "{00020820-0000-0000-C000-000000000046}"

    ' The kinds FormDataInput gives a field (DataField.DataType) from its first data cell.
    Public Enum eDataType
        IsText = 0
        IsDate = 1
        IsTime = 2
        IsDateTime = 3
        IsNumber = 4
    End Enum

End Module
End Namespace
