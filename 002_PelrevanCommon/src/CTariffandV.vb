' Parses one JSON tax-payment record and exposes its fields as read-only strings, along with the
' path of the file it came from. The constructor parses the text once and keeps two arrays, Dwxx
' and the nested Hjxx. Every property reads one of these arrays by fixed position and returns that
' entry's "Value". Nothing is cached, so a missing position fails only when its property is read.
' Some fields have slashes removed, goods rows are built from parallel columns, and the currency
' text is split by a regular expression.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Text.RegularExpressions

Public Class CTariffandV
    Dim InfoJo As JObject
    Dim OPath As String
    Dim Vdesc As String
    Dim Hjxx As JArray
    Dim Dwxx As JArray

    Public Sub New(Jsonstr As String, MyPath As String)
        InfoJo = JObject.Parse(Jsonstr)
        Vdesc = InfoJo("description")
        ' Takes the first element of the top-level "Hjxx" array and then that element's own "Hjxx"
        ' member; a record without this nesting fails here, in the constructor.
        Hjxx = InfoJo("Hjxx")(0)("Hjxx")
        ''单位信息
        Dwxx = InfoJo("Dwxx")
        OPath = MyPath

    End Sub

    Public ReadOnly Property Mypath As String
        Get
            Return OPath
        End Get
    End Property

    Public ReadOnly Property Filename As String
        Get
            Return IO.Path.GetFileName(OPath)
        End Get
    End Property

    Public ReadOnly Property description As String
        Get
            Return Vdesc
        End Get
    End Property


    Public ReadOnly Property shuikuanleixing As String
        Get
            ' Each Dwxx and Hjxx property depends on the record's element order, so inserting an
            ' element shifts every later index.
            Return (Dwxx(2)("Value"))
        End Get
    End Property

    Public ReadOnly Property haiguanmingcheng As String
        Get
            Return (Dwxx(1)("Value"))
        End Get
    End Property

    Public ReadOnly Property tianfariqi As String
        Get
            ' Only slashes are removed, so "a/b/c" becomes "abc" and any other separators stay.
            Return Dwxx(6)("Value").ToString.Replace("/", "")
        End Get
    End Property
    Public ReadOnly Property danjubianhao As String
        Get
            Return Dwxx(7)("Value").ToString.Replace("/", "")
        End Get
    End Property
    Public ReadOnly Property shoukuanjiguan As String
        Get
            Return (Hjxx(2)("Value"))
        End Get
    End Property
    Public ReadOnly Property jiaokuandanweimingcheng As String
        Get
            Return (Hjxx(5)("Value"))
        End Get
    End Property


    Public ReadOnly Property shoukuandanweikemu As String
        Get
            Return (Hjxx(7)("Value"))
        End Get
    End Property

    Public ReadOnly Property yusuanjici As String
        Get
            Return (Hjxx(9)("Value"))
        End Get
    End Property

    Public ReadOnly Property jiaokuandanweizhanghao As String
        Get
            Return (Hjxx(11)("Value"))
        End Get
    End Property

    Public ReadOnly Property shoukuanguoku As String
        Get
            Return Hjxx(13)("Value").ToString.Replace("/", "")
        End Get
    End Property

    Public ReadOnly Property kaihuyinhang As String
        Get
            Return (Hjxx(15)("Value"))
        End Get
    End Property

    Public ReadOnly Property commoditylists As Dictionary(Of String, Taxcommodity)
        Get
            ' Turns off any active error handler, so a bad index or a missing column is raised
            ' straight to the caller.
            On Error GoTo 0
            Dim td As New Dictionary(Of String, Taxcommodity)
            ' Column 23 sets the row count, which is held in a Byte, so it must stay within 0 to
            ' 255; an empty column gives an empty dictionary.
            Dim mcount As Byte = Hjxx(23)("Value").Count
            With Hjxx
                ' Columns 23 to 29 are parallel arrays: row i takes element i from each, so any
                ' column shorter than column 23 throws on that row.
                For i As Integer = 0 To mcount - 1
                    Dim myt As New Taxcommodity
                    With myt
                        .itemno = i + 1
                        .shuihao = Hjxx(23)("Value")(i)("Value")
                        .huowumingcheng = Hjxx(24)("Value")(i)("Value")
                        .shuliang = Hjxx(25)("Value")(i)("Value")
                        .danwei = Hjxx(26)("Value")(i)("Value")
                        .wanshuijiage = Hjxx(27)("Value")(i)("Value")
                        .shuilv = Hjxx(28)("Value")(i)("Value")
                        .shuikuanjine = Hjxx(29)("Value")(i)("Value")
                    End With
                    ' The key is the 1-based row number turned into a string, so three rows give
                    ' keys "1", "2" and "3", matching itemno.
                    td.Add(i + 1, myt)
                Next
            End With
            Return td

        End Get
    End Property


    Public ReadOnly Property shuikuanhejijine As String
        Get
            Return (Hjxx(32)("Value"))
        End Get
    End Property
    Public ReadOnly Property shuikuanhejijinedaxie As String
        Get
            ' Element 30's "Value" is itself an array, and this text is its second entry.
            Return (Hjxx(30)("Value")(1)("Value"))
        End Get
    End Property

    Public ReadOnly Property shengqingdanweibianhao As String
        Get
            Return (Hjxx(34)("Value"))
        End Get
    End Property

    Public ReadOnly Property baoguandanbianhao As String
        Get
            Return (Hjxx(36)("Value"))
        End Get
    End Property

    Public ReadOnly Property hetongpiwenhao As String
        Get
            Return (Hjxx(40)("Value"))
        End Get
    End Property

    Public ReadOnly Property yunshugongjuhao As String
        Get
            Return (Hjxx(42)("Value"))
        End Get
    End Property

    Public ReadOnly Property jiaokuanqixian As String
        Get
            Return (Hjxx(44)("Value"))
        End Get
    End Property

    Public ReadOnly Property tizhuanghuodanhao As String
        Get
            Return Hjxx(46)("Value").ToString.Replace("/", "")
        End Get
    End Property

    Public ReadOnly Property bizhong As String()
        Get
            '币种
            Dim laststrguoku As String
            Dim GuokuRex As Regex
            ' Group 1 takes a run of characters in the CJK range, and group 2 the three Latin
            ' letters after an optional "("; a closing ")" is neither needed nor captured.
            GuokuRex = New Regex("([\u4e00-\u9fa5]+)[(]?([a-zA-Z]{3})")
            laststrguoku = (Hjxx(47)("Value"))
            Dim meg As Match = GuokuRex.Match(laststrguoku)
            Dim rd(1) As String
            rd(0) = meg.Groups(1).Value
            ' For "人民币(CNY)" the result is {"人民币", "CNY"}; when nothing matches, both entries are
            ' empty strings.
            rd(1) = meg.Groups(2).Value
            Return rd
        End Get
    End Property

End Class
