' Loads a grouped list of either Word tables or document variables into Report1. StartChangePath
' picks the source by mode and awaits its fetch. It keeps the returned tuple in a field and clears
' the other mode's field. It then groups the items by directory, book and sheet with a count per
' group, or opens a layout file when there are none. The title shows a marker during loading and
' is reset at the end.
Imports Pelrevan.Tools
Imports Pelrevan.Common
Partial Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Async Sub StartChangePath(ByVal useTableMode As Boolean)
        ' The marker depends on SetTable.Checked, not on useTableMode.
        TitleText = If(SetTable.Checked, "【修改替换表】", "")
        Try
            If useTableMode Then
                '开始加载表格数据
                _docVariables = Nothing
                _titleInfos = Await CBackOpenWordObjects.BackTablesInfo(False)
                _isInitialized = _titleInfos.Item2
                Dim tableTitles As List(Of CWordTableTitleInfo) = _titleInfos.Item1
                If tableTitles IsNot Nothing AndAlso tableTitles.Count > 0 Then
                    ' Tables sharing the same Dir, BookName and SheetName collapse into one row;
                    ' for example, three such tables give COUNT = 3.
                    Dim tableGroups As IEnumerable(Of Object) = (From tab In tableTitles
                                                                 Group By Key = New With {Key .ADDINDEX = tab.Dir, Key .ToolBarName = tab.BookName, Key .TableName = tab.SheetName}
                                                                 Into grp = Group
                                                                 Select ADDINDEX = Key.ADDINDEX, ToolBarName = Key.ToolBarName, TableName = Key.TableName, COUNT = grp.Count).ToList()
                    Me.Report1.DataBind(tableGroups)
                Else
                    ' Runs when the list is Nothing or empty.
                    Me.Report1.OpenGyrFile(System.IO.Path.Combine(WordAddin.AppGlobals.TargetPath, "表格目录.gyr"))
                End If
                TitleText = ""
            Else
                '开始加载长文本的数据
                _titleInfos = Nothing
                _docVariables = Await CDocVariableUtils_COM.GetDocVariablesWithValue(False)
                Dim docVariables As List(Of CDocVariable) = _docVariables.Item1
                _isInitialized = _docVariables.Item2
                If docVariables IsNot Nothing AndAlso docVariables.Count > 0 Then
                    ' The variable fields are mapped to the same column names as the table branch,
                    ' so Report1 binds both lists alike.
                    Dim variableGroups As IEnumerable(Of Object) = (From v In docVariables
                                                                    Group By Key = New With {Key .ADDINDEX = v.DirName, Key .GroupName = v.WorkBookName, Key .Name = v.WorkSheetName}
                                                                    Into grp = Group
                                                                    Select ADDINDEX = Key.ADDINDEX, ToolBarName = Key.GroupName, TableName = Key.Name, COUNT = grp.Count).ToList()
                    Me.Report1.DataBind(variableGroups)
                Else
                    Me.Report1.OpenGyrFile(System.IO.Path.Combine(WordAddin.AppGlobals.TargetPath, "表格目录.gyr"))
                End If
                TitleText = ""
            End If
        Catch ex As Exception
            ' An Async Sub cannot be awaited, so every error, including ones from the awaited
            ' fetch, is shown here.
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Clears the title even after an error.
            TitleText = ""
        End Try
    End Sub
End Class
