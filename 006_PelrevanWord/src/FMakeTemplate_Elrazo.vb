' Declares the controls of a DotNetBar Office 2007-styled form: a step progress bar, labels, a
' text box, a list box, a button, two radio buttons and four combo boxes, along with the
' constructor and disposal logic. The constructor must run InitializeComponent before any of these
' fields is used. Disposal releases the component container first, then the base form.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FMakeTemplate_Elrazo
    Inherits DevComponents.DotNetBar.Office2007Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls, and assigning a new
    ''' object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBoxX1 As TextBoxX
    Friend WithEvents LabelX1 As LabelX
    Friend WithEvents LabelX2 As LabelX
    Friend WithEvents LabelX3 As LabelX
    Friend WithEvents LabelX4 As LabelX
    Friend WithEvents ListBoxAdv1 As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonX1 As ButtonX
    Friend WithEvents ProgressSteps1 As ProgressSteps
    Friend WithEvents StepItem1 As StepItem
    Friend WithEvents StepItem2 As StepItem
    Friend WithEvents StepItem3 As StepItem
    Friend WithEvents StepItem5 As DevComponents.DotNetBar.StepItem
    Friend WithEvents StepItem6 As DevComponents.DotNetBar.StepItem
    Friend WithEvents StepItem4 As DevComponents.DotNetBar.StepItem
    Friend WithEvents LabelX5 As LabelX
    Friend WithEvents LabelX6 As LabelX
    Friend WithEvents LabelX7 As LabelX
    Friend WithEvents LabelX8 As LabelX
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents DantiChb As Norneto.Windows.Forms.RadioButton
    Friend WithEvents HeBingChb As Norneto.Windows.Forms.RadioButton
    Friend WithEvents mugongsiReport As System.Windows.Forms.ComboBox
    Friend WithEvents hebingreport As System.Windows.Forms.ComboBox
    Friend WithEvents fuzhuCBoxEx As System.Windows.Forms.ComboBox
    Friend WithEvents NumberFormat As System.Windows.Forms.ComboBox

    Private _areaName As String

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on explicit disposal, and only if it was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Finally makes the base form dispose even when releasing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
