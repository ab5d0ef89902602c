' Screens text and loads company and announcement data for a Word add-in. Fixed patterns are
' compiled once by the module constructor, while the replace and match helpers build a fresh
' anchored pattern on every call and store it in one shared field. Announcements are gathered page
' by page through recursion into a caller-owned list, and companies are queried through the
' add-in's active SqlSugar session. Two small nested types hold a list of dates and per-record
' fields.
Imports Pelrevan.Word
Imports Pelrevan.Common
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports SqlSugar

Namespace Global.CompanyFinance
Partial Module ReportLoader

#Region "宏库"
    ''' <summary>
    ''' The leading and trailing .* make each match span the whole line around a listed term, so the
    ''' match values are lines, not the terms themselves.
    ''' </summary>
    Private Const regex_mingan = ".*(艾滋病|双规|走私|人体|自由女神|杜邦式|隆达跆拳|大学发生的民族|于洪滨|恐怖主义|仙境|克扣|养鸟人|微软雅黑|植物标正|哈尔滨|辽宁联到|小号字|恐怖分子|传东省|移动台球|高碎铅|未来电脑|滑雪|酒店|阿姨|艳遇|木门|舞照|美腿|死亡|病态|宣城市|闹市|日照市|汇居|房屋|加滕茜香|不满|厝居|苏州黑料|毒品|禁门|涌小姐|直领恼差|生殖器|插小穴|插入|舌吻|动物奸|三陪|包夜|全身像|螺旋|全裸|裸体|外围女|黑补|阳台|内裤|射精).*"
    Private Const regex_domain = "^(((h|H?ttps://([wW]+[0-9a-zA-Z|.]+)+[0-9a-zA-Z]+(/)))|((f|F)tp://[^\s]*)|(http://|https://))?((?:(?:25[0-5]|2[0-4]\d|[01]?\d?\d)\.){3}(?:25[0-5]|2[0-4]\d|[01]?\d?\d))(:[wW]+[0-9]+)?(/)?|((h|H?ttps://([wW]+[0-9a-zA-Z|.]+)+[0-9a-zA-Z]+(/)))$"
#End Region

