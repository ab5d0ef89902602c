Imports Pelrevan.Word
Namespace Global.WordTableInterop
    ''' <summary>
    ''' Declares a module with no members, so it adds nothing callable to WordTableInterop.
    ''' </summary>
    Module WordTableUtils
    End Module
End Namespace
