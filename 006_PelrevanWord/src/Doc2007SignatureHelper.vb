''' <summary>The Word application that the add-in runs in.</summary>
Friend NotInheritable Class Doc2007SignatureHelper
    Friend Shared ReadOnly Property GetActiveWordApp As Microsoft.Office.Interop.Word.Application
        Get
            Return Pq8E0XGGov49QmYO0j.AppGlobals.WordApplication
        End Get
    End Property
End Class
