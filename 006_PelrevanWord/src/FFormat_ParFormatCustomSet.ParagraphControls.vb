' Declares the controls of a DotNetBar Office2007Form as WithEvents fields, so Handles clauses
' elsewhere in this partial class can bind to them. The controls are a tool strip with buttons and
' a combo box, a tab control with three pages, and DoubleInput editors for indents, spacing and
' line spacing, each with its labels. The style manager is reached through an overridable get/set
' pair as well as by its field.
Partial Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager

    ''' <summary>
    ''' Returns the current field value, and a subclass may override this to hand back a different
    ''' manager.
    ''' </summary>
    Friend Overridable Function GetStyleManager() As DevComponents.DotNetBar.StyleManager
        Return StyleManager1
    End Function

    ''' <summary>
    ''' Assigning a WithEvents field makes Visual Basic unhook Handles-bound handlers from the
    ''' previous manager and hook them to the new one, so replacing the manager here keeps those
    ''' handlers working.
    ''' </summary>
    Friend Overridable Sub SetStyleManager(WithEventsValue As DevComponents.DotNetBar.StyleManager)
        StyleManager1 = WithEventsValue
    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents WriteExcelTemplate As System.Windows.Forms.ToolStripButton
    Friend WithEvents StyleName As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents PicPath As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteStyleName As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CreateDotmTempalte As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' TabControl1 and its three pages use the Norneto tab types rather than the WinForms ones.
    ''' </summary>
    Friend WithEvents TabControl1 As Norneto.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX18 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LeftIndent As DevComponents.Editors.DoubleInput
    Friend WithEvents RightIndent As DevComponents.Editors.DoubleInput
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SpaceBefore As DevComponents.Editors.DoubleInput
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SpaceAfter As DevComponents.Editors.DoubleInput
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LineSpacing As DevComponents.Editors.DoubleInput
    Friend WithEvents LineSpacingChar As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents FirstLineIndent As DevComponents.Editors.DoubleInput
    Friend WithEvents TabPage2 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As Norneto.Windows.Forms.TabPage
    Friend WithEvents Tip As DevComponents.DotNetBar.LabelX
End Class