#Region "处理公告内容"
    Private _primaryPattern As Regex
    Private _secondaryPattern As Regex
    Private _dynamicPattern As Regex

    ''' <summary>
    ''' A module constructor runs once before any member is first used, so both fixed patterns are
    ''' ready before GetDistinctMatches runs.
    ''' </summary>
    Sub New()
        _primaryPattern = New Regex(regex_mingan)
        _secondaryPattern = New Regex(regex_domain)
    End Sub

    ''' <summary>
    ''' The pattern is wrapped in ^ and $, so the input is cleared only when all of it matches: with
    ''' arg_type "\d+", "123" returns "" and "12a" comes back unchanged.
    ''' </summary>
    Public Function ReplaceMatches(arg_val As Object, arg_type As Object) As String
        _dynamicPattern = New Regex(String.Format("^{0}$", arg_type))
        Return _dynamicPattern.Replace(arg_val, "")
    End Function

    Public Function ReplaceMatchesByPattern(arg_val As Object, arg_type As Object) As String
        _dynamicPattern = New Regex(String.Format("^{0}$", arg_type))
        Return _dynamicPattern.Replace(arg_val, "")
    End Function

    ''' <summary>
    ''' Despite the name, this needs the whole value to match the anchored pattern, not just a part
    ''' of it.
    ''' </summary>
    Public Function ContainsMatch(arg_val As Object, arg_type As Object) As Boolean
        ' Each call overwrites the shared _dynamicPattern, so no caller can rely on the pattern a
        ' previous call left there.
        _dynamicPattern = New Regex(String.Format("^{0}$", arg_type))
        Return _dynamicPattern.IsMatch(arg_val)
    End Function

    Public Function HasMatchByPattern(arg_val As Object, arg_type As Object) As Boolean
        _dynamicPattern = New Regex(String.Format("^{0}$", arg_type))
        Return _dynamicPattern.IsMatch(arg_val)
    End Function

    Public Function GetDistinctMatches(arg_val As Object) As List(Of String)
        ' Distinct drops repeated lines, so a line holding two listed terms, or appearing twice,
        ' yields one entry.
        Return (From m As Match In _primaryPattern.Matches(arg_val) Select m.Value).Distinct().ToList()
    End Function

    ''' <summary>
    ''' 未抓取到的编号句柄
    ''' </summary>
    Public Function FindCompaniesBySerialNos(ByVal serialNolist As List(Of String)) As List(Of Pelrevan.Common.CHangyeData.CCompany)
        ' The Contains call over the list becomes a set filter in the query, and ToList is what
        ' runs it.
        Dim result = WordAddin.AppGlobals.ActiveSession.Queryable(Of CHangyeData.CCompany)() _
       .Select(Function(e) e).Where(Function(e) serialNolist.Contains(e.serialNo)).Distinct
        Return result.ToList

    End Function
#End Region

    Public Function GetKeyBoardList(ByVal strText As Object) As CCninfo.CkeyBoardList
        Dim keyBoardList As CCninfo.CkeyBoardList
        Dim cdetail As CCninfo.CdetailOfQuery = New CCninfo.CdetailOfQuery(strText)
        keyBoardList = cdetail.keyBoardList
        Dim bResult As Boolean = keyBoardList IsNot Nothing
        If bResult Then
            Return keyBoardList
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' 分页获取公告日期
    ''' </summary>
    ''' <param name="key">组件码</param>
    ''' <param name="serverCode">技术网站编号</param>
    ''' <param name="page">起始爬取页数</param>
    ''' <param name="keyBoardlist">公告集合</param>
    ''' <remarks></remarks>
    Public Sub CollectAnnouncements(ByVal key As Object, ByVal serverCode As Object, _
                                ByVal page As Integer, ByVal componentLayerNo As Object, _
                                 ByRef keyBoardlist As List(Of CCninfo.Cannouncements))
        Try
            ' Each page is a new request; totalpages is read from that page's own response.
            Dim caclass As CCninfo.CclassifiedAnnouncements = New CCninfo.CclassifiedAnnouncements(key, serverCode, page, componentLayerNo)
            Dim catemp As CCninfo.CclassifiedAnnouncements.classifiedAnnouncements = caclass.classifiedAnnouncementlist
            If catemp.announcements IsNot Nothing Then
                ' The list is ByRef and shared by every nested call, so all pages gather into the
                ' caller's list.
                keyBoardlist.AddRange(catemp.announcements)
                Dim tpages As Integer = catemp.totalpages

                ' Fetching continues while page < totalpages and the response has announcements.
                ' With totalpages 3 and a start of 1, pages 1, 2 and 3 are requested, one
                ' nested call each.
                If page < tpages Then
                    ' page is ByVal, so this increment only affects the nested call.
                    page = page + 1
                    CollectAnnouncements(key, serverCode, page, componentLayerNo, keyBoardlist)
                End If
            End If
            catemp = Nothing
        Catch ex As Exception
            ' A failure on any page ends the paging there, but pages already added stay in the
            ' list.
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Public Class DateRange
        Private _dates As List(Of DateTime)

        Public Sub New(dates As List(Of DateTime))
            _dates = dates
        End Sub

        Public ReadOnly Property GetEarliestYear As Object
            Get
                ' Min and Max throw on an empty list, so DateRange needs at least one date.
                Return _dates.Min(Function(x) x.Year)
            End Get
        End Property

        Public ReadOnly Property GetLatestYear As Object
            Get
                Return _dates.Max(Function(x) x.Year)
            End Get
        End Property

        Public ReadOnly Property GetYearSpan As Object
            Get
                ' Counts both end years: an earliest year Y and a latest year Y+2 give a span of
                ' 3.
                Return GetLatestYear - GetEarliestYear + 1
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain holder; money is kept as text, not as a number.
    ''' </summary>
    Private Class DatedRecord
        Public Property shortname As String
        Public Property Name As String
        Public Property Day As DateTime
        Public Property money As String
        Public Property order As Integer
    End Class
End Module

End Namespace
