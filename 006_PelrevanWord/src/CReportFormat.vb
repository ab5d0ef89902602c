' Applies report formatting to a Word document that is held in shared fields: the constructor
' records the document, its application and a prefix, and the nested classes read those fields
' instead of taking them as arguments. SetPageSetup writes margins to every section, CFontSet
' copies paragraph-style font settings onto the title style, and CListNumber builds heading-number
' format strings. Because all of this state is Shared, a CReportFormat must be constructed, and
' ParStyle and TitleStyle assigned, before the nested classes are used. A later construction
' redirects all of them to the new document.
Imports MSWord = Microsoft.Office.Interop.Word
Imports System.Text.RegularExpressions

Public Class CReportFormat
    ''' <summary>
    ''' Shared, so every instance and every nested class works on the document passed to the most
    ''' recent constructor call.
    ''' </summary>
    Private Shared Document As MSWord.Document
    Private Shared Application As MSWord.Application
    Private Shared _Prefix As String
    ''' <summary>
    ''' Public as well as exposed through ParStyle, so both paths read and write the same shared
    ''' value.
    ''' </summary>
    Public Shared _ParStyle As CParStyle
    Private Shared _TitleStyle As MSWord.Style
    Private Shared _ListTemplate As CSystem_Table.CListTemplate
    Public Sub New(ByVal Document As MSWord.Document, ByVal PreFix As String)
        CReportFormat.Document = Document
        CReportFormat.Application = Document.Application
        CReportFormat._Prefix = PreFix
    End Sub

    Public Property ParStyle As CParStyle
        Get
            Return CReportFormat._ParStyle
        End Get
        Set(value As CParStyle)
            CReportFormat._ParStyle = value
        End Set
    End Property
    Public Property TitleStyle As MSWord.Style
        Get
            Return CReportFormat._TitleStyle
        End Get
        Set(value As MSWord.Style)
            CReportFormat._TitleStyle = value
        End Set
    End Property
    Public Property ListTemplate As CSystem_Table.CListTemplate
        Get
            Return CReportFormat._ListTemplate
        End Get
        Set(value As CSystem_Table.CListTemplate)
            CReportFormat._ListTemplate = value
        End Set
    End Property
    Public Class CPageSetup
        Public Property LeftMargin As Single
        Public Property RightMargin As Single
        Public Property TopMargin As Single
        Public Property BottomMargin As Single
        Public Property HeaderDistance As Single
        Public Property FooterDistance As Single
        Public Property Orientation As Byte

        ''' <summary>
        ''' Margins in MyPageSetup are centimetres and are converted to points. A section whose
        ''' orientation differs from MyPageSetup.Orientation gets the margins rotated: left takes
        ''' BottomMargin, right takes TopMargin, top takes LeftMargin and bottom takes RightMargin.
        ''' For example, Left 3, Top 2.5, Right 2 and Bottom 2 give such a section left 2, right
        ''' 2.5, top 3 and bottom 2.
        ''' </summary>
        Public Shared Sub SetPageSetup(MyPageSetup As CPageSetup)
            Try
                ' Orientation is read per section, and every pass writes that section's own
                ' PageSetup, so each section's margins follow its own comparison.
                Dim PageSetup As MSWord.PageSetup
                For Each seeCtn As MSWord.Section In CReportFormat.Document.Sections
                    PageSetup = seeCtn.PageSetup
                    With PageSetup
                        Dim p_Orientation As Boolean = seeCtn.PageSetup.Orientation = MyPageSetup.Orientation
                        If Not p_Orientation Then
                            PageSetup.LeftMargin = CReportFormat.Application.CentimetersToPoints(MyPageSetup.BottomMargin)
                            PageSetup.RightMargin = CReportFormat.Application.CentimetersToPoints(MyPageSetup.TopMargin)
                            PageSetup.TopMargin = CReportFormat.Application.CentimetersToPoints(MyPageSetup.LeftMargin)
                            PageSetup.BottomMargin = CReportFormat.Application.CentimetersToPoints(MyPageSetup.RightMargin)
                        Else
                            PageSetup.LeftMargin = CReportFormat.Application.CentimetersToPoints(MyPageSetup.LeftMargin)
                            PageSetup.RightMargin = CReportFormat.Application.CentimetersToPoints(MyPageSetup.RightMargin)
                            PageSetup.TopMargin = CReportFormat.Application.CentimetersToPoints(MyPageSetup.TopMargin)
                            PageSetup.BottomMargin = CReportFormat.Application.CentimetersToPoints(MyPageSetup.BottomMargin)
                        End If
                    End With
                Next
                PageSetup = Nothing
            Catch Ex As Exception
                ' Any failure, including a Nothing Document when no CReportFormat was constructed,
                ' is shown in a message box, and the sections after the failing one are left
                ' unchanged.
                MsgBox(Ex.ToString, MsgBoxStyle.Information, 12134)
            End Try
        End Sub
    End Class


    Public Class CNewWordStyle
        Public Sub New()

        End Sub
    End Class

    Public Class CFontSet
        Public Sub New()
            ' Reads the shared _TitleStyle and _ParStyle, so both must be assigned before
            ' construction or a NullReferenceException is thrown here.
            Dim MyFont As MSWord.Font = CReportFormat._TitleStyle.Font
            MyFont.NameFarEast = CReportFormat._ParStyle.ChineseFont
            MyFont.NameAscii = CReportFormat._ParStyle.EnglishFont
            MyFont.NameOther = ""
            MyFont.Size = CSng(CReportFormat._ParStyle.FontSize)
            ' FontBold acts as a combined style code: 0 gives regular, 1 bold, 2 italic and 3 bold
            ' italic. Any other nonzero value gives bold without italic.
            Dim FontStyleCode As Integer = CInt(CReportFormat._ParStyle.FontBold)
            MyFont.Bold = If(FontStyleCode <> 0 AndAlso FontStyleCode <> 2, 1, 0)
            MyFont.Italic = If(FontStyleCode = 2 OrElse FontStyleCode = 3, 1, 0)
            MyFont = Nothing
        End Sub
    End Class

    Public Class CParFormat
        Public Sub New()


        End Sub
    End Class

    ''' <summary>
    ''' 设置标题编号格式。
    ''' </summary>
    Public Class CListNumber

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Maps a heading kind to a numeric code held as a string. The kind "1" is matched through
        ''' CStr(1), and an unknown kind yields an empty string.
        ''' </summary>
        Private Shared Function GetNumberStyle(ByVal NumberKind As String) As String
            Dim NumberStyle As String
            Select Case NumberKind
                Case "Heading 1 Number"
                    NumberStyle = CStr(39)
                Case CStr(1)
                    NumberStyle = CStr(40)
                Case "Heading 1"
                    NumberStyle = CStr(18)
                Case "Heading 2 Number"
                    NumberStyle = CStr(3)
                Case "Heading 3 Number"
                    NumberStyle = CStr(4)
                Case Else
                    NumberStyle = ""
            End Select
            Return NumberStyle
        End Function

        ''' <summary>
        ''' 获得编号格式字符串。本系统允许有限制地使用VBA的表达式语法，用于自动修改序列值。
        ''' </summary>
        ''' <param name="Style"></param>
        ''' <returns></returns>
        ''' <remarks>本函数只在修改【编号】列表时使用。不外用。</remarks>
        Public Shared Function WordNumSearchStr(ByVal Style As CSystem_Table.CParApply_FromTextToStyle) As String
            Dim Numberstr As String
            ' Matches of VBA_Array_Pattern in FengeFu and BeforeNum are replaced with
            ' MSToken_SerialNumber before formatting, so the expression parts become the
            ' serial-number token.
            Dim NumPartern1 As Regex = New Regex(VBA_Array_Pattern)  '编号中的表达式
            With Style
                If NumPartern1.IsMatch(Style.FengeFu) Then '如果有VBA表达式
                    Style.FengeFu = NumPartern1.Replace(Style.FengeFu, MSToken_SerialNumber)
                End If
                If NumPartern1.IsMatch(Style.BeforeNum) Then '如果有VBA表达式
                    Style.BeforeNum = NumPartern1.Replace(Style.BeforeNum, MSToken_SerialNumber)
                End If
                ' BeforeNum and FengeFu are passed as the format arguments. The one-yi-ordinal1
                ' and Heading 1 cases format an empty string and so return "". A Style not listed
                ' here leaves Numberstr as Nothing, and Nothing is returned.
                Select Case .Style
                    Case "Heading 1 Number"
                        Numberstr = String.Format(ChapterKey, .BeforeNum, .FengeFu)
                    Case "one-yi-ordinal1"
                        Numberstr = String.Format("", .BeforeNum, .FengeFu)
                    Case "Heading 2 Number"
                        Numberstr = String.Format(LevelSubClass2, .BeforeNum, .FengeFu)
                    Case "Heading 3 Number"
                        Numberstr = String.Format(LevelSubClass3, .BeforeNum, .FengeFu)
                    Case "Heading 1"
                        Numberstr = String.Format("", .BeforeNum, .FengeFu)
                End Select
            End With
            Return Numberstr
        End Function

    End Class


End Class
