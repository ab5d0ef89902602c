' Declares the designer half of a DotNetBar Office2007 form: a toolbar, previous/next buttons, a
' status bar with an index label, a report control and a tooltip. It also holds the search state:
' a regular expression, a match count and a current position. Child controls exist only after the
' constructor runs InitializeComponent.
Imports Pelrevan.Common
Imports System.Text.RegularExpressions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FTableAndSingleValue_DanzhiShowVariableList
    Inherits DevComponents.DotNetBar.Office2007Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TopToolbar As DevComponents.DotNetBar.Bar
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents MetroStatusBar1 As DevComponents.DotNetBar.Metro.MetroStatusBar
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents PrevButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents NextButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents CurrentIndexLabel As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

#Region "字段"
    ''' <summary>
    ''' Field initializers run before the constructor body, so the pattern is already set when
    ''' InitializeComponent runs.
    ''' </summary>
    Private _searchPattern As Regex = CDocVariable.MyTextReg '查找的正则表达式
    Private _matchCount As Integer
    ''' <summary>
    ''' The position starts at 1, not 0, while _matchCount defaults to 0.
    ''' </summary>
    Private _currentPosition As Integer = 1

#End Region

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call, when disposing is True,
            ' and only if the container was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
