Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' The client of the licence/registration server (My.Settings.UpdateApiUrl, the address
''' UpdateJsonClient posts to). The reply is a CBackjson; Nothing when the server can't be reached
''' or answers no such reply.
''' </summary>
Module ApiClient

  ''' <summary>Asks for this machine's account: GET with the query text (MPublic.SearchCheckInfo).</summary>
  Function GetJson(ByVal query As String) As Task(Of JsonToEntity.CBackjson)
    Return Send("GET", My.Settings.UpdateApiUrl & "?" & query, Nothing)
  End Function

  ''' <summary>Sends a registration: the key="value" lines FRegMain builds.</summary>
  Function ItPMYQW3nv(ByVal postData As String) As Task(Of JsonToEntity.CBackjson)
    Return Send("POST", My.Settings.UpdateApiUrl, postData)
  End Function

  Private Function Send(ByVal method As String, ByVal url As String, ByVal postData As String) As Task(Of JsonToEntity.CBackjson)
    Return Task.Run(Function()
                      Try
                        Dim request = CType(WebRequest.Create(url), HttpWebRequest)
                        request.Method = method
                        request.Timeout = 50000
                        If postData IsNot Nothing Then
                          request.ContentType = "text/plain; charset=utf-8"
                          Dim p_Byte As Byte() = Encoding.UTF8.GetBytes(postData)
                          Using stream As Stream = request.GetRequestStream()
                            stream.Write(p_Byte, 0, p_Byte.Length)
                          End Using
                        End If
                        Using response = request.GetResponse(), reader As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
                          Return JsonConvert.DeserializeObject(Of JsonToEntity.CBackjson)(reader.ReadToEnd())
                        End Using
                      Catch ex As Exception
                        Return Nothing
                      End Try
                    End Function)
  End Function

End Module
