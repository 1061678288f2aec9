Namespace My.Resources

    ' The strings the code reads that the generated module lacks (their texts are in Resources.resx).
    Partial Module Resources

        ''' <summary>
        ''' Each property here reads its text afresh on every access instead of keeping a copy, so a
        ''' change to resourceCulture is seen on the next read.
        ''' </summary>
        Public ReadOnly Property UnexpectedException() As String
            Get
                ' GetString returns Nothing when the resources hold no entry under this exact key,
                ' so a misspelled key reaches the caller as Nothing rather than as an exception
                ' raised here.
                Return ResourceManager.GetString("UnexpectedException", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DataDisplay() As String
            Get
                ' The key is the quoted literal, not the property name. Renaming the property
                ' leaves the lookup working, but renaming the resource entry means changing this
                ' literal to match.
                Return ResourceManager.GetString("DataDisplay", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnVerifyOptions_Error() As String
            Get
                ' When resourceCulture is Nothing, ResourceManager uses the calling thread's
                ' current UI culture and falls back through its parent cultures to the neutral
                ' resources.
                Return ResourceManager.GetString("btnVerifyOptions_Error", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property RegisterError() As String
            Get
                Return ResourceManager.GetString("RegisterError", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The title is its own entry, apart from the RegisterError message, so a message box built
        ''' from both makes two independent lookups that can be translated separately.
        ''' </summary>
        Public ReadOnly Property RegisterError_Title() As String
            Get
                Return ResourceManager.GetString("RegisterError_Title", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property UnregisterError_Title() As String
            Get
                ' The unregister title has its own key even though it pairs with a register-style
                ' message. Changing the RegisterError_Title entry does not change this text.
                Return ResourceManager.GetString("UnregisterError_Title", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ReadEmbeddedUIError() As String
            Get
                Return ResourceManager.GetString("ReadEmbeddedUIError", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property RibbonError() As String
            Get
                Return ResourceManager.GetString("RibbonError", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property REGISTER_SYSTEM_CODING() As String
            Get
                ' Like every getter here, this one passes the shared resourceCulture, so all of
                ' these texts switch language together.
                Return ResourceManager.GetString("REGISTER_SYSTEM_CODING", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property INPUTDATA_FORM() As String
            Get
                Return ResourceManager.GetString("INPUTDATA_FORM", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property HEADER_STATUS() As String
            Get
                Return ResourceManager.GetString("HEADER_STATUS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DATA_STATUS() As String
            Get
                Return ResourceManager.GetString("DATA_STATUS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property File_Const_Ext_xlsx() As String
            Get
                ' The extension text comes from the resource entry rather than a constant. Editing
                ' that entry changes what every caller of this property receives.
                Return ResourceManager.GetString("File_Const_Ext_xlsx", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property File_Const_Ext_xls() As String
            Get
                ' The xls and xlsx extensions are separate entries. Updating one leaves the other
                ' as it was.
                Return ResourceManager.GetString("File_Const_Ext_xls", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property helpBook() As String
            Get
                Return ResourceManager.GetString("helpBook", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Empty_Sheet() As String
            Get
                Return ResourceManager.GetString("Empty_Sheet", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CreateDataExist() As String
            Get
                Return ResourceManager.GetString("CreateDataExist", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ExcelLinkMessage() As String
            Get
                Return ResourceManager.GetString("ExcelLinkMessage", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property OnAction_ProtectViewon() As String
            Get
                Return ResourceManager.GetString("OnAction_ProtectViewon", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property GalviNorVersion() As String
            Get
                ' The version text is whatever the resource entry holds. It is not read from the
                ' assembly's version attributes, so the two can differ.
                Return ResourceManager.GetString("GalviNorVersion", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnInputData_Tip() As String
            Get
                Return ResourceManager.GetString("btnInputData_Tip", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnMultiSheetToOne_Tip() As String
            Get
                Return ResourceManager.GetString("btnMultiSheetToOne_Tip", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTableMatching_Tip() As String
            Get
                Return ResourceManager.GetString("btnTableMatching_Tip", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnSearchFromExcels_Tip() As String
            Get
                Return ResourceManager.GetString("btnSearchFromExcels_Tip", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTableQuery_Tip() As String
            Get
                Return ResourceManager.GetString("btnTableQuery_Tip", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTableGroupBy_Tip() As String
            Get
                Return ResourceManager.GetString("btnTableGroupBy_Tip", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ERR01() As String
            Get
                ' ERR01, ERR02 and ERR03 differ only in the last digit of their keys. Each getter
                ' must keep its own literal for the three messages to stay distinct.
                Return ResourceManager.GetString("ERR01", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ERR02() As String
            Get
                Return ResourceManager.GetString("ERR02", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ERR03() As String
            Get
                Return ResourceManager.GetString("ERR03", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property GARVILIA() As String
            Get
                Return ResourceManager.GetString("GARVILIA", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property STATUS_CANCELED() As String
            Get
                ' STATUS_CANCELED and STATUS_NORMAL_END are separate entries, looked up only when
                ' read, so a caller can show either one without loading the other.
                Return ResourceManager.GetString("STATUS_CANCELED", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property STATUS_NORMAL_END() As String
            Get
                Return ResourceManager.GetString("STATUS_NORMAL_END", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Q_STOP_PROCESS() As String
            Get
                ' The question text is fetched at the moment it is read, so a prompt shown after a
                ' culture change appears in the new language.
                Return ResourceManager.GetString("Q_STOP_PROCESS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ApplicationShortName() As String
            Get
                Return ResourceManager.GetString("ApplicationShortName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFormMutiExcelToOneText() As String
            Get
                ' The literal must match the resource entry character for character, spelling
                ' included, or the getter returns Nothing.
                Return ResourceManager.GetString("msgFormMutiExcelToOneText", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
