Imports System.IO
Imports System.Reflection
Imports Pelrevan.Common
Imports Pelrevan.Tools

Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports Reporting.Library
Imports Norneto.Windows.Forms
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word
Imports Pelrevan.Update

Partial Public Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Hides the form, opens a new Word document based on the template named after the current
    ''' style, then closes the form. If that template file is not found, no document is created and
    ''' the form still closes.
    ''' </summary>
    Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles NewWordFile.Click
        Dim sTemplatePath As String
        Me.Hide()
        sTemplatePath = Path.Combine(CStr(WordAddin.AppGlobals.ProcessedPath), CStr(GetResourceString(81946)), String.Format(CStr(GetResourceString(104830)), Me.StyleName.Text))
        If File.Exists(sTemplatePath) Then
            ' Arguments are the template path, NewTemplate False (a document, not a template),
            ' DocumentType left to Word's default, and Visible True.
            WordAddin.AppGlobals.WordApp.Documents.Add(sTemplatePath, False, Missing.Value, True)
        End If
        Me.Close()
    End Sub

#Region "初始化列表内容"
    Private Sub PopulateStyleList()
        Dim list As List(Of String) = New List(Of String)
        ' Single quotes are doubled so a style name such as O'Neil stays inside the query's quoted
        ' literal; only column 0 of each row is collected.
        For Each dr As DataRow In QueryDataTable(String.Format(CStr(GetResourceString(104850)), Me.StyleName.Text.Replace("'", "''")), 1).Rows
            list.Add(dr(0).ToString())
        Next
        For ii As Byte = 0 To CByte(TitleLevel.Items.Count - 1)
            ' Matching items are only checked, never unchecked, so earlier checks remain.
            If list.Exists(Function(s) s = TitleLevel.Items(ii).ToString()) Then
                TitleLevel.SetItemChecked(ii, True)
            End If
        Next
    End Sub
#End Region

    Private Sub RefreshFormState()
        LoadParFormat(Nothing)
        SetEditState(True)
        ShowFormatDetails(Me.StyleName.Text, CStr(GetResourceString(12354)), True)
    End Sub

    ''' <summary>
    ''' Returns Object, so callers wrap it in CStr.
    ''' </summary>
    Friend Shared Function GetResourceString(index As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(index)
    End Function
End Class
