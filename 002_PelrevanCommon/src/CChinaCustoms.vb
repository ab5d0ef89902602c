' Parses a customs document's JSON into read-only fields and can obtain that JSON by posting a
' local file to a configured web endpoint. Recogizeyidaoboshi picks the endpoint URL from abc by
' hoststyle, encodes the file with ReadImage2Base64 or ReadImage2Bytes, builds the form body with
' BuildQuery, and saves the reply text under the temp json folder. It then wraps the reply in a
' CChinaCustoms or a CTariffandV. Each CChinaCustoms property reads one field of the "content"
' object on demand, so a field is not checked until its property is read.
Imports System.Net
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web

Public Class CChinaCustoms
    Private _path As String
    ''' <summary>
    ''' Holds the "content" object of the parsed reply, which every property reads; if the reply has
    ''' no "content" key this is Nothing and every property read throws.
    ''' </summary>
    Private myjson As JToken
    ''' <summary>
    ''' Endpoint base URLs indexed by the hoststyle argument: 0 selects the first setting and 1 the
    ''' second. Any other index throws, and the caller's Catch turns that into Nothing.
    ''' </summary>
    Private Shared abc() As String = {My.Settings.CustomsInspectionOcrUrl, My.Settings.CustomsDeclOcrUrl}
    Private _description As String
    Sub New(Jsonstr As String, MyPath As String)
        ' The string is parsed twice, once here for "content" and once below for "description";
        ' invalid JSON throws from the constructor.
        Me.myjson = JObject.Parse(Jsonstr)("content")

        Me._path = MyPath
        Me._description = CStr(JObject.Parse(Jsonstr)("description"))
    End Sub
    ReadOnly Property Mypath() As String
        Get
            Return Me._path
        End Get
    End Property
    ReadOnly Property MyFileName() As String
        Get
            Return IO.Path.GetFileName(Me._path)
        End Get
    End Property
    ReadOnly Property description() As String
        Get
            Return Me._description
        End Get
    End Property

