Imports Pelrevan.WordHelper.Aspose
Imports Pelrevan.WordHelper.OpenXml
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports NPOI.XWPF.UserModel

Partial Public Class CWriteExcelToWord_xml
    Partial Friend NotInheritable Class bh
        Public ly As Dictionary(Of String, Byte)
        Public lz As Integer
        Public ma As List(Of CUpdateErrorResult)

        ''' <summary>
        ''' With Nothing, all three fields keep their defaults; ma is then Nothing, so mb needs an
        ''' argument that carries a list.
        ''' </summary>
        Sub New(arg0 As CWriteExcelToWord_xml.bh)
            If arg0 IsNot Nothing Then ma = arg0.ma
            If arg0 IsNot Nothing Then ly = arg0.ly
            If arg0 IsNot Nothing Then lz = arg0.lz
        End Sub

        Friend Sub mb()
            Dim tables As IEnumerable(Of Wordprocessing.Table)
            Dim tableCount As Integer
            Dim result As CUpdateErrorResult

            ' Restarting at zero numbers the tables 1 to tableCount on each run, and that number
            ' tags each collected result.
            CWriteExcelToWord_xml.WskxFGRS5N = 0
            ' Descendants also returns tables nested inside other tables' cells. Both Count and
            ' For Each walk this query.
            tables = CType(CWriteExcelToWord_xml.G6cx4Hf5Rm, OpenXmlElement).Descendants(Of Wordprocessing.Table)()
            tableCount = tables.Count()

            Dim progressForm As New FUpdateProgross()
            progressForm.Show()
            progressForm.ProgressBar1.Maximum = tableCount
            For Each table As Wordprocessing.Table In tables
                CWriteExcelToWord_xml.WskxFGRS5N += 1
                A9XA4c2XEYKr0gE6dmu()
                tIUnaM21GMgL5YLFP7g(progressForm.ProgressBar1, CWriteExcelToWord_xml.WskxFGRS5N)
                Y1Vhdn2tC7CscHsXQ54(progressForm, nn7GyE23k39LwxTmf86(m8LbY32JHXEPdvKO12b(9988), CWriteExcelToWord_xml.WskxFGRS5N, tableCount))
                ' Skipped tables still advance the counter and bar, so numbers follow document
                ' order.
                If Not k5AABx2bUmAO7Pu0Eia(table) Then
                    ' Result blocks until the update finishes, so tables are handled one at a
                    ' time.
                    result = CWriteExcelToWord_xml.UpdateOneTable_Xml(table, ly, lz).Result
                    If result IsNot Nothing Then
                        s8Nvd52lbs55a2Afu0s(result, FKOmFt22jJBgpR2lPFo(m8LbY32JHXEPdvKO12b(7062), CWriteExcelToWord_xml.WskxFGRS5N))
                        If IDBCsN24hY2IFopycTD(result) = 3 Then
                            AIQdjt2MQ8rWNfmWwLH(result, FKOmFt22jJBgpR2lPFo(m8LbY32JHXEPdvKO12b(10014), CWriteExcelToWord_xml.WskxFGRS5N))
                        End If
                        ma.Add(result)
                    End If
                End If
            Next
            A9XA4c2XEYKr0gE6dmu()
            Y1Vhdn2tC7CscHsXQ54(progressForm, m8LbY32JHXEPdvKO12b(10034))
            fCq9Qr29FgLdFFkRad6()
            qgVnXO2jvFRKv53rAiQ(progressForm)
        End Sub
    End Class

End Class
