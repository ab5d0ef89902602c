' Applies up to three table settings (blank columns, repeated title row, header update) to the
' selected Word tables by rewriting each table's Title property. The checkboxes switch each value
' input on or off. The button handler confirms with the user, then parses each matching title into
' a CWordTableTitleInfo, overwrites only the chosen fields and writes the title back.
Imports Pelrevan.Common

Public Class FTableAndSingleValue_SetMoreOtherSetting

    Private Sub SetBlank_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SetBlank.CheckedChanged
        ' The blank-column text can be edited only while its option is checked.
        BlankText.ReadOnly = Not SetBlank.Checked
    End Sub

    Private Sub SetTitleRept_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SetTitleRept.CheckedChanged
        TitleReptValue.Enabled = SetTitleRept.Checked
    End Sub

    Private Sub SetUpdateTitle_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SetUpdateTitle.CheckedChanged
        UpdateTitleValue.Enabled = SetUpdateTitle.Checked
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Dim isTitleRept As Boolean
        Dim isUpdateHeader As Boolean
        Dim isBlankCols As Boolean

        '应用设置
        '1.重复标题行
        isTitleRept = SetTitleRept.Checked
        '2.更新标题行
        isUpdateHeader = SetUpdateTitle.Checked
        '3.空白列处理
        isBlankCols = SetBlank.Checked
        ' Item2 of the returned tuple holds the tables to process; if it is Nothing, the handler
        ' returns without resetting the caption.
        Dim aryTabObjs = CBackOpenWordObjects.BackTables(WordAddin.AppGlobals.WordApplication.ActiveDocument, WordAddin.AppGlobals.WordApplication.Selection)

        Dim backTables As Microsoft.Office.Interop.Word.Tables = aryTabObjs.Item2

        '获取表格长度
        Dim myTableCount As Integer '表格数目
        If backTables Is Nothing Then
            Return
        Else
            myTableCount = backTables.Count
        End If
        ' Work continues only when at least one option is checked and at least one table was
        ' found.
        If Not ((isBlankCols Or isTitleRept Or isUpdateHeader) AndAlso myTableCount > 0) Then
            Me.Text = ""
            Return
        End If
        '询问是否处理
        Dim answer As Windows.Forms.DialogResult = MessageBox.Show(Me, "是否要对选中的表进行处理,如有多个表,将处理所有表", "应用设置", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If answer <> DialogResult.Yes Then
            Me.Text = ""
            Return
        End If
        Dim myBlankCols As String
        ' Checkbox states become 1 or 0 bytes, and each is assigned below only if its option is
        ' switched on.
        Dim iIsTitleRept As Byte, iIsUpdateHeader As Byte

        '空白列
        myBlankCols = Replace(BlankText.Text, "", "", 1, -1, CompareMethod.Binary)
        '重复标题行
        iIsTitleRept = If(TitleReptValue.Checked = True, 1, 0)
        '更新标题行
        iIsUpdateHeader = If(UpdateTitleValue.Checked = True, 1, 0)
        Dim myTable As Microsoft.Office.Interop.Word.Table
        Dim newTableTitleInfo As CWordTableTitleInfo
        Dim myTableTitle As String
        Dim tableIndex As Integer
        Dim hasTableTitle, hasTitleText As Boolean
        For Each myTable In backTables
            '获取表的标题行
            myTableTitle = myTable.Title
            ' The counter advances for every table, including skipped ones. With three tables
            ' where only the first and third have matching titles, the caption shows 1/3 and then
            ' 3/3.
            tableIndex += 1
            '只处理有效的标题行
            hasTitleText = Len(myTableTitle) > 0
            If hasTitleText Then
                '验证标题内容
                hasTableTitle = CWordTableTitleInfo.TableTitleReg.IsMatch(myTableTitle)
                If hasTableTitle Then
                    ' Processes pending window messages so the form can repaint its caption during
                    ' the loop.
                    System.Windows.Forms.Application.DoEvents()
                    Me.Text = String.Format("设置表格{0}/{1}的其他设置", tableIndex, myTableCount)
                    newTableTitleInfo = New CWordTableTitleInfo()
                    ' The existing title is parsed first. Fields for unchecked options are never
                    ' assigned, so the title written back keeps what the parse produced for them.
                    newTableTitleInfo.TitleInfo = myTableTitle
                    If isBlankCols Then
                        newTableTitleInfo.BlankCols = myBlankCols
                    End If
                    If isTitleRept Then
                        newTableTitleInfo.ReptTableTitle = iIsTitleRept
                    End If
                    If isUpdateHeader Then
                        newTableTitleInfo.UpdateHeader = iIsUpdateHeader
                    End If
                    myTable.Title = newTableTitleInfo.TitleInfo
                End If
            End If
        Next
        CToolUtils.NotisFyShow(Nothing, "执行成功", ToolTipIcon.Info, 200)
        Me.Text = ""
    End Sub
End Class
