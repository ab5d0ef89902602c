' Declares two property-only classes: one holds invoice type, code and number strings plus their
' confirmation copies, the other pairs a row number with text.
Imports AipSdk
Imports Newtonsoft.Json
Imports System.Web

'在线文字识别
Public Class Cwords_result
    Public Property ServiceType As String
    Public Property InvoiceType As String
    Public Property InvoiceTypeOrg As String
    Public Property InvoiceCode As String
    Public Property InvoiceNum As String
    Public Property InvoiceCodeConfirm As String
    Public Property InvoiceNumConfirm As String
End Class
Public Class CCommodityUnit '货物/劳务名称
    ''' <summary>
    ''' Row is not range-checked, so any integer can be stored.
    ''' </summary>
    Public Property Row As Integer
    Public Property word As String
End Class
