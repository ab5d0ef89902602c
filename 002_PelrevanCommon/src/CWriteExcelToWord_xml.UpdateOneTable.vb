' Updates one Word table in the background: a OneTableUpdater applies the cell alignment map,
' existing row heights are then overwritten, and any error result is logged and returned.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Pelrevan.Common.CWClass

Partial Public Class CWriteExcelToWord_xml
    Public Shared Async Function UpdateOneTable_Xml(ByVal Table As DocumentFormat.OpenXml.Wordprocessing.Table, ByVal CellAli As Dictionary(Of String, Byte), ByVal RowHeight As Int32) As Task(Of CUpdateErrorResult)
        Dim Result As CUpdateErrorResult = Nothing
        Await Task.Run(Sub()
                           Try
                               Dim Updater As New OneTableUpdater With {.WordTable = Table, .CellAli = CellAli, .RowHeight = RowHeight}
                               ' If UpdateOneTable throws, Result stays Nothing, so nothing is
                               ' logged or returned as an error.
                               Updater.UpdateOneTable() : Result = Updater.ErrorResult
                               '刷新数据表2 行高
                               For Each xRow In Table.Descendants(Of TableRow)()
                                   ' Rows without properties or a height element are skipped and
                                   ' get no new height.
                                   If xRow.TableRowProperties IsNot Nothing Then
                                       Dim xTableRowHeight = xRow.TableRowProperties.GetFirstChild(Of TableRowHeight)()
                                       If xTableRowHeight IsNot Nothing Then
                                           ' CUInt throws on a negative RowHeight, which the Catch
                                           ' handles after the updater has already run.
                                           xTableRowHeight.Val = New UInt32Value(CUInt(RowHeight))
                                       End If
                                   End If
                               Next

                           Catch ex As Exception
                               MessageBox.Show(ex.ToString(), "更新自定义异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
                           End Try
                       End Sub).ConfigureAwait(False)

        ' Because of ConfigureAwait(False), this may run on a pool thread.
        If Result IsNot Nothing Then
            CToolUtils.AddUpdateXMLError(True, Table, g_CurTableCount, False)
        End If
        Return Result
    End Function

End Class
