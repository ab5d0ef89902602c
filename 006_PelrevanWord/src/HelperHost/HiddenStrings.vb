' The add-in's own string table is gone. Every numbered lookup the code makes ends in
' ResourceLookup.ResourceStrings.BoxInt, which returns the token "#" & id; lookups that
' must give an image or other object give Nothing.

Namespace Global.ResourceLookup
    ''' <summary>
    ''' Every numbered lookup in this file ends in BoxInt, so the token form is set in one place and
    ''' each wrapper below returns the same text for the same id.
    ''' </summary>
    Public NotInheritable Class ResourceStrings
        ''' <summary>
        ''' The &amp; operator turns id into its decimal text, so the result is a String boxed as
        ''' Object and never Nothing: BoxInt(13294) gives "#13294", BoxInt(0) gives "#0" and
        ''' BoxInt(-5) gives "#-5".
        ''' </summary>
        Public Shared Function BoxInt(id As Integer) As Object
            Return "#" & id
        End Function
    End Class
End Namespace

Namespace Global.Pelrevan.Language
    Public NotInheritable Class Language
        Public Shared Function GetMsgByNumber(id As Integer) As String
            ' CStr here only unboxes a String and so cannot throw; GetMsgByNumber(42) returns
            ' "#42", exactly the text BoxInt gives.
            Return CStr(ResourceLookup.ResourceStrings.BoxInt(id))
        End Function
    End Class
End Namespace

''' <summary>
''' LanguageHelper, RM_str and CRes differ only in name: each casts the BoxInt result to String, so
''' getInfo(7), Str(7) and GetString(7) all return "#7".
''' </summary>
Friend NotInheritable Class LanguageHelper
    Friend Shared Function getInfo(id As Integer) As String
        Return CStr(ResourceLookup.ResourceStrings.BoxInt(id))
    End Function
End Class

Friend NotInheritable Class RM_str
    Friend Shared Function Str(id As Integer) As String
        Return CStr(ResourceLookup.ResourceStrings.BoxInt(id))
    End Function
End Class

Friend NotInheritable Class CRes
    Friend Shared Function GetString(id As Integer) As String
        Return CStr(ResourceLookup.ResourceStrings.BoxInt(id))
    End Function
End Class

''' <summary>Named messages; each value is the token of its name.</summary>
Friend NotInheritable Class ResS
    ''' <summary>
    ''' Each value is "#" followed by the member's own name, the same shape BoxInt gives for
    ''' numbers; renaming a member without its literal would break that match.
    ''' </summary>
    Friend Const AppName As String = "#AppName"
    Friend Const Completed As String = "#Completed"
    Friend Const NextTable As String = "#NextTable"
    Friend Const PreviousTable As String = "#PreviousTable"
    Friend Const SearchingeTableNo As String = "#SearchingeTableNo"
End Class

Partial Public Class Addin
    ''' <summary>
    ''' Unlike the String wrappers above, this and the Object-typed lookups below return the boxed
    ''' value uncast; callers that need text convert it, and the value is never Nothing.
    ''' </summary>
    Friend Shared Function GetLocalizedText(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class

Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Friend Shared Function GetString(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class

Partial Public Class FFormat_ParFormatApply
    Friend Shared Function LookupString(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class

Partial Public Class FMakeTemplate_Elrazo
    Friend Shared Function LookupResource(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class

Partial Public Class FMakeTemplate_FenBuMTemplate
    ''' <summary>
    ''' CreateItem builds nothing: it returns the same token as every other numbered lookup, so
    ''' CreateItem(5) is "#5".
    ''' </summary>
    Friend Shared Function CreateItem(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class

Partial Public Class CToolUtils
    Friend Shared Function GetResourceString(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class

Partial Public Class FAduitTools_PdfMergeAndSplit
    Friend Shared Function GetResourceString(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class

Partial Public Class ADXWordTaskPane_JiaoyanResult
    ''' <summary>
    ''' Ids are not scoped per class: GetIndexedResource(100) here and getval(100) below both give
    ''' "#100".
    ''' </summary>
    Friend Shared Function GetIndexedResource(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class

Partial Public Class ADXWordTaskPane_Favorites
    Friend Shared Function getval(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class

Partial Public Class CBackOpenWordObjects
    ''' <summary>The text of a message key (a ResS name); the key is already its token.</summary>
    Friend Shared Function GetResString(key As String) As String
        ' Passing ResS.Completed returns "#Completed" unchanged; a Nothing key comes back as
        ' Nothing.
        Return key
    End Function
End Class

Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal
    Friend Shared Function GetResString(key As String) As String
        Return key
    End Function

    ''' <summary>
    ''' The Integer overload yields a token string, while the two-argument overload ignores both
    ''' arguments; the argument count picks the overload.
    ''' </summary>
    Friend Shared Function GetResourceObject(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function

    ''' <summary>Images and other objects of the lost resources: none.</summary>
    Friend Shared Function GetResourceObject(resources As Object, name As Object) As Object
        ' The result is Nothing whatever resources and name are, so a caller that uses it as an
        ' image must test for Nothing first.
        Return Nothing
    End Function
End Class

Partial Public Class ADXWordTaskPane_ShareVBA
    Friend Shared Function GetResourceObject(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function

    Friend Shared Function GetResourceObject(resources As Object, name As Object) As Object
        Return Nothing
    End Function
End Class

Partial Public Class ADXWordTaskPane_EWdiff
    Friend Shared Function GetResourceObject(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function

    Friend Shared Function GetResourceObject(resources As Object, name As Object) As Object
        Return Nothing
    End Function
End Class

Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Friend Shared Function GetResourceObject(id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function

    ''' <summary>
    ''' kind is ignored: bulidString(1, 12) and bulidString(9, 12) both return "#12", and the nested
    ''' PublicFunc.bulidString gives the same text.
    ''' </summary>
    Friend Shared Function bulidString(kind As Integer, id As Integer) As String
        Return CStr(ResourceLookup.ResourceStrings.BoxInt(id))
    End Function

    Friend NotInheritable Class PublicFunc
        Friend Shared Function bulidString(kind As Integer, id As Integer) As String
            Return CStr(ResourceLookup.ResourceStrings.BoxInt(id))
        End Function
    End Class

    Friend Shared Function GetResourceObject(resources As Object, name As Object) As Object
        Return Nothing
    End Function
End Class

Namespace BaseFunction
    ''' <summary>The keyed lookup FFormat_Set reads at creation (key = the add-in folder).</summary>
    Friend NotInheritable Class veri
        ''' <summary>
        ''' key is never read, so any folder path, or Nothing, gives the same result; GetValue(path,
        ''' 3) returns "#3".
        ''' </summary>
        Friend Shared Function GetValue(key As Object, id As Integer) As String
            Return CStr(ResourceLookup.ResourceStrings.BoxInt(id))
        End Function
    End Class
End Namespace
