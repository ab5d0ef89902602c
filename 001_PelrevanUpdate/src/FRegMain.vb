' Defines a DotNetBar Office2007-style form whose constructor stores the given software name,
' defaulting to WORD, in MPublic.SoftName.
Imports DevComponents
Imports System.Collections.Generic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FRegMain
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block ensures the base form is disposed even if disposing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的

    Private _valuesByKey As Dictionary(Of String, String)

    ''' <summary>
    ''' Each new instance overwrites the shared MPublic.SoftName, so the last form constructed sets
    ''' its value.
    ''' </summary>
    Public Sub New(Optional SoftName As String = "WORD")
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。

        MPublic.SoftName = SoftName

    End Sub

End Class
