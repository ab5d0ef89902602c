' Helpers for Word tables and report grids. WordSelCellsToDataTable strips unit and marker text
' from selected Word table cells into a CDataTable. Its Total feeds CalculateAllNumberFromSel,
' which formats either that sum or a balance against the last row. The remaining routines bind
' report grids to a database and save them back, tick a column from its header, colour a row,
' toggle host-application screen updating and alerts, and show a timed modal tip dialog.
Imports System.Drawing
Imports System.Windows.Forms
Imports Pelrevan.Tools
Imports Microsoft.Office.Interop.Word

Partial Public Class CToolUtils

    '****************
    '''功能: 取选定范围单元格转换成一个数据表
    '''参数: 
    '''SelCells:　选定的单元格　　as Msoffice.Interop.Word.Cells
    '''MyTable:　选定的表格　　as Msoffice.Interop.Word.Table
    Public Shared Function WordSelCellsToDataTable(ByVal SelCells As Cells, Optional MyTable As Table = Nothing) As CDataTable
        Try
            ' Removes everything from a "·" or "*" onward, and every character that is not a
            ' digit, a dot, or one of the listed unit and punctuation characters.
            Dim ZymbRegexp As New System.Text.RegularExpressions.Regex("(·.*)|[*](.*)|[^0-9.※mM㎡码台份份次处点艘公里/\-\(\)]")
            Dim ColCount As Byte
            Dim Mydr As DataRow
            Dim MyCell As String
            Dim CurrentRowIndex As Integer
            Dim MySum As Double
            Dim SelCell As Cell
            If MyTable IsNot Nothing Then SelCells = MyTable.Range.Cells
            ' Columns are named relative to the first cell: if the first cell is in column 3, a
            ' cell in column 5 goes to "C2".
            ColCount = SelCells(1).ColumnIndex
            CurrentRowIndex = SelCells(1).RowIndex
            Dim MyDataTable As CDataTable = New CDataTable
            With MyDataTable

                Dim MyCol As DataColumn = New DataColumn
                MyCol.ColumnName = "sys_INCELLBG"
                MyCol.DataType = GetType(String)
                .Columns.Add(MyCol)

                ' With a whole table, every cell's cleaned text is kept, Total is never assigned,
                ' and no sys_INCELLBG value is filled.
                If MyTable IsNot Nothing Then
                    For Each SelCell In SelCells
                        MyCell = ZymbRegexp.Replace(SelCell.Range.Text, "")
                        If Not .Columns.Contains(String.Format("C{0}", SelCell.ColumnIndex - ColCount)) Then
                            .Columns.Add(String.Format("C{0}", SelCell.ColumnIndex - ColCount), GetType(String))
                        End If
                        ' Adds only one row per step, so this assumes the cells arrive in row
                        ' order with no skipped rows.
                        If .Rows.Count < SelCell.RowIndex - CurrentRowIndex + 1 Then
                            Mydr = .Rows.Add()
                        Else
                            Mydr = .Rows(SelCell.RowIndex - CurrentRowIndex)
                        End If
                        Mydr.Item(String.Format("C{0}", SelCell.ColumnIndex - ColCount)) = Trim(MyCell)
                    Next
                Else
                    For Each SelCell In SelCells
                        MyCell = ZymbRegexp.Replace(SelCell.Range.Text, "")
                        ' Text that matches ShitongZero counts as 0.
                        If Len(MyCell) > 0 AndAlso Global.Pelrevan.Common.CToolUtils.ShitongZero.IsMatch(MyCell) Then MyCell = 0

                        Dim HasData As Boolean
                        ' Empty text or text that is numeric once "..." is removed is kept; any
                        ' other cell is skipped entirely, with no column or row created for it.
                        HasData = Len(MyCell) = 0 Or IsNumeric(Replace(MyCell, "...", ""))

                        If HasData Then
                            If Not .Columns.Contains(String.Format("C{0}", SelCell.ColumnIndex - ColCount)) Then
                                .Columns.Add(String.Format("C{0}", SelCell.ColumnIndex - ColCount), GetType(String))
                            End If
                            ' Pads with blank rows so a selection that skips rows still lands each
                            ' value at its own row offset.
                            Do While .Rows.Count < SelCell.RowIndex - CurrentRowIndex + 1
                                .Rows.Add()
                            Loop
                            Mydr = .Rows(SelCell.RowIndex - CurrentRowIndex)
                            Mydr.Item(String.Format("C{0}", SelCell.ColumnIndex - ColCount)) = Trim(MyCell)
                            MyCell = Replace(MyCell, "...", "")
                            ' Empty text adds 0; otherwise the string is converted implicitly, so
                            ' "12.5" adds 12.5 to the running sum.
                            MySum += If(IsDBNull(MyCell) Or Len(MyCell) = 0, CObj(0), MyCell)
                        End If
                    Next
                    .Total = MySum
                End If

            End With
            Return MyDataTable
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    '****************
    '''功能:　计算选择范围内的所有数字
    '''参数: 
    '''Selection　：　选中范围　as Msoffice.Interop.word.Selection
    '''LastRowIsTotal:　是否是计算总合 as Boolean
    Public Shared Function CalculateAllNumberFromSel(Selection As Selection, LastRowIsTotal As Boolean) As String

        Dim HasRef As Boolean
        Dim MyReport As CDataTable
        Dim MyNum As Double
        Dim OhterLine As Boolean
        Dim Mydr As DataRow
        Dim JcNum As Double, YmcNum As Double, RefNum As Double
        Dim s As String
        Dim F As Object()
        Dim MyValue As Object
        ' Outside a table nothing is assigned and the function returns Nothing.
        HasRef = Selection.Information(WdInformation.wdWithInTable)
        If HasRef Then
            MyReport = WordSelCellsToDataTable(Selection.Cells)
            If MyReport Is Nothing Then Return Nothing
            JcNum = MyReport.Total
            OhterLine = Not LastRowIsTotal
            ' Without a total row, the result is the whole selection's sum with two decimals and
            ' digit grouping.
            If OhterLine Then
                CalculateAllNumberFromSel = FormatNumber(JcNum, 2, TriState.UseDefault, TriState.UseDefault, TriState.True)
            Else
                If MyReport.Rows.Count > 0 Then
                    Mydr = MyReport.Rows(MyReport.Rows.Count - 1)
                    F = Mydr.ItemArray
                Else
                    F = New Object() {}
                End If
                ' Adds every parsable value in the last row; the sys_INCELLBG column is DBNull
                ' there and is skipped.
                For Each MyValue In F
                    If Not IsDBNull(MyValue) AndAlso Double.TryParse(CStr(MyValue), MyNum) Then
                        YmcNum += MyNum
                    End If
                Next
                ' Total 100 with a last row summing 30 gives a balance of 70, and the reported
                ' fillable amount 70 − 30 = 40.
                RefNum = JcNum - YmcNum
                s = CStr(RefNum - YmcNum)
                CalculateAllNumberFromSel = String.Format("计算出差额是:{0},累计已完成产量={1},可填报产量是{2}",
                    FormatNumber(RefNum, 2, TriState.UseDefault, TriState.UseDefault, TriState.True),
                    FormatNumber(YmcNum, 2, TriState.UseDefault, TriState.UseDefault, TriState.True),
                    FormatNumber(s, 2, TriState.UseDefault, TriState.UseDefault, TriState.True))
            End If
        End If
    End Function

    '************************
    '''功能：计算数字的小数位数 例如：输入 "0.7539"
    '''Input:　要处理的字符串
    '''MinNumber:　小数位数　默认0
    '''返回值: 小数位数
    Public Shared Function Calculatedecimalnumber(ByVal input As String, Optional ByVal MinNumber As Byte = 0) As Byte
        Dim HasMatch As Boolean
        HasMatch = NumberPattern.IsMatch(input)
        If HasMatch = True Then
            Calculatedecimalnumber = CByte(NumberPattern.Match(input).Length)
        Else
            Calculatedecimalnumber = Math.Max(MinNumber, 0)
        End If
    End Function
    '*****************
    '''功能:　显示提示窗体
    '''参数:
    '''TipLabel:提示标题
    Public Shared Sub ShowTipDialoge(TipLabel As Object, Optional ByVal ElapsedSecond As Byte = 2)
        ' ShowDialog blocks the caller until the dialog closes.
        Dim MyDialoge As FTipDialoge = New FTipDialoge(CStr(TipLabel), ElapsedSecond)
        MyDialoge.ShowDialog()
    End Sub
    '''*****************
    '''功能:　改变EXCEL的状态
    ''' MyApp: 要改变状态的应用程序
    Public Shared Sub AppUpdateAndDisplayAlerts(ByVal Value As Boolean, ByVal MyApp As Object)
        With MyApp
            .ScreenUpdating = Value
            .DisplayAlerts = Value
            If MyApp.ToString().ToLower().Contains("excel") Then
                ' Excel link prompts are turned off whatever Value is.
                .AskToUpdateLinks = False
            ElseIf Value AndAlso MyApp.ToString().ToLower().Contains("word") Then
                ' Word redraws only when updating is switched back on.
                .ScreenRefresh()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Clicking the header cell at row 0, column Col writes value into that column on every
    ''' body-band row; other bands are left alone.
    ''' </summary>
    Public Shared Sub AllSelectReport(ByVal e As Reporting.CellEventArgs, ByVal Col As Byte, ByVal value As Boolean, ByVal Report As Reporting.Report)
        Try
            With Report
                If .Rows.Count > 1 AndAlso e.Cell.Position.Equals(New Reporting.Library.Position(0, Col)) Then
                    For RowIndex As Integer = 1 To .Rows.Count - 1
                        If .Item(RowIndex, Col).Row.Band = Reporting.Band.Body Then
                            .Item(RowIndex, Col).Value = value
                        End If
                    Next
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Shared Sub SetRowColor(ByVal Report As Reporting.Report, ByVal Rowindex As Integer, ByVal Color As System.Drawing.Color)
        With Report
            ' Sets the back colour of every cell in the row.
            For Each MyCell As Reporting.Cell In .Rows(Rowindex).Cells
                MyCell.CellStyle.BackColor = Color
            Next

        End With
    End Sub
    ''' <summary>
    ''' The connection string is kept in Tag, and SelectionSQL is set first because it is the query
    ''' used to load the data.
    ''' </summary>
    Public Shared Sub BindObjtoReport(ByVal Report As Reporting.Report, ByVal SqlitConnstr As String, ByVal Sql As String, ByVal UpdateTable As String)
        With Report
            .SelectionSQL = Sql
            .Tag = SqlitConnstr
            .UpdateTable = UpdateTable
            .DataSource = GetDataTable(SqlitConnstr, .SelectionSQL)
            .BindDataSource()
        End With
    End Sub
    Public Shared Sub SaveSqlitToDatabase(ByVal Myreport As Reporting.Report, ByVal UpdateTable As String, ByVal SelectSql As String, ByVal Connstr As String)
        Try
            With Myreport
                ' Ends any edit in progress so the value being typed is part of the save, before
                ' the connection settings are set and the update runs.
                .EndEdit()
                .ProviderName = "Kb2024TableInfo"
                .UpdateTable = UpdateTable
                .SelectionSQL = SelectSql
                .ConnectionString = Connstr
                Dim JsDm As Integer = .UpdateDatabase(Nothing, 30)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
