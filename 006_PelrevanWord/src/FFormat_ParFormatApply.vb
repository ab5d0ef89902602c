' Sets up a DotNetBar Office 2007 style form and releases its designer components when the form is
' disposed.
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Interop
Imports Pelrevan.Tools
Imports Pelrevan.Word.Extension
Imports Pelrevan.Word.Globals
Imports Pelrevan.Common.Comm
Imports System.Windows.Forms
Imports Reporting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FFormat_ParFormatApply
    Inherits DevComponents.DotNetBar.Office2007Form

    Private _currentCell As Reporting.Cell

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Finally makes sure the base form still disposes its own resources if disposing the
        ' components throws.
        Try
            ' Components are released only on explicit disposal, not during finalization, and only
            ' if the container exists.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
