' Declares more controls of a formatting-settings form and, when the form loads, fills its format
' items, two font pickers, the word lookup, paragraph handlers and a text-list binding, showing
' any failure in a message box.
Imports Pelrevan.Common
Imports DataAccess.TextLists

Partial Public Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach to these controls' events.
    ''' </summary>
    Friend WithEvents BottomMargin As DevComponents.Editors.DoubleInput
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX21 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX22 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX23 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX24 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX25 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TopMargin As DevComponents.Editors.DoubleInput
    Friend WithEvents LeftMargin As DevComponents.Editors.DoubleInput
    Friend WithEvents RightMargin As DevComponents.Editors.DoubleInput
    Friend WithEvents HeaderDistance As DevComponents.Editors.DoubleInput
    Friend WithEvents FooterDistance As DevComponents.Editors.DoubleInput
    Friend WithEvents LabelX26 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX27 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SetPageSetup As DevComponents.DotNetBar.ButtonX
    Friend WithEvents GetPageSetup As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SpaceChar As System.Windows.Forms.ComboBox
    Friend WithEvents SpaceCharItem As DevComponents.Editors.ComboItem
    Friend WithEvents TitleLevelItem As DevComponents.Editors.ComboItem
    Friend WithEvents CheckBoxItem1 As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents TitleLevel As System.Windows.Forms.CheckedListBox
    Friend WithEvents AliGrid As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents LoadFromExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeletePlan As DevComponents.DotNetBar.ButtonX
    Friend WithEvents InsertRow As DevComponents.DotNetBar.ButtonX
    Friend WithEvents NewWordFile As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' All steps share one Try, so an exception in any step skips every later one; for example, a
    ''' failing BindFormatItems leaves the fonts and SingleList unloaded.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
        Try
            BindFormatItems()
            CToolUtils.LoadFont(ChineseFont, "幼圆")
            CToolUtils.LoadFont(EnglishFont, "微软雅黑")

            FindWords(Nothing) '查找单词
            AddHandlParagraphForm(True)

            PopulateFontList()
        Catch ex As Exception
            ' Only the exception message is shown, under the caption 设置 with the Hand icon, and
            ' the form still opens.
            MessageBox.Show(ex.Message, "设置", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Binds SingleList directly to whatever GetTextApplyLists returns for a Nothing argument.
    ''' </summary>
    Private Sub PopulateFontList()
        With SingleList
            ' Both members are cleared before DataSource is set, so each item displays its
            ' ToString text and SelectedValue is the item itself.
            .DisplayMember = ""
            .ValueMember = ""
            .DataSource = TextListQueries.GetTextApplyLists(Nothing)
        End With
    End Sub

End Class
