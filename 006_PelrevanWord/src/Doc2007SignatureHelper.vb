''' <summary>The Word application that the add-in runs in.</summary>
Friend NotInheritable Class Doc2007SignatureHelper
    Friend Shared ReadOnly Property GetActiveWordApp As Microsoft.Office.Interop.Word.Application
        Get
            Return WordAddin.AppGlobals.WordApplication
        End Get
    End Property
End Class
