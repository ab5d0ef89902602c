' Designer half of a DotNetBar Office2007-style form: it declares the form's controls and fields,
' builds them through InitializeComponent in the constructor, and frees the component container on
' disposal.
Imports Pelrevan.Word.BaseFunction
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Reporting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FFormat_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only when disposing is true, and only if it exists.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' This is placed in Finally so the base form is still disposed even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents BottomBorderDifCheckBox As Norneto.Windows.Forms.CheckBox
    Friend WithEvents LastRowFirstColTextBox As TextBoxX
    Friend WithEvents LabelX13 As LabelX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private _savedStyleIndex As Byte
    ''' <summary>
    ''' This is set when the form is constructed, from veri.GetValue with the processed path and key
    ''' 105002.
    ''' </summary>
    Private _localizedText As String = veri.GetValue(WordAddin.AppGlobals.ProcessedPath, 105002)

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

End Class
