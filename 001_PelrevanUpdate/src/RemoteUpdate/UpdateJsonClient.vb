Imports Pelrevan.Update
Namespace Global.RemoteUpdate
Module UpdateJsonClient

  Dim strParam = ""
  Dim strUrl = My.Settings.UpdateApiUrl
  Dim request = Nothing
  Dim response = Nothing

  Function FetchUpdateInfo(ByVal postData As Object) As Pelrevan.Update.JsonToEntity.CBackjson
    Try
      ' "?" is appended only when strParam has content. Because strUrl is module-level, the change
      ' persists across calls.
      If 0 < CStr(strParam).Length Then strUrl = CStr(strUrl) & "?"
      request = CType(System.Net.WebRequest.Create(CStr(strUrl)), System.Net.HttpWebRequest)
      request.Method = "POST"
      ' The timeout is in milliseconds, so 50000 is 50 seconds for the request.
      request.Timeout = 50000
      request.ContentType = "application/json"
      ' When postData is Nothing, CStr yields Nothing and .Length throws, so control goes to the
      ' Catch. An empty string sends a POST with no body.
      If 0 < CStr(postData).Length Then
        Dim p_Byte As Byte() = System.Text.Encoding.UTF8.GetBytes(CStr(postData))
        Using stream As System.IO.Stream = request.GetRequestStream()
          stream.Write(p_Byte, 0, p_Byte.Length)
        End Using
      End If
      response = CType(request.GetResponse(), System.Net.HttpWebResponse)
      Using resp As System.Net.HttpWebResponse = CType(response, System.Net.HttpWebResponse)
        Using responseStream As System.IO.Stream = resp.GetResponseStream()
          ' Code page 65001 is UTF-8, so the reply is decoded the same way the body was encoded.
          Using reda As New System.IO.StreamReader(responseStream, System.Text.Encoding.GetEncoding(65001))
            Dim ds As Pelrevan.Update.JsonToEntity.CBackjson = Pelrevan.Update.JsonToEntity.ExtractJsonToUser(reda.ReadToEnd())
            Return ds
          End Using
        End Using
      End Using
    Catch ex As Exception
      ' The full exception text is shown and Nothing is returned, so callers must check for
      ' Nothing before using the result.
      System.Windows.Forms.MessageBox.Show(ex.ToString(), "错误", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
      Return Nothing
    End Try
  End Function

  Function AcceptAnyCertificate(ByVal sender As Object, ByVal certificate As Object, ByVal chain As Object, ByVal policyErrors As System.Net.Security.SslPolicyErrors) As Boolean
    ' The callback returns True only when the certificate has no policy errors at all.
    Return policyErrors = System.Net.Security.SslPolicyErrors.None
  End Function

End Module
End Namespace
