' Loads CParApplyTextList rows through the shared AppGlobals.SqlClient, which starts as Nothing
' and so must be assigned before any call here.
Imports Pelrevan.Word
Imports Pelrevan.Word.CSystem_Table
Imports SqlSugar
Imports WordAddin.AppGlobals

Namespace Global.DataAccess.TextLists
    Module TextListQueries

        Public Function GetTextApplyLists(Optional ByVal strWhere As String = Nothing) As List(Of CParApplyTextList)
            Dim list As List(Of CParApplyTextList)
            If strWhere Is Nothing Then
                list = CType(SqlClient, SqlSugarClient).GetConnection("").Queryable(Of CParApplyTextList).Select("*").ToList
            Else
                ' strWhere goes to Where as SQL condition text, so it must be valid condition
                ' syntax for the connected database.
                list = CType(SqlClient, SqlSugarClient).GetConnection("").Queryable(Of CParApplyTextList).Select("*").Where(strWhere).ToList
            End If
            Return list
        End Function

    End Module
End Namespace
