' The columns the chapter-reference check of the ZhangjieYinyong pane shows for each reference.
Partial Public Class BookmarkUpdate
    ''' <summary>The rule part of the variable name (its field 0).</summary>
    Public Property RuleName As String
    ''' <summary>The reference as written in the field code.</summary>
    Public Property Fname As String
    ''' <summary>The chapter bookmark the reference points at.</summary>
    Public Property BandName As String
    ''' <summary>The end level and the changes-with-chapters flag, as "level|flag".</summary>
    Public Property Tiaojian As String
    ''' <summary>The text the reference shows now.</summary>
    Public Property Reftext As String
    ''' <summary>The text the chapter heading gives now; empty when the bookmark is gone.</summary>
    Public Property Title As String
    ''' <summary>True when the shown text is the heading text.</summary>
    Public Property IsSameName As Boolean
End Class
