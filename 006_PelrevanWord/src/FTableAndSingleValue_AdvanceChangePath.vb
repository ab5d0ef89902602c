' Declares the designer half of a DevComponents Office 2007 styled form, holding its style
' manager, two tuples that each pair a list with a flag, and an initialization flag, and releases
' its component container on disposal.
Imports Pelrevan.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager

    Dim _titleInfos As (List(Of CWordTableTitleInfo), Boolean)
    Dim _docVariables As (List(Of CDocVariable), Boolean)
    Dim _isInitialized As Boolean = False

    Public Sub New()

        ' 载入设计器中提供的代码
        InitializeComponent()

    End Sub

    '窗体重写dispose方法，用以清理组件
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed even if releasing the component
        ' container throws.
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
