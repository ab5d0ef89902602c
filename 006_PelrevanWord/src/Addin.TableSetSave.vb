' Two Word-side triggers both run SaveTableSetToJsonAsync. The SaveTableSet ribbon click passes
' True, and the DocumentBeforeSave event passes False, but only when the
' AddTableSet_SaveTableSetToJson setting is on. A helper sets Enabled on chosen kinds of ribbon
' controls.
Option Strict Off

Imports AddinExpress.MSO
Imports Pelrevan.Common
Imports Pelrevan.Tools

Partial Public Class Addin
    Inherits ADXAddinModule

#Region "Private Methods"
    ''' <summary>
    ''' 设置功能区控件的enable
    ''' </summary>
    ''' <param name="col">遍历的控件</param>
    ''' <param name="isEnabled">是否可用</param>
    ''' <remarks></remarks>
    Private Async Sub RefreshRibbonControls(ByVal col As ADXRibbonControlCollection, ByVal isEnabled As Boolean)
        ' The loop runs inside Task.Run, so the method resumes only after the whole collection is
        ' visited; as an Async Sub it cannot be awaited by callers.
        Await Task.Run(Sub()
                           ' Only split buttons, custom drop-downs and check boxes change; any
                           ' other control type is left as it is.
                           For Each ctrl As Object In col
                               If TypeOf ctrl Is ADXRibbonSplitButton Then
                                   CType(ctrl, ADXRibbonSplitButton).Enabled = isEnabled
                               ElseIf TypeOf ctrl Is ADXRibbonCustomDropDown Then
                                   CType(ctrl, ADXRibbonCustomDropDown).Enabled = isEnabled
                               ElseIf TypeOf ctrl Is ADXRibbonCheckBox Then
                                   CType(ctrl, ADXRibbonCheckBox).Enabled = isEnabled
                               End If
                           Next
                       End Sub)
    End Sub
#End Region

#Region "add in express"
    ''' <summary>
    ''' 功能区开关的处理
    ''' </summary>
    ''' <remarks></remarks>
    Private Async Sub HandleRibbonToggle(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles SaveTableSet.Click
        ' The pressed argument is ignored; every click passes True.
        Await SaveTableSetToJsonAsync(True)
    End Sub

    ''' <summary>
    ''' 保存文档前的处理
    ''' </summary>
    ''' <remarks></remarks>
    Private Async Sub OnBeforeSave(ByVal sender As Object, ByVal e As ADXHostBeforeSaveEventArgs) Handles AdxWordAppEvents1.DocumentBeforeSave
        ' When this setting is off, the document saves with no export.
        If My.Settings.AddTableSet_SaveTableSetToJson Then
            Dim resultCount As Integer = Await SaveTableSetToJsonAsync(False)
            ' The notification shows only when the export returns a count above zero.
            If resultCount > 0 Then
                CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Info, 200)
            End If
        End If
    End Sub
#End Region

End Class
