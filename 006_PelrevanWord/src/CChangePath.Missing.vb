Partial Public Class CChangePath
    ''' <summary>The Word application, as CChangePath reaches it.</summary>
    Private NotInheritable Class WordMain
        Friend Shared ReadOnly Property msg As Microsoft.Office.Interop.Word.Application
            Get
                Return WordAddin.AppGlobals.WordApplication
            End Get
        End Property
    End Class
End Class
