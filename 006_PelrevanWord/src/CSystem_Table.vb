' Defines the ORM entity classes that SqlSugar maps to database tables for the Word add-in's
' settings, template data and check ("Jiaoyan") data. Each nested class that carries a SugarTable
' attribute is bound to the table named in that attribute. Properties without a SugarColumn
' attribute map to columns of the same name. Most tables use an integer identity primary key that
' the database fills on insert. Several classes inherit from one another, so a derived table
' carries every column of its base plus its own. CWordItemError and BackWordTableTitleInfo have no
' table attribute and serve as plain data holders.
Imports SqlSugar

''' <summary>
''' The outer class holds no members of its own and only groups the entities, so other code refers
''' to them as CSystem_Table.ClassName.
''' </summary>
Public Class CSystem_Table

    <SugarTable("ParApply_FromTitleApplyStyle", TableDescription:="根据标题应用样式")>
    Public Class ParApply_FromTitleApplyStyle
        ''' <summary>
        ''' IsPrimaryKey with IsIdentity lets the database generate id, so SqlSugar leaves this
        ''' column out of inserted values; callers should not rely on an id they set before
        ''' inserting.
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property id As Integer
        <SugarColumn(ColumnName:="TitleLevel")>
        Public Property TitleLevel As String
        <SugarColumn(ColumnName:="StyleName")>
        Public Property StyleName As String
        ''' <summary>
        ''' SetCheck is a String in this table, while CParApply_FromTextToStyle.SetCheck and
        ''' CParApplyTextList.SetChecked are Integer. Code moving values between them must convert
        ''' explicitly.
        ''' </summary>
        <SugarColumn(ColumnName:="SetCheck")>
        Public Property SetCheck As String
        <SugarColumn(ColumnName:="Notes")>
        Public Property Notes As String
    End Class

    <SugarTable("ParApply_FromTextToStyle", TableDescription:="根据编号应用样式")>
    Public Class CParApply_FromTextToStyle
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property id As Integer
        ''' <summary>
        ''' These properties have no SugarColumn attribute, so SqlSugar uses the property name as
        ''' the column name. Renaming a property here renames the column it reads and writes.
        ''' </summary>
        Public Property TitleLevel As String
        Public Property BeforeNum As String
        Public Property Style As String
        Public Property FengeFu As String
        Public Property StyleName As String
        Public Property SetCheck As Integer
        Public Property Notes As String
    End Class

    <SugarTable("MT_TableLocation", TableDescription:="制作模板时，存储表格位置")>
    Public Class MT_TableLocation
        ''' <summary>
        ''' TitleLevel is an Integer in this table but a String in the ParApply tables, so values
        ''' cannot be compared across them without conversion.
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property id As Integer
        <SugarColumn(ColumnName:="TableTitle")>
        Public Property TableTitle As String
        <SugarColumn(ColumnName:="StartLocation")>
        Public Property StartLocation As Integer
        <SugarColumn(ColumnName:="TableIndex")>
        Public Property TableIndex As Integer
        <SugarColumn(ColumnName:="TitleLevel")>
        Public Property TitleLevel As Integer
    End Class
    <SugarTable("MT_DocMapTree", TableDescription:="Word文档结构图")>
    Public Class CDocMapTree
        ''' <summary>
        ''' The key column is named "ID" in the database while the property is lower-case id. The
        ''' ColumnName attribute keeps that mapping if the property is renamed.
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="ID")>
        Public Property id As Integer
        <SugarColumn(ColumnName:="NodeID")>
        Public Property NodeID As String
        ''' <summary>
        ''' Level is a Byte, so only values 0 to 255 fit. A larger heading depth would overflow when
        ''' assigned.
        ''' </summary>
        <SugarColumn(ColumnName:="Level")>
        Public Property Level As Byte
        <SugarColumn(ColumnName:="ParentID")>
        Public Property ParentID As String
        <SugarColumn(ColumnName:="Listnum")>
        Public Property Listnum As String
        <SugarColumn(ColumnName:="RngText")>
        Public Property RngText As String
        ''' <summary>
        ''' EndLocation and NextEndLocation are Double rather than Integer. Any position arithmetic
        ''' on them stays in floating point until a caller converts it.
        ''' </summary>
        <SugarColumn(ColumnName:="EndLocation")>
        Public Property EndLocation As Double
        <SugarColumn(ColumnName:="NextEndLocation")>
        Public Property NextEndLocation As Double
        <SugarColumn(ColumnName:="Notes")>
        Public Property Notes As String
    End Class
    <SugarTable("VBACode", TableDescription:="VBACode共享代码本地")>
    Public Class CVBACode
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="ID")>
        Public Property id As Integer
        <SugarColumn(ColumnName:="classify")>
        Public Property classify As String
        <SugarColumn(ColumnName:="mytitle")>
        Public Property mytitle As String
        <SugarColumn(ColumnName:="mycode")>
        Public Property mycode As String
        <SugarColumn(ColumnName:="notes")>
        Public Property notes As String
        <SugarColumn(ColumnName:="mydate")>
        Public Property mydate As String
        ''' <summary>
        ''' iscode and ShowRibbon are stored as Integer while mydate is stored as text, so no date
        ''' parsing or validation happens at this layer.
        ''' </summary>
        <SugarColumn(ColumnName:="iscode")>
        Public Property iscode As Integer
        <SugarColumn(ColumnName:="ShowRibbon")>
        Public Property ShowRibbon As Integer
    End Class
    <SugarTable("JiaoyanbasicSet", TableDescription:="校验中的基础参数")>
    Public Class CJiaoyanbasicSet
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="ID")>
        Public Property ID As Integer
        Public Property FangAnName As String
        ''' <summary>
        ''' ClassNameIndex is an Integer here, while ItemIndex in CJiaoyanExcelItem is a String.
        ''' Ordering by ItemIndex in SQL therefore sorts as text.
        ''' </summary>
        Public Property ClassNameIndex As Integer
        Public Property ClassName As String
        Public Property Item As String
        Public Property Value As String
    End Class


    <SugarTable("JiaoyanbasicSet_shidianduiying", TableDescription:="校验中的时点对应表")>
    Public Class CShidianduiying
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="ID")>
        Public Property id As Integer
        <SugarColumn(ColumnName:="FangAnName")>
        Public Property FangAnName As String
        ''' <summary>
        ''' Both dates are kept as strings, so any matching between ExcelDate and NotesDate depends
        ''' on the exact text format the caller stores.
        ''' </summary>
        <SugarColumn(ColumnName:="ExcelDate")>
        Public Property ExcelDate As String
        <SugarColumn(ColumnName:="NotesDate")>
        Public Property NotesDate As String
    End Class

    <SugarTable("JiaoyanExcelItems", TableDescription:="校验中Excel报表项目")>
    Public Class CJiaoyanExcelItem
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="ID")>
        Public Property ID As Integer
        Public Property FangAnName As String
        Public Property ArgumentId As String
        Public Property ClassNameIndex As Integer
        Public Property ClassName As String
        Public Property ItemIndex As String
        Public Property Item As String
        ''' <summary>
        ''' The leading underscore is part of the property name, and with no attribute it is also
        ''' the column name. Amout is likewise used as the column name exactly as spelled.
        ''' </summary>
        Public Property _Date As String
        Public Property Amout As String
        Public Property ZhuShi As String
    End Class

    ''' <summary>
    ''' CJiaoyanExcelItems_Data declares no members of its own. It reuses every column of
    ''' CJiaoyanExcelItem, including the identity ID, in a separate table, so rows copied between
    ''' the two get new IDs unless the key is handled explicitly.
    ''' </summary>
    <SugarTable("JiaoyanExcelItems_Data", TableDescription:="校验具体公司时保存的Excel报表项目")>
    Public Class CJiaoyanExcelItems_Data
        Inherits CJiaoyanExcelItem
    End Class
    ''' <summary>
    ''' CJiaoyanItems_Data inherits CJiaoyanWordItem, which itself inherits CJiaoyanExcelItem. Its
    ''' table therefore holds all the Excel item columns plus TableTitle, TableIndex and CellPoint.
    ''' </summary>
    <SugarTable("JiaoyanWordItems_Data", TableDescription:="校验具体公司时保存的Word项目")>
    Public Class CJiaoyanWordItems_Data
        Inherits CJiaoyanWordItem
    End Class
    ''' <summary>
    ''' Adding or renaming a property in CJiaoyanExcelItem also changes the columns of this table
    ''' and of both _Data tables derived from the chain.
    ''' </summary>
    <SugarTable("JiaoyanWordItems", TableDescription:="校验中Word项目")>
    Public Class CJiaoyanWordItem
        Inherits CJiaoyanExcelItem
        Public Property TableTitle As String
        Public Property TableIndex As String
        Public Property CellPoint As String
    End Class


    ''' <summary>
    ''' TableIndex and CellPoint are strings here, unlike the Integer TableIndex in MT_TableLocation
    ''' and ExceptTable, so joins on table index across those classes need a conversion.
    ''' </summary>
    <SugarTable("JiaoyanFormula", TableDescription:="校验公式")>
    Public Class CJiaoyanFormula
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="ID")>
        Public Property ID As Integer
        Public Property FangAnName As String
        Public Property Formula As String
        Public Property FormulaString As String
        Public Property ItemIndex As String
        Public Property Account As String
        Public Property Note As String
        Public Property SelectItem As Integer
        Public Property TableIndex As String
        Public Property CellPoint As String
        Public Property FormulaStyle As String
    End Class

    <SugarTable("JiaoyanRowItem", TableDescription:="校验中Word行项目")>
    Public Class CJiaoyanRowItem
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="ID")>
        Public Property ID As Integer
        Public Property FangAnName As String
        Public Property RowItem As String
    End Class

    ''' <summary>
    ''' CJiaoyanResult inherits every CJiaoyanFormula column, and its own TableIndex implicitly
    ''' shadows the inherited one. Code holding a CJiaoyanResult reference reaches the derived
    ''' property, while a CJiaoyanFormula reference to the same object reaches the base property.
    ''' </summary>
    <SugarTable("JiaoyanResult", TableDescription:="校验结果")>
    Public Class CJiaoyanResult
        Inherits CJiaoyanFormula
        ''' <summary>
        ''' 公式值
        ''' </summary>
        Public Property FormulaValue As String
        ''' <summary>
        ''' 结果
        ''' </summary>
        Public Property Result As Integer
        ''' <summary>
        ''' 公式索引
        ''' </summary>
        Public Property TableIndex As String
    End Class

    <SugarTable("SpecialItems", TableDescription:="定义建立公式时的特殊项目")>
    Public Class CSpecialItems
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="ID")>
        Public Property ID As Integer
        ''' <summary>
        ''' IsHebingOrDanti is an Integer flag. Its allowed values are not constrained by this
        ''' class.
        ''' </summary>
        Public Property IsHebingOrDanti As Integer
        Public Property Fanganname As String
        Public Property ExcelItem As String
        Public Property WordItem As String
        Public Property Notes As String
    End Class

    ''' <summary>
    ''' CWordItemError has no table attribute and does not inherit CJiaoyanWordItem, even though it
    ''' repeats several of that class's fields. Values must be copied field by field between the
    ''' two.
    ''' </summary>
    Public Class CWordItemError
        Public Property TableTitle As String
        Public Property TableIndex As String
        Public Property CellPoint As String
        Public Property item As String
        Public Property _Date As String
        Public Property Amout As String
        Public Property ArgumentId As String
    End Class
    ''' <summary>
    ''' 备份的标题信息，用于里面部分Word的标题重排，或者当部分Word恢复时，重新选择标题
    ''' </summary>
    Public Class BackWordTableTitleInfo
        ''' <summary>
        ''' TableIndex is an Integer and TableLevel a Byte, while ParTitleid and ParLevel are
        ''' strings, so comparing a backed-up level with ParLevel needs a conversion.
        ''' </summary>
        Public Property TableIndex As Integer
        Public Property TableText As String
        Public Property TableLevel As Byte
        Public Property ParTitleid As String
        Public Property ParLevel As String
    End Class

    <SugarTable("ParApplyTextList", TableDescription:="编号样式列表")>
    Public Class CParApplyTextList
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="ID")>
        Public Property id As Integer
        ''' <summary>
        ''' 样式
        ''' </summary>
        Public Property Style As String
        ''' <summary>
        ''' 编号
        ''' </summary>
        Public Property BeforeNum As String
        ''' <summary>
        ''' 分隔符
        ''' </summary>
        Public Property Fengefu As String
        Public Property Notes As String
        ''' <summary>
        ''' 设置复选框
        ''' </summary>
        Public Property SetChecked As Integer
    End Class

    <SugarTable("ListTemplate", TableDescription:="自定义列表样式")>
    Public Class CListTemplate
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property ID As Integer
        Public Property ListPlanName As String
        Public Property Level As Integer
        Public Property BeforeNum As String
        Public Property ListStyle As String
        Public Property FengeFu As String
        ''' <summary>
        ''' Default is a Visual Basic keyword, so the property is written in brackets. ColumnName
        ''' pins the database column to the plain name "Default".
        ''' </summary>
        <SugarColumn(ColumnName:="Default")>
        Public Property [Default] As String
    End Class

    ''' <summary>
    ''' 报表注释与附注注释
    ''' </summary>
    <SugarTable("AddNoteSpecialItemRelation", TableDescription:="报表注释与附注注释对应中的特殊项目")>
    Public Class CAddNoteSpecialItemRelation
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property ID As Integer
        Public Property FangAn As String
        Public Property ReportRowID As String
        Public Property ReportItem As String
        Public Property NotesItem As String
        Public Property Notes As String
    End Class
    ''' <summary>
    ''' Word和Excel数据与格式的差异表
    ''' </summary>
    <SugarTable("WEExcept", TableDescription:="Word和Excel差异表")>
    Public Class ExceptTable
        ''' <summary>
        ''' ExceptTable keys cells by TableIndex, RowIndex and ColIndex as integers, and stores
        ''' Source as text. A Word row and an Excel row for the same cell are told apart only by
        ''' that Source string.
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property ID As Integer
        ''' <summary>
        ''' 行索引
        ''' </summary>
        Public Property RowIndex As Integer
        ''' <summary>
        ''' 列索引
        ''' </summary>
        Public Property ColIndex As Integer
        ''' <summary>
        ''' 单元格文本
        ''' </summary>
        Public Property CellText As String

        ''' <summary>
        ''' 表格索引
        ''' </summary>
        Public Property TableIndex As Integer
        ''' <summary>
        ''' 该单元格是否为第一个垂直合并的单元格
        ''' </summary>
        ''' <returns>0-不是合并单元格，1-第一个合并单元格，2,3,4...为第二个，第三个，第四个合并单元格</returns>
        Public Property VMergeCell As Byte
        ''' <summary>
        ''' 数据来源 1-Word 2-Excel
        ''' </summary>
        Public Property Source As String
    End Class
    ''' <summary>
    ''' Word表格数据
    ''' </summary>
    <SugarTable("TableCellsInfo", TableDescription:="Word表格中的数据")>
    Public Class CTableCellsInfo
        ''' <summary>
        ''' Unlike ExceptTable, this class keeps TableIndex and VMergeCell as strings. Merge
        ''' information is split across VMergeCell, VMergeStart, VMergeCount and GridspanCount, so
        ''' code that writes merged cells must keep these fields consistent with each other.
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property ID As Integer
        ''' <summary>
        ''' 表格索引
        ''' </summary>
        Public Property TableIndex As String
        ''' <summary>
        ''' 行索引
        ''' </summary>
        Public Property RowIndex As Integer
        ''' <summary>
        ''' 列索引
        ''' </summary>
        Public Property ColIndex As Integer
        ''' <summary>
        ''' Word的列索引，与列索引比较后寻找Word和Excel不匹配的位置
        ''' </summary>
        Public Property WordCoIndex As Integer
        ''' <summary>
        ''' 单元格文字
        ''' </summary>
        Public Property CellText As String
        ''' <summary>
        ''' 排序后的文本信息
        ''' </summary>
        Public Property SortCellText As String
        ''' <summary>
        ''' 该行是垂直合并的行
        ''' </summary>
        Public Property VMergeCell As String
        ''' <summary>
        ''' 垂直合并开始 1-是
        ''' </summary>
        Public Property VMergeStart As String
        ''' <summary>
        ''' 垂直合并个数
        ''' </summary>
        Public Property VMergeCount As Integer
        ''' <summary>
        ''' 水平合并个数
        ''' </summary>
        Public Property GridspanCount As Integer
        ''' <summary>
        ''' Word里面显示的Xml编码
        ''' </summary>
        Public Property XmlShowCell As String

        ''' <summary>
        ''' 表格抬头的行数
        ''' </summary>
        Public Property TitleCount As Integer
        ''' <summary>
        ''' 表格上面的段落文本
        ''' </summary>
        Public Property TablePreText As String
        ''' <summary>
        ''' 对应的方案名称
        ''' </summary>
        Public Property FangAnName As String
        ''' <summary>
        ''' FangAnName and ProjectName together identify which scheme and project a row belongs to.
        ''' CDetailAndTotalDif carries the same pair, so rows can be matched between the two tables.
        ''' </summary>
        Public Property ProjectName As String
    End Class
    ''' <summary>
    ''' Word合计和明细的差异
    ''' </summary>
    <SugarTable("DetailAndTotalDif", TableDescription:="Word合计和明细的差异")>
    Public Class CDetailAndTotalDif
        ''' <summary>
        ''' DetailSum, TotalText and dif are stored as text, so any numeric comparison of a detail
        ''' sum with its total happens outside this class.
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property ID As Integer
        Public Property TableIndex As String
        Public Property TablePreText As String
        Public Property DetailSum As String
        Public Property ColIndex As Integer
        Public Property RowIndex As Integer
        Public Property TotalText As String
        Public Property Style As String
        Public Property dif As String
        Public Property FangAnName As String
        Public Property ProjectName As String
    End Class
    ''' <summary>
    ''' 明细校验特殊项目
    ''' </summary>
    <SugarTable("TableCellsInfo_Specialitem", TableDescription:="明细校验特殊项目")>
    Public Class CTableCellsInfo_Specialitem
        ''' <summary>
        ''' Orderindex is a String, so sorting on it in SQL orders by text rather than by number.
        ''' UseSet is an Integer flag whose values are not restricted here.
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property ID As Integer
        Public Property Orderindex As String
        Public Property TablePreText As String
        Public Property Style As String
        Public Property UseSet As Integer
        Public Property FangAnName As String
        Public Property Notes As String
        Public Property TableIndex As String
    End Class

End Class
