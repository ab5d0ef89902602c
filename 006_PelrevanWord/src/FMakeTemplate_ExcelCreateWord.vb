' Lets the user pick an Excel workbook, lists its sheets, and generates a Word template from the
' sheets they check. Picking a file updates the text box, whose change handler reloads the sheet
' list, so the start button only sees sheets from an existing file. Generation first may open the
' workbook in a visible Excel instance, then awaits ExcelToNewWordMain and offers to open the
' saved document.
Imports Microsoft.Office.Interop
Imports Pelrevan.Common
Public Class FMakeTemplate_ExcelCreateWord

    Private Sub ExcelFileText_ButtonCustomClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelFileText.ButtonCustomClick
        ' The dialog starts in the active Word document's folder; a Nothing result, as on cancel,
        ' leaves the text unchanged.
        Dim excelfie As String = CToolUtils.OpenFileDialoge("Excel工作簿(*.xlsx)|*.xlsx|excel启用宏的文件(*.xlsm)|*.xlsm|Excel表格文件(*.xls)|*.xls", "", IO.Path.GetDirectoryName(WordAddin.AppGlobals.WordApp.ActiveDocument.FullName))
        If excelfie IsNot Nothing Then
            ExcelFileText.Text = excelfie
        End If
    End Sub

    Private Sub SelectAll_Click(sender As Object, e As EventArgs) Handles SelectAll.Click
        Try
            Dim s As CheckedListBox = SheetnameText
            If (s.Items.Count > 0) Then
                Dim x As Integer = 0
                ' Every item takes the SelectAll check state, so unchecking it clears all sheets.
                While (x <= (s.Items.Count - 1))
                    s.SetItemChecked(x, SelectAll.Checked)
                    x = (x + 1)
                End While
            End If
            s = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "项目提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Async Sub ExcelFileText_TextChanged(sender As Object, e As EventArgs) Handles ExcelFileText.TextChanged

        ' This runs on every edit; a path that is not an existing file leaves the previous sheet
        ' list in place.
        If IO.File.Exists(ExcelFileText.Text) Then
            SheetnameText.Items.Clear()
            Dim ls As List(Of String) = Await CExcelToolUtils.BackSheetsName(ExcelFileText.Text)
            SheetnameText.Items.AddRange(ls.ToArray)
        End If

    End Sub

    Private Async Sub StartDo_Click(sender As Object, e As EventArgs) Handles StartDo.Click
        Try
            Dim ls As List(Of String) = New List(Of String)
            For Each col In SheetnameText.CheckedItems
                Dim da As String = CType(col, String)
                ls.Add(da)
            Next
            Dim excelSavaPath As String = ExcelFileText.Text
            ' Needs an existing file and at least one checked sheet; otherwise the error prompt is
            ' shown.
            If IO.File.Exists(excelSavaPath) AndAlso ls.Count > 0 Then
                If MessageBox.Show("确定开始生成Word模板?", "项目提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Tip.Visible = True
                    ' The lowercased extension is tested with Contains, so ".xlsx", ".xlsm" and
                    ' ".xls" all pass, e.g. "Data.XLSM" gives ".xlsm".
                    If IO.Path.GetExtension(excelSavaPath).ToLower.Contains(".xls") Then
                        ' Only a workbook not reported as already open is opened, in a new visible
                        ' Excel instance with updates and alerts turned off.
                        If Not Pelrevan.Common.CToolUtils.isOpened(excelSavaPath) Then
                            Dim ApP1 As Excel.Application = New Excel.ApplicationClass()
                            Dim exMyP As Excel.Application = ApP1
                            CToolUtils.AppUpdateAndDisplayAlerts(False, ApP1)

                            exMyP.Workbooks.Open(excelSavaPath)

                            exMyP.Visible = True
                            exMyP = Nothing
                        End If
                    End If

                    CToolUtils.InitionalxmlBordeReg()
                    ' Receives the checked sheet names, the AddPar state and the table settings
                    ' from LoadXmlTableSet.
                    Dim savePath As String = Await CMakeTemplate_ExcelToNewWord.ExcelToNewWordMain(excelSavaPath, ls, AddPar.Checked, CMakeTemplate.LoadXmlTableSet)

                    Tip.Visible = False

                    ' A Nothing path skips the open prompt.
                    If Not savePath Is Nothing Then
                        If MessageBox.Show(Me, "Word模板文档生成完成，是否立刻打开？", "项目提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                            Me.Close()
                            Process.Start(savePath)
                        End If
                    End If


                End If
            Else
                MessageBox.Show("请选择Excel模板表头文件！", "项目提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "项目提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
