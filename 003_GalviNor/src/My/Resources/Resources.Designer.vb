Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GalviNor.GarviLia.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property accept_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("accept_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property btnInputData() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnInputData", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property btnMultiSheetToOne() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnMultiSheetToOne", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property btnTableGroupBy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnTableGroupBy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property btnTableMatching() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnTableMatching", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property btnTableQuery() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnTableQuery", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property edit_delete_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit_delete_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property export() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("export", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property File_InnerDocumentSample_FileName() As String
            Get
                Return ResourceManager.GetString("File_InnerDocumentSample_FileName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property File_InnerDocumentSample_FileName_Label() As String
            Get
                Return ResourceManager.GetString("File_InnerDocumentSample_FileName_Label", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property File_NotExist() As String
            Get
                Return ResourceManager.GetString("File_NotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property File_OuterDocumentSample_FileName() As String
            Get
                Return ResourceManager.GetString("File_OuterDocumentSample_FileName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property File_OuterDocumentSample_FileName_Label() As String
            Get
                Return ResourceManager.GetString("File_OuterDocumentSample_FileName_Label", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property File_SelectedFileNotExist() As String
            Get
                Return ResourceManager.GetString("File_SelectedFileNotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property File_SendingListTemplate_FileName() As String
            Get
                Return ResourceManager.GetString("File_SendingListTemplate_FileName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ButtonDelete() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ButtonDelete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ButtonOK() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ButtonOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ButtonShowNewPanel() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ButtonShowNewPanel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_Caption() As String
            Get
                Return ResourceManager.GetString("FormAccountings_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ColumnConfigurationFile() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ColumnConfigurationFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ColumnConfigurationSheet() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ColumnConfigurationSheet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ColumnDescription() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ColumnDescription", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ColumnDestinationSheet() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ColumnDestinationSheet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ColumnDestinationTemplate() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ColumnDestinationTemplate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ColumnOriginalData() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ColumnOriginalData", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ColumnOriginalDataSheet() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ColumnOriginalDataSheet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ColumnOriginalDataTitleRow() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ColumnOriginalDataTitleRow", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_ColumnOutputFolder() As String
            Get
                Return ResourceManager.GetString("FormAccountings_ColumnOutputFolder", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property FormAccountings_LabelDescription() As String
            Get
                Return ResourceManager.GetString("FormAccountings_LabelDescription", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property help_icon_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_icon_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public ReadOnly Property InputOutputData() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("InputOutputData", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property MenuMyDocumentSamples_Click_File_Or_URL_NotExist() As String
            Get
                Return ResourceManager.GetString("MenuMyDocumentSamples_Click_File_Or_URL_NotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property MenuSheets() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MenuSheets", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property MenuTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MenuTable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_DefinationSetting_NotExist() As String
            Get
                Return ResourceManager.GetString("Message_DefinationSetting_NotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_ComboBoxConfigurationSheet_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_ComboBoxConfigurationSheet_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_ComboBoxDestinationSheet_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_ComboBoxDestinationSheet_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_ComboBoxOriginalDataSheet_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_ComboBoxOriginalDataSheet_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_Configuration_Saved() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_Configuration_Saved", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_DefinationName_Invalid() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_DefinationName_Invalid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_DefinationName_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_DefinationName_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_Duplicate_DefinationName() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_Duplicate_DefinationName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_LinkLabelConfigurationFile_NotExist() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_LinkLabelConfigurationFile_NotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_LinkLabelConfigurationFile_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_LinkLabelConfigurationFile_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_LinkLabelDestinationTemplateFile_NotExist() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_LinkLabelDestinationTemplateFile_NotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_LinkLabelDestinationTemplateFile_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_LinkLabelDestinationTemplateFile_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_LinkLabelOriginalDataFile_NotExist() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_LinkLabelOriginalDataFile_NotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_LinkLabelOriginalDataFile_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_LinkLabelOriginalDataFile_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_LinkLabelOutputFolder_NotExist() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_LinkLabelOutputFolder_NotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_LinkLabelOutputFolder_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_LinkLabelOutputFolder_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_ListBoxCols_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_ListBoxCols_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_ListColsNoItem() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_ListColsNoItem", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_SameFile() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_SameFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_SaveConfiguration_Error() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_SaveConfiguration_Error", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_TextBoxOriginalDataTitleRow_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_TextBoxOriginalDataTitleRow_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_TextBoxOriginalDataTitleRowSub_Numeric() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_TextBoxOriginalDataTitleRowSub_Numeric", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_TextBoxOriginalDataTitleRowSub_Required() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_TextBoxOriginalDataTitleRowSub_Required", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_FormAccountingsWizard_TextBoxOriginalDataTitleRowSub_Scope() As String
            Get
                Return ResourceManager.GetString("Message_FormAccountingsWizard_TextBoxOriginalDataTitleRowSub_Scope", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_No_Default_Mail_Account() As String
            Get
                Return ResourceManager.GetString("Message_No_Default_Mail_Account", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Message_OnDynamicAction_Exception() As String
            Get
                Return ResourceManager.GetString("Message_OnDynamicAction_Exception", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property MSGBOX_TITLE() As String
            Get
                Return ResourceManager.GetString("MSGBOX_TITLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property network_panel_settings_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("network_panel_settings_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property network_panel_settings_icon1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("network_panel_settings_icon1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property order() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("order", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property order1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("order1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property plus_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("plus_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property plus_icon1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("plus_icon1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property preferences_desktop_user() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferences_desktop_user", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property preferences_desktop_user_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferences_desktop_user_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property preferences_desktop_user_321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferences_desktop_user_321", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property preferences_system_windows_actions() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferences_system_windows_actions", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonAccountSetting() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonAccountSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonAddDoument() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonAddDoument", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonDefinationSetting() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonDefinationSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonGenerateMailContent() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonGenerateMailContent", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonImportAddresses() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonImportAddresses", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonReadPST() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonReadPST", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonSaveCurrentFile() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonSaveCurrentFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonSelectAttatchment() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonSelectAttatchment", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonSendMailAll__btn() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonSendMailAll__btn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonSendMailSelectionRowPreview() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonSendMailSelectionRowPreview", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_ButtonSendMailSelectionRows() As String
            Get
                Return ResourceManager.GetString("ScreenTip_ButtonSendMailSelectionRows", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_MenuGoogleDriveList() As String
            Get
                Return ResourceManager.GetString("ScreenTip_MenuGoogleDriveList", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_MenuMailInfoList() As String
            Get
                Return ResourceManager.GetString("ScreenTip_MenuMailInfoList", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_MenuMySendingList() As String
            Get
                Return ResourceManager.GetString("ScreenTip_MenuMySendingList", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property ScreenTip_SplitButtonHelp__btn() As String
            Get
                Return ResourceManager.GetString("ScreenTip_SplitButtonHelp__btn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property SearchExcels() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SearchExcels", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property setting_icon_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_icon_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property setting_icon_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_icon_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property sign_error_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sign_error_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property stopSign() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stopSign", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Worksheet_Name_Configuration() As String
            Get
                Return ResourceManager.GetString("Worksheet_Name_Configuration", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
