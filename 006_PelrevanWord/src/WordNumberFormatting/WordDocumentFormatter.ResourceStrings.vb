' Looks up an integer key in the shared resource table; callers cast the result to String.
Imports Pelrevan.Word
Namespace Global.WordNumberFormatting
Partial Module WordDocumentFormatter
    Friend Function GetResourceString(Value As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(Value)
    End Function
End Module
End Namespace
