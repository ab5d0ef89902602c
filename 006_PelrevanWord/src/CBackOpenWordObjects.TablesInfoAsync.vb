' Runs Word work on a background task: one method returns the current report's table title list
' and flag, the other hides editable-range shading and bookmarks, then deletes the active
' document's editable ranges for everyone.
Imports WordAddin
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Tools
Imports Drarelin.Library
Imports Newtonsoft.Json
Imports System.Runtime.CompilerServices
Imports Pelrevan.Common
Imports System.Threading.Tasks
Partial Public Class CBackOpenWordObjects
    ''' <summary>
    ''' 异步后台获取表格信息
    ''' </summary>
    ''' <returns></returns>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Async Function BackTablesInfo(IncludeBlankTable As Boolean) As Task(Of (List(Of CWordTableTitleInfo), Boolean))

        ' Declared outside the lambda so the background Sub can assign it and the method can
        ' return it after the Await.
        Dim Result As (List(Of CWordTableTitleInfo), Boolean)
        Await Task.Run(Sub()
                           ' IncludeBlankTable is passed straight through, and the tuple is
                           ' returned unchanged.
                           Result = CurrentCWordReportInfo.TableMrg.SearchWordTablesInfo(IncludeBlankTable)
                       End Sub)
        Return Result
    End Function

    ''' <summary>
    ''' 异步删除文档中所有可编辑区域
    ''' </summary>
    ''' <returns></returns>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Shared Async Function ToggleEditableRangesAsync() As Task(Of Boolean)
        Await Task.Run(Sub()
                           Dim app As Microsoft.Office.Interop.Word.Application = WordApp
                           CToolUtils.AppUpdateAndDisplayAlerts(True, WordApp)
                           app.StatusBar = ""
                           ' Display changes come before selecting and deleting the ranges.
                           app.ActiveWindow.View.ShadeEditableRanges = 0
                           app.ActiveWindow.View.ShowBookmarks = False
                           app.ActiveDocument.SelectAllEditableRanges(WdEditorType.wdEditorEveryone)
                           ' wdEditorEveryone limits deletion to ranges open to every editor.
                           app.ActiveDocument.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
                           app.StatusBar = ""
                           app = Nothing
                       End Sub)
        ' True is returned whenever the task completes; an exception inside it surfaces at the
        ' Await instead.
        Return True
    End Function

End Class
