' Parses and rebuilds a descriptor string that links a Word table to a directory, book, sheet and
' area, along with sort, column mapping, blank column and header options. Assigning TitleInfo
' splits the string through the shared regex into separate properties, and reading it formats
' those properties back into the same layout. The shared helpers turn the column mapping and blank
' column fields into a DataTable, a dictionary or a list of column numbers.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

Public Class CWordTableTitleInfo
    Inherits CWordTablejdsPath
    ''' <summary>
    ''' Compiled once in the shared constructor and reused by every instance's TitleInfo setter.
    ''' </summary>
    Public Shared TableTitleReg As Regex
    ''' <summary>
    ''' Holds the raw text last assigned to TitleInfo; the getter never reads it.
    ''' </summary>
    Private _titleInfo As String
    Shared Sub New()
        ' Groups 1 to 10 map in order to Dir, BookName, SheetName, AreaName, SortCol, SortStyle,
        ' LieRelationship, BlankCols, UpdateHeader and ReptTableTitle. The seventh group may hold
        ' commas because its lazy match only stops at the first ," that opens the quoted blank
        ' column field.
        TableTitleReg = New Regex("Table:""(.*?)\!(.*?)\:(.*?)"":Col:""(.*?)"",(.*?),(.*?),(.*?),""(.*?)"",(.*?),(.*?)$", RegexOptions.IgnoreCase)
    End Sub
    Sub New()

    End Sub
    '指定的表格
    Public Property Table As Word.Table
    Public Property TitleInfo As String
        Get
            ' Built from the current property values, not from _titleInfo, so changing a property
            ' after assignment changes the returned text. The quotes and separators follow
            ' TableTitleReg, so the result can be assigned back.
            Return String.Format("Table:""{0}!{1}:{2}"":Col:""{3}"",{4},{5},{6},""{7}"",{8},{9}", Dir, BookName, SheetName, AreaName, SortCol, SortStyle, LieRelationship, BlankCols, UpdateHeader, ReptTableTitle)
        End Get
        Set(value As String)
            _titleInfo = value
            ' When the text does not match, every group value is an empty string. Each group value
            ' is converted to its property's type on assignment.
            Dir = TableTitleReg.Match(_titleInfo).Groups(1).Value
            BookName = TableTitleReg.Match(_titleInfo).Groups(2).Value
            SheetName = TableTitleReg.Match(_titleInfo).Groups(3).Value
            AreaName = TableTitleReg.Match(_titleInfo).Groups(4).Value
            '排序列
            SortCol = TableTitleReg.Match(_titleInfo).Groups(5).Value
            SortStyle = TableTitleReg.Match(_titleInfo).Groups(6).Value
            '两列之间存在隐藏列的处理办法，目前需要使用后面引用列辅助【已处理2022年12月15日】
            LieRelationship = TableTitleReg.Match(_titleInfo).Groups(7).Value
            BlankCols = TableTitleReg.Match(_titleInfo).Groups(8).Value
            UpdateHeader = TableTitleReg.Match(_titleInfo).Groups(9).Value
            ReptTableTitle = TableTitleReg.Match(_titleInfo).Groups(10).Value
        End Set
    End Property
    Public ReadOnly Property ExcelPath() As String
        Get
            Return IO.Path.Combine(Dir, BookName)
        End Get
    End Property
    Public ReadOnly Property ErrorStr() As String
        Get
            Return String.Format("Table:""{0}!{1}:{2}""", ExcelPath, SheetName, AreaName)
        End Get
    End Property
    Public Property Dir As String
    Public Property BookName As String
    Public Property SortCol As Byte
    Public Property SortStyle As String
    Public Property LieRelationship As String
    Public Property BlankCols As String
    Public Property UpdateHeader As Byte
    Public Property ReptTableTitle As Byte
    Public Property Count As Integer
    Public Property TableIndex As String
    ''' <summary>
    ''' 通过排序关系字符转换成对应的关系数据表
    ''' </summary>
    ''' <param name="LieRelationship"></param>
    ''' <returns></returns>
    Public Shared Function BackTableTitleLieRelationship(Optional LieRelationship As String = Nothing, Optional WordTableCols As Byte = 3) As DataTable
        Dim Table As New DataTable
        With Table
            .Columns.Add("1", GetType(System.String))
            .Columns.Add("2", GetType(System.String))
            If LieRelationship IsNot Nothing Then
                Dim RelationshipArray = Split(LieRelationship, ",")
                For Each r In RelationshipArray
                    ' Each comma item such as 2_=3 becomes a row (2, =3); any text after a second
                    ' underscore is dropped.
                    .Rows.Add(Split(r, "_")(0), Split(r, "_")(1))
                Next
            Else
                ' The default mapping pairs each column with itself, so 3 gives rows (1, =1), (2,
                ' =2) and (3, =3).
                For j As Byte = 1 To WordTableCols
                    .Rows.Add(j, "=" & j)
                Next
            End If
        End With
        BackTableTitleLieRelationship = Table
    End Function
    '将空行列空间字符转已列表，方便Word单元格取出空行
    Public Shared Function ExplainBlankCols(BlankCols As String) As List(Of Integer)
        If Len(BlankCols) = 0 Then Return Nothing
        Dim Cols As New List(Of Integer)
        BlankCols = BlankCols.Replace(",", ",")
        If Not BlankCols.Contains("-") Then
            Dim BlankArr = Split(BlankCols, ",")
            For Each c In BlankArr
                Cols.Add(c)
            Next
        Else
            Dim BlankArr = Split(BlankCols, ",")
            Dim row1 As Int32
            Dim row2 As Int32
            For Each c In BlankArr
                If Not c.Contains("-") Then
                    Cols.Add(CByte(c))
                Else
                    row1 = Math.Min(CByte(c.Split("-")(0)), CByte(c.Split("-")(1)))
                    row2 = Math.Max(CByte(c.Split("-")(0)), CByte(c.Split("-")(1)))
                    ' Range bounds are ordered first, so 5-3 and 3-5 both add 3, 4 and 5. For
                    ' example, 1,3-5 yields 1, 3, 4, 5. Repeated numbers are kept, and CByte
                    ' limits values to 0 through 255.
                    Cols.AddRange(Enumerable.Range(row1, row2 - row1 + 1).ToList)
                End If
            Next
        End If
        ExplainBlankCols = Cols
    End Function
    '将关系列的排序编排解析出来
    Public Shared Function ExplainLieRelationship(LieRelationship As String) As Dictionary(Of Int32, Int32)
        ' With errors resumed, an entry whose key repeats or does not parse is skipped and the
        ' loop carries on, so the first occurrence of a key wins.
        On Error Resume Next
        If Len(LieRelationship) = 0 Then Return Nothing
        Dim d As New SortedDictionary(Of Int32, Int32)
        Dim LieArr = Split(LieRelationship, ",")
        For Each Lie In LieArr
            ' The = is stripped from the target, so 2_=3,1_=1 maps key 1 to 1 and key 2 to 3,
            ' ordered by key in the SortedDictionary.
            d.Add(Lie.Split("_")(0), Lie.Split("_")(1).Replace("=", ""))
        Next
        ExplainLieRelationship = d.ToDictionary(Of Int32, Int32)(Function(x) x.Key, Function(x) x.Value)
    End Function
End Class
