' Copies parameters from a sheet in a template workbook to a sheet in a target workbook, where
' both workbooks are already open in Excel. The user fills each path box by browsing, or by
' focusing a box and double-clicking an entry in the list of running files. Each path change
' reloads that box's sheet combo. The copy button then attaches to both open workbooks and hands
' the two sheets to CToolUtils.SetArea.
Imports System.IO
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FMakeTemplate_CopyParamaterToExcel

    ''' <summary>
    ''' Holds whichever path box last got focus, so a double-clicked list entry goes into that box;
    ''' until one gets focus it stays Nothing.
    ''' </summary>
    Private CurrentTextBox As DevComponents.DotNetBar.Controls.TextBoxX

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Dim TemplatePath As String = TemplateBookPath.Text
        Dim TargetPath As String = TargetBookPath.Text
        Dim SheetsName As String
        Dim SourceBook As Excel.Workbook
        Dim TarBook As Excel.Workbook
        Dim SourceSheet As Excel.Worksheet
        Dim TarSheet As Excel.Worksheet
        Dim Rows As Integer
        ' Both files must exist and both sheet names must be chosen; otherwise an error box is
        ' shown and nothing is copied.
        If File.Exists(TemplatePath) AndAlso File.Exists(TargetPath) AndAlso Not String.IsNullOrEmpty(CanshuSheet.Text) AndAlso Not String.IsNullOrEmpty(TargetSheet.Text) Then
            ' GetObject below attaches to the workbook already open at each path, so the copy
            ' stops with a notice unless both are open.
            If Not Pelrevan.Common.CToolUtils.isOpened(TemplatePath) OrElse Not Pelrevan.Common.CToolUtils.isOpened(TargetPath) Then '没有打开
                CToolUtils.NotisFyShow(Nothing, "单证模板未打开", ToolTipIcon.Info, 200)
                Exit Sub
            End If
            ' An empty format box passes Nothing to SetArea rather than an empty string.
            SheetsName = Nothing
            If Not String.IsNullOrEmpty(FormatStr.Text) Then
                SheetsName = FormatStr.Text
            End If
            Me.Text = ""
            SourceBook = CType(GetObject(TemplatePath), Excel.Workbook)
            SourceSheet = CType(SourceBook.Worksheets(CanshuSheet.Text), Excel.Worksheet)
            TarBook = CType(GetObject(TargetPath), Excel.Workbook)
            TarSheet = CType(TarBook.Worksheets(TargetSheet.Text), Excel.Worksheet)
            ' SetArea returns the count that the final notice reports as the number of parameters
            ' copied.
            Rows = CToolUtils.SetArea(TarSheet, SourceSheet, SheetsName)
            Me.Text = ""
            ' Each workbook's own Application is passed, since the two books may live in separate
            ' Excel instances.
            CToolUtils.AppUpdateAndDisplayAlerts(True, SourceBook.Application)
            CToolUtils.AppUpdateAndDisplayAlerts(True, TarBook.Application)
            CToolUtils.NotisFyShow(Nothing, String.Format("{0}个参数复制完成", Rows), ToolTipIcon.Info, 200)
        Else
            MessageBox.Show(Me, "未选择工作表", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking LabelX5 reruns this handler to refresh the list of running files.
    ''' </summary>
    Private Sub FMakeTemplate_CopyParamaterToExcel_Load(sender As Object, e As EventArgs) Handles MyBase.Load, LabelX5.DoubleClick
        Dim FilesList As List(Of String) = CopenFilesList.GetRunningInstances("")
        ListBoxAdv1.Items.Clear()
        For Each FileName As String In FilesList
            Dim Item As New DevComponents.DotNetBar.ListBoxItem
            Item.Text = FileName
            ListBoxAdv1.Items.Add(Item)
        Next
    End Sub

    Private Sub TemplateBookPath_ButtonCustomClick(sender As Object, e As EventArgs) Handles TemplateBookPath.ButtonCustomClick
        Dim SaveFile As String
        SaveFile = CToolUtils.OpenFileDialoge("", "", Nothing)
        If SaveFile IsNot Nothing Then
            TemplateBookPath.Text = SaveFile
        End If
    End Sub

    Private Sub TargetBookPath_ButtonCustomClick(sender As Object, e As EventArgs) Handles TargetBookPath.ButtonCustomClick
        Dim SaveFile As String
        SaveFile = CToolUtils.OpenFileDialoge("", "", Nothing)
        If SaveFile IsNot Nothing Then
            TargetBookPath.Text = SaveFile
        End If
    End Sub

    Private Sub BookPath_GotFocus(sender As Object, e As EventArgs) Handles TemplateBookPath.GotFocus, TargetBookPath.GotFocus
        CurrentTextBox = CType(sender, DevComponents.DotNetBar.Controls.TextBoxX)
    End Sub

    Private Sub ListBoxAdv1_ItemDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBoxAdv1.ItemDoubleClick
        ' Double-clicking before either path box has had focus does nothing.
        If CurrentTextBox IsNot Nothing Then
            CurrentTextBox.Text = ListBoxAdv1.SelectedItem.ToString
        End If
    End Sub

    Private Sub TemplateBookPath_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        TemplateBookPath.TextChanged
        LoadSheetNames(TemplateBookPath.Text, CanshuSheet)   '单证模板sheet
    End Sub

    Private Sub TargetBookPath_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        TargetBookPath.TextChanged
        LoadSheetNames(TargetBookPath.Text, TargetSheet)
    End Sub

    ''' <summary>
    ''' Async Sub, so the form stays responsive while sheet names are read in the background.
    ''' </summary>
    Private Async Sub LoadSheetNames(FilePath As String, SheetCombo As ComboBox)
        ' The current choice is saved before the combo is cleared, so it can be kept when the new
        ' book has a sheet of the same name.
        Dim SelectedName As String = SheetCombo.Text
        ' A path that does not exist yet, such as one still being typed, leaves the combo as it
        ' was.
        If File.Exists(FilePath) Then
            Dim SheetNames As List(Of String) = Await CExcelToolUtils.BackSheetsName(FilePath)
            With SheetCombo
                .Items.Clear()
                .Items.AddRange(SheetNames.ToArray())
                ' For example, if "Params" was selected and the new book also has "Params", it
                ' stays selected; otherwise the first sheet is picked.
                If SheetNames.Contains(SelectedName) Then
                    .Text = SelectedName
                Else
                    .SelectedIndex = 0
                End If
            End With
        End If
    End Sub

End Class