#Region "属性"
    ''' <summary>
    ''' Numbers the entries of the named array under string keys "1", "2", … in array order. It
    ''' returns Nothing rather than an empty dictionary when the key is absent. The counter is a
    ''' Byte, so an array of more than 255 entries raises an overflow.
    ''' </summary>
    Private Function create_commoditys(ByVal c As String) As Dictionary(Of String, commodity)


        If Me.myjson(c) IsNot Nothing Then
            Dim s As New Dictionary(Of String, commodity)
            ' CType fails with an invalid cast if the key holds an object or a scalar instead of
            ' an array.
            Dim jarr As JArray = CType(Me.myjson(c), JArray)
            Dim num As Byte = 0
            For Each jt As JToken In jarr
                num = num + 1

                s.Add(CStr(num), New commodity(jt))
            Next
            Return s
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds a new dictionary and new commodity objects on each read, so callers should keep the
    ''' result rather than reading it repeatedly.
    ''' </summary>
    ReadOnly Property commodity_list() As Dictionary(Of String, commodity)
        Get

            Return Me.create_commoditys("commodity")

        End Get
    End Property

    ''' <summary>
    ''' Each field is stored as an object whose "bill" member holds the value. A missing field
    ''' throws a NullReferenceException, while a missing or null "bill" yields Nothing.
    ''' </summary>
    ReadOnly Property id_chinese_key() As String

        Get

            Return CStr(Me.myjson("id_chinese_key")("bill"))

        End Get
    End Property

    ReadOnly Property custom_no() As String

        Get

            Return CStr(Me.myjson("custom_no")("bill"))

        End Get
    End Property

    ReadOnly Property domestic_person() As String

        Get

            Return CStr(Me.myjson("domestic_person")("bill"))

        End Get
    End Property

    ReadOnly Property level() As String

        Get

            Return CStr(Me.myjson("level")("bill"))

        End Get
    End Property

    ''' <summary>
    ''' Expects "bill" as an eight-digit yyyymmdd string. "20190315" splits into 2019, 03 and 15 and
    ''' gives 15 March 2019. DateSerial rolls out-of-range parts forward, so month 13 becomes
    ''' January of the next year.
    ''' </summary>
    ReadOnly Property trade_date() As String

        Get
            Dim ddd As String = CStr(Me.myjson("trade_date")("bill"))
            ' The Date is converted implicitly to String, so the text follows the current
            ' culture's date format.
            Return DateSerial(CInt(Left(ddd, 4)), CInt(Mid(ddd, 5, 2)), CInt(Right(ddd, 2)))
        End Get
    End Property

    ReadOnly Property declare_date() As String

        Get
            Dim ddd As String = CStr(Me.myjson("declare_date")("bill"))
            Return DateSerial(CInt(Left(ddd, 4)), CInt(Mid(ddd, 5, 2)), CInt(Right(ddd, 2)))
        End Get
    End Property

    ReadOnly Property record_no() As String

        Get
            Return CStr(Me.myjson("record_no")("bill"))

        End Get
    End Property

    ReadOnly Property overseas_person() As String

        Get
            Return CStr(Me.myjson("overseas_person")("bill"))

        End Get
    End Property

    ReadOnly Property transport_mode() As String

        Get
            Return CStr(Me.myjson("transport_mode")("bill"))

        End Get
    End Property

    ReadOnly Property transport_no() As String

        Get
            Return CStr(Me.myjson("transport_no")("bill"))

        End Get
    End Property

    ReadOnly Property bill_no() As String

        Get
            Return CStr(Me.myjson("bill_no")("bill"))

        End Get
    End Property

    ReadOnly Property storage_addr() As String

        Get
            Return CStr(Me.myjson("storage_addr")("bill"))

        End Get
    End Property

    ReadOnly Property consum_unit() As String

        Get
            Return CStr(Me.myjson("consum_unit")("bill"))

        End Get
    End Property

    ReadOnly Property supervision_mode() As String

        Get
            Return CStr(Me.myjson("supervision_mode")("bill"))

        End Get
    End Property
    ReadOnly Property tax_kind() As String

        Get

            Return CStr(Me.myjson("tax_kind")("bill"))

        End Get
    End Property
    ReadOnly Property license_key() As String

        Get

            Return CStr(Me.myjson("license_key")("bill"))

        End Get
    End Property
    ReadOnly Property shipment_port() As String

        Get

            Return CStr(Me.myjson("shipment_port")("bill"))

        End Get
    End Property
    ReadOnly Property contract_no() As String

        Get

            Return CStr(Me.myjson("contract_no")("bill"))

        End Get
    End Property
    ReadOnly Property trading_nation() As String

        Get

            Return CStr(Me.myjson("trading_nation")("bill"))

        End Get
    End Property
    ReadOnly Property shipment_nation() As String

        Get

            Return CStr(Me.myjson("shipment_nation")("bill"))

        End Get
    End Property
    ReadOnly Property stopover_port() As String

        Get

            Return CStr(Me.myjson("stopover_port")("bill"))

        End Get
    End Property
    ReadOnly Property trade_port() As String

        Get

            Return CStr(Me.myjson("trade_port")("bill"))

        End Get
    End Property
    ReadOnly Property package_kind() As String

        Get

            Return CStr(Me.myjson("package_kind")("bill"))

        End Get
    End Property
    ReadOnly Property package_num() As String

        Get

            Return CStr(Me.myjson("package_num")("bill"))

        End Get
    End Property
    ReadOnly Property rough_weight() As String

        Get

            Return CStr(Me.myjson("rough_weight")("bill"))

        End Get
    End Property
    ReadOnly Property suttle_weight() As String

        Get

            Return CStr(Me.myjson("suttle_weight")("bill"))

        End Get
    End Property
    ReadOnly Property trans_mode() As String

        Get

            Return CStr(Me.myjson("trans_mode")("bill"))

        End Get
    End Property
    ReadOnly Property freight() As String

        Get

            Return CStr(Me.myjson("freight")("bill"))

        End Get
    End Property
    ReadOnly Property premium() As String

        Get

            Return CStr(Me.myjson("premium")("bill"))

        End Get
    End Property
    ReadOnly Property incidentals() As String

        Get

            Return CStr(Me.myjson("incidentals")("bill"))

        End Get
    End Property
    ReadOnly Property attached_doc() As String

        Get

            Return CStr(Me.myjson("attached_doc")("bill"))

        End Get
    End Property
    ReadOnly Property stamp_memo() As String

        Get

            Return CStr(Me.myjson("stamp_memo")("bill"))

        End Get
    End Property
    ReadOnly Property special_relation() As String

        Get

            Return CStr(Me.myjson("special_relation")("bill"))

        End Get
    End Property
    ReadOnly Property tariff_effect() As String

        Get

            Return CStr(Me.myjson("tariff_effect")("bill"))

        End Get
    End Property
    ReadOnly Property pay_concession() As String

        Get

            Return CStr(Me.myjson("pay_concession")("bill"))

        End Get
    End Property
    ReadOnly Property self_reportandpay() As String

        Get

            Return CStr(Me.myjson("self_reportandpay")("bill"))

        End Get
    End Property


    ReadOnly Property declare_unit() As String

        Get

            Return CStr(Me.myjson("declare_unit")("bill"))

        End Get
    End Property
