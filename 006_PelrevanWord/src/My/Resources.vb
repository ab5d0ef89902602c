Option Strict On
Option Explicit On

' The add-in's resources, whose files are gone: images are blank placeholders, the icon is the
' system's, and each hidden message is the token "#" & its name.

Namespace My.Resources

    ''' <summary>
    ''' HideModuleName lets callers write My.Resources.DataSource without naming the Resources
    ''' module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        ''' <summary>
        ''' Each read builds a new 16 by 16 Bitmap in 32-bit ARGB with every pixel transparent
        ''' black; nothing is cached, so two reads give distinct objects and each caller owns the
        ''' one it gets, which holds GDI+ memory until disposed.
        ''' </summary>
        Friend ReadOnly Property DataSource() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        ''' <summary>
        ''' As with DataSource, every read makes a fresh blank 16 by 16 image, so comparing two
        ''' reads by reference is always False.
        ''' </summary>
        Friend ReadOnly Property LineStyle() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property SharedSource() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        ''' <summary>
        ''' Code that reads this property inside a loop allocates one Bitmap per pass; keeping the
        ''' first result avoids the repeated allocation.
        ''' </summary>
        Friend ReadOnly Property StartState() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property PasAppIco() As Global.System.Drawing.Icon
            Get
                ' The Icon(Icon, width, height) constructor takes the system application icon and
                ' picks the image closest to 16 by 16; a new Icon is made on every read.
                Return New Global.System.Drawing.Icon(Global.System.Drawing.SystemIcons.Application, 16, 16)
            End Get
        End Property

        ''' <summary>
        ''' From here to the end of the module each string property returns "#" followed by its own
        ''' name, the same token shape as ResS and BoxInt, so Characters_12134 gives
        ''' "#Characters_12134".
        ''' </summary>
        Friend ReadOnly Property Characters_12134() As String
            Get
                Return "#Characters_12134"
            End Get
        End Property

        Friend ReadOnly Property Characters_56388() As String
            Get
                Return "#Characters_56388"
            End Get
        End Property

        Friend ReadOnly Property Characters_78438() As String
            Get
                Return "#Characters_78438"
            End Get
        End Property

        Friend ReadOnly Property Characters_78470() As String
            Get
                Return "#Characters_78470"
            End Get
        End Property

        Friend ReadOnly Property Characters_78478() As String
            Get
                Return "#Characters_78478"
            End Get
        End Property

        Friend ReadOnly Property Common_Promp() As String
            Get
                Return "#Common_Promp"
            End Get
        End Property

        ''' <summary>
        ''' The literal must match the property name character for character to keep the
        ''' name-equals-token rule, which is easiest to break on long names such as this one.
        ''' </summary>
        Friend ReadOnly Property CSetDocumentDataAsDictionary_SetTableWidthAndCellAli_UpdateToExcel() As String
            Get
                Return "#CSetDocumentDataAsDictionary_SetTableWidthAndCellAli_UpdateToExcel"
            End Get
        End Property

        Friend ReadOnly Property FFormat_TableFormat_SaveTableWidth() As String
            Get
                Return "#FFormat_TableFormat_SaveTableWidth"
            End Get
        End Property

        Friend ReadOnly Property FFormat_TableFormat_SetCellAliThemeColor() As String
            Get
                Return "#FFormat_TableFormat_SetCellAliThemeColor"
            End Get
        End Property

        Friend ReadOnly Property FFormat_TableFormat_SumRowAddUnderLine() As String
            Get
                Return "#FFormat_TableFormat_SumRowAddUnderLine"
            End Get
        End Property

        Friend ReadOnly Property FTableAndSingleValue_TableNav() As String
            Get
                Return "#FTableAndSingleValue_TableNav"
            End Get
        End Property

        Friend ReadOnly Property FTableAndSingleValue_TableNav1() As String
            Get
                Return "#FTableAndSingleValue_TableNav1"
            End Get
        End Property

        Friend ReadOnly Property jds_midAllStr() As String
            Get
                Return "#jds_midAllStr"
            End Get
        End Property

        ''' <summary>
        ''' Being a property and not a constant, the value is produced at run time, so it cannot be
        ''' used where Visual Basic needs a Const, such as an attribute argument.
        ''' </summary>
        Friend ReadOnly Property MPelrevan_MessageBoxTitleError() As String
            Get
                Return "#MPelrevan_MessageBoxTitleError"
            End Get
        End Property

        Friend ReadOnly Property TbPrintTools_Tips_AllDataLost() As String
            Get
                Return "#TbPrintTools_Tips_AllDataLost"
            End Get
        End Property

        ''' <summary>
        ''' The msg properties keep the same rule with the prefix msg, so msg105888 yields
        ''' "#msg105888"; the digits are not parsed here.
        ''' </summary>
        Friend ReadOnly Property msg105888() As String
            Get
                Return "#msg105888"
            End Get
        End Property

        ''' <summary>
        ''' msg12134 and Characters_12134 share digits but return different tokens, "#msg12134" and
        ''' "#Characters_12134", because the whole name is used.
        ''' </summary>
        Friend ReadOnly Property msg12134() As String
            Get
                Return "#msg12134"
            End Get
        End Property

        Friend ReadOnly Property msg130878() As String
            Get
                Return "#msg130878"
            End Get
        End Property

        Friend ReadOnly Property msg130960() As String
            Get
                Return "#msg130960"
            End Get
        End Property

        Friend ReadOnly Property msg131072() As String
            Get
                Return "#msg131072"
            End Get
        End Property

        Friend ReadOnly Property msg131100() As String
            Get
                Return "#msg131100"
            End Get
        End Property

        Friend ReadOnly Property msg13740() As String
            Get
                Return "#msg13740"
            End Get
        End Property

        Friend ReadOnly Property msg55860() As String
            Get
                Return "#msg55860"
            End Get
        End Property

        Friend ReadOnly Property msg56388() As String
            Get
                Return "#msg56388"
            End Get
        End Property

        Friend ReadOnly Property msg78688() As String
            Get
                Return "#msg78688"
            End Get
        End Property

        Friend ReadOnly Property msg83074() As String
            Get
                Return "#msg83074"
            End Get
        End Property

        Friend ReadOnly Property R92() As String
            Get
                Return "#R92"
            End Get
        End Property

        ''' <summary>
        ''' sdhk67 is the last module member; a string added here keeps the rule only if its literal
        ''' is "#" plus its name.
        ''' </summary>
        Friend ReadOnly Property sdhk67() As String
            Get
                Return "#sdhk67"
            End Get
        End Property

    End Module

    ''' <summary>
    ''' PubResource is a class, not a module, so HideModuleName does not reach it and callers must
    ''' write PubResource.ZWSJ in full.
    ''' </summary>
    Friend NotInheritable Class PubResource
        ''' <summary>
        ''' Shared, so no instance is needed; the getter returns the token of its own name, like the
        ''' module's strings.
        ''' </summary>
        Friend Shared ReadOnly Property ZWSJ() As String
            Get
                Return "#ZWSJ"
            End Get
        End Property
    End Class
End Namespace
