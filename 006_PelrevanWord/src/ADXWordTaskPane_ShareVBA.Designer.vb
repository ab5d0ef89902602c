<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ADXWordTaskPane_ShareVBA
    Inherits AddinExpress.WD.ADXWordTaskPane

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents DotNetBarManager1 As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents DockSite4 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite1 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite2 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite8 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite5 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite6 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite7 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite3 As DevComponents.DotNetBar.DockSite
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents SearchText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents DockSite9 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite10 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite11 As DevComponents.DotNetBar.DockSite
    Friend WithEvents ListBoxAdv1 As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents DockSite12 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite13 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite14 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite15 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DotNetBarManager2 As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents DockSite16 As DevComponents.DotNetBar.DockSite
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SaveToLocal As DevComponents.DotNetBar.ButtonX
    Friend WithEvents importToVBE As DevComponents.DotNetBar.ButtonX
    Friend WithEvents DoMarco As DevComponents.DotNetBar.ButtonX
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents SelectStyle As System.Windows.Forms.ComboBox

    Private _paneState As Byte
    Private _dataTable As System.Data.DataTable

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
