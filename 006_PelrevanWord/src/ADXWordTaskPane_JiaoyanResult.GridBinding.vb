Imports Pelrevan.Tools
Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' Reads both combo texts first, then runs all binding through a scheduler taken from the
    ''' current synchronization context, so the report controls are changed on that context's
    ''' thread. showScheme True binds the scheme grids by scheme name, and False binds the
    ''' saved-result grids by saveName.
    ''' </summary>
    Private Async Function RunExportAsync(showScheme As Boolean) As Task
        Dim schemeName As String = FangAnNameSelect.Text
        Dim saveName As String = SaveDataName.Text
        ' saveName becomes Nothing when it is empty or when the settings panel is selected. That
        ' lets the scheme branch below bind the Excel and Word item grids from the scheme name. Or
        ' evaluates both sides.
        If Len(saveName) = 0 Or NavigationPane1.SelectedPanel.Equals(JiaoYanSetPanel) Then
            saveName = Nothing
        End If

        Await Task.Factory.StartNew(
            Sub()
                Try
                    If showScheme Then
                        ' An empty scheme name binds nothing in scheme mode.
                        If Len(schemeName) > 0 Then
                            CToolUtils.BindObjtoReport(BasicSet, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("", schemeName), "")
                            BasicSet.ExpandedGroup(0, False)
                            CToolUtils.BindObjtoReport(Shidianduiying, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("", schemeName), "")
                            AppendResultRow(My.Settings.TableCalculate_Set_ShowYiqiYongFormulas, My.Settings.TableCalculate_Set_ShowFormulaStyle, schemeName)
                            ' Single quotes are doubled because the name is spliced into the
                            ' filter text; for example a'b becomes a''b.
                            CToolUtils.BindObjtoReport(RowItems, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("?Age=参数名称&RowNumber=方案名称='{0}'", Replace(schemeName, "'", "''")), "公式：{第一列}")
                            FormulaReport.ExpandedGroup(0, False)
                            CToolUtils.BindObjtoReport(SpecialItemReport, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("?Age=参数名称&RowNumber=方案名称='{0}'", Replace(schemeName, "'", "''")), "特殊处理：{第一列}")
                            ' When a saved name is set, the Excel and Word item grids are not
                            ' rebound here and keep their saved-result content.
                            If saveName Is Nothing Then
                                CToolUtils.BindObjtoReport(Excelitems, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("?Age=参数名称&RowNumber=方案名称='{0}'", Replace(schemeName, "'", "''")), "Excel取值项：{第一列}")
                                Excelitems.ExpandedGroup(0, False)
                                CToolUtils.BindObjtoReport(WordItems, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("?Age=参数名称&RowNumber=方案名称='{0}'", Replace(schemeName, "'", "''")), "Word报表取值项：{第一列}")
                                WordItems.ExpandedGroup(0, False)
                            End If
                        End If
                    Else
                        CToolUtils.BindObjtoReport(JiaoyanReport, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("?Age=方案名称&RowNumber=方案名称='{0}'", Replace(saveName, "'", "''")), "检验方案：{方案名称}")
                        JiaoyanReport.ExpandedGroup(0, False)

                        CToolUtils.BindObjtoReport(Excelitems, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("?Age=参数名称&RowNumber=方案名称='{0}'", Replace(saveName, "'", "''")), "Excel取值项：{第一列}")
                        Excelitems.ExpandedGroup(0, False)

                        CToolUtils.BindObjtoReport(WordItems, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("?Age=参数名称&RowNumber=方案名称='{0}'", Replace(saveName, "'", "''")), "Word报表取值项：{第一列}")
                        WordItems.ExpandedGroup(0, False)
                    End If
                Catch ex As Exception
                    ' An exception stops the remaining binds for that call and is shown as a
                    ' message box, not rethrown.
                    MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End Try
            End Sub, System.Threading.CancellationToken.None, TaskCreationOptions.None, TaskScheduler.FromCurrentSynchronizationContext())
    End Function

End Class
