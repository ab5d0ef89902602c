' 001's own string table is gone. Every numbered lookup the code makes ends in
' MessageCatalog.ResourceStrings.QYckCMcPOI, which returns the token "#" & id.

Namespace Global.MessageCatalog
    ''' <summary>
    ''' GetString and GetMsg forward to QYckCMcPOI unchanged, so one id gives the same text
    ''' whichever of them a caller uses.
    ''' </summary>
    Public NotInheritable Class ResourceStrings
        Public Shared Function QYckCMcPOI(id As Integer) As String
            Return "#" & id
        End Function

        Public Shared Function GetString(id As Integer) As String
            Return QYckCMcPOI(id)
        End Function

        Public Shared Function GetMsg(id As Integer) As String
            Return QYckCMcPOI(id)
        End Function
    End Class
End Namespace

Partial Module MPublic
    ''' <summary>
    ''' MPublic.GetLanguage, PubClass.GetLanguage and FRegMain.LookupString all end here, so an id
    ''' maps to the same token from every caller.
    ''' </summary>
    Public Function GetLanguage(id As Integer) As String
        Return MessageCatalog.ResourceStrings.QYckCMcPOI(id)
    End Function
End Module

Public NotInheritable Class PubClass
    Public Shared Function GetLanguage(id As Integer) As String
        Return MessageCatalog.ResourceStrings.QYckCMcPOI(id)
    End Function
End Class

Partial Public Class FRegMain
    ''' <summary>
    ''' Distinct ids give distinct, non-empty tokens, such as "#62" and "#2030", so OnFormLoad's
    ''' LookupString(2002) test picks tab 1, and the keys BuildRegistrationInfo adds never collide.
    ''' </summary>
    Private Shared Function LookupString(id As Integer) As String
        Return MessageCatalog.ResourceStrings.QYckCMcPOI(id)
    End Function
End Class
