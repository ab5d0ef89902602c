' Declares the controls of a designer-generated partial form class that inherits a DotNetBar
' Office2007Form, plus one private field holding a CPdfMergeAndSplit object. Each control field is
' Friend WithEvents, so the other part of the partial class can attach handlers with Handles
' clauses.
Imports Pelrevan.Common
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.DotNetBar.Metro.ColorTables
Imports LiuZhenHong.Library
Imports Point = System.Drawing.Point

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents CustomsAkey As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CustomsSkey As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolBarN1 As LiuZhenHong.Controls.WFNew.ToolBarN
    Friend WithEvents LeftXuanZhuan As LiuZhenHong.Controls.WFNew.BaseButtonItem
    Friend WithEvents RightXuanZhuan As LiuZhenHong.Controls.WFNew.BaseButtonItem
    Friend WithEvents FitPageComboBox As LiuZhenHong.Controls.WFNew.ComboBoxItem
    Friend WithEvents DockPanel1 As LiuZhenHong.Controls.WFNew.DockPanel.DockPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ListBoxAdv3 As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents ExpandableSplitter2 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents ProgressItem As DevComponents.DotNetBar.CircularProgressItem
    Friend WithEvents Tip As DevComponents.DotNetBar.LabelX
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Dim at class level makes this Private and not WithEvents, so its events cannot be wired with
    ''' Handles clauses, and it stays Nothing until assigned.
    ''' </summary>
    Dim _pdfOperations As CPdfMergeAndSplit
End Class
