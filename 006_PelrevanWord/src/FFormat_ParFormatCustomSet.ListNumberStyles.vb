' Manages numbering-style plans for the form. An Excel template can be imported into the
' ListTemplate table, and plans typed into the ListNumReport grid can be saved, read back or
' deleted. Each plan is keyed by ListPlanName: an import uses the name returned with the Excel
' data, while a grid-saved plan uses its lines joined by CRLF. Row 0 of the grid is a header, so
' every method that walks the grid starts at row 1. Column 1 holds the text before the number,
' column 2 the number style and column 3 the text after it. The ListNumberStyle combo box mirrors
' the stored plan names.
Imports SqlSugar

Partial Public Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' 导入序号样式
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ImportExcelListTemplates(sender As Object, e As EventArgs) Handles LoadFromExcel.Click
        ' The template path is fixed under ProcessedPath, and a template that is already open is
        ' refused before any prompt or read.
        Dim path As String = CType(WordAddin.AppGlobals.ProcessedPath + "\Template\序号样式模板.xls", String)

        Dim flage As Boolean = IsFileOpened(path)
        If flage Then
            CToolUtils.NotisFyShow(Nothing, "模板文件已打开，请先关闭后再导入！", ToolTipIcon.Info, 200)
            Return
        End If

        Dim flag1 As Boolean = MessageBox.Show(Me, "点击确定之前请先保存右边所示的““重复定义项””的内容，否则将会被覆盖掉！", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If Not flag1 Then Return

        ' Item1 is the sheet data, and Item2 serves below as the plan name for every imported row
        ' and for the delete that clears the old copy.
        Dim res = CExcelToolUtils.EpplusExcelToDT(path, Nothing, Nothing)

        '序号样式属性编号
        Dim DicID As Dictionary(Of String, String) = New Dictionary(Of String, String) From {
        {"关联序号", "LinkList"},
        {"序号位置", "NumberAlign"},
        {"对齐位置", "AlignTextLeft"},
        {"制表位", "InlineSpace"},
        {"后跟的空格数", "Suffix_Space"},
        {"项目层级", "ListLevelIndex"},
        {"起始编号", "StartAt"},
        {"序号类型", "NumType"},
        {"序号格式", "NumStyleName"},
        {"重新起始编号于", "RestartNumberingRule"},
        {"编号之前", "PrefixText"},
        {"编号之后", "Suffix"},
        {"前一级别编号", "IsLegal"},
        {"章节号所依附的级别", "LinkStyle"},
        {"首行缩进", "Position_space"},
        {"制表位位置", "PreText"},
        {"链接到样式", "LinkStyleName"},
        {"字体", "NumFontStyles"}
        }

        ' Margins come from the same BuildPageSetup used by the margin button, so imported rows
        ' share the form's default page setup.
        Dim pageSetup As CReportFormat.CPageSetup = BuildPageSetup()

        With res.Item1
            '将Excel列名替换为对应的字段名
            For Each column As DataColumn In .Columns
                ' Every Excel header must be a key of DicID; an unknown header makes the lookup
                ' throw and stops the import before anything is deleted.
                column.ColumnName = DicID(column.ColumnName)
            Next

            ' Adding these columns after the rows are loaded fills each existing row with the
            ' DefaultValue, so every row carries the plan name, the margins and a picture size of
            ' "15"; Id is added as an empty Integer column.
            .Columns.AddRange(New DataColumn() {
                               New DataColumn With {.ColumnName = "ListPlanName", .DefaultValue = res.Item2},
                               New DataColumn With {.ColumnName = "TopMargin", .DefaultValue = pageSetup.TopMargin},
                               New DataColumn With {.ColumnName = "BottomMargin", .DefaultValue = pageSetup.BottomMargin},
                               New DataColumn With {.ColumnName = "LeftMargin", .DefaultValue = pageSetup.LeftMargin},
                               New DataColumn With {.ColumnName = "RightMargin", .DefaultValue = pageSetup.RightMargin},
                               New DataColumn With {.ColumnName = "HeaderDistance", .DefaultValue = pageSetup.HeaderDistance},
                               New DataColumn With {.ColumnName = "FooterDistance", .DefaultValue = pageSetup.FooterDistance},
                               New DataColumn With {.ColumnName = "LevelPictureSize", .DefaultValue = "15"},
                               New DataColumn With {.ColumnName = "Id", .DataType = GetType(Integer), .DefaultValue = Nothing}
                               })
        End With

        Dim listTarget As New List(Of String)
        ' The old plan with the same name is removed first so that a re-import replaces it rather
        ' than duplicating it; single quotes are doubled to keep the name inside the SQL literal.
        listTarget.Add(String.Format("delete from ListTemplate where ListPlanName = '{0}'", Replace(res.Item2, "'", "''")))

        ' Rows without a level index, such as blank or note rows, are dropped. If no row has a
        ' level, nothing is deleted or imported.
        Dim levelRows As DataRow() = res.Item1.Select("ListLevelIndex IS NOT NULL")
        If levelRows.Length = 0 Then
            CToolUtils.NotisFyShow(Nothing, "模板中没有可导入的序号数据！", ToolTipIcon.Error, 200)
            Return
        End If

        ' The delete runs only after the level check, so a template with no usable rows leaves the
        ' existing plan intact.
        Pelrevan.Tools.CDoSql.BatchExeSqlListToDB(listTarget, 1)

        SaveDataTableToSqlite("ListTemplate", levelRows.CopyToDataTable())

        '动态加载序号样式列表
        ReloadListNumberStyles(True)

        CToolUtils.NotisFyShow(Nothing, String.Format("导入成功：{0}", res.Item2), ToolTipIcon.Info, 200)
    End Sub

    ''' <summary>
    ''' 将默认页面设置填入各边距输入框
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ApplyPageSetup(sender As Object, e As EventArgs) Handles GetPageSetup.Click
        ' Fills the six margin inputs from the same defaults the import writes into each row.
        Dim pageSetup As CReportFormat.CPageSetup = BuildPageSetup()
        With pageSetup
            TopMargin.Value = .TopMargin
            BottomMargin.Value = .BottomMargin
            LeftMargin.Value = .LeftMargin
            RightMargin.Value = .RightMargin
            HeaderDistance.Value = .HeaderDistance
            FooterDistance.Value = .FooterDistance
        End With
    End Sub

    ''' <summary>
    ''' 新增行
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddRowsToReport(sender As Object, e As EventArgs) Handles AddOneList.Click
        Dim flage As Boolean = Not String.IsNullOrEmpty(SingleList.Text)
        If Not flage Then Return

        ' AddRows returns the new row's index, and the entered text goes to column 2, the
        ' number-style column, leaving prefix and suffix blank.
        ListNumReport(CToolUtils.AddRows(ListNumReport, 25, -1, Nothing), 2).Value = SingleList.Text
    End Sub

    ''' <summary>
    ''' 在每行第一列写入行号
    ''' </summary>
    ''' <param name="a"></param>
    ''' <remarks></remarks>
    Private Sub WriteCellLabels(a As Reporting.Report)
        With a
            ' Row 0 keeps its header content, while rows 1 to RowCount-1 get their own index in
            ' column 0, so row 3 shows 3.
            For S As Byte = 1 To CByte(.RowCount - 1)
                .Item(S, 0).Value = S
            Next
        End With
    End Sub

    ''' <summary>
    ''' 删除全部序号行
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DeleteReportRows(sender As Object, e As EventArgs) Handles ClearReport.Click
        With ListNumReport
            ' Deleting from the bottom up keeps the remaining indexes valid, and the loop stops at
            ' 1 so the header row survives.
            For i As Integer = .RowCount - 1 To 1 Step -1
                .DeleteRow(i)
            Next
        End With
    End Sub

    ''' <summary>
    ''' 获取序号报表数据到集合里
    ''' </summary>
    ''' <returns></returns>
    Private Function ReadListTemplates() As List(Of CSystem_Table.CListTemplate)
        Dim report = ListNumReport

        ' A grid with only the header yields Nothing rather than an empty list, so callers must
        ' check for Nothing.
        If report.RowCount > 1 Then
            Dim listNumEntitys As New List(Of CSystem_Table.CListTemplate)
            For i = 1 To report.RowCount - 1
                Dim listNumEntity As New CSystem_Table.CListTemplate
                ' Level is the grid row index, so the first data row is level 1.
                listNumEntity.Level = i
                listNumEntity.BeforeNum = CStr(ListNumReport(i, 1).Value)
                listNumEntity.ListStyle = CStr(ListNumReport(i, 2).Value)
                listNumEntity.FengeFu = CStr(ListNumReport(i, 3).Value)
                listNumEntitys.Add(listNumEntity)
            Next
            Return listNumEntitys
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' 单击"保存"按钮，只保存修改项
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SaveListNumberStyle(sender As Object, e As EventArgs) Handles SaveReport.Click
        Dim listSql As List(Of String) = CollectReportLines()
        ' A Nothing result from CollectReportLines is treated as no plan entered.
        Dim flage As Boolean = listSql Is Nothing

        '序号样式为空
        If flage Then
            CToolUtils.NotisFyShow(Nothing, "请先输入序号名称", ToolTipIcon.Error, 200)
            Return
        End If

        ' A True result covers both an already existing plan and a failed save, so after an error
        ' box the user also sees the no-change message.
        Dim selfLine As Boolean = TrySaveListStyle(listSql)
        If selfLine Then
            CToolUtils.NotisFyShow(Nothing, "未进行任何修改，不用重新保存！", ToolTipIcon.Error, 200)
        Else
            CToolUtils.NotisFyShow(Nothing, "已将序号修改成功！", ToolTipIcon.Info, 200)
        End If
    End Sub

    ''' <summary>
    ''' 保存序号模板，已存在同名序号时返回True
    ''' </summary>
    ''' <param name="listTempNum"></param>
    ''' <returns></returns>
    Private Function TrySaveListStyle(listTempNum As List(Of String)) As Boolean
        Dim flag As Boolean

        Try
            flag = False
            '获取已选列表
            Dim listTemp As String = Join(listTempNum.ToArray(), vbCrLf)

            ' _isLoaded stays False while the combo box is edited and is set back to True on both
            ' the normal path and the exception path.
            _isLoaded = False

            ' A name already in the combo box is not written again; it is only selected below.
            If ListNumberStyle.Items.Contains(listTemp) Then
                flag = True
            Else
                Dim list3 As New List(Of String)
                Dim listFen As IEnumerable(Of String)
                Dim List4 As List(Of String)
                With ListNumReport
                    For S As Byte = 1 To CByte(.RowCount - 1)
                        ' Each value string holds the row index and the three cell texts with
                        ' quotes doubled, so row 2 with "(", "1", ")" gives 2,'(','1',')'.
                        list3.Add(String.Format("{0},'{1}','{2}','{3}'", S,
                                                Convert.ToString(.Item(S, 1).Value).Replace("'", "''"),
                                                Convert.ToString(.Item(S, 2).Value).Replace("'", "''"),
                                                Convert.ToString(.Item(S, 3).Value).Replace("'", "''")))
                    Next
                End With

                ' Every grid row becomes one insert under the same plan name, with columns 1 to 3
                ' mapped to PrefixText, NumStyleName and Suffix.
                listFen = list3.AsEnumerable().Select(Function(values) String.Format("insert into ListTemplate(ListPlanName,ListLevelIndex,PrefixText,NumStyleName,Suffix) values('{0}',{1})", Replace(listTemp, "'", "''"), values))

                List4 = New List(Of String)
                List4.AddRange(listFen.ToArray())

                Pelrevan.Tools.CDoSql.BatchExeSqlListToDB(List4, 1)

                ListNumberStyle.Items.Add(listTemp)
                flag = False
            End If
            ' The combo box shows the plan whether it was newly written or already present.
            ListNumberStyle.Text = listTemp
            _isLoaded = True
            Return flag

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _isLoaded = True
            Return True
        Finally
        End Try
    End Function

    ''' <summary>
    ''' 删除所选序号样式
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DeleteListTemplates(sender As Object, e As EventArgs) Handles DelOneList.Click
        ' AndAlso skips the confirmation dialog when no plan is selected.
        Dim flage As Boolean = ListNumberStyle.Text.Length > 0 AndAlso MessageBox.Show(Me, "是否确定删除该‘重复定义项’所选项？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If Not flage Then Return

        ' Every ListTemplate row with this plan name is removed through the Template connection,
        ' and then the name is removed from the combo box.
        WordAddin.AppGlobals.SqlClient.GetConnection("Template").Deleteable(Of CSystem_Table.CListTemplate)().Where(Function(x) x.ListPlanName.Equals(Me.ListNumberStyle.Text)).ExecuteCommand()

        ListNumberStyle.Items.Remove(ListNumberStyle.Text)

        CToolUtils.NotisFyShow(Nothing, "删除成功！", ToolTipIcon.Info, 200)
    End Sub

    Private Sub CloseForm(sender As Object, e As EventArgs) Handles InsertRow.Click
        ' The grid's own InsertRow adds the row; no label or value is written here.
        ListNumReport.InsertRow()
    End Sub
End Class
