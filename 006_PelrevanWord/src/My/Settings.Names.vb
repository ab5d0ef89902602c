Option Strict On
Option Explicit On

' The settings the add-in's code reads and writes, in the style of Settings.Designer.vb.

Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Every property below follows one pattern. The user-scoped attribute makes the value per
        ''' user and writable at run time. When nothing has been saved, the default string is turned
        ''' into the property's type. Both get and set go through the base indexer, keyed by a
        ''' string that must equal the property name, because the settings base registers each
        ''' setting under that name; a mismatch throws SettingsPropertyNotFoundException. AddInEach
        ''' starts False and is stored apart from Zhangjieyinyong_AddInEach.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AddInEach() As Boolean
            Get
                ' CType from Object to Boolean uses the Visual Basic runtime conversion, so a
                ' boxed Boolean unboxes, a number gives True unless it is zero, and text that is
                ' neither a Boolean nor a number, empty text included, throws
                ' InvalidCastException.
                Return CType(Me("AddInEach"),Boolean)
            End Get
            Set
                ' Assigning through the indexer raises SettingChanging, which a handler may
                ' cancel, then changes only the in-memory value and raises PropertyChanged;
                ' nothing reaches disk until Save, whose SettingsSaving handler KeepDefaultsOnSave
                ' rewrites every value first.
                Me("AddInEach") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False and has its own key, so changing it leaves MakeTP_AddSumFormula untouched
        ''' even though the names overlap.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AddSumFormula() As Boolean
            Get
                Return CType(Me("AddSumFormula"),Boolean)
            End Get
            Set
                Me("AddSumFormula") = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the text 宋体, as do AddTableSet_ChineseFontName and ChineseFontName, but each
        ''' of the three has its own key, so setting one leaves the other two unchanged.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("宋体")>  _
        Public Property AddTableChineseFontName() As String
            Get
                ' CType from Object to String passes saved text through unchanged, returns Nothing
                ' when the stored value is Nothing, and converts a boxed number to its text form.
                Return CType(Me("AddTableChineseFontName"),String)
            End Get
            Set
                Me("AddTableChineseFontName") = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to Times New Roman, the same default as AddTableSet_EnglishFontName and
        ''' EnglishFontName, without sharing storage with either.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Times New Roman")>  _
        Public Property AddTableEnglishFontName() As String
            Get
                Return CType(Me("AddTableEnglishFontName"),String)
            End Get
            Set
                Me("AddTableEnglishFontName") = value
            End Set
        End Property

        ''' <summary>
        ''' Has its own key apart from AddTableChineseFontName despite the near-identical name and
        ''' default, so code must read back the same one it wrote.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("宋体")>  _
        Public Property AddTableSet_ChineseFontName() As String
            Get
                Return CType(Me("AddTableSet_ChineseFontName"),String)
            End Get
            Set
                Me("AddTableSet_ChineseFontName") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as Times New Roman; because the property type is String, the default text is used
        ''' as it stands, with no type converter step.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Times New Roman")>  _
        Public Property AddTableSet_EnglishFontName() As String
            Get
                Return CType(Me("AddTableSet_EnglishFontName"),String)
            End Get
            Set
                Me("AddTableSet_EnglishFontName") = value
            End Set
        End Property

        ''' <summary>
        ''' False until set; FTableAndSinglevalue_Set_ExplanGroup has the same suffix but its own
        ''' key and value.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AddTableSet_ExplanGroup() As Boolean
            Get
                Return CType(Me("AddTableSet_ExplanGroup"),Boolean)
            End Get
            Set
                Me("AddTableSet_ExplanGroup") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean saved per user; the False default applies only while no user value has been
        ''' saved for this name.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AddTableSet_FastUpdate() As Boolean
            Get
                Return CType(Me("AddTableSet_FastUpdate"),Boolean)
            End Get
            Set
                Me("AddTableSet_FastUpdate") = value
            End Set
        End Property

        ''' <summary>
        ''' The type converter reads the default text 10.5 with the invariant culture, so the
        ''' decimal point means the same on every locale; 10.5 is exact in binary floating point, so
        ''' no rounding creeps in.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10.5")>  _
        Public Property AddTableSet_FontSize() As Single
            Get
                ' CType from Object to Single uses the runtime numeric conversion, so a boxed
                ' Double or Integer stored under this name is also accepted and narrowed to
                ' Single.
                Return CType(Me("AddTableSet_FontSize"),Single)
            End Get
            Set
                Me("AddTableSet_FontSize") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; FTableAndSinglevalue_Set_SaveTableSetToJson has its own key, so the two
        ''' flags can hold different values at the same time.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AddTableSet_SaveTableSetToJson() As Boolean
            Get
                Return CType(Me("AddTableSet_SaveTableSetToJson"),Boolean)
            End Get
            Set
                Me("AddTableSet_SaveTableSetToJson") = value
            End Set
        End Property

        ''' <summary>
        ''' Single with default 0; TableRowHeight has the same type and default but is a different
        ''' key, so the two values never move together.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property AddTableSet_TableRowheight() As Single
            Get
                Return CType(Me("AddTableSet_TableRowheight"),Single)
            End Get
            Set
                Me("AddTableSet_TableRowheight") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; FTableAndSinglevalue_Set_UpdateSingleValue is a separate flag with a
        ''' similar name and its own storage.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AddTableSet_UpdateSinglevalue() As Boolean
            Get
                Return CType(Me("AddTableSet_UpdateSinglevalue"),Boolean)
            End Get
            Set
                Me("AddTableSet_UpdateSinglevalue") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default string; any text a caller stores is returned unchanged by
        ''' the getter, with no trimming or checking here.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property AddThousandNoEndwith() As String
            Get
                Return CType(Me("AddThousandNoEndwith"),String)
            End Get
            Set
                Me("AddThousandNoEndwith") = value
            End Set
        End Property

        ''' <summary>
        ''' Its default, 1, is the only 1 among these settings; the Int32 converter turns the text
        ''' into Integer 1, and the getter accepts any boxed number that fits in Integer.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property AutoListStartNum() As Integer
            Get
                ' A stored number outside the Integer range makes the runtime conversion throw
                ' OverflowException instead of wrapping around.
                Return CType(Me("AutoListStartNum"),Integer)
            End Get
            Set
                Me("AutoListStartNum") = value
            End Set
        End Property

        ''' <summary>
        ''' User-scoped String with an empty default, written to the per-user settings store on Save
        ''' like every other value in this class.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BaiduApiKey() As String
            Get
                Return CType(Me("BaiduApiKey"),String)
            End Get
            Set
                Me("BaiduApiKey") = value
            End Set
        End Property

        ''' <summary>
        ''' Has a key apart from BaiduApiKey; both are plain strings read and written through the
        ''' same indexer as every other setting.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BaiduSecretKey() As String
            Get
                Return CType(Me("BaiduSecretKey"),String)
            End Get
            Set
                Me("BaiduSecretKey") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte, so it holds only 0 to 255; under Option Strict On a caller holding an Integer must
        ''' convert explicitly before assigning, and CByte throws OverflowException for 256.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CalculateNumWeishu() As Byte
            Get
                ' If a wider number is stored under this name, the Byte conversion throws
                ' OverflowException when it lies outside 0 to 255; a stored Integer 300, for
                ' example, fails here.
                Return CType(Me("CalculateNumWeishu"),Byte)
            End Get
            Set
                Me("CalculateNumWeishu") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default, paired by name with ChinaCustomsSecretKey; each is read
        ''' and saved on its own.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ChinaCustomsAppKey() As String
            Get
                Return CType(Me("ChinaCustomsAppKey"),String)
            End Get
            Set
                Me("ChinaCustomsAppKey") = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and loaded under its own key; setting ChinaCustomsAppKey does not change it.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ChinaCustomsSecretKey() As String
            Get
                Return CType(Me("ChinaCustomsSecretKey"),String)
            End Get
            Set
                Me("ChinaCustomsSecretKey") = value
            End Set
        End Property

        ''' <summary>
        ''' The third setting whose default is the text 宋体; it has a key apart from
        ''' AddTableChineseFontName and AddTableSet_ChineseFontName.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("宋体")>  _
        Public Property ChineseFontName() As String
            Get
                Return CType(Me("ChineseFontName"),String)
            End Get
            Set
                Me("ChineseFontName") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default; the accessor checks nothing, so whatever text was stored
        ''' is what comes back.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CompanyInfoSearchWeb() As String
            Get
                Return CType(Me("CompanyInfoSearchWeb"),String)
            End Get
            Set
                Me("CompanyInfoSearchWeb") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean defaulting to False, one of four CurrencyChange_ settings, each saved and loaded
        ''' as a separate value.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CurrencyChange_Baoliu2shu() As Boolean
            Get
                Return CType(Me("CurrencyChange_Baoliu2shu"),Boolean)
            End Get
            Set
                Me("CurrencyChange_Baoliu2shu") = value
            End Set
        End Property

        ''' <summary>
        ''' False by default; like the other Boolean getters it throws InvalidCastException if the
        ''' stored value is text that is neither a Boolean nor a number.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CurrencyChange_LastIsDanwei() As Boolean
            Get
                Return CType(Me("CurrencyChange_LastIsDanwei"),Boolean)
            End Get
            Set
                Me("CurrencyChange_LastIsDanwei") = value
            End Set
        End Property

        ''' <summary>
        ''' String, empty by default; its name pairs it with CurrencyChange_Right, but neither
        ''' accessor refers to the other.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CurrencyChange_Left() As String
            Get
                Return CType(Me("CurrencyChange_Left"),String)
            End Get
            Set
                Me("CurrencyChange_Left") = value
            End Set
        End Property

        ''' <summary>
        ''' Stored under its own key, with the same empty default as CurrencyChange_Left.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CurrencyChange_Right() As String
            Get
                Return CType(Me("CurrencyChange_Right"),String)
            End Get
            Set
                Me("CurrencyChange_Right") = value
            End Set
        End Property

        ''' <summary>
        ''' Shares its Times New Roman default with the two AddTable English font settings; each of
        ''' the three keys is stored apart.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Times New Roman")>  _
        Public Property EnglishFontName() As String
            Get
                Return CType(Me("EnglishFontName"),String)
            End Get
            Set
                Me("EnglishFontName") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean, False until the user saves True; the setter's parameter is Boolean, so under
        ''' Option Strict On a caller cannot hand it an Object without an explicit conversion.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FormatSetMergeCellIsBlank() As Boolean
            Get
                Return CType(Me("FormatSetMergeCellIsBlank"),Boolean)
            End Get
            Set
                Me("FormatSetMergeCellIsBlank") = value
            End Set
        End Property

        ''' <summary>
        ''' Another flag with the FormatSet prefix and a False default; changing it raises the same
        ''' SettingChanging and PropertyChanged events as any setting.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FormatSetSplitBasicRow() As Boolean
            Get
                Return CType(Me("FormatSetSplitBasicRow"),Boolean)
            End Get
            Set
                Me("FormatSetSplitBasicRow") = value
            End Set
        End Property

        ''' <summary>
        ''' The first of the FTableAndSinglevalue_Set_ group, whose members each have their own key
        ''' and default; this one is a Boolean that starts False.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_ChangePathTableandSinglevalue() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_ChangePathTableandSinglevalue"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_ChangePathTableandSinglevalue") = value
            End Set
        End Property

        ''' <summary>
        ''' Integer defaulting to 2, parsed from the text 2; TableCalculate_Set_NumberWeishu has the
        ''' same type and default but separate storage.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property FTableAndSinglevalue_Set_Decimals() As Integer
            Get
                ' Any boxed number that converts to Integer is accepted; a Double 2.5 is rounded
                ' by the conversion to the nearest even whole number, giving 2.
                Return CType(Me("FTableAndSinglevalue_Set_Decimals"),Integer)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_Decimals") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False and is saved apart from AddTableSet_ExplanGroup, which has the same suffix.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_ExplanGroup() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_ExplanGroup"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_ExplanGroup") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False read through the runtime conversion, so a stored numeric 0
        ''' reads as False and any other number as True.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_OneValueChange() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_OneValueChange"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_OneValueChange") = value
            End Set
        End Property

        ''' <summary>
        ''' Text with an empty default, kept apart from FTableAndSinglevalue_Set_OperationValue.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FTableAndSinglevalue_Set_OperationFormat() As String
            Get
                Return CType(Me("FTableAndSinglevalue_Set_OperationFormat"),String)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_OperationFormat") = value
            End Set
        End Property

        ''' <summary>
        ''' Typed as String, so under Option Strict On a caller must turn a number into text
        ''' explicitly before storing it here.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FTableAndSinglevalue_Set_OperationValue() As String
            Get
                Return CType(Me("FTableAndSinglevalue_Set_OperationValue"),String)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_OperationValue") = value
            End Set
        End Property

        ''' <summary>
        ''' Flag with default False; AddTableSet_SaveTableSetToJson is a different key.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_SaveTableSetToJson() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_SaveTableSetToJson"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_SaveTableSetToJson") = value
            End Set
        End Property

        ''' <summary>
        ''' False until saved otherwise; because the set goes through the indexer, a SettingChanging
        ''' handler on this object can cancel the assignment.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_SetCellFormat() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_SetCellFormat"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_SetCellFormat") = value
            End Set
        End Property

        ''' <summary>
        ''' Has its own key apart from the top-level ShowExcelSelector setting, although both
        ''' default to False.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_ShowExcelSelector() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_ShowExcelSelector"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_ShowExcelSelector") = value
            End Set
        End Property

        ''' <summary>
        ''' Single with default 0, parsed from the text 0 by the type converter; the setter stores
        ''' the Single boxed, and the getter unboxes it through the numeric conversion.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FTableAndSinglevalue_Set_TableWidthcm() As Single
            Get
                Return CType(Me("FTableAndSinglevalue_Set_TableWidthcm"),Single)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_TableWidthcm") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte defaulting to 0; as with every Byte setting here, the setter's type rules out
        ''' values above 255.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FTableAndSinglevalue_Set_TableWidthStyle() As Byte
            Get
                Return CType(Me("FTableAndSinglevalue_Set_TableWidthStyle"),Byte)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_TableWidthStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean that starts False; like every setting, it reaches disk only when Save runs, not
        ''' when it is assigned.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_Undo() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_Undo"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_Undo") = value
            End Set
        End Property

        ''' <summary>
        ''' False by default and independent of FTableAndSinglevalue_Set_UnlinkTable.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_UnlinkSingleValue() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_UnlinkSingleValue"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_UnlinkSingleValue") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; its storage is apart from the UnlinkSingleValue flag declared just before
        ''' it.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_UnlinkTable() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_UnlinkTable"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_UnlinkTable") = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to False; AddTableSet_UpdateSinglevalue is a different key whose name is cased
        ''' differently.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_UpdateSingleValue() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_UpdateSingleValue"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_UpdateSingleValue") = value
            End Set
        End Property

        ''' <summary>
        ''' The last of the FTableAndSinglevalue_Set_ settings; a Boolean with default False, read
        ''' through the runtime conversion.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FTableAndSinglevalue_Set_UpdateTable() As Boolean
            Get
                Return CType(Me("FTableAndSinglevalue_Set_UpdateTable"),Boolean)
            End Get
            Set
                Me("FTableAndSinglevalue_Set_UpdateTable") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default; Zhangjieyinyong_JoinCharIndex has the same type and
        ''' default but is saved apart.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property JoinCharIndex() As String
            Get
                Return CType(Me("JoinCharIndex"),String)
            End Get
            Set
                Me("JoinCharIndex") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False; the quoted name in both accessors is the key, so renaming the
        ''' property without also changing that text makes every access throw
        ''' SettingsPropertyNotFoundException.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property KeyBindingsBoolean() As Boolean
            Get
                Return CType(Me("KeyBindingsBoolean"),Boolean)
            End Get
            Set
                Me("KeyBindingsBoolean") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default; the getter hands back the saved text as it was stored.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastRowFirstColText() As String
            Get
                Return CType(Me("LastRowFirstColText"),String)
            End Get
            Set
                Me("LastRowFirstColText") = value
            End Set
        End Property

        ''' <summary>
        ''' Flag with a False default, stored apart from SetBottomBorderDif, which has the same
        ''' suffix.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Makedoc_SetBottomBorderDif() As Boolean
            Get
                Return CType(Me("Makedoc_SetBottomBorderDif"),Boolean)
            End Get
            Set
                Me("Makedoc_SetBottomBorderDif") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False and has its own key, so it holds a value apart from AddSumFormula.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MakeTP_AddSumFormula() As Boolean
            Get
                Return CType(Me("MakeTP_AddSumFormula"),Boolean)
            End Get
            Set
                Me("MakeTP_AddSumFormula") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default; it is held as plain text, so nothing checks a file when it
        ''' is set or read.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MakeTP_AreaFile() As String
            Get
                Return CType(Me("MakeTP_AreaFile"),String)
            End Get
            Set
                Me("MakeTP_AreaFile") = value
            End Set
        End Property

        ''' <summary>
        ''' The Color type converter turns the default text White into the named color White;
        ''' MakeTpColor is another Color setting with the same default and its own key.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property MakeTP_Color() As Global.System.Drawing.Color
            Get
                ' For a structure type, CType from Object is an unboxing cast rather than a
                ' runtime conversion, so a stored value that is not a boxed Color, such as text,
                ' throws InvalidCastException here.
                Return CType(Me("MakeTP_Color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("MakeTP_Color") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default; RecentExcelPath is a different key with separate storage.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MakeTP_RecentExcelPath() As String
            Get
                Return CType(Me("MakeTP_RecentExcelPath"),String)
            End Get
            Set
                Me("MakeTP_RecentExcelPath") = value
            End Set
        End Property

        ''' <summary>
        ''' Has its own key apart from RecentSheetName; it holds empty text until a value is saved.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MakeTP_RecentSheetName() As String
            Get
                Return CType(Me("MakeTP_RecentSheetName"),String)
            End Get
            Set
                Me("MakeTP_RecentSheetName") = value
            End Set
        End Property

        ''' <summary>
        ''' Kept apart from RecentWordPath; both start with an empty default string.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MakeTP_RecentWordPath() As String
            Get
                Return CType(Me("MakeTP_RecentWordPath"),String)
            End Get
            Set
                Me("MakeTP_RecentWordPath") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean defaulting to False, stored apart from TitleFlag and every other flag in this
        ''' class.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MakeTP_SetTitle() As Boolean
            Get
                Return CType(Me("MakeTP_SetTitle"),Boolean)
            End Get
            Set
                Me("MakeTP_SetTitle") = value
            End Set
        End Property

        ''' <summary>
        ''' False by default; its storage is apart from TotalRowColorFlag.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MakeTP_SetTotalRowColor() As Boolean
            Get
                Return CType(Me("MakeTP_SetTotalRowColor"),Boolean)
            End Get
            Set
                Me("MakeTP_SetTotalRowColor") = value
            End Set
        End Property

        ''' <summary>
        ''' Text with an empty default, stored apart from ZeroShowText.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MakeTP_ZeroShowText() As String
            Get
                Return CType(Me("MakeTP_ZeroShowText"),String)
            End Get
            Set
                Me("MakeTP_ZeroShowText") = value
            End Set
        End Property

        ''' <summary>
        ''' Text with an empty default, stored apart from ZeroShowTextList; despite the List suffix
        ''' it is one String, not a collection.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MakeTP_ZeroShowTextList() As String
            Get
                Return CType(Me("MakeTP_ZeroShowTextList"),String)
            End Get
            Set
                Me("MakeTP_ZeroShowTextList") = value
            End Set
        End Property

        ''' <summary>
        ''' A second Color setting with default White and a name that differs from MakeTP_Color; the
        ''' two keys are stored apart and may hold different colors.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property MakeTpColor() As Global.System.Drawing.Color
            Get
                ' An unboxing cast as for MakeTP_Color, so any stored type other than Color throws
                ' InvalidCastException.
                Return CType(Me("MakeTpColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("MakeTpColor") = value
            End Set
        End Property

        ''' <summary>
        ''' Single starting at 0; one of four NewTable padding settings, each read and saved on its
        ''' own.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableBottomPadding() As Single
            Get
                Return CType(Me("NewTableBottomPadding"),Single)
            End Get
            Set
                Me("NewTableBottomPadding") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean defaulting to False among the NewTable settings, read through the same runtime
        ''' conversion as the other flags.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property NewTableDisableLineHeightGrid() As Boolean
            Get
                Return CType(Me("NewTableDisableLineHeightGrid"),Boolean)
            End Get
            Set
                Me("NewTableDisableLineHeightGrid") = value
            End Set
        End Property

        ''' <summary>
        ''' Single with default 0, independent of the other three padding values.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableLeftPadding() As Single
            Get
                Return CType(Me("NewTableLeftPadding"),Single)
            End Get
            Set
                Me("NewTableLeftPadding") = value
            End Set
        End Property

        ''' <summary>
        ''' Integer with default 0, while NewTableLineSpacingRule next to it is a Byte, so the two
        ''' accept different ranges.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableLineSpacingExactly() As Integer
            Get
                Return CType(Me("NewTableLineSpacingExactly"),Integer)
            End Get
            Set
                Me("NewTableLineSpacingExactly") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte, limited to 0 through 255; the default text 0 gives Byte 0.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableLineSpacingRule() As Byte
            Get
                Return CType(Me("NewTableLineSpacingRule"),Byte)
            End Get
            Set
                Me("NewTableLineSpacingRule") = value
            End Set
        End Property

        ''' <summary>
        ''' Single defaulting to 0, saved apart from the left, top and bottom padding settings.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableRightPadding() As Single
            Get
                Return CType(Me("NewTableRightPadding"),Single)
            End Get
            Set
                Me("NewTableRightPadding") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte starting at 0, so only whole numbers from 0 to 255 fit; under Option Strict On a
        ''' fractional value must be converted explicitly, and CByte rounds it, turning 2.5 into 2.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableSpaceAfter() As Byte
            Get
                Return CType(Me("NewTableSpaceAfter"),Byte)
            End Get
            Set
                Me("NewTableSpaceAfter") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, stored apart from NewTableSpaceAfter.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableSpaceAfterChar() As Byte
            Get
                Return CType(Me("NewTableSpaceAfterChar"),Byte)
            End Get
            Set
                Me("NewTableSpaceAfterChar") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0; assigning an Integer needs CByte under Option Strict On, which
        ''' throws OverflowException for values above 255.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableSpaceBefore() As Byte
            Get
                Return CType(Me("NewTableSpaceBefore"),Byte)
            End Get
            Set
                Me("NewTableSpaceBefore") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, saved apart from NewTableSpaceBefore.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableSpaceBeforeChar() As Byte
            Get
                Return CType(Me("NewTableSpaceBeforeChar"),Byte)
            End Get
            Set
                Me("NewTableSpaceBeforeChar") = value
            End Set
        End Property

        ''' <summary>
        ''' Single defaulting to 0; the fourth of the NewTable padding settings.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NewTableTopPadding() As Single
            Get
                Return CType(Me("NewTableTopPadding"),Single)
            End Get
            Set
                Me("NewTableTopPadding") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default; any characters stored here are kept together as a single
        ''' text value.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PageStartSet_SplitChars() As String
            Get
                Return CType(Me("PageStartSet_SplitChars"),String)
            End Get
            Set
                Me("PageStartSet_SplitChars") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean, False by default; TableAdd00 is a separate flag with the same suffix.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ParaAdd00() As Boolean
            Get
                Return CType(Me("ParaAdd00"),Boolean)
            End Get
            Set
                Me("ParaAdd00") = value
            End Set
        End Property

        ''' <summary>
        ''' Flag with a False default, stored apart from TableRound2.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ParaRound2() As Boolean
            Get
                Return CType(Me("ParaRound2"),Boolean)
            End Get
            Set
                Me("ParaRound2") = value
            End Set
        End Property

        ''' <summary>
        ''' Typed as String, so its non-empty default text comes back exactly as written; no date
        ''' parsing happens in this accessor.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-12-31")>  _
        Public Property PublicData_DateList() As String
            Get
                Return CType(Me("PublicData_DateList"),String)
            End Get
            Set
                Me("PublicData_DateList") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte defaulting to 0; the getter throws OverflowException if a stored number falls
        ''' outside 0 to 255.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PublicData_DateStyle() As Byte
            Get
                Return CType(Me("PublicData_DateStyle"),Byte)
            End Get
            Set
                Me("PublicData_DateStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, stored apart from the top-level TimeFirst setting of the same type.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PublicData_TimeFirst() As Byte
            Get
                Return CType(Me("PublicData_TimeFirst"),Byte)
            End Get
            Set
                Me("PublicData_TimeFirst") = value
            End Set
        End Property

        ''' <summary>
        ''' One of six publicDataSet_ Boolean flags, each starting False and saved under its own
        ''' key.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property publicDataSet_bndbg() As Boolean
            Get
                Return CType(Me("publicDataSet_bndbg"),Boolean)
            End Get
            Set
                Me("publicDataSet_bndbg") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with a False default, independent of publicDataSet_bndbg despite the shared
        ''' suffix.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property publicDataSet_ndbg() As Boolean
            Get
                Return CType(Me("publicDataSet_ndbg"),Boolean)
            End Get
            Set
                Me("publicDataSet_ndbg") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean, so it holds only True or False and starts False, whatever its name suggests.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property publicDataSet_SearchAccountResultNums() As Boolean
            Get
                Return CType(Me("publicDataSet_SearchAccountResultNums"),Boolean)
            End Get
            Set
                Me("publicDataSet_SearchAccountResultNums") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False and is read through the runtime Boolean conversion.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property publicDataSet_sjdbg() As Boolean
            Get
                Return CType(Me("publicDataSet_sjdbg"),Boolean)
            End Get
            Set
                Me("publicDataSet_sjdbg") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; its key is apart from the other publicDataSet_ flags.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property publicDataSet_yjdbg() As Boolean
            Get
                Return CType(Me("publicDataSet_yjdbg"),Boolean)
            End Get
            Set
                Me("publicDataSet_yjdbg") = value
            End Set
        End Property

        ''' <summary>
        ''' The last publicDataSet_ flag, defaulting to False like the other five.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property publicDataSet_zj() As Boolean
            Get
                Return CType(Me("publicDataSet_zj"),Boolean)
            End Get
            Set
                Me("publicDataSet_zj") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default, stored apart from MakeTP_RecentExcelPath.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RecentExcelPath() As String
            Get
                Return CType(Me("RecentExcelPath"),String)
            End Get
            Set
                Me("RecentExcelPath") = value
            End Set
        End Property

        ''' <summary>
        ''' String starting empty, saved independently of MakeTP_RecentSheetName.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RecentSheetName() As String
            Get
                Return CType(Me("RecentSheetName"),String)
            End Get
            Set
                Me("RecentSheetName") = value
            End Set
        End Property

        ''' <summary>
        ''' Kept apart from MakeTP_RecentWordPath; the accessor makes no path checks.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RecentWordPath() As String
            Get
                Return CType(Me("RecentWordPath"),String)
            End Get
            Set
                Me("RecentWordPath") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean defaulting to False, read and written through the shared indexer like every
        ''' other flag here.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SelectContainsFirstAndLast() As Boolean
            Get
                Return CType(Me("SelectContainsFirstAndLast"),Boolean)
            End Get
            Set
                Me("SelectContainsFirstAndLast") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0; only values 0 to 255 can be stored.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property SelectParStyle() As Byte
            Get
                Return CType(Me("SelectParStyle"),Byte)
            End Get
            Set
                Me("SelectParStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' Flag with a False default, stored apart from Makedoc_SetBottomBorderDif.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SetBottomBorderDif() As Boolean
            Get
                Return CType(Me("SetBottomBorderDif"),Boolean)
            End Get
            Set
                Me("SetBottomBorderDif") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False; its value is held in memory until Save writes it for the current
        ''' user.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowCalculateWordTable() As Boolean
            Get
                Return CType(Me("ShowCalculateWordTable"),Boolean)
            End Get
            Set
                Me("ShowCalculateWordTable") = value
            End Set
        End Property

        ''' <summary>
        ''' The top-level flag, stored apart from FTableAndSinglevalue_Set_ShowExcelSelector; both
        ''' default to False.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowExcelSelector() As Boolean
            Get
                Return CType(Me("ShowExcelSelector"),Boolean)
            End Get
            Set
                Me("ShowExcelSelector") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, stored apart from Zhangjieyinyong_ShowStyle, which has the same
        ''' type and default.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ShowStyle() As Byte
            Get
                Return CType(Me("ShowStyle"),Byte)
            End Get
            Set
                Me("ShowStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with a False default, stored apart from ParaAdd00.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableAdd00() As Boolean
            Get
                Return CType(Me("TableAdd00"),Boolean)
            End Get
            Set
                Me("TableAdd00") = value
            End Set
        End Property

        ''' <summary>
        ''' First of five TableCalculate_ Boolean flags, each defaulting to False and stored under
        ''' its own key.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableCalculate_BottomShowTotal() As Boolean
            Get
                Return CType(Me("TableCalculate_BottomShowTotal"),Boolean)
            End Get
            Set
                Me("TableCalculate_BottomShowTotal") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; independent of TableCalculate_BottomShowTotal.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableCalculate_LastRowIsTotal() As Boolean
            Get
                Return CType(Me("TableCalculate_LastRowIsTotal"),Boolean)
            End Get
            Set
                Me("TableCalculate_LastRowIsTotal") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False, converted from the saved value by the runtime conversion on
        ''' each read.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableCalculate_OpenCalculateTask() As Boolean
            Get
                Return CType(Me("TableCalculate_OpenCalculateTask"),Boolean)
            End Get
            Set
                Me("TableCalculate_OpenCalculateTask") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; stored apart from TableCalculate_RightShowTotal, which shares the
        ''' RightShow prefix.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableCalculate_RightShowPercent() As Boolean
            Get
                Return CType(Me("TableCalculate_RightShowPercent"),Boolean)
            End Get
            Set
                Me("TableCalculate_RightShowPercent") = value
            End Set
        End Property

        ''' <summary>
        ''' The last of the TableCalculate_ flags, with default False.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableCalculate_RightShowTotal() As Boolean
            Get
                Return CType(Me("TableCalculate_RightShowTotal"),Boolean)
            End Get
            Set
                Me("TableCalculate_RightShowTotal") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, so it can hold only 0 through 255.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableCalculate_Set_AllTableOrNumber() As Byte
            Get
                Return CType(Me("TableCalculate_Set_AllTableOrNumber"),Byte)
            End Get
            Set
                Me("TableCalculate_Set_AllTableOrNumber") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default, returned exactly as saved.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TableCalculate_Set_AutoFilterText() As String
            Get
                Return CType(Me("TableCalculate_Set_AutoFilterText"),String)
            End Get
            Set
                Me("TableCalculate_Set_AutoFilterText") = value
            End Set
        End Property

        ''' <summary>
        ''' Integer with default 2, whereas CalculateNumWeishu is a Byte with default 0; the two are
        ''' separate keys and never sync.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property TableCalculate_Set_NumberWeishu() As Integer
            Get
                Return CType(Me("TableCalculate_Set_NumberWeishu"),Integer)
            End Get
            Set
                Me("TableCalculate_Set_NumberWeishu") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default, stored apart from TableCalculateShowFormulaStyle, whose
        ''' name lacks the _Set_ part.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TableCalculate_Set_ShowFormulaStyle() As String
            Get
                Return CType(Me("TableCalculate_Set_ShowFormulaStyle"),String)
            End Get
            Set
                Me("TableCalculate_Set_ShowFormulaStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False, stored apart from TableCalculateShowYiqiYongFormulas, whose name
        ''' lacks the _Set_ part.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableCalculate_Set_ShowYiqiYongFormulas() As Boolean
            Get
                Return CType(Me("TableCalculate_Set_ShowYiqiYongFormulas"),Boolean)
            End Get
            Set
                Me("TableCalculate_Set_ShowYiqiYongFormulas") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default; ZeroStyle is a separate key whose name is cased
        ''' differently.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TableCalculate_Set_Zerostyle() As String
            Get
                Return CType(Me("TableCalculate_Set_Zerostyle"),String)
            End Get
            Set
                Me("TableCalculate_Set_Zerostyle") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default, independent of TableCalculate_Set_ShowFormulaStyle.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TableCalculateShowFormulaStyle() As String
            Get
                Return CType(Me("TableCalculateShowFormulaStyle"),String)
            End Get
            Set
                Me("TableCalculateShowFormulaStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False, independent of TableCalculate_Set_ShowYiqiYongFormulas.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableCalculateShowYiqiYongFormulas() As Boolean
            Get
                Return CType(Me("TableCalculateShowYiqiYongFormulas"),Boolean)
            End Get
            Set
                Me("TableCalculateShowYiqiYongFormulas") = value
            End Set
        End Property

        ''' <summary>
        ''' Single whose default text 10.5 is parsed with the invariant culture, the same default as
        ''' AddTableSet_FontSize but under a separate key.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10.5")>  _
        Public Property TableFontSize() As Single
            Get
                ' Goes through the runtime numeric conversion, so a boxed Integer 12 stored under
                ' this name reads back as 12.0.
                Return CType(Me("TableFontSize"),Single)
            End Get
            Set
                Me("TableFontSize") = value
            End Set
        End Property

        ''' <summary>
        ''' First of seven TableFormat_Cell_ Byte settings, each defaulting to 0;
        ''' TableFormatFirstColumn, without the _Cell_ part, is a separate key.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormat_Cell_FirstColumn() As Byte
            Get
                Return CType(Me("TableFormat_Cell_FirstColumn"),Byte)
            End Get
            Set
                Me("TableFormat_Cell_FirstColumn") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, stored apart from TableFormatLastColumn.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormat_Cell_LastColumn() As Byte
            Get
                Return CType(Me("TableFormat_Cell_LastColumn"),Byte)
            End Get
            Set
                Me("TableFormat_Cell_LastColumn") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0; TableFormatNumberCell is another key with the same type.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormat_Cell_NumberCell() As Byte
            Get
                Return CType(Me("TableFormat_Cell_NumberCell"),Byte)
            End Get
            Set
                Me("TableFormat_Cell_NumberCell") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, independent of TableFormatOtherColumn.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormat_Cell_OtherColumn() As Byte
            Get
                Return CType(Me("TableFormat_Cell_OtherColumn"),Byte)
            End Get
            Set
                Me("TableFormat_Cell_OtherColumn") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, kept apart from TableFormatTextCell.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormat_Cell_TextCell() As Byte
            Get
                Return CType(Me("TableFormat_Cell_TextCell"),Byte)
            End Get
            Set
                Me("TableFormat_Cell_TextCell") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, stored apart from TableFormatTotalTextCell.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormat_Cell_TotalTextCell() As Byte
            Get
                Return CType(Me("TableFormat_Cell_TotalTextCell"),Byte)
            End Get
            Set
                Me("TableFormat_Cell_TotalTextCell") = value
            End Set
        End Property

        ''' <summary>
        ''' The spelling PostionAli is part of the key string; TableFormatTotalTextCellPosition is a
        ''' separate Byte key with the same default.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormat_Cell_TotalTextCellPostionAli() As Byte
            Get
                Return CType(Me("TableFormat_Cell_TotalTextCellPostionAli"),Byte)
            End Get
            Set
                Me("TableFormat_Cell_TotalTextCellPostionAli") = value
            End Set
        End Property

        ''' <summary>
        ''' First of seven TableFormat Byte settings without the _Cell_ part, each defaulting to 0
        ''' and stored on its own.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormatFirstColumn() As Byte
            Get
                Return CType(Me("TableFormatFirstColumn"),Byte)
            End Get
            Set
                Me("TableFormatFirstColumn") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0; the getter throws OverflowException for a stored number above 255.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormatLastColumn() As Byte
            Get
                Return CType(Me("TableFormatLastColumn"),Byte)
            End Get
            Set
                Me("TableFormatLastColumn") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, stored apart from TableFormat_Cell_NumberCell.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormatNumberCell() As Byte
            Get
                Return CType(Me("TableFormatNumberCell"),Byte)
            End Get
            Set
                Me("TableFormatNumberCell") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, independent of TableFormat_Cell_OtherColumn.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormatOtherColumn() As Byte
            Get
                Return CType(Me("TableFormatOtherColumn"),Byte)
            End Get
            Set
                Me("TableFormatOtherColumn") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, kept apart from TableFormat_Cell_TextCell.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormatTextCell() As Byte
            Get
                Return CType(Me("TableFormatTextCell"),Byte)
            End Get
            Set
                Me("TableFormatTextCell") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, stored apart from TableFormat_Cell_TotalTextCell.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormatTotalTextCell() As Byte
            Get
                Return CType(Me("TableFormatTotalTextCell"),Byte)
            End Get
            Set
                Me("TableFormatTotalTextCell") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0; TableFormat_Cell_TotalTextCellPostionAli is the separate key with
        ''' the _Cell_ part.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableFormatTotalTextCellPosition() As Byte
            Get
                Return CType(Me("TableFormatTotalTextCellPosition"),Byte)
            End Get
            Set
                Me("TableFormatTotalTextCellPosition") = value
            End Set
        End Property

        ''' <summary>
        ''' Integer with default 0; the X and Y values are two separate settings, unlike
        ''' TaskPane_FileNav_StartPoint, which keeps both in one Point.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableNavFormX() As Integer
            Get
                Return CType(Me("TableNavFormX"),Integer)
            End Get
            Set
                Me("TableNavFormX") = value
            End Set
        End Property

        ''' <summary>
        ''' Integer with default 0, saved apart from TableNavFormX, so code that needs both must
        ''' read both.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableNavFormY() As Integer
            Get
                Return CType(Me("TableNavFormY"),Integer)
            End Get
            Set
                Me("TableNavFormY") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with a False default, stored apart from ParaRound2.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableRound2() As Boolean
            Get
                Return CType(Me("TableRound2"),Boolean)
            End Get
            Set
                Me("TableRound2") = value
            End Set
        End Property

        ''' <summary>
        ''' Single with default 0, independent of AddTableSet_TableRowheight.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableRowHeight() As Single
            Get
                Return CType(Me("TableRowHeight"),Single)
            End Get
            Set
                Me("TableRowHeight") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, so only 0 through 255 can be stored.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TableSelectPageOrientationStyle() As Byte
            Get
                Return CType(Me("TableSelectPageOrientationStyle"),Byte)
            End Get
            Set
                Me("TableSelectPageOrientationStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False, read through the runtime Boolean conversion.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TableTitleBold() As Boolean
            Get
                Return CType(Me("TableTitleBold"),Boolean)
            End Get
            Set
                Me("TableTitleBold") = value
            End Set
        End Property

        ''' <summary>
        ''' First of a run of TaskPane_ Boolean flags, each defaulting to False and stored under its
        ''' own key.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_TableArgumentSetShown() As Boolean
            Get
                Return CType(Me("TaskPane_TableArgumentSetShown"),Boolean)
            End Get
            Set
                Me("TaskPane_TableArgumentSetShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; its value is apart from every other TaskPane_ flag.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_TableDetailEqualsTotalShown() As Boolean
            Get
                Return CType(Me("TaskPane_TableDetailEqualsTotalShown"),Boolean)
            End Get
            Set
                Me("TaskPane_TableDetailEqualsTotalShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False, saved per user like the other TaskPane_ flags.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_DanZhiListShown() As Boolean
            Get
                Return CType(Me("TaskPane_DanZhiListShown"),Boolean)
            End Get
            Set
                Me("TaskPane_DanZhiListShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; assigning it raises PropertyChanged on this settings object like any
        ''' setting.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_PelrevanPublicDataShown() As Boolean
            Get
                Return CType(Me("TaskPane_PelrevanPublicDataShown"),Boolean)
            End Get
            Set
                Me("TaskPane_PelrevanPublicDataShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False and its own key.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_ShareVBAShown() As Boolean
            Get
                Return CType(Me("TaskPane_ShareVBAShown"),Boolean)
            End Get
            Set
                Me("TaskPane_ShareVBAShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False, stored apart from the Zhangjieyinyong_ settings.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_ZhangjieYinyongShown() As Boolean
            Get
                Return CType(Me("TaskPane_ZhangjieYinyongShown"),Boolean)
            End Get
            Set
                Me("TaskPane_ZhangjieYinyongShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False, not part of the TaskPane_ prefix group even though it sits
        ''' among those flags.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UseSearch() As Boolean
            Get
                Return CType(Me("UseSearch"),Boolean)
            End Get
            Set
                Me("UseSearch") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False and is read through the runtime Boolean conversion.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_EWdiffShown() As Boolean
            Get
                Return CType(Me("TaskPane_EWdiffShown"),Boolean)
            End Get
            Set
                Me("TaskPane_EWdiffShown") = value
            End Set
        End Property

        ''' <summary>
        ''' The Size type converter parses the default text 300, 500 with the invariant culture into
        ''' width 300 and height 500.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300, 500")>  _
        Public Property TaskPane_FileNav_Size() As Global.System.Drawing.Size
            Get
                ' An unboxing cast, as for the Color settings, so a stored value of any type other
                ' than Size throws InvalidCastException.
                Return CType(Me("TaskPane_FileNav_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("TaskPane_FileNav_Size") = value
            End Set
        End Property

        ''' <summary>
        ''' The Point type converter parses the default text 0, 0 into Point(0, 0), the same value
        ''' as Point.Empty.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property TaskPane_FileNav_StartPoint() As Global.System.Drawing.Point
            Get
                ' An unboxing cast; a stored value of any type other than Point throws
                ' InvalidCastException.
                Return CType(Me("TaskPane_FileNav_StartPoint"),Global.System.Drawing.Point)
            End Get
            Set
                Me("TaskPane_FileNav_StartPoint") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False, stored on its own like the other TaskPane_ flags.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_NoSetTableFormatShown() As Boolean
            Get
                Return CType(Me("TaskPane_NoSetTableFormatShown"),Boolean)
            End Get
            Set
                Me("TaskPane_NoSetTableFormatShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; independent of TaskPane_NoSetTableFormatShown.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_TableTitleInfoShown() As Boolean
            Get
                Return CType(Me("TaskPane_TableTitleInfoShown"),Boolean)
            End Get
            Set
                Me("TaskPane_TableTitleInfoShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False; despite the name it holds only True or False.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_UpdateResult() As Boolean
            Get
                Return CType(Me("TaskPane_UpdateResult"),Boolean)
            End Get
            Set
                Me("TaskPane_UpdateResult") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False and is stored apart from TaskPane_UpdateResult.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPaneResultShown() As Boolean
            Get
                Return CType(Me("TaskPaneResultShown"),Boolean)
            End Get
            Set
                Me("TaskPaneResultShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False, independent of each prefixed TaskPane_ flag.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPaneShown() As Boolean
            Get
                Return CType(Me("TaskPaneShown"),Boolean)
            End Get
            Set
                Me("TaskPaneShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, stored apart from PublicData_TimeFirst.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TimeFirst() As Byte
            Get
                Return CType(Me("TimeFirst"),Byte)
            End Get
            Set
                Me("TimeFirst") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False, stored apart from Zhangjieyinyong_TitleAddyinhao.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TitleAddyinhao() As Boolean
            Get
                Return CType(Me("TitleAddyinhao"),Boolean)
            End Get
            Set
                Me("TitleAddyinhao") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False, independent of MakeTP_SetTitle.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TitleFlag() As Boolean
            Get
                Return CType(Me("TitleFlag"),Boolean)
            End Get
            Set
                Me("TitleFlag") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False, stored apart from MakeTP_SetTotalRowColor.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TotalRowColorFlag() As Boolean
            Get
                Return CType(Me("TotalRowColorFlag"),Boolean)
            End Get
            Set
                Me("TotalRowColorFlag") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False, one of two View_ flags, each stored on its own.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property View_HideMakeTemplateGroup() As Boolean
            Get
                Return CType(Me("View_HideMakeTemplateGroup"),Boolean)
            End Get
            Set
                Me("View_HideMakeTemplateGroup") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; independent of View_HideMakeTemplateGroup.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property View_ShowBookMark() As Boolean
            Get
                Return CType(Me("View_ShowBookMark"),Boolean)
            End Get
            Set
                Me("View_ShowBookMark") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default, stored apart from MakeTP_ZeroShowText.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ZeroShowText() As String
            Get
                Return CType(Me("ZeroShowText"),String)
            End Get
            Set
                Me("ZeroShowText") = value
            End Set
        End Property

        ''' <summary>
        ''' A single String with an empty default, stored apart from MakeTP_ZeroShowTextList.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ZeroShowTextList() As String
            Get
                Return CType(Me("ZeroShowTextList"),String)
            End Get
            Set
                Me("ZeroShowTextList") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default; TableCalculate_Set_Zerostyle is a different key.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ZeroStyle() As String
            Get
                Return CType(Me("ZeroStyle"),String)
            End Get
            Set
                Me("ZeroStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' First of six Zhangjieyinyong_ settings; a Boolean with default False, stored apart from
        ''' AddInEach.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Zhangjieyinyong_AddInEach() As Boolean
            Get
                Return CType(Me("Zhangjieyinyong_AddInEach"),Boolean)
            End Get
            Set
                Me("Zhangjieyinyong_AddInEach") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False and is independent of Zhangjieyinyong_AddInEach.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Zhangjieyinyong_AddInLast() As Boolean
            Get
                Return CType(Me("Zhangjieyinyong_AddInLast"),Boolean)
            End Get
            Set
                Me("Zhangjieyinyong_AddInLast") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default, stored apart from JoinCharIndex.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Zhangjieyinyong_JoinCharIndex() As String
            Get
                Return CType(Me("Zhangjieyinyong_JoinCharIndex"),String)
            End Get
            Set
                Me("Zhangjieyinyong_JoinCharIndex") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte with default 0, independent of ShowStyle.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Zhangjieyinyong_ShowStyle() As Byte
            Get
                Return CType(Me("Zhangjieyinyong_ShowStyle"),Byte)
            End Get
            Set
                Me("Zhangjieyinyong_ShowStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False, stored apart from TitleAddyinhao.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Zhangjieyinyong_TitleAddyinhao() As Boolean
            Get
                Return CType(Me("Zhangjieyinyong_TitleAddyinhao"),Boolean)
            End Get
            Set
                Me("Zhangjieyinyong_TitleAddyinhao") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False, so only True or False can be held here.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Zhangjieyinyong_YinyongStyle() As Boolean
            Get
                Return CType(Me("Zhangjieyinyong_YinyongStyle"),Boolean)
            End Get
            Set
                Me("Zhangjieyinyong_YinyongStyle") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False, kept apart from the Size and StartPoint settings that share the
        ''' TaskPane_FileNav prefix.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TaskPane_FileNavShown() As Boolean
            Get
                Return CType(Me("TaskPane_FileNavShown"),Boolean)
            End Get
            Set
                Me("TaskPane_FileNavShown") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False, read through the runtime Boolean conversion.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property HuyanPageBackground() As Boolean
            Get
                Return CType(Me("HuyanPageBackground"),Boolean)
            End Get
            Set
                Me("HuyanPageBackground") = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False; stored under its own key like every setting here.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property DataBaseUpdate() As Boolean
            Get
                Return CType(Me("DataBaseUpdate"),Boolean)
            End Get
            Set
                Me("DataBaseUpdate") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean starting False; Ver and VerInit are two separate keys.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Ver() As Boolean
            Get
                Return CType(Me("Ver"),Boolean)
            End Get
            Set
                Me("Ver") = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean with default False, independent of Ver.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property VerInit() As Boolean
            Get
                Return CType(Me("VerInit"),Boolean)
            End Get
            Set
                Me("VerInit") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default, returned exactly as stored.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CheckAddOneValue() As String
            Get
                Return CType(Me("CheckAddOneValue"),String)
            End Get
            Set
                Me("CheckAddOneValue") = value
            End Set
        End Property

        ''' <summary>
        ''' String with an empty default; the accessor does not check that a file exists.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CheckAddTabExcel_FileName() As String
            Get
                Return CType(Me("CheckAddTabExcel_FileName"),String)
            End Get
            Set
                Me("CheckAddTabExcel_FileName") = value
            End Set
        End Property

        ''' <summary>
        ''' The last setting, a String with an empty default; any structure inside the text is left
        ''' to the code that reads it.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ShortKeyStyles() As String
            Get
                ' The runtime string conversion returns the saved text unchanged and returns
                ' Nothing if the stored value is Nothing.
                Return CType(Me("ShortKeyStyles"),String)
            End Get
            Set
                Me("ShortKeyStyles") = value
            End Set
        End Property
    End Class
End Namespace
