' Loads a DataTable into the task pane's model and grid on a background task while a loading
' indicator from frmMain is shown. Work that touches the model's columns, the grid or message
' boxes is marshalled through MyAddin.Dispatcher.Invoke. After the data source is set and the
' PDFNo column is highlighted, the grid is bound in one of two ways: filtered to the first clicked
' row, or with every row shown. Errors are reported in a message box, and the indicator is closed
' at the end.
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices

Imports AddinExpress.MSO

Imports Microsoft.Office.Interop

Partial Public Class ADXWordTaskPane_TableArgumentSet
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' Async Sub cannot be awaited by callers, so they get control back at the first Await and
    ''' never see the outcome. Failures inside the task are caught below rather than rethrown.
    ''' </summary>
    Private Async Sub LoadTablesAsync(dt As DataTable, Optional ClickRows As DataTable = Nothing)
        Await Task.Run(Sub()
                           Dim gc As New frmMain
                           gc.ShowLoad()

                           Try
                               MyAddin.Dispatcher.Invoke(Sub()
                                                             model.SetDataSource(dt)
                                                             SuForm1.ActiveForm.SugarGrid1.AdvTree1.ClearRowColors()
                                                             ' Only columns with IsShow = 1 are checked, and only
                                                             ' the PDFNo header, when one is found, gets a yellow
                                                             ' default cell background.
                                                             Me.model.VisualColumnList(Function(c) c.IsShow = 1).ForEach(Sub(x)
                                                                                                                             Select Case x.ColumnName
                                                                                                                                 Case "PDFNo"

                                                                                                                                     Dim col As DevComponents.AdvTree.ColumnHeader = model.GetColumnHeader(x.ColumnName)
                                                                                                                                     If col IsNot Nothing Then
                                                                                                                                         col.CellStyles.Default.BackColor1.Color = Color.Yellow
                                                                                                                                     End If
                                                                                                                             End Select
                                                                                                                         End Sub)


                                                         End Sub)


                               ' When ClickRows has at least one row, the selection is reapplied
                               ' and the model is narrowed by the 序号 value of the first clicked
                               ' row only.
                               If ClickRows IsNot Nothing AndAlso ClickRows.Rows.Count > 0 Then
                                   model.SetSelectRows(ClickRows)
                                   model.Where("序号", ClickRows.Rows(0)("序号").ToString, False)
                                   MyAddin.Dispatcher.Invoke(Sub()

                                                                 DataGridView1.SetTable(model.DataSource)
                                                             End Sub)
                               Else

                                   MyAddin.Dispatcher.Invoke(Sub()

                                                                 DataGridView1.SetTable(model.DataSource)
                                                                 ' An empty result, for example 0 rows, leaves the
                                                                 ' grid bound but disabled.
                                                                 Dim sh As Boolean = model.DataSource.Rows.Count > 0
                                                                 DataGridView1.Enabled = sh
                                                             End Sub)
                               End If

                           Catch ex As Exception
                               MyAddin.Dispatcher.Invoke(Sub()
                                                             System.Windows.Forms.MessageBox.Show(ex.Message)
                                                         End Sub)
                           Finally

                           End Try
                           ' Reached after the Try succeeds or after the error message box
                           ' returns, because the Finally block is empty.
                           gc.CloseLoad()
                       End Sub)

    End Sub


End Class
