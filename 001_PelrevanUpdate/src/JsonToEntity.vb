' Turns a JSON reply from the web registration endpoint into a CBackjson object, deserializing it
' fully only when the token at the catalog-supplied path has non-empty text; otherwise, or on any
' error, the caller gets an object with success set to False.
Option Strict Off
Option Explicit On

Imports System
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class JsonToEntity
    'web端注册接口返回的json
    Public Class CBackjson
        Public Property success As Boolean
        Public Property data As Cdata
        ''' <summary>
        ''' Maps the JSON key "msg" onto Message.
        ''' </summary>
        <JsonProperty("msg")>
        Public Property Message As String
        Public Sub New()

        End Sub

    End Class
    Public Class Cdata
        Public Property account As CUserAccount
        Public Property token As String
        Public Sub New()

        End Sub
    End Class

    Public Shared Function ExtractJsonToUser(ByVal MyJsonStr As String) As CBackjson
        Dim MyResults As New CBackjson
        Try
            Dim objJsonOjb As JObject = JObject.Parse(MyJsonStr)
            ' If the path is absent, SelectToken returns Nothing, and ToString then throws, which
            ' lands in the Catch block.
            Dim iLen As Integer = Len(objJsonOjb.SelectToken(MessageCatalog.ResourceStrings.GetMsg(4008)).ToString())
            If iLen > 0 Then
                MyResults = JsonConvert.DeserializeObject(Of CBackjson)(MyJsonStr)

            Else
                MyResults.success = False

            End If

        Catch ex As Exception
            ' Every parse or lookup failure is shown to the user in a dialog before returning.
            MessageBox.Show(ex.ToString(), MessageCatalog.ResourceStrings.GetMsg(356), MessageBoxButtons.OK, MessageBoxIcon.Error)
            MyResults.success = False
        End Try
        Return MyResults
    End Function

End Class
