Partial Class FFormat_PageSet
    ''' <summary>The Word application the page settings are applied in.</summary>
    Private ReadOnly Property app As Microsoft.Office.Interop.Word.Application
        Get
            Return WordAddin.AppGlobals.WordApplication
        End Get
    End Property
End Class
