Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits AddinExpress.WD.ADXWordTaskPane

    'Required by the Windows Form Designer
    Private Components As IContainer

    Friend WithEvents MainBar As Bar
    Friend WithEvents SaveSetButton As ButtonItem
    Friend WithEvents WriteToExcelItem As ButtonItem
    Friend WithEvents NoteList As ListBoxAdv
    Friend WithEvents NotesNavigationPane As NavigationPane
    Friend WithEvents PrimaryPanel As NavigationPanePanel
    Friend WithEvents FilterPanel As ExpandablePanel
    Friend WithEvents MenuButtonThree As ButtonItem
    Friend WithEvents SecondaryPanel As NavigationPanePanel
    Friend WithEvents MenuButtonFour As ButtonItem
    Friend WithEvents SecondLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LastLevelInput As DevComponents.Editors.IntegerInput
    Friend WithEvents SixthLabel As LabelX
    Friend WithEvents FifthLabel As LabelX
    Friend WithEvents MergeItemsCombo As ComboBoxEx
    Friend WithEvents ParentCompanyCombo As ComboBoxEx
    Friend WithEvents FourthLabel As LabelX
    Friend WithEvents FirstLevelInput As DevComponents.Editors.IntegerInput
    Friend WithEvents FirstTextBox As TextBoxX
    Friend WithEvents AddRowButton As ButtonItem
    Friend WithEvents DeleteRowButton As ButtonItem
    Friend WithEvents Worker As BackgroundWorker
    Friend WithEvents HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ThemeManager As StyleManager
    Friend WithEvents SecondTextBox As TextBoxX
    Friend WithEvents PlanCombo As ComboBoxEx
    Friend WithEvents Report2 As Reporting.Report
    Friend WithEvents FirstLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DeletePlanButton As ButtonX
    Friend WithEvents SeventhLabel As LabelX
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents RefreshContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RefreshListMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllSeparatorTextBox As TextBoxX
    Friend WithEvents FirstLabel As LabelX
    Friend WithEvents ReplaceAllLevelRadio As Norneto.Windows.Forms.RadioButton
    Friend WithEvents ReplaceMLevelRadio As Norneto.Windows.Forms.RadioButton
    Friend WithEvents SecondLabel As LabelX
    Friend WithEvents BackParentLevelCheck As Norneto.Windows.Forms.CheckBox

    Private CurrentWorkbook As Microsoft.Office.Interop.Excel.Workbook
    Private WorkbookPath As String

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Components IsNot Nothing Then
            Components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
