<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FMakeTemplate_FenBuMTemplate
    Inherits DevComponents.DotNetBar.Office2007Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents ProgressSteps1 As DevComponents.DotNetBar.ProgressSteps
    Friend WithEvents StepItem1 As DevComponents.DotNetBar.StepItem
    Friend WithEvents StepItem2 As DevComponents.DotNetBar.StepItem
    Friend WithEvents StepItem3 As DevComponents.DotNetBar.StepItem
    Friend WithEvents DomkStepItem As DevComponents.DotNetBar.StepItem
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents Panel1Frm As System.Windows.Forms.Panel
    Friend WithEvents Panel1Set As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ZeroShow As System.Windows.Forms.ComboBox
    Friend WithEvents TitleOption As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2Frm As System.Windows.Forms.Panel
    Friend WithEvents Panel2Set As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AddSum As Norneto.Windows.Forms.CheckBox
    Friend WithEvents AddColor As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TwoExcelPath As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel3Frm As System.Windows.Forms.Panel
    Friend WithEvents Panel3Set As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents WordPath As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ExcelPath As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents SheetName As System.Windows.Forms.ComboBox
    Friend WithEvents StepOneWordPath As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents OpenAreaFolder As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents AreaText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents WordPathExist As DevComponents.DotNetBar.LabelX
    Friend WithEvents ExcelPathExist As DevComponents.DotNetBar.LabelX
    Friend WithEvents TwoExcelPathExist As DevComponents.DotNetBar.LabelX
    Friend WithEvents TitleBackColor As DevComponents.DotNetBar.ButtonX
    Private _currentStepItem As DevComponents.DotNetBar.StepItem

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
