<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ADXWordTaskPane_CalculateWordTable
    Inherits AddinExpress.WD.ADXWordTaskPane

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SumTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents NumberWeishu As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FormulaBar1 As SpreadsheetGear.Windows.Forms.FormulaBar
    Friend WithEvents WorkbookView1 As SpreadsheetGear.Windows.Forms.WorkbookView
    Friend WithEvents AddSum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddJian As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddChu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddCheng As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Clear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorItem1 As LiuZhenHong.Controls.WinForm.DockBar.SeparatorItem
    Friend WithEvents 插入MenuItem1 As LiuZhenHong.Controls.WinForm.DockBar.MenuItem
    Friend WithEvents InsertRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 删除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorItem2 As LiuZhenHong.Controls.WinForm.DockBar.SeparatorItem
    Friend WithEvents ChangeCalculate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddSubtractPercent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrozenPanel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CellStyle As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 取消冻结ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private _lastAddress As String

End Class
