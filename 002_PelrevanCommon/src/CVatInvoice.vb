''' <summary>
'''     增值税发票基类
''' </summary>
Public Class CVatInvoice
    ''' <summary>
    ''' Takes the raw recognition response text and the location of the scanned image. Nothing is
    ''' checked here, so a malformed response fails at construction rather than later in a getter.
    ''' </summary>
    Sub New(Jsonstr As String, MyPath As String)
        ' Only the object under "words_result" is kept, and every property below reads from it. If
        ' that value is an array or some other non-object token, the cast throws
        ' InvalidCastException. A missing key leaves JsonData as Nothing.
        JsonData = CType(Newtonsoft.Json.Linq.JObject.Parse(Jsonstr)("words_result"), Newtonsoft.Json.Linq.JObject)
        ' The path is stored exactly as passed. It is not checked against the file system, so a
        ' path to a file that does not exist is still accepted.
        Imagepath = MyPath
    End Sub

    ''' <summary>
    '''     图片存放地址
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Imagepath As String
    ''' <summary>
    '''     返回图片名称
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Imagename As String
        Get
            ' Only the last path segment is returned. For example, "scans\inv01.jpg" gives
            ' "inv01.jpg", and a path ending in a separator gives an empty name.
            Return System.IO.Path.GetFileName(Imagepath)
        End Get
    End Property

    ''' <summary>
    ''' This is the single shared source for all getters. No getter caches a parsed result: each one
    ''' looks up its key again on every call.
    ''' </summary>
    Private JsonData As Newtonsoft.Json.Linq.JObject

    ''' <summary>
    '''     返回货物或应税劳务、服务数量 只做计数作用
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Commoditycount As Byte
        Get
            ' The eight commodity columns are each rebuilt from the JSON here. A column whose key
            ' is absent contributes 1, because of the {0, ""} placeholder, while an empty array
            ' contributes 0.
            Dim Bytes = New List(Of Byte)
            ' Each Integer count is narrowed to Byte, so a column holding more than 255 entries
            ' cannot be represented here.
            Bytes.AddRange({CommodityName.Count, CommodityType.Count, CommodityUnit.Count, CommodityNum.Count,
                            CommodityPrice.Count, CommodityAmount.Count, CommodityTaxRate.Count, CommodityTax.Count})
            ' The widest column decides the row count. For example, 3 names and 2 tax rates give
            ' 3. If no commodity key is present at all, the result is 1, not 0.
            Return Bytes.Max
        End Get
    End Property

    ''' <summary>
    '''     获取商品信息 返回升序字典
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns></returns>
    Private Function GetCommodityInfo(key As String) As Dictionary(Of Byte, String)
        ' A missing key yields one entry with key 0 and an empty value. Key 0 therefore marks
        ' "column absent", since real items start at 1.
        If JsonData(key) Is Nothing Then
            Return New Dictionary(Of Byte, String) From {{0, ""}}
        Else
            Dim ReturnDic = New Dictionary(Of Byte, String)
            ' The value must be a JSON array. Any other token type makes this cast throw.
            Dim jsa = CType(JsonData(key), Newtonsoft.Json.Linq.JArray)
            ' The index is a Byte, so it counts up to 255. Items are inserted in array order,
            ' which is what keeps the dictionary's keys ascending.
            Dim i As Byte = 0
            For Each token In jsa
                ' The index is incremented before the Add, so the first array element gets key 1
                ' and the keys run 1..n with no gaps. For example, three tokens give keys 1, 2 and
                ' 3.
                i += 1
                ' Each array element is expected to be an object with a "words" member. An element
                ' without it gives Nothing, and calling ToString on that throws.
                ReturnDic.Add(i, token("words").ToString)
            Next
            Return ReturnDic

        End If
    End Function

    ''' <summary>
    '''     获取商品名称 返回商品名称集合
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property CommodityName As Dictionary(Of Byte, String)
        Get
            ' Each read builds a fresh dictionary from the JSON, so changing the returned
            ' dictionary does not affect later reads.
            Return GetCommodityInfo("CommodityName")
        End Get
    End Property

    ''' <summary>
    '''     获取商品类型 返回商品类型集合
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property CommodityType As Dictionary(Of Byte, String)
        Get
            Return GetCommodityInfo("CommodityType")
        End Get
    End Property

    ''' <summary>
    '''     获取商品单位 返回商品单位集合
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property CommodityUnit As Dictionary(Of Byte, String)
        Get
            Return GetCommodityInfo("CommodityUnit")
        End Get
    End Property

    ''' <summary>
    '''     获取商品数量 返回商品数量集合
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property CommodityNum As Dictionary(Of Byte, String)
        Get
            Return GetCommodityInfo("CommodityNum")
        End Get
    End Property

    ''' <summary>
    '''     获取单价 返回商品单价集合
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property CommodityPrice As Dictionary(Of Byte, String)
        Get
            Return GetCommodityInfo("CommodityPrice")
        End Get
    End Property

    ''' <summary>
    '''     获取金额 返回商品金额集合
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property CommodityAmount As Dictionary(Of Byte, String)
        Get
            Return GetCommodityInfo("CommodityAmount")
        End Get
    End Property

    ''' <summary>
    '''     获取税率 返回商品税率集合
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property CommodityTaxRate As Dictionary(Of Byte, String)
        Get
            Return GetCommodityInfo("CommodityTaxRate")
        End Get
    End Property

    ''' <summary>
    '''     获取税额 返回商品税额集合
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property CommodityTax As Dictionary(Of Byte, String)
        Get
            Return GetCommodityInfo("CommodityTax")
        End Get
    End Property

    ''' <summary>
    ''' The scalar properties below share one pattern. The getter returns the JSON value under a
    ''' fixed key, or an empty value when the key is absent, and overwrites the backing field on the
    ''' way.
    ''' </summary>
    Private _InvoiceNum As String
    ''' <summary>
    '''     发票号 读取用途
    ''' </summary>
    ''' <returns></returns>
    Public Property InvoiceNum As String
        Get
            ' The getter chooses its result from the JSON alone. A value written through the
            ' setter is kept in _InvoiceNum but never returned, and InvoiceNumConfirm is the
            ' property that reads a written value back.
            If JsonData(("InvoiceNum")) IsNot Nothing Then
                _InvoiceNum = JsonData(("InvoiceNum")).ToString
                Return _InvoiceNum
            End If
            ' An absent key gives String.Empty, not Nothing. A key holding an empty string cannot
            ' be told apart from a missing one.
            Return String.Empty
        End Get
        Set
            _InvoiceNum = Value
        End Set
    End Property

    Private _InvoiceNumConfirm As String
    ''' <summary>
    '''     另起写一个发票号属性用于写入后读取
    ''' </summary>
    ''' <returns></returns>
    Public Property InvoiceNumConfirm As String
        Get
            ' A value set through the setter takes precedence over the JSON. Setting an empty
            ' string returns that empty string, while setting Nothing falls back to the
            ' "InvoiceNum-Confirm" key.
            If _InvoiceNumConfirm IsNot Nothing Then Return _InvoiceNumConfirm
            ' The JSON key carries a "-Confirm" suffix. It is separate from "InvoiceNum", so the
            ' two properties can hold different numbers.
            Dim Contain_flag = JsonData(("InvoiceNum-Confirm")) IsNot Nothing
            If Contain_flag Then
                Return JsonData(("InvoiceNum-Confirm")).ToString
            End If
            Return String.Empty
        End Get
        Set
            _InvoiceNumConfirm = Value
        End Set
    End Property

    Private _SellerName As String
    ''' <summary>
    '''     销售方名称
    ''' </summary>
    ''' <returns></returns>
    Public Property SellerName As String
        Get
            Dim Contain_flag = JsonData(("SellerName")) IsNot Nothing
            If Contain_flag Then
                _SellerName = JsonData(("SellerName")).ToString
                Return _SellerName
            End If
            Return String.Empty
        End Get
        Set
            _SellerName = Value
        End Set
    End Property

    Private _SellerBank As String
    ''' <summary>
    '''     销售方开户行
    ''' </summary>
    ''' <returns></returns>
    Public Property SellerBank As String
        Get
            Dim Contain_flag = JsonData(("SellerBank")) IsNot Nothing
            If Contain_flag Then
                _SellerBank = JsonData(("SellerBank")).ToString
                Return _SellerBank
            End If
            Return String.Empty
        End Get
        Set
            _SellerBank = Value
        End Set
    End Property

    Private _Checker As String
    ''' <summary>
    '''     收款人
    ''' </summary>
    ''' <returns></returns>
    Public Property Checker As String
        Get
            ' The lookup key is the Chinese label "收款人", not an English key like the neighbouring
            ' properties use. Payee below reads the separate "Payee" key.
            Dim Contain_flag = JsonData(("收款人")) IsNot Nothing
            If Contain_flag Then
                _Checker = JsonData(("收款人")).ToString
                Return _Checker
            End If
            Return String.Empty
        End Get
        Set
            _Checker = Value
        End Set
    End Property

    Private _TotalAmount As Double
    ''' <summary>
    '''     价税合计
    ''' </summary>
    ''' <returns></returns>
    Public Property TotalAmount As Double
        Get
            ' A JSON null is a token, not Nothing, so it passes this check. Empty text or text
            ' that is not a number gives 0, as in TotalTax and AmountInFiguers.
            Dim Contain_flag = JsonData(("TotalAmount")) IsNot Nothing
            ' ParsedAmount receives the parsed value only if TryParse succeeds. Otherwise the
            ' backing field keeps whatever it held before.
            Dim ParsedAmount As Double
            ' Double.TryParse with no style or culture uses the current culture and accepts
            ' thousands separators. Under a culture with "." as the decimal mark, "1,234.50" gives
            ' 1234.5, while text with a currency sign such as "¥100" fails and yields 0.
            If Contain_flag AndAlso Double.TryParse(JsonData(("TotalAmount")).ToString, ParsedAmount) Then
                _TotalAmount = ParsedAmount
                Return _TotalAmount
            End If
            Return 0.0
        End Get
        Set
            _TotalAmount = Value
        End Set
    End Property

    Private _InvoiceDate As String
    ''' <summary>
    '''     开票日期
    ''' </summary>
    ''' <returns></returns>
    Public Property InvoiceDate As String
        Get
            Dim Contain_flag = JsonData(("InvoiceDate")) IsNot Nothing
            If Contain_flag Then
                _InvoiceDate = JsonData(("InvoiceDate")).ToString
                Return _InvoiceDate
            End If
            Return String.Empty
        End Get
        Set
            _InvoiceDate = Value
        End Set
    End Property

    Private _PurchaserName As String
    ''' <summary>
    '''     采购方
    ''' </summary>
    ''' <returns></returns>
    Public Property PurchaserName As String
        Get
            Dim Contain_flag = JsonData(("PurchaserName")) IsNot Nothing
            If Contain_flag Then
                _PurchaserName = JsonData(("PurchaserName")).ToString
                Return _PurchaserName
            End If
            Return String.Empty
        End Get
        Set
            _PurchaserName = Value
        End Set
    End Property

    Private _Province As String
    ''' <summary>
    '''     省市自治区 防止源文件丢失地方
    ''' </summary>
    ''' <returns></returns>
    Public Property Province As String
        Get
            ' The key is the Chinese label "省市自治区". When it is absent, the result is an empty
            ' string like every other text field.
            Dim Contain_flag = JsonData(("省市自治区")) IsNot Nothing
            If Contain_flag Then
                _Province = JsonData(("省市自治区")).ToString
                Return _Province
            End If
            Return String.Empty
        End Get
        Set
            _Province = Value
        End Set
    End Property

    Private _PurchaserBank As String
    ''' <summary>
    '''     购买方开户行
    ''' </summary>
    ''' <returns></returns>
    Public Property PurchaserBank As String
        Get
            Dim Contain_flag = JsonData(("PurchaserBank")) IsNot Nothing
            If Contain_flag Then
                _PurchaserBank = JsonData(("PurchaserBank")).ToString
                Return _PurchaserBank
            End If
            Return String.Empty
        End Get
        Set
            _PurchaserBank = Value
        End Set
    End Property

    Private _Password As String
    ''' <summary>
    '''     密码区
    ''' </summary>
    ''' <returns></returns>
    Public Property Password As String
        Get
            Dim Contain_flag = JsonData(("Password")) IsNot Nothing
            If Contain_flag Then
                _Password = JsonData(("Password")).ToString
                Return _Password
            End If
            Return String.Empty
        End Get
        Set
            _Password = Value
        End Set
    End Property

    Private _SellerAddress As String
    ''' <summary>
    '''     销售方地址
    ''' </summary>
    ''' <returns></returns>
    Public Property SellerAddress As String
        Get
            Dim Contain_flag = JsonData(("SellerAddress")) IsNot Nothing
            If Contain_flag Then
                _SellerAddress = JsonData(("SellerAddress")).ToString
                Return _SellerAddress
            End If
            Return String.Empty
        End Get
        Set
            _SellerAddress = Value
        End Set
    End Property

    Private _PurchaserAddress As String
    ''' <summary>
    '''     购买方地址
    ''' </summary>
    ''' <returns></returns>
    Public Property PurchaserAddress As String
        Get
            Dim Contain_flag = JsonData(("PurchaserAddress")) IsNot Nothing
            If Contain_flag Then
                _PurchaserAddress = JsonData(("PurchaserAddress")).ToString
                Return _PurchaserAddress
            End If
            Return String.Empty
        End Get
        Set
            _PurchaserAddress = Value
        End Set
    End Property

    Private _InvoiceCode As String
    ''' <summary>
    '''     发票代码
    ''' </summary>
    ''' <returns></returns>
    Public Property InvoiceCode As String
        Get
            Dim Contain_flag = JsonData(("InvoiceCode")) IsNot Nothing
            If Contain_flag Then
                _InvoiceCode = JsonData(("InvoiceCode")).ToString
                Return _InvoiceCode
            End If
            Return String.Empty
        End Get
        Set
            _InvoiceCode = Value
        End Set
    End Property

    Private _InvoiceCodeConfirm As String
    ''' <summary>
    '''     发票代码 校准误读区分1与7
    ''' </summary>
    ''' <returns></returns>
    Public Property InvoiceCodeConfirm As String
        Get
            ' Unlike InvoiceNumConfirm, this getter never returns the set value. It always reads
            ' the "InvoiceCode-Confirm" key and returns an empty string when that key is missing.
            Dim Contain_flag = JsonData(("InvoiceCode-Confirm")) IsNot Nothing
            If Contain_flag Then
                _InvoiceCodeConfirm = JsonData(("InvoiceCode-Confirm")).ToString
                Return _InvoiceCodeConfirm
            End If
            Return String.Empty
        End Get
        Set
            _InvoiceCodeConfirm = Value
        End Set
    End Property

    Private _Payee As String
    ''' <summary>
    '''     收款人
    ''' </summary>
    ''' <returns></returns>
    Public Property Payee As String
        Get
            ' This reads the "Payee" key, which is independent of the "收款人" key that Checker
            ' reads.
            Dim Contain_flag = JsonData(("Payee")) IsNot Nothing
            If Contain_flag Then
                _Payee = JsonData(("Payee")).ToString
                Return _Payee
            End If
            Return String.Empty
        End Get
        Set
            _Payee = Value
        End Set
    End Property

    Private _PurchaserRegisterNum As String
    ''' <summary>
    '''     购买方识别号
    ''' </summary>
    ''' <returns></returns>
    Public Property PurchaserRegisterNum As String
        Get
            Dim Contain_flag = JsonData(("PurchaserRegisterNum")) IsNot Nothing
            If Contain_flag Then
                _PurchaserRegisterNum = JsonData(("PurchaserRegisterNum")).ToString
                Return _PurchaserRegisterNum
            End If
            Return String.Empty
        End Get
        Set
            _PurchaserRegisterNum = Value
        End Set
    End Property

    Private _InvoiceType As String
    ''' <summary>
    '''     可能是为空的
    ''' </summary>
    ''' <returns></returns>
    Public Property InvoiceType As String
        Get
            ' When InvoiceType is missing, callers get String.Empty rather than Nothing, so a
            ' check for Nothing never catches the absent case.
            Dim Contain_flag = JsonData(("InvoiceType")) IsNot Nothing
            If Contain_flag Then
                _InvoiceType = JsonData(("InvoiceType")).ToString
                Return _InvoiceType
            End If
            Return String.Empty
        End Get
        Set
            _InvoiceType = Value
        End Set
    End Property

    Private _SellerRegisterNum As String
    ''' <summary>
    '''     销售方识别号
    ''' </summary>
    ''' <returns></returns>
    Public Property SellerRegisterNum As String
        Get
            Dim Contain_flag = JsonData(("SellerRegisterNum")) IsNot Nothing
            If Contain_flag Then
                _SellerRegisterNum = JsonData(("SellerRegisterNum")).ToString
                Return _SellerRegisterNum
            End If
            Return String.Empty
        End Get
        Set
            _SellerRegisterNum = Value
        End Set
    End Property

    Private _TotalTax As Double
    ''' <summary>
    '''     合计税额
    ''' </summary>
    ''' <returns></returns>
    Public Property TotalTax As Double
        Get
            ' This follows the same parse-or-zero rule as TotalAmount. For example, "12.34" gives
            ' 12.34, but "12.34元" fails to parse and gives 0.
            Dim Contain_flag = JsonData(("TotalTax")) IsNot Nothing
            Dim ParsedTax As Double
            ' A result of 0.0 cannot distinguish a real zero tax from a missing or unparsable one.
            If Contain_flag AndAlso Double.TryParse(JsonData(("TotalTax")).ToString, ParsedTax) Then
                _TotalTax = ParsedTax
                Return _TotalTax
            End If
            Return 0.0
        End Get
        Set
            _TotalTax = Value
        End Set
    End Property

    Private _AmountInFiguers As Double
    ''' <summary>
    '''     小写金额
    ''' </summary>
    ''' <returns></returns>
    Public Property AmountInFiguers As Double
        Get
            Dim Contain_flag = JsonData(("AmountInFiguers")) IsNot Nothing
            Dim ParsedAmount As Double
            ' The "AmountInFiguers" key is matched exactly as spelled, so JSON using a differently
            ' spelled key would always give 0.
            If Contain_flag AndAlso Double.TryParse(JsonData(("AmountInFiguers")).ToString, ParsedAmount) Then
                _AmountInFiguers = ParsedAmount
                Return _AmountInFiguers
            End If
            Return 0.0
        End Get
        Set
            _AmountInFiguers = Value
        End Set
    End Property

    Private _Remarks As String
    ''' <summary>
    '''     发票备注
    ''' </summary>
    ''' <returns></returns>
    Public Property Remarks As String
        Get
            ' JToken.ToString returns plain text for a string value. If Remarks arrives as an
            ' array or object, the result is that token's JSON text instead.
            Dim Contain_flag = JsonData(("Remarks")) IsNot Nothing
            If Contain_flag Then
                _Remarks = JsonData(("Remarks")).ToString
                Return _Remarks
            End If
            Return String.Empty
        End Get
        Set
            ' As with the other setters, this assignment only changes the backing field. The next
            ' read of Remarks still returns the JSON value.
            _Remarks = Value
        End Set
    End Property
End Class
