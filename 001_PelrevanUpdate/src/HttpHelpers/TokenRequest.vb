Imports Pelrevan.Update
Imports System
Imports System.Collections.Generic
Imports System.Text
Imports System.Net
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Namespace Global.HttpHelpers
Module TokenRequest
	Dim refreshToken
	Dim requestUrl
	Dim request
	Dim response
    Sub New()
		refreshToken = ""
		requestUrl =  "ImF1dGhfaWQiOiJmODhhZmIxYS00MjA3LTQ4ZDktYTk0Ni03NGM2MmQyZGY0MmMi"
		request = Nothing
		response = Nothing

    End Sub

    Function RequestWithToken(token As Object) As Dictionary(Of String, String)
        ' requestUrl is module state, so every call made while refreshToken is non-empty appends
        ' the suffix again.
        If 0 < CStr(refreshToken).Length Then
            requestUrl = CStr(requestUrl) & "ImF1dGhfcnQiOiJ"
        End If
        request = CType(WebRequest.Create(CStr(requestUrl)), HttpWebRequest)
        CType(request, HttpWebRequest).Method = "GET"
        CType(request, HttpWebRequest).Headers.Add("Authorization", "Bearer " & CStr(token))
        CType(request, HttpWebRequest).ContentType = "application/x-www-form-urlencoded"

        Try
            response = CType(CType(request, HttpWebRequest).GetResponse(), HttpWebResponse)
        Catch ex As WebException
            If ex.Response Is Nothing Then Throw
            response = CType(ex.Response, HttpWebResponse)
        End Try
        Dim dictionlr As New Dictionary(Of String, String)
        Dim stream = CType(response, HttpWebResponse).GetResponseStream()
        Dim reader As New StreamReader(stream, Encoding.GetEncoding("UTF-8"))
        reader.Close()
        CType(response, HttpWebResponse).Close()

        Return dictionlr
    End Function
    ''' <summary>
    ''' 用于HTTPS请求  
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="certificate"></param>
    ''' <param name="chain"></param>
    ''' <param name="policyErrors"></param>
    ''' <returns></returns>
    Function CheckValidationResult(sender As Object, certificate As Object, chain As Object, policyErrors As SslPolicyErrors) As Boolean
        ' A certificate is accepted only when there are no policy errors.
        Return policyErrors = SslPolicyErrors.None
    End Function
End Module
End Namespace