#End Region
    ''' <summary>
    ''' Returns a CChinaCustoms for hoststyle 0 and a CTariffandV for hoststyle 1, which is why the
    ''' result is typed Object. Any failure returns Nothing: a bad index, a non-numeric SearchStyle,
    ''' an unreadable file, a network error with no response, or a reply that will not parse.
    ''' Callers therefore must check for Nothing and cast.
    ''' </summary>
    Public Shared Function Recogizeyidaoboshi(ByVal hoststyle As Byte, Appkey As String, SecretKey As String, myTemppath As String, SearchStyle As String, ByVal OldPath As String) As Object
        Try
            ' The key and secret are placed in the query string as given, without URL encoding.
            Dim url As String = abc(hoststyle) + "Get?" + String.Format("AppKey={0}&Secret={1}", Appkey, SecretKey)
            Dim httpRequest As HttpWebRequest = Nothing
            Dim httpResponse As HttpWebResponse = Nothing
            httpRequest = CType((HttpWebRequest.Create(url)), HttpWebRequest)
            httpRequest.Method = "POST"
            ' Timeout is in milliseconds, so the request waits up to 100 seconds.
            httpRequest.Timeout = 100000
            httpRequest.ContentType = "application/x-www-form-urlencoded"

            Dim Parameter As New Dictionary(Of String, Object)
            ' SearchStyle "0" sends the file as a Base64 string under "image", and "1" sends raw
            ' bytes under "file". Any other number adds no parameter, so the body is empty.
            Select Case CInt(SearchStyle)
                Case 0
                    SearchStyle = "image"
                    Parameter.Add(SearchStyle, ReadImage2Base64(myTemppath))


                Case 1
                    SearchStyle = "file"
                    Parameter.Add(SearchStyle, ReadImage2Bytes(myTemppath))

            End Select
            ' With "utf-8", BuildQuery URL-encodes the Base64 text, so its '+', '/' and '='
            ' characters survive the form encoding.
            Dim payload As Byte() = Encoding.UTF8.GetBytes(BuildQuery(Parameter, "utf-8"))


            Using stream As Stream = httpRequest.GetRequestStream()
                stream.Write(payload, 0, payload.Length)
            End Using

            ' An HTTP error status still carries a body, so the error response is read the same
            ' way as a success. A timeout leaves webex.Response as Nothing, and the next line then
            ' throws into the outer Catch.
            Try

                httpResponse = CType((httpRequest.GetResponse()), HttpWebResponse)
            Catch webex As WebException
                httpResponse = CType((webex.Response), HttpWebResponse)
            End Try
            Dim responseStream As Stream = httpResponse.GetResponseStream()
            Dim streamReader As StreamReader = New StreamReader(responseStream, Encoding.GetEncoding("utf-8"))
            Dim Results As String
            Results = streamReader.ReadToEnd()
            streamReader.Close()
            ' The raw reply is saved before it is parsed, named after the original file with a
            ' .json extension, and overwrites any earlier copy. This also keeps error replies that
            ' fail to construct an object.
            IO.File.WriteAllText(Path.Combine(CommonPath.TempPath, "json", Path.GetFileNameWithoutExtension(OldPath) + ".json"), Results, Encoding.UTF8)
            ' The parsed type follows hoststyle, so the endpoint that was called decides how its
            ' reply is read.
            Select Case hoststyle
                Case 0
                    Return New CChinaCustoms(Results, OldPath)
                Case 1
                    Return New CTariffandV(Results, OldPath)

            End Select
        Catch ex As Exception
            Return Nothing
        Finally


        End Try

    End Function

    ' 将本地文件转为base64编码的字符串
    Public Shared Function ReadImage2Base64(filename As String) As String
        ' Opens the file read-only and allows other readers. A missing file throws from here,
        ' before the Try, so the caller sees the exception.
        Dim file As New FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.Read)
        If Err.Number > 0 Then
            file.Close()
        End If
        Dim base64Code As String = ""
        Try
            file.Seek(0, SeekOrigin.Begin)

            ' VB array bounds are inclusive, so Length - 1 gives exactly Length bytes; an empty
            ' file gives an empty array and an empty Base64 string.
            Dim bytes(file.Length - 1) As Byte
            Dim byteLength As Integer = Convert.ToInt32(file.Length)

            file.Read(bytes, 0, byteLength)

            base64Code = Convert.ToBase64String(bytes)
            Return base64Code
        Catch ex As Exception
            ' base64Code is assigned only after a successful conversion, so a failure here returns
            ' the empty string.
            Return base64Code
        Finally
            file.Close()
        End Try
    End Function

    ''' <summary>
    ''' Joins the entries as name=value pairs separated by '&amp;' in dictionary order, skipping
    ''' entries whose name is null or empty. For example {"image": "ab+c"} with "utf-8" gives
    ''' "image=ab%2bc".
    ''' </summary>
    Public Shared Function BuildQuery(parameters As Dictionary(Of String, Object), encode As String) As String
        Dim postData As New StringBuilder()
        Dim hasParam As Boolean = False

        For Each kvp In parameters
            Dim name As String = kvp.Key
            Dim value As Object = kvp.Value
            ' 忽略参数名为空的参数
            If Not String.IsNullOrEmpty(name) Then
                ' hasParam puts the separator only between emitted pairs, so skipped names leave
                ' no stray '&'.
                If hasParam Then
                    postData.Append("&")
                End If

                postData.Append(name)
                postData.Append("=")
                ' Byte arrays are always URL-encoded. Otherwise only "gb2312" and "utf-8" are
                ' URL-encoded, and any other value is appended raw.
                If TypeOf value Is Byte() Then
                    postData.Append(HttpUtility.UrlEncode(DirectCast(value, Byte())))
                ElseIf encode = "gb2312" Then
                    postData.Append(HttpUtility.UrlEncode(CStr(value), Encoding.GetEncoding("gb2312")))
                ElseIf encode = "utf-8" Then
                    postData.Append(HttpUtility.UrlEncode(CStr(value), Encoding.UTF8))
                Else
                    postData.Append(value)
                End If
                hasParam = True
            End If
        Next

        Return postData.ToString()
    End Function

    ''' <summary>
    ''' Reads the whole file into memory. It has no Try, so a missing or locked file throws to the
    ''' caller, and Recogizeyidaoboshi catches it there.
    ''' </summary>
    Public Shared Function ReadImage2Bytes(filename As String) As Byte()
        Dim file As New FileInfo(filename)
        Dim stream As FileStream
        ' 创建文件块
        Dim data() As Byte
        ' 打开文件
        stream = file.OpenRead()
        ' The upper bound is Length - 1, so the array holds exactly the file's length; an empty
        ' file gives an empty array.
        ReDim data(stream.Length - 1)
        stream.Read(data, 0, Convert.ToInt32(stream.Length))
        stream.Close()
        Return data
    End Function

End Class
