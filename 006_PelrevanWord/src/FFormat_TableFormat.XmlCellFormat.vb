' Applies the table cell formatting chosen on this form to the active Word document by editing a
' temporary copy of the file through Open XML and then copying it back over the original path.
' After the user confirms, the handler copies the document, opens the copy's body and runs up to
' three independent passes selected by check boxes: alignment by content kind, double underline on
' total rows, and alignment by cell position. The position choices are saved to settings before
' they are used. Saving and copying back happen once, after every selected pass.
Imports Pelrevan.Common
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Microsoft.Office.Interop

Partial Public Class FFormat_TableFormat
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' 按所选选项设置表格单元格格式
    ''' </summary>
    Private Async Sub OnApplyFormatClick(sender As Object, e As EventArgs) Handles Xml_SetCellFormat.Click

        Try

            ' Nothing happens unless at least one of the three options is ticked.
            If Me.SetCellAliCheckBox.Checked = True Or Me.SumRowAddUnderLineCheckBox.Checked = True Or Me.PostionAliCheckBox.Checked = True Then


                ' Any answer other than Yes leaves the document untouched.
                If MessageBox.Show(Me, My.Resources.CSetDocumentDataAsDictionary_SetTableWidthAndCellAli_UpdateToExcel, My.Resources.Common_Promp, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If

                Dim app As Microsoft.Office.Interop.Word.Application = WordAddin.AppGlobals.WordApplication
                ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("", False)

                Dim doc As Microsoft.Office.Interop.Word.Document = app.ActiveDocument
                Dim strDocPath As String = doc.FullName

                ' 获得tmp文件的完全路径
                Dim tempPath As String = Await CToolUtils.CopyFile(strDocPath, "tmp")
                ' A Nothing path from the copy ends the handler before any edit is made.
                If tempPath Is Nothing Then Exit Sub

                Dim my_xml As CWriteExcelToWord_xml = New CWriteExcelToWord_xml(tempPath, Nothing, Nothing)
                ' All selected passes edit this same body of the temporary copy, so their changes
                ' build up before the single save.
                Dim Disposable As Body = my_xml.MymainDocumentPart.Document.Body


                If Me.SetCellAliCheckBox.Checked = True Then

                    Application.DoEvents()
                    app.StatusBar = My.Resources.FFormat_TableFormat_SaveTableWidth
                    Dim dic As New Dictionary(Of String, Byte)
                    ' If no item is selected, SelectedIndex is -1, and CByte(-1) throws an
                    ' overflow that the Catch below reports.
                    dic.Add("H", CSetTableCellFormat_Xml.FromLeftMidRightToJustificationValues(CByte(Me.TextAliComboBox.SelectedIndex())))
                    dic.Add("W", CSetTableCellFormat_Xml.FromLeftMidRightToJustificationValues(CByte(Me.NumberComboBox.SelectedIndex())))
                    dic.Add("T", CSetTableCellFormat_Xml.FromLeftMidRightToJustificationValues(CByte(Me.TotalTextComboBox.SelectedIndex())))
                    CSetTableCellFormat_Xml.SetTableCellAliMain_XMl(Disposable, dic)
                End If


                If Me.SumRowAddUnderLineCheckBox.Checked = True Then

                    Application.DoEvents()
                    app.StatusBar = My.Resources.FFormat_TableFormat_SumRowAddUnderLine

                    CSetTableCellFormat_Xml.SetTotalRowCellUnderlineDoubleMain_XMl(Disposable)
                End If


                If Me.PostionAliCheckBox.Checked = True Then

                    Application.DoEvents()
                    app.StatusBar = My.Resources.FFormat_TableFormat_SetCellAliThemeColor

                    ' The choices are saved before formatting, so they persist even if a later
                    ' step fails.
                    With My.Settings
                        .TableFormat_Cell_FirstColumn = CByte(Me.FirstColumn.SelectedIndex)
                        .TableFormat_Cell_LastColumn = CByte(Me.LastColumn.SelectedIndex)
                        .TableFormat_Cell_OtherColumn = CByte(Me.OtherColumn.SelectedIndex)
                        .TableFormat_Cell_TotalTextCellPostionAli = CByte(Me.TotalTextCell.SelectedIndex)
                        .Save()
                    End With

                    ' The values are read back from the settings just saved, so they equal the
                    ' combo box indexes.
                    Dim dic As New Dictionary(Of String, Byte)
                    dic.Add("C", My.Settings.TableFormat_Cell_FirstColumn)
                    dic.Add("E", My.Settings.TableFormat_Cell_LastColumn)
                    dic.Add("R", My.Settings.TableFormat_Cell_OtherColumn)
                    dic.Add("T", My.Settings.TableFormat_Cell_TotalTextCellPostionAli)

                    CSetTableCellFormat_Xml.SetCellFormatAliByLocation(Disposable, dic)
                End If


                ' The copy back runs only after the save call, once every selected pass has edited
                ' the body.
                CWriteExcelToWord_xml.SaveWordDocument()
                CToolUtils.xml_CopyNewDocOverOldpath(doc, tempPath, strDocPath)
                app = Nothing

            End If

        Catch ex As Exception
            ' Every exception, including a failed byte conversion, is shown in full.
            MessageBox.Show(ex.ToString, My.Resources.Common_Promp, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

    End Sub

End Class
