' Wraps one JSON token for an invoice goods line and exposes its named members as strings. The
' token is kept as passed, and each property looks up its key and calls ToString at every read.
' Nothing is copied or checked when the object is built.
Imports Newtonsoft.Json.Linq
Public Class commodity
    '发票主体
    Dim invoice As JToken
    ''' <summary>
    ''' Nothing is validated here, so a wrong or incomplete token only shows up when a property is
    ''' first read.
    ''' </summary>
    Public Sub New(MyJToken As JToken)
        invoice = MyJToken
    End Sub
    ''' <summary>
    ''' 序号
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property item_no As String
        Get
            ' If the key is absent, the lookup gives Nothing and ToString throws; the same holds
            ' for every property below, each tied to its exact key spelling, such as
            ' "orign_nation".
            Return invoice("item_no").ToString()
        End Get
    End Property
    ''' <summary>
    ''' 总金额
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property price_total As String
        Get
            Return invoice("price_total").ToString()
        End Get
    End Property
    ''' <summary>
    ''' 税前单价
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property tax_free As String
        Get
            Return invoice("tax_free").ToString()
        End Get
    End Property
    ''' <summary>
    ''' 国别
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property orign_nation As String
        Get
            Return invoice("orign_nation").ToString()
        End Get
    End Property
    ''' <summary>
    ''' 海关代码
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property domestic_dest As String
        Get
            Return invoice("domestic_dest").ToString()
        End Get
    End Property
    ''' <summary>
    ''' 目的国/地区
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property dest_nation As String
        Get
            Return invoice("dest_nation").ToString()
        End Get
    End Property
    ''' <summary>
    ''' 商品名称
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property commodity_name As String
        Get
            Return invoice("commodity_name").ToString()
        End Get
    End Property
    ''' <summary>
    ''' 单位
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property amount_unit As String
        Get
            Return invoice("amount_unit").ToString()
        End Get
    End Property
    ''' <summary>
    ''' 货号
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property commodity_no As String
        Get
            Return invoice("commodity_no").ToString()
        End Get
    End Property
End Class
