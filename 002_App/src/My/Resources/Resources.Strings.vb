Namespace My.Resources

    ' The strings the code reads that the generated module lacks (their texts are in Resources.resx).
    Partial Module Resources

        ''' <summary>
        ''' Each property here reads its text anew on every access, passing its own name as the key
        ''' and the module's resourceCulture, so nothing is cached at this level.
        ''' </summary>
        Public ReadOnly Property MsGothicFont() As String
            Get
                ' ResourceManager.GetString looks the key up for resourceCulture, falling back
                ' through parent cultures to the neutral resources; when resourceCulture is
                ' Nothing the current UI culture is used, and a key with no resource yields
                ' Nothing rather than an error.
                Return ResourceManager.GetString("MsGothicFont", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property HeadersFooters() As String
            Get
                ' The quoted key must match the resource name exactly, so renaming the property
                ' must leave this string unchanged.
                Return ResourceManager.GetString("HeadersFooters", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property STR04000_grep() As String
            Get
                ' Callers get Nothing here if the key is absent from every culture's resources, so
                ' a direct string operation on the result can fail.
                Return ResourceManager.GetString("STR04000_grep", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property STR03802_ShapeName() As String
            Get
                ' This and the next two properties follow the same pattern with their own keys.
                Return ResourceManager.GetString("STR03802_ShapeName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property STR03803_ShapeTextEffect() As String
            Get
                Return ResourceManager.GetString("STR03803_ShapeTextEffect", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property STR03804_ShapeText() As String
            Get
                Return ResourceManager.GetString("STR03804_ShapeText", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_HEADER() As String
            Get
                ' This and the five properties after it pass their own names as keys; each entry
                ' is looked up on its own.
                Return ResourceManager.GetString("L_HEADER", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property C_HEADER() As String
            Get
                Return ResourceManager.GetString("C_HEADER", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property R_HEADER() As String
            Get
                Return ResourceManager.GetString("R_HEADER", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_FOOTER() As String
            Get
                Return ResourceManager.GetString("L_FOOTER", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property C_FOOTER() As String
            Get
                Return ResourceManager.GetString("C_FOOTER", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property R_FOOTER() As String
            Get
                Return ResourceManager.GetString("R_FOOTER", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property LblSearchHeader() As String
            Get
                ' The lookup matches keys case-sensitively by default, so the casing of
                ' LblSearchHeader must match the resource entry.
                Return ResourceManager.GetString("LblSearchHeader", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I0() As String
            Get
                ' As above, the key is the property's own name.
                Return ResourceManager.GetString("I0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I1() As String
            Get
                Return ResourceManager.GetString("I1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I2() As String
            Get
                Return ResourceManager.GetString("I2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I3() As String
            Get
                Return ResourceManager.GetString("I3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I4() As String
            Get
                Return ResourceManager.GetString("I4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I5() As String
            Get
                Return ResourceManager.GetString("I5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I6() As String
            Get
                Return ResourceManager.GetString("I6", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' I17 sits between I6 and I7, but the order of the properties has no effect on which text
        ''' each returns, since each names its key directly.
        ''' </summary>
        Public ReadOnly Property I17() As String
            Get
                Return ResourceManager.GetString("I17", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I7() As String
            Get
                Return ResourceManager.GetString("I7", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I8() As String
            Get
                Return ResourceManager.GetString("I8", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I9() As String
            Get
                Return ResourceManager.GetString("I9", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I10() As String
            Get
                Return ResourceManager.GetString("I10", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I14() As String
            Get
                ' Keys need not be contiguous; each property stands alone.
                Return ResourceManager.GetString("I14", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property I18() As String
            Get
                ' The last lookup follows the same rule.
                Return ResourceManager.GetString("I18", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
