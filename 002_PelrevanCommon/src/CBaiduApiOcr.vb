' Runs a local image through the Baidu OCR client and returns plain text, a CVatInvoice built from
' the response, or raw table JSON, chosen by the Style argument. A separate helper turns any file
' into a Base64 string.
Imports Baidu.Aip.Ocr
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json.Linq

Public Class CBaiduApiOcr
    'APIKEY,SecretKey在百度云OCR控制台内获取
    Public Shared Function BaiduOcr(APIKEY As String, SecretKey As String, PicFilePath As String, Optional Style As Byte = 0, Optional Invoicepath As String = Nothing) As Object '0返回识别文字 ,1返回发票类，2返回表格的json
        Dim ocrClient As Ocr
        ocrClient = New Baidu.Aip.Ocr.Ocr(APIKEY, SecretKey)
        ocrClient.Timeout = 600000  ' 修改超时时间

        ' 带参数调用通用文字识别, 图片参数为本地图片
        Dim image As Byte()
        ' The file is read outside the Try, so a missing or unreadable file throws to the caller
        ' instead of returning Nothing.
        image = System.IO.File.ReadAllBytes(PicFilePath)
        Dim result As JObject
        Try
            Select Case Style
                Case 0
                    result = ocrClient.AccurateBasic(image)  '识别图片内容入result
                    Dim jarray As JArray = CType(JObject.Parse(result.ToString())(""), JArray)
                    Dim sb As New StringBuilder
                    ' With num = Count - 1, an empty array skips the loop and returns an empty
                    ' string, and three entries give three lines.
                    Dim num As Integer = jarray.Count - 1
                    Dim k As Integer
                    For k = 0 To num
                        sb.Append(jarray(k)("").ToString())
                        sb.AppendLine()
                    Next
                    Return sb.ToString()
                Case 1
                    result = ocrClient.VatInvoice(image)  '识别图片内容入result
                    Dim errorRegex As New Regex("", RegexOptions.IgnoreCase)
                    Dim isMatch As Boolean = errorRegex.IsMatch(result.ToString())
                    ' On a match against the response text, Nothing is returned and no invoice is
                    ' built.
                    If isMatch Then
                        Return Nothing
                    End If
                    ' The invoice object receives the raw JSON text together with Invoicepath.
                    Dim invoice As New CVatInvoice(result.ToString(), Invoicepath)
                    Return invoice
                Case 2
                    result = ocrClient.TableRecognitionToJson(image, 20000)  '识别图片内容入result
                    Return result.ToString()
                Case Else
                    Return Nothing
            End Select

        Catch ex As Exception

            ' A client or parsing exception returns Nothing, the same as an unknown Style, so
            ' callers cannot tell the two apart.
            Return Nothing
        End Try
    End Function

    ' 读取本地文件转换为base64
    'https://cloud.baidu.com/doc/OCR/s/ak3h7xxx1
    Public Shared Function getFileBase64(fileName As String) As String
        Dim fs As FileStream
        fs = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim bt As Byte()
        ' ReDim takes an upper bound, so Length - 1 gives exactly Length bytes; a 10-byte file
        ' gives indices 0 to 9.
        ReDim bt(fs.Length - 1)
        fs.Read(bt, 0, fs.Length)
        Dim fsb64 As String
        fsb64 = Convert.ToBase64String(bt)
        fs.Close()
        Return fsb64
    End Function
End Class
