' Handles the step button of a template-making form, using the current step item's name to pick
' one of three steps backed by CMakeTemplate. Step one takes a Word file from the path box, or
' from the active document when the box is empty, saves it if it is open, and builds a timestamped
' file beside it. Step two turns an Excel path into area text. Step three combines Word and Excel
' paths with a sheet name. Paths and results are kept in My.Settings so later runs can reuse them.
Imports Microsoft.Office.Interop

Imports Pelrevan.Common
Imports Pelrevan.Common.CToolUtils
Imports WordAddin
Partial Public Class FMakeTemplate_FenBuMTemplate
    Inherits DevComponents.DotNetBar.Office2007Form
    Private Async Sub OnMakeTemplateClick(sender As Object, e As EventArgs) Handles DomkStepItem.Click
        ' _currentStepItem must be set before the click, because its name alone selects the
        ' branch.
        Dim ItemName As String = _currentStepItem.Name
        Select Case ItemName
            Case ""
                Me.Text = ""
                Dim WordApp As Microsoft.Office.Interop.Word.Application = App
                ' With no document open, an empty box leaves the path empty, which the check below
                ' reports as missing.
                Dim SelectedWordPath As String = If(String.IsNullOrEmpty(StepOneWordPath.Text) AndAlso WordApp.Documents.Count > 0, WordApp.ActiveDocument.FullName, StepOneWordPath.Text)
                ' Exiting here skips the caption reset at the end of the method and leaves
                ' settings untouched.
                If Not System.IO.File.Exists(SelectedWordPath) Then
                    CToolUtils.NotisFyShow(Nothing, "The word file mounted to Word Document Path does not exist.", ToolTipIcon.Error, 200)
                    Exit Sub
                End If
                ' Saving an open document first writes unsaved edits to disk before its path is
                ' passed on.
                If Pelrevan.Common.CToolUtils.isOpened(SelectedWordPath) = True Then
                    Dim WordDocument As Microsoft.Office.Interop.Word.Document = GetObject(SelectedWordPath)
                    WordDocument.Save()
                End If
                ' The timestamp is 14 digits down to the second, so runs in different seconds give
                ' different names in the source file's folder.
                Dim OutputFileName As String = String.Format("", System.IO.Path.GetFileNameWithoutExtension(SelectedWordPath), DateTime.Now.ToString("yyyyMMddHHmmss"))
                Dim TemplatePath As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(SelectedWordPath), OutputFileName)
                WordApp.StatusBar = ""
                Dim GeneratedFiles As List(Of String) = Await CMakeTemplate.MakeTemplate_StepOne(SelectedWordPath, TemplatePath, My.Settings.MakeTP_ZeroShowText, False)
                ' Success needs both a non-empty result list and the file actually present at the
                ' target path.
                If GeneratedFiles.Count > 0 AndAlso System.IO.File.Exists(TemplatePath) Then
                    CToolUtils.NotisFyShow(Nothing, String.Format("", GeneratedFiles.Count, OutputFileName), ToolTipIcon.Info, 200)
                    Process.Start(TemplatePath)
                    With My.Settings
                        ' Recent paths are stored only after a successful build.
                        .MakeTP_RecentExcelPath = TemplatePath
                        .MakeTP_RecentWordPath = SelectedWordPath
                        .Save()
                    End With
                Else
                    CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
                End If
                WordApp.StatusBar = ""
                WordApp = Nothing
            Case ""
                ' A missing Excel path does nothing and shows no notice.
                If System.IO.File.Exists(TwoExcelPath.Text) Then
                    Me.Text = ""
                    AreaText.Text = CMakeTemplate.MakeTemplate_StepTwo(TwoExcelPath.Text)
                    With My.Settings
                        .MakeTP_RecentExcelPath = TwoExcelPath.Text
                        .MakeTP_AreaFile = AreaText.Text
                        .Save()
                    End With
                End If
            Case ""
                ' If either file is missing or the sheet name is empty, this step is skipped
                ' silently.
                If System.IO.File.Exists(WordPath.Text) AndAlso System.IO.File.Exists(ExcelPath.Text) AndAlso Len(SheetName.Text) > 0 Then
                    Me.Text = ""
                    If Await CMakeTemplate.MakeTemplate_StepThree(WordPath.Text, ExcelPath.Text, SheetName.Text) Then
                        CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Info, 200)
                    Else
                        CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
                    End If
                End If
        End Select
        ' This runs after every branch, and also when no case matches.
        Me.Text = ""
    End Sub
End Class
