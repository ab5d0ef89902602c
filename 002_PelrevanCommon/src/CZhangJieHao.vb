' Declares an empty public class that defines no members.
Imports DocumentFormat.OpenXml
Public Class CZhangJieHao
End Class
