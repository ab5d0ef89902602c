' Looks up stock details and announcement listings on the service at My.Settings.CninfoUrl and
' maps the JSON replies onto nested classes. Backjsonstr sends a blocking GET with a 10-second
' timeout and returns the whole body as UTF-8 text. Both query classes call it from their
' constructors, so creating one makes the request and parses the reply at once.
' CclassifiedAnnouncements yields a page of Cannouncements records, whose getters reshape the
' stored timestamp and download path each time they are read.
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Public Class CCninfo
    '获取网页源代码
    Public Shared Function Backjsonstr(Uri As Uri) As String
        Dim request As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing
        '设置请求中的一些属性
        request = WebRequest.Create(Uri)
        request.Method = "GET"
        request.ContentType = "text/html;charset=UTF-8"
        request.Timeout = 10000
        ' GetResponse throws a WebException on a timeout or an error status, and nothing here
        ' catches it, so it reaches whoever constructed the query class.
        response = request.GetResponse()
        Dim stream As Stream = response.GetResponseStream()
        Dim reader As New StreamReader(stream, Encoding.GetEncoding("utf-8"))
        ' Closing the response frees its connection for the next request.
        Using response
            Return reader.ReadToEnd
        End Using
    End Function
    Public Class CdetailOfQuery
        '根据股票号码查询股票信息
        Public Sub New(Stockid As String)

            '得到返回的json数据
            Dim url As Uri = New Uri(My.Settings.CninfoUrl & String.Format("/new/information/topSearch/query?keyWord={0}&maxNum=10", Stockid))
            Dim jsonText As String = CCninfo.Backjsonstr(url)
            Dim keyWordObject As JObject = JObject.Parse(jsonText)
            ' Replace removes these substrings anywhere in the token's text, values included, so
            ' those keys become empty names that CkeyBoardList does not map. If the reply has no
            ' keyBoardList token, SelectToken returns Nothing and ToString throws.
            keyBoardList = JsonConvert.DeserializeObject(Of CkeyBoardList)(keyWordObject.SelectToken("keyBoardList").ToString().Replace("keyWord",
                                                                    "").Replace("searchFlag", ""))

        End Sub
        '股票对应的属性
        Public Property keyBoardList As CkeyBoardList


    End Class
    '股票对应的属性
    Public Class CkeyBoardList
        ''' <summary>
        ''' Json.NET fills these properties by matching JSON member names, ignoring case, and leaves
        ''' absent members as Nothing.
        ''' </summary>
        Property code As String
        Property pinyin As String
        Property plate As String
        Property category As String
        Property orgId As String
        Property zwjc As String
    End Class
    '公告基本信息
    Public Class CclassifiedAnnouncements
        '根据股票代码（6位数），期间日期('%Y-%m-%d~%Y-%m-%d'),页码数,公告类别查询公告基本信息
        Public Sub New(Stock As String, DatePeriod As String, pageNum As Integer, category As String)
            ' 获取公告信息
            Dim announcementURI As Uri = New Uri(My.Settings.CninfoUrl & String.Format("/new/hisAnnouncement/query?pageNum={1}&pageSize=30&column=szse&tabName=fulltext&plate=&stock={0},gssz0002065&searchkey=&secid=&category={2}&trade=&seDate={3}&sortName=time&sortType=desc&isHLtitle=true", Stock, pageNum, category, DatePeriod))
            ' Each page holds a fixed 30 results sorted newest first. Stock, pageNum, category and
            ' DatePeriod are inserted into the query without URL encoding.
            Dim announcementBackjson As String = CCninfo.Backjsonstr(announcementURI)
            classifiedAnnouncementlist = JsonConvert.DeserializeObject(Of classifiedAnnouncements)(announcementBackjson)
        End Sub
        'num总数,categoryListstr为所有类型的集合，totalSecurities  总数，totalRecordNum  最近半个月数据,announcements具体信息
        Public Property classifiedAnnouncementlist As classifiedAnnouncements
        ''' <summary>
        ''' Counts and paging flags come straight from the reply, and hasMore can drive fetching the
        ''' next pageNum.
        ''' </summary>
        Public Class classifiedAnnouncements
            Property announcements As List(Of Cannouncements)
            Property categoryList As String
            Property oq As String
            Property hasMore As Boolean
            Property totalAnnouncement As Integer
            Property totalRecordNum As Integer
            Property totalSecurities As Integer
            Property totalpages As Integer

        End Class
    End Class
    Public Class Cannouncements
        ' A record of another public-data source, listed with the announcements (006 PelrevanPublicData.AnnouncementsAndMenu).
        Property 数据 As String
        Property 说明 As String
        Property 内容 As String
        Property URL As String
        Property 数据来源 As String
        Property 特征 As String
        Property 时间 As Date
        '公告时间
        Public Property announcementTime As String
            Get
                ' CInt throws OverflowException for a stored value above 2147483647.
                Return CStr(CToolUtils.GetDateTimeSeconds(CInt(_announcementTime)))
            End Get
            Set(value As String)
                ' Keeping only the first 10 characters turns a 13-digit millisecond stamp such as
                ' 1609459200000 into the seconds value 1609459200.
                _announcementTime = Left(value, 10)
            End Set
        End Property
        Private _announcementTime As String
        Private _AdjunctUrl As String
        '公告文件大小
        Property adjunctSize As String
        '公告文件类型
        Property adjunctType As String
        '公告下载地址
        Public Property adjunctUrl As String
            Get
                ' Each read lowercases the stored path and deletes "szse" from it, so the field
                ' itself changes. The path needs at least three "/"-separated segments, or
                ' indexing throws.
                _AdjunctUrl = _AdjunctUrl.ToLower().Replace("szse", "")
                ' The address joins the third segment and the second segment with a dot.
                Return String.Format("http://{0}.{1}", _AdjunctUrl.Split("/"c)(2), _AdjunctUrl.Split("/"c)(1))
            End Get
            Set(value As String)
                _AdjunctUrl = value
            End Set
        End Property
        '公告内容
        Property announcementContent As String
        '公告ID
        Property announcementId As String
        '公告标题
        Property announcementTitle As String
        '公告类型
        Property announcementType As String
        '公告类型名称
        Property announcementTypeName As String
        Property associateAnnouncement As String
        '批量编号
        Property batchNum As String
        Property columnId As String
        Property id As String
        Property important As String
        '公司代码
        Property orgId As String
        '公司名称
        Property orgName As String
        '公告页码
        Property pageColumn As String
        '证券代码（股票代码）
        Property secCode As String
        '证券简称（股票简称）
        Property secName As String
        Property storageTime As String
    End Class

End Class
