''' <summary>
''' Holds one record's fields as auto-implemented read-write properties with no logic or validation;
''' applyDate and outDate are DateTime values, while authorizationDate is kept as a string and
''' authorizeStatus as a Boolean.
''' </summary>
Public Class CUserAccount

    Public Property id As Integer
    Public Property projectIndex As String
    Public Property projectName As String
    Public Property comanyName As String
    Public Property departement As String
    Public Property fenLei As String
    Public Property ename As String
    Public Property realMacID As String
    Public Property phone As String
    Public Property email As String
    Public Property softName As String
    Public Property macID As String
    Public Property applyDate As DateTime
    Public Property outDate As DateTime
    Public Property authorizationDate As String
    Public Property notes As String
    Public Property authorizeStatus As Boolean
    Public Property userKey As String


End Class
