' Saves and restores the titles of a Word document's tables through a JSON map from 1-based table
' position to caption text. SaveTableSet reads the file with Open XML on a worker thread and
' stores each table's caption if it matches the title pattern, or an empty string if not. It
' writes the map to a timestamped file under the Temp folder. RecoveryTableSet reads such a map
' and, once the user confirms, writes the titles onto the tables of an open Interop document. Both
' passes visit a parent table before its nested tables, so a position is meant to name the same
' table in each.
Imports System.IO
Imports Newtonsoft.Json

''' <summary>
''' 存取和恢复表集
''' </summary>
Public Class CSaveAndRecoveryTableSet

    ''' <summary>
    ''' 读取json表集到word文档中
    ''' </summary>
    ''' <param name="JsonPath">json文件路径</param>
    ''' <param name="Doc">word文档</param>
    Public Shared Sub RecoveryTableSet(ByVal JsonPath As String, ByVal Doc As Microsoft.Office.Interop.Word.Document)
        Dim ContentText As String
        Dim TableCount As Integer
        Dim Dic As Dictionary(Of Integer, String)
        Dim IsRecovery As Boolean
        Dim WordApp As Microsoft.Office.Interop.Word.Application = Nothing
        Dim index As Integer = 0
        Dim tbTemp As Microsoft.Office.Interop.Word.Table
        '读取json
        ContentText = File.ReadAllText(JsonPath)
        ' Doc.Tables holds only top-level tables, so this count can be lower than the number of
        ' tables the loop below visits when tables are nested.
        TableCount = Doc.Tables.Count
        '将json转换为Dictionary对象
        Dic = JsonConvert.DeserializeObject(Of Dictionary(Of Integer, String))(ContentText)
        IsRecovery = MessageBox.Show(String.Format("是否需要恢复原表格！未匹配到<{0}>个表集序列，检测到<{1}>个表格，是否强制匹配？", Dic.Count, TableCount), System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        ' Answering No leaves the document unchanged.
        If Not IsRecovery Then Exit Sub
        WordApp = Doc.Application
        For Each tbTemp In AllTables(Doc.Tables)
            index += 1
            ' Lets the UI repaint the status bar between tables during a long pass.
            System.Windows.Forms.Application.DoEvents()
            WordApp.StatusBar = String.Format("数据迁移[内部]中,已进行<{0}>个数据导向(共<{1}>个)", index, TableCount)
            ' Keys are 1-based table positions; a position missing from the JSON keeps
            ' the table's current title. Empty entries clear the title.
            Dim Title As String = Nothing
            If Dic.TryGetValue(index, Title) Then tbTemp.Title = Title
        Next
        MessageBox.Show("数据迁移[内部]完成", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Flattens tables depth-first with each parent before its children. For example, if table A
    ''' contains B and C follows, the list is A, B, C, matching positions 1, 2, 3.
    ''' </summary>
    Private Shared Function AllTables(ByVal Tables As Microsoft.Office.Interop.Word.Tables) As List(Of Microsoft.Office.Interop.Word.Table)
        Dim Result As New List(Of Microsoft.Office.Interop.Word.Table)()
        For Each tb As Microsoft.Office.Interop.Word.Table In Tables
            Result.Add(tb)
            Result.AddRange(AllTables(tb.Tables))
        Next
        Return Result
    End Function

    ''' <summary>
    ''' 生成表集json
    ''' </summary>
    ''' <param name="WordPath">word文件路径</param>
    ''' <param name="Tip">是否弹出提示</param>
    ''' <returns>表个数</returns>
    Public Shared Async Function SaveTableSet(ByVal WordPath As String, Optional ByVal Tip As Boolean = False) As Task(Of Integer)
        Dim TableCount As Integer = 0
        ' The body runs on a pool thread and assigns TableCount through the closure. The Await
        ' ensures the value is set before it is returned.
        Await Task.Run(Sub()
                           Try
                               Dim word As New CWordReadHelper(WordPath)
                               Dim Body As DocumentFormat.OpenXml.Wordprocessing.Body = word.Body
                               Dim tables As IEnumerable(Of DocumentFormat.OpenXml.Wordprocessing.Table) = Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Table)()
                               Dim index As Integer = 0
                               Dim MatchCount As Integer = 0
                               Dim TableCaption As String
                               Dim TableDic As New Dictionary(Of Integer, String)()
                               For Each tbTemp As DocumentFormat.OpenXml.Wordprocessing.Table In tables
                                   index += 1
                                   TableCaption = CXmlTable.GetOneTableCaption_Xml(tbTemp)
                                   ' Unmatched or missing captions are still stored as empty
                                   ' strings so positions stay contiguous. For example, three
                                   ' tables with only the second captioned give
                                   ' {1:"",2:caption,3:""}.
                                   If (TableCaption IsNot Nothing AndAlso CWordTableTitleInfo.TableTitleReg.IsMatch(TableCaption)) Then
                                       MatchCount += 1
                                       TableDic.Add(index, TableCaption)
                                   Else
                                       TableDic.Add(index, "")
                                   End If
                               Next
                               word.docApp.Save()
                               word.Dispose()
                               word = Nothing
                               ' No JSON is written when nothing matched, and the method then
                               ' returns 0.
                               If MatchCount > 0 Then
                                   '生成json
                                   Dim Json As String = JsonConvert.SerializeObject(TableDic)
                                   '保存json
                                   File.WriteAllText(Path.Combine(Application.StartupPath, "Temp", String.Format("{0}{1}.json", Path.GetFileNameWithoutExtension(WordPath), DateTime.Now.ToString("yyMMddHHmmss"))), Json)
                                   If Tip Then MessageBox.Show(String.Format("检索到[{0}]个多级标题,内部匹配完毕！", MatchCount), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                               End If
                               TableCount = MatchCount
                           Catch ex As Exception
                               ' Any failure, including a failed write, returns 0 and shows the
                               ' full exception text.
                               TableCount = 0
                               MessageBox.Show(ex.ToString(), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                           End Try
                       End Sub)
        Return TableCount
    End Function

End Class
