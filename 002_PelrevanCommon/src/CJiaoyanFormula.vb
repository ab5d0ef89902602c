' SqlSugar entity for the JiaoyanFormula table, one row per formula text within a file, plus an
' unsaved Word comment.
Imports SqlSugar

<SugarTable("JiaoyanFormula", TableDescription:="保存校验公式")>
Public Class CJiaoyanFormula

    <SugarColumn(ColumnName:="Formula")>
    Public Property Formula As String
    ''' <summary>
    ''' FormulaString and FileName together make the composite key; Formula itself is not part of
    ''' it.
    ''' </summary>
    <SugarColumn(IsPrimaryKey:=True, ColumnName:="FormulaString")>
    Public Property FormulaString As String

    <SugarColumn(ColumnName:="Note")>
    Public Property Note As String
    <SugarColumn(IsPrimaryKey:=True, ColumnName:="FileName")>
    Public Property FileName As String

    <SugarColumn(ColumnName:="Account")>
    Public Property Account As String
    ''' <summary>
    ''' Ignored by SqlSugar, so this object is never written or read back.
    ''' </summary>
    <SugarColumn(ColumnName:="Comment", IsIgnore:=True)>
    Public Property Comment As Microsoft.Office.Interop.Word.Comment
End Class
