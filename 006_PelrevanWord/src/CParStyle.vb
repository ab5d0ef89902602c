' Maps one row of the ParStyles table through SqlSugar, describing a paragraph style: fonts,
' indents, spacing, alignment, grid snapping, page margins, list numbering and display order. Most
' members are plain auto-properties bound to columns. Four unit properties and Pic are backed by
' private fields, and their getters substitute a default text whenever the stored value is null or
' empty. ID is an identity primary key, so the database assigns it on insert.
Imports SqlSugar

<SugarTable("ParStyles", TableDescription:="自定义样式数据表")>
Public Class CParStyle
    ''' <summary>
    ''' Backing field for Pic; it keeps exactly what was assigned, including Nothing or an empty
    ''' string, and only the getter applies the default.
    ''' </summary>
    Private _pic As String
    ''' <summary>
    ''' Backing field for LineSpacingChar, read through a getter that falls back to "倍行距".
    ''' </summary>
    Private _lineSpacingChar As String
    ''' <summary>
    ''' Backing field for SpaceChar; an empty value reads back as "字符".
    ''' </summary>
    Private _spaceChar As String
    Private _firstIndentChar As String
    Private _indentChar As String

    ''' <summary>
    ''' A public parameterless constructor lets SqlSugar create instances before filling their
    ''' properties from a row.
    ''' </summary>
    Sub New()
    End Sub
    '主键
    <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
    Public Property ID As Integer
    Public Property StyleName As String
    '标题等级
    Public Property TitleLevel As String
    '中文字体
    Public Property ChineseFont As String
    '英文字体
    Public Property EnglishFont As String
    '字体大小
    Public Property FontSize As Double
    '字形（0-正常 1-加粗 2-斜体 3-加粗倾斜）
    Public Property FontBold As Integer
    '左缩进
    Public Property LeftIndent As Double
    '右缩进
    Public Property RightIndent As Double
    '缩进单位
    Public Property IndentChar As String
        Get
            ' Both Nothing and "" read back as "字符", while a non-empty value is returned as
            ' stored.
            Return If(String.IsNullOrEmpty(_indentChar), "字符", _indentChar)
        End Get
        Set(value As String)
            ' Any string is accepted without checks; an empty string here is indistinguishable
            ' from "never set" when read.
            _indentChar = value
        End Set
    End Property
    '缩进单位
    Public Property FirstIndentChar As String
        Get
            Return If(String.IsNullOrEmpty(_firstIndentChar), "字符", _firstIndentChar)
        End Get
        Set(value As String)
            _firstIndentChar = value
        End Set
    End Property
    '首行缩进
    Public Property FirstLineIndent As Double
    '行间距单位
    Public Property SpaceChar As String
        Get
            Return If(String.IsNullOrEmpty(_spaceChar), "字符", _spaceChar)
        End Get
        Set(value As String)
            _spaceChar = value
        End Set
    End Property
    '前间距
    Public Property SpaceBefore As Double
    '后间距
    Public Property SpaceAfter As Double
    '间距单位
    Public Property LineSpacingRuleChar As String
    '行距单位
    Public Property LineSpacingChar As String
        Get
            ' The default differs from the other unit properties: an unset value reads as "倍行距",
            ' not "字符".
            Return If(String.IsNullOrEmpty(_lineSpacingChar), "倍行距", _lineSpacingChar)
        End Get
        Set(value As String)
            _lineSpacingChar = value
        End Set
    End Property
    '行距
    Public Property LineSpacing As Double
    '对齐方式(0-左对齐，1-水平居中，2-右对齐，3-两端对齐)
    Public Property TextAligment As Integer
    ''' <summary>
    ''' 如果定义了文档网格，则对齐到网格
    ''' </summary>
    ''' <returns></returns>
    <SugarColumn(ColumnName:="AliGrid", ColumnDescription:="如果定义了文档网格，则对齐到网格")>
    Public Property AliGrid As Integer
    '----------页面设置----------
    '左边距
    <SugarColumn(ColumnName:="LeftMargin")>
    Public Property LeftMargin As Double
    '右边距
    <SugarColumn(ColumnName:="RightMargin")>
    Public Property RightMargin As Double
    '上边距
    <SugarColumn(ColumnName:="TopMargin")>
    Public Property TopMargin As Double
    '下边距
    <SugarColumn(ColumnName:="BottomMargin")>
    Public Property BottomMargin As Double
    '页眉
    <SugarColumn(ColumnName:="HeaderDistance")>
    Public Property HeaderDistance As Double
    '页脚
    <SugarColumn(ColumnName:="FooterDistance")>
    Public Property FooterDistance As Double
    '编号样式
    <SugarColumn(ColumnName:="ListNumberStyle")>
    Public Property ListNumberStyle As String
    '排序
    <SugarColumn(ColumnName:="OrderIndex")>
    Public Property OrderIndex As Integer
    '图片
    <SugarColumn(ColumnName:="Pic")>
    Public Property Pic As String
        Get
            ' An unset picture reads back as the text "标题." rather than as empty.
            Return If(String.IsNullOrEmpty(_pic), "标题.", _pic)
        End Get
        Set(value As String)
            _pic = value
        End Set
    End Property
    ''' <summary>
    ''' 是否创建过标题
    ''' </summary>
    ''' <returns></returns>
    <SugarColumn(ColumnName:="CreateTitle", ColumnDescription:="是否创建过标题")>
    Public Property CreateTitle As Integer
End Class
