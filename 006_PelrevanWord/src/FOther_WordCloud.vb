''' <summary>
''' Declares an empty public class that defines no members of its own.
''' </summary>
Public Class FOther_WordCloud

End Class
