Imports Newtonsoft.Json.Linq
Imports CsharpHttpHelper


'存放方法
Public Module MGetBeijingDate

    Function GetBeijingTime() As Date

        Dim dateObjFrom = Today()

        ' Fallback is today's local date at midnight. It is kept when the request throws or
        ' the service does not report success.
        Dim strInternetDate As Date = CDate(dateObjFrom.ToString(Format:="yyyy-MM-dd"))
        Try
            Dim pear As New HttpHelper()
            Dim itme As New HttpItem()
            itme.URL = My.Settings.TimeApiUrl
            itme.Method = "GET"
            itme.Accept = "*/*"
            itme.UserAgent = "Mozilla/5.0 (Windows NT 6.2; WOW64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/39.0.2171.95 Safari/537.36"
            itme.ContentType = "application/x-www-form-urlencoded"

            Dim login As HttpResult = pear.GetHtml(itme)

            Dim jo As JObject = JObject.Parse(login.Html)

            ' Success needs the first IsSuccess element to read exactly "true" in lowercase.
            ' Any other text keeps the local date.
            Dim status As Boolean = jo.SelectToken("IsSuccess")(0).ToString().Equals("true")

            If status Then
                Dim timestamp As Long = jo.SelectToken("ServerTime")("value").ToString()

                ' The first 10 digits are taken as whole seconds, so a millisecond value such
                ' as 1700000000123 becomes 1700000000.
                strInternetDate = GetDateTimeSeconds(Left(CStr(timestamp), 10))
            End If
        Catch ex As Exception
            Dim dateObj = Today()
            strInternetDate = CDate(dateObj.ToString(Format:="yyyy-MM-dd"))
        End Try


        Return strInternetDate

    End Function

    Function GetDateTimeSeconds(timestamp As Long) As DateTime

        Dim ticksToBeAdded As Long

        ticksToBeAdded = timestamp * 10000000

        ' Counting from 08:00 rather than midnight shifts Unix seconds to UTC+8 wall-clock
        ' time. The result keeps the server's time of day, unlike the fallback.
        Dim startTicks = New DateTime(1970, Month:=1, Day:=1, Hour:=8, Minute:=0, Second:=0).Ticks

        Dim finalTicks = startTicks + ticksToBeAdded

        ' now get the final date
        Dim dtResult = New DateTime(finalTicks)

        Return dtResult

    End Function


End Module
