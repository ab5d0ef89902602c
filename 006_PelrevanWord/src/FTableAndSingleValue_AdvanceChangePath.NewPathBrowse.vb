' Lets the user pick a file and fills the NewPath combo box: in directory mode it shows the chosen
' file's folder, otherwise it lists the sheet names read asynchronously from the chosen workbook.
Imports Pelrevan.Common
Imports Pelrevan.Tools

Partial Public Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' 选择新路径目录
    ''' </summary>
    Private Async Sub OnBrowseSheetsClick(sender As Object, e As EventArgs) Handles SelectOneFile.Click
        Try
            Dim Title As String
            Dim Filter As String
            Title = If(ChangeDir.Checked, "选择参数目录", "选择参数设定表文件")
            Filter = If(ChangeDir.Checked, "所有文件(*.*)|*.*", "参数设定表文件(*.xls,*.xlsx)|*.xls;*.xlsx|所有文件(*.*)|*.*")
            Dim Path As String = CToolUtils.OpenFileDialoge(Title, Filter, Nothing)
            Dim cBoxe As ComboBox = NewPath
            ' When the dialog returns Nothing, the combo box keeps its current contents.
            If Path IsNot Nothing Then
                ' The binding is removed first because WinForms refuses Items changes on a bound
                ' ComboBox.
                cBoxe.DataSource = Nothing
                cBoxe.Items.Clear()
                If Not ChangeDir.Checked Then
                    cBoxe.DataSource = Await CExcelToolUtils.BackSheetsName(Path)
                Else
                    cBoxe.Text = IO.Path.GetDirectoryName(Path)
                End If
            End If
        Catch ex As Exception
            ' Any failure, including one from the awaited sheet read, is shown here, since an
            ' Async Sub cannot pass exceptions back to the caller.
            MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
