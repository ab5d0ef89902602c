' Declares the SqlSugar entity classes, nested inside one outer class, that map program objects to
' database tables. CReport supplies one shared column set: id, company, name, type, day, money,
' unit and order. Four empty subclasses inherit that set, and each is bound by SugarTable to its
' own table, so cash, liability, profit and index rows share one shape. The other classes are
' standalone tables with their own keys. CSearchStock extends the classification class with two
' extra fields.
Imports Pelrevan.Common.CHangyeData
Imports SqlSugar

Public Class CHangyeData
    ''' <summary>
    ''' 报表
    ''' </summary>
    Public Class CReport
        ''' <summary>
        ''' The database assigns the value of this identity primary key. Every report subclass
        ''' inherits it, so each of the four report tables numbers its rows independently.
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property id As Integer
        <SugarColumn(ColumnName:="companyId")>
        Public Property companyId As Integer
        <SugarColumn(ColumnName:="name")>
        Public Property name As String
        <SugarColumn(ColumnName:="type")>
        Public Property type As String
        ''' <summary>
        ''' Unlike the company date fields below, this one is a real Date. Filtering or sorting by
        ''' day therefore compares dates rather than text.
        ''' </summary>
        <SugarColumn(ColumnName:="day")>
        Public Property day As Date
        ''' <summary>
        ''' The amount is kept as a String. Any arithmetic or numeric comparison has to parse it
        ''' first, and the unit column beside it travels as separate text.
        ''' </summary>
        <SugarColumn(ColumnName:="money")>
        Public Property money As String
        <SugarColumn(ColumnName:="unit")>
        Public Property unit As String
        ''' <summary>
        ''' Like the other report columns, this one names its column explicitly. Renaming the
        ''' property therefore leaves the stored column name unchanged.
        ''' </summary>
        <SugarColumn(ColumnName:="order")>
        Public Property order As Integer

    End Class
    ''' <summary>
    ''' 现金流量附表
    ''' </summary>
    <SugarTable("cash", TableDescription:="现金流量表")>
    Public Class CcashReport
        Inherits CReport

    End Class
    ''' <summary>
    ''' 资产负债表
    ''' </summary>
    <SugarTable("liability", TableDescription:="资产负债表")>
    Public Class Cliability
        Inherits CReport

    End Class
    ''' <summary>
    ''' 利润表
    ''' </summary>
    <SugarTable("profit", TableDescription:="利润表")>
    Public Class Cprofit
        Inherits CReport

    End Class
    ''' <summary>
    ''' 指标表
    ''' </summary>
    <SugarTable("financial_index", TableDescription:="指标表")>
    Public Class Cfinancial_index
        Inherits CReport

    End Class
    ''' <summary>
    ''' 证监会行业分类
    ''' </summary>
    <SugarTable("Data_SECClassfiy", TableDescription:="证监会行业分类")>
    Public Class CTradeType
        ''' <summary>
        ''' id
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property id As Integer
        ''' <summary>
        ''' 序列号
        ''' </summary>
        Public Property Orderid As String
        ''' <summary>
        ''' 门类代码
        ''' </summary>
        Public Property MenLeiIndex As String
        ''' <summary>
        ''' 大类代码
        ''' </summary>
        Public Property DaLeiIndex As String
        ''' <summary>
        ''' 大类名称
        ''' </summary>
        Public Property DaLeiName As String
        ''' <summary>
        ''' 行业名称
        ''' </summary>
        Public Property ZhongLeiName As String
        ''' <summary>
        ''' 备注
        ''' </summary>
        Public Property Notes As String
    End Class
    ''' <summary>
    ''' 按科目进行搜索
    ''' </summary>
    <SugarTable("Data_AccountSearch", TableDescription:="按科目进行搜索")>
    Public Class CAccountSearch
        ''' <summary>
        ''' id
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property id As Integer
        ''' <summary>
        ''' None of these properties carries a SugarColumn attribute, so SqlSugar maps each one to a
        ''' column with the same name as the property.
        ''' </summary>
        Public Property ReportName As String
        Public Property Accounts As String
        Public Property Selectitem As Integer
        Public Property MyOperator As String
        ''' <summary>
        ''' This property is typed Double, not Boolean, so whatever is stored here arrives as a
        ''' floating-point number.
        ''' </summary>
        Public Property OperatorBoolean As Double
    End Class
    ''' <summary>
    ''' 表格
    ''' </summary>
    <SugarTable("Data_ReportStyle", TableDescription:="表格")>
    Public Class CReportStyle
        ''' <summary>
        ''' id
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
        Public Property id As Integer
        Public Property displayName As String
        Public Property valueName As String
        ''' <summary>
        ''' Here notes is an Integer, while the classification table's Notes is a String. Values
        ''' cannot be copied between the two without conversion.
        ''' </summary>
        Public Property notes As Integer

    End Class
    ''' <summary>
    ''' 公司
    ''' </summary>
    <SugarTable("company")>
    Public Class CCompany
        ''' <summary>
        ''' Only this class repeats the column name inside the primary-key attribute. The explicit
        ''' name keeps the mapping fixed if the property is renamed.
        ''' </summary>
        <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True, ColumnName:="id")>
        Public Property id As Integer
        <SugarColumn(ColumnName:="name")>
        Public Property name As String
        <SugarColumn(ColumnName:="shortName")>
        Public Property shortName As String
        <SugarColumn(ColumnName:="serialNo")>
        Public Property serialNo As String
        <SugarColumn(ColumnName:="type")>
        Public Property type As String
        ''' <summary>
        ''' The creation day is stored as text. Sorting or comparing it matches chronological order
        ''' only when every value uses the same fixed-width format.
        ''' </summary>
        <SugarColumn(ColumnName:="createDay")>
        Public Property createDay As String
        <SugarColumn(ColumnName:="registerMoney")>
        Public Property registerMoney As String
        <SugarColumn(ColumnName:="businessRegistration")>
        Public Property businessRegistration As String
        <SugarColumn(ColumnName:="realControl")>
        Public Property realControl As String
        <SugarColumn(ColumnName:="memberNum")>
        Public Property memberNum As String
        <SugarColumn(ColumnName:="legalPerson")>
        Public Property legalPerson As String
        <SugarColumn(ColumnName:="mobile")>
        Public Property mobile As String
        <SugarColumn(ColumnName:="fax")>
        Public Property fax As String
        <SugarColumn(ColumnName:="email")>
        Public Property email As String
        <SugarColumn(ColumnName:="webSite")>
        Public Property webSite As String
        <SugarColumn(ColumnName:="cpaOffice")>
        Public Property cpaOffice As String
        <SugarColumn(ColumnName:="lawOffice")>
        Public Property lawOffice As String
        ''' <summary>
        ''' LONGTEXT overrides the default string column type for this long free-text field. The
        ''' mapping therefore assumes a database that accepts that type name, such as MySQL.
        ''' </summary>
        <SugarColumn(ColumnName:="mastProducts", ColumnDataType:="LONGTEXT")>
        Public Property mastProducts As String
        <SugarColumn(ColumnName:="tradeType")>
        Public Property tradeType As String
        <SugarColumn(ColumnName:="registerAddress")>
        Public Property registerAddress As String
        <SugarColumn(ColumnName:="officeAddress")>
        Public Property officeAddress As String
        <SugarColumn(ColumnName:="describes", ColumnDataType:="LONGTEXT")>
        Public Property describes As String
        ''' <summary>
        ''' Like createDay, the listing date is a String. Any date logic must parse it.
        ''' </summary>
        <SugarColumn(ColumnName:="ipoDate")>
        Public Property ipoDate As String
        <SugarColumn(ColumnName:="tradedType")>
        Public Property tradedType As String


    End Class
    ''' <summary>
    ''' This class declares no SugarTable of its own. It adds serialNo and shortName, the same names
    ''' and String types as CCompany's properties, to the inherited classification fields, so one
    ''' object can hold values from both shapes.
    ''' </summary>
    Public Class CSearchStock
        Inherits CTradeType
        '序号
        Public Property serialNo As String
        '证券简称
        Public Property shortName As String

    End Class
End Class
