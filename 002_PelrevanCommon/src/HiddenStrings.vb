''' <summary>
''' The project's hidden strings (numeric string-table lookups and named resources whose text is not in
''' the code). Each lookup gives the token "#" &amp; id, or "#" &amp; name for a named one.
''' </summary>
Public Module HiddenText
    Public Function AppErrInfo(ByVal id As Integer) As String
        ' For id 42 this returns "#42", and a negative id keeps its sign, so -1 gives "#-1".
        Return "#" & id
    End Function

    Public Function GetStrShow(ByVal id As Integer) As String
        Return "#" & id
    End Function
End Module

Public Class Language
    Public Shared Function GetLanguage(ByVal id As Integer) As String
        Return "#" & id
    End Function
End Class

Public Class CLanguageRes
    ''' <summary>
    ''' Instance is created once, and every access returns that same object. Its properties are set
    ''' at construction and never change.
    ''' </summary>
    Public Shared ReadOnly Property Instance As New CLanguageRes
    ''' <summary>
    ''' Used as the caption of the error message boxes shown during the table update.
    ''' </summary>
    Public ReadOnly Property Msg3558 As String = "#3558"
    ''' <summary>
    ''' Formatted with the running table count whenever an update error is recorded.
    ''' </summary>
    Public ReadOnly Property Msg7062 As String = "#7062"
    ''' <summary>
    ''' Formatted with the workbook path and sheet name to build the merge-cell cache key.
    ''' </summary>
    Public ReadOnly Property Msg10048 As String = "#10048"
End Class

Public Class MyString
    Public Shared ReadOnly Property Constring2 As String = "#Constring2"
End Class

Public Class ConstantString
    Public Shared ReadOnly Property Constant_ERROR As String = "#Constant_ERROR"
End Class

Public Class ClsMsg
    Public Shared ReadOnly Property Info As String = "#Info"
End Class

Public Class LocalRes
    Public Shared ReadOnly Property PDFTableDescr As String = "#PDFTableDescr"
End Class

Public Class CRegDiyString
    ''' <summary>
    ''' When this text appears in a named range's formula, UpdateOneTable treats the range as
    ''' missing with code 0.
    ''' </summary>
    Public Shared ReadOnly Property b9UtZnWDOZ As String = "#b9UtZnWDOZ"
End Class

Partial Public Class CWordTableTitleInfo
    Public Shared ReadOnly Property TableTitleRegName As String = "#TableTitleRegName"
End Class

Namespace Xml_Constant
    Public Class LineDefColor
        Public Const Good_54_B90F815 As String = "#Good_54_B90F815"
        Public Const N_217 As String = "#N_217"
        Public Const Zero_1B6F87B53 As String = "#Zero_1B6F87B53"
    End Class
End Namespace

Namespace My.Resources
    ''' <summary>
    ''' HideModuleName keeps the module's name out of IntelliSense, so its members appear directly
    ''' under My.Resources.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property Excel_NotFind_Err As String = "#Excel_NotFind_Err"
    End Module

    Friend Class UpdateMsg
        Friend Shared ReadOnly Property UpdateTableError As String = "#UpdateTableError"
    End Class
End Namespace

Partial Public Class CWriteExcelToWord_xml
    Partial Friend NotInheritable Class TableUpdater
        Private Shared Function m8LbY32JHXEPdvKO12b(ByVal id As Integer) As String
            Return "#" & id
        End Function
    End Class
End Class
