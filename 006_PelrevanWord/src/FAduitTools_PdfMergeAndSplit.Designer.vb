Imports System.IO

Partial Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Private AllowedExtensions As String() = {"正式附件.pdf", "审计报告.pdf", "调整分录建议表.pdf", "调整分录建议表-一套表.pdf", "关联方及关联交易审计工作底稿", "关联方及关联交易检查判断表.pdf", "集团项目关联方及关联交易检查判断和披露核查表", "尽职调查提问函回复", "审计小结.pdf", "函证结果汇总表.pdf", "财务报表.pdf", "审计计划.pdf"}
    Private CollectedFiles As List(Of String) = New List(Of String)
    Private _defaultFolder As String = Path.Combine(WordAddin.AppGlobals.ProcessedPath, "pdfDepotPath")

    Public Sub New()
        '此调用是设计器所必需的。
        InitializeComponent()
    End Sub

    '窗体重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso (_components IsNot Nothing) Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
