' Updates every non-nested table in the shared document body using the stored alignment map and
' row height, and collects each non-empty result into Results. A progress form follows the loop
' through the shared table counter. The counter is reset before the loop and also serves as the
' 1-based table number in messages. Once all tables are handled, the document is saved and closed,
' and then the form is closed.
Imports Pelrevan.WordHelper.Aspose
Imports Pelrevan.WordHelper.OpenXml
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports NPOI.XWPF.UserModel

Partial Public Class CWriteExcelToWord_xml
    Partial Friend NotInheritable Class TableUpdater
        Public CellAli As Dictionary(Of String, Byte)
        Public RowHeight As Integer
        ''' <summary>
        ''' Shares the same list object as the instance given to the constructor, so results added
        ''' here also appear in that instance's list.
        ''' </summary>
        Public Results As List(Of CUpdateErrorResult)

        ''' <summary>
        ''' With Nothing, all three fields keep their defaults; Results is then Nothing, so UpdateTables needs an
        ''' argument that carries a list.
        ''' </summary>
        Sub New(arg0 As CWriteExcelToWord_xml.TableUpdater)
            If arg0 IsNot Nothing Then Results = arg0.Results
            If arg0 IsNot Nothing Then CellAli = arg0.CellAli
            If arg0 IsNot Nothing Then RowHeight = arg0.RowHeight
        End Sub

        Friend Sub UpdateTables()
            Dim tables As IEnumerable(Of Wordprocessing.Table)
            Dim tableCount As Integer
            Dim result As CUpdateErrorResult

            ' The counter is shared rather than per instance, so it is reset here to restart
            ' numbering at 1 for this run.
            CWriteExcelToWord_xml.g_CurTableCount = 0
            tables = CType(CWriteExcelToWord_xml.myBody, OpenXmlElement).Descendants(Of Wordprocessing.Table)()
            tableCount = tables.Count()

            Dim progressForm As New FUpdateProgross()
            progressForm.Show()
            progressForm.ProgressBar1.Maximum = tableCount
            For Each table As Wordprocessing.Table In tables
                CWriteExcelToWord_xml.g_CurTableCount += 1
                ' Lets pending window messages run so the progress form can repaint between
                ' tables.
                DoEvents()
                SetProgressValue(progressForm.ProgressBar1, CWriteExcelToWord_xml.g_CurTableCount)
                SetFormText(progressForm, FormatText(m8LbY32JHXEPdvKO12b(9988), CWriteExcelToWord_xml.g_CurTableCount, tableCount))
                ' Nested tables still advance the counter and the progress bar, but they are not
                ' updated themselves.
                If Not IsNestedTable(table) Then
                    result = CWriteExcelToWord_xml.UpdateOneTable_Xml(table, CellAli, RowHeight).Result
                    If result IsNot Nothing Then
                        SetResultTag(result, FormatText(m8LbY32JHXEPdvKO12b(7062), CWriteExcelToWord_xml.g_CurTableCount))
                        ' Only results whose error index is 3 also get an update string that
                        ' carries the table number.
                        If GetErrResultIndex(result) = 3 Then
                            SetUpdateString(result, FormatText(m8LbY32JHXEPdvKO12b(10014), CWriteExcelToWord_xml.g_CurTableCount))
                        End If
                        Results.Add(result)
                    End If
                End If
            Next
            DoEvents()
            SetFormText(progressForm, m8LbY32JHXEPdvKO12b(10034))
            SaveAndCloseDocument()
            CloseForm(progressForm)
        End Sub
    End Class

End Class
