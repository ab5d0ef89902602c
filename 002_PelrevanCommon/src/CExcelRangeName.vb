Imports SqlSugar
''' <summary>
''' Maps to table WEExcept_ExcelJds. Each row locates one named area by workbook path, sheet and
''' address.
''' </summary>
<SugarTable("WEExcept_ExcelJds", TableDescription:="区域差异分析时，Excel信息")>
Public Class CExcelRangeName
'CREATE TABLE [dbo].[WEExcept_ExcelJds] (
'  [id] int  NOT NULL IDENTITY(1,1),
'  [AreaName] varchar(255)  NULL,
'  [Address] varchar(255)  NULL,
'  [SheetName] varchar(255)  NULL,
'  [ExcelPath] varchar(500)  NULL
');


    <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
    Public Property id As Integer
    Public Property AreaName As String
    Public Property Address As String
    Public Property SheetName As String
    Public Property ExcelPath As String

End Class

''' <summary>
''' Maps to table WEExcept_WordJds. Style decides how IdIndex is read: a content control id for a
''' value, or a column index for a table.
''' </summary>
<SugarTable("WEExcept_WordJds", TableDescription:="区域差异分析时，Word信息，包括单值和表格")>
Public Class CWordTablejdsPath
'  CREATE TABLE [dbo].[WEExcept_WordJds] (
'  [id] int  NOT NULL IDENTITY(1,1),
'  [AreaName] varchar(255)  NULL,
'  [SheetName] varchar(255)  NULL,
'  [ExcelPath] varchar(500)  NULL,
'  [IdIndex] varchar(100)  NULL,
'  [Style] varchar(50)  NULL,
'  [Obj] text  NULL
');
    <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
    Public Property id As Integer
    Public Property AreaName As String
    ''' <summary>
    ''' 表示列名称
    ''' </summary>
    Public Property SheetName As String
    Public Property ExcelPath As String
    ''' <summary>
    ''' 如果是word单元格，表示id，如<BiaoHao:WdContentControl_15>，则index=WdContentControl_15
    ''' 如果是表格，表示列index，如index=1，表示第1列
    ''' </summary>
    Public Property IdIndex As String
    ''' <summary>
    ''' value:表示普通文本，即word单元格/excel中的普通数据；table:表示word表格
    ''' </summary>
    Public Property Style As String
    ''' <summary>
    ''' Stored in a text column, so what it holds depends on the row's Style.
    ''' </summary>
    Public Property Obj As Object

End Class
