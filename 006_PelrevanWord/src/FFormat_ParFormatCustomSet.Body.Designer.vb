' The designer body of FFormat_ParFormatCustomSet: a tool strip of plan commands, three tab pages
' (paragraph format of the chosen title levels, page setup, list numbers) and the save button.
Partial Public Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        StyleManager1 = New DevComponents.DotNetBar.StyleManager(_components)
        TrayIcon = New NotifyIcon(_components)
        SpaceCharItem = New DevComponents.Editors.ComboItem() : TitleLevelItem = New DevComponents.Editors.ComboItem()
        CheckBoxItem1 = New DevComponents.DotNetBar.CheckBoxItem()

        StyleName = New ToolStripComboBox() With {.Name = "StyleName", .ToolTipText = "格式方案", .Width = 160}
        PicPath = New ToolStripButton("图片") With {.Name = "PicPath", .Tag = ""}
        DeleteStyleName = New ToolStripButton("删除方案") With {.Name = "DeleteStyleName"}
        OpenNormalFolder = New ToolStripButton("打开模板文件夹") With {.Name = "OpenNormalFolder"}
        OpenDotm = New ToolStripButton("打开方案文档") With {.Name = "OpenDotm"}
        LoadFromExcel = New ToolStripButton("从Excel导入序号") With {.Name = "LoadFromExcel"}
        NewWordFile = New ToolStripButton("按方案新建文档") With {.Name = "NewWordFile"}
        WriteExcelTemplate = New ToolStripButton("打开序号Excel") With {.Name = "WriteExcelTemplate"}
        ToolStrip1 = New ToolStrip() With {.Name = "ToolStrip1"}
        ToolStrip1.Items.AddRange(New ToolStripItem() {StyleName, PicPath, DeleteStyleName, OpenNormalFolder, OpenDotm, LoadFromExcel, NewWordFile, WriteExcelTemplate})

        ' 段落格式
        TitleLevel = New CheckedListBox() With {.Name = "TitleLevel", .Dock = DockStyle.Left, .Width = 130, .CheckOnClick = True}
        SelectAllLevel = NewCheck("SelectAllLevel", "全选级别")
        ChineseFont = NewCombo("ChineseFont", ComboBoxStyle.DropDown) : EnglishFont = NewCombo("EnglishFont", ComboBoxStyle.DropDown)
        FontSize = NewCombo("FontSize", ComboBoxStyle.DropDown) : FontBold = NewCheck("FontBold", "加粗")
        TextAligment = NewCombo("TextAligment") : TextAligment.Items.AddRange({"左对齐", "居中", "右对齐", "两端对齐", "分散对齐"})
        LeftIndent = NewInput("LeftIndent") : RightIndent = NewInput("RightIndent") : indentChar = NewCombo("indentChar")
        FirstLineIndent = NewInput("FirstLineIndent") : FirstIndentChar = NewCombo("FirstIndentChar")
        SpaceBefore = NewInput("SpaceBefore") : SpaceAfter = NewInput("SpaceAfter") : SpaceChar = NewCombo("SpaceChar")
        LineSpacingRule = NewCombo("LineSpacingRule") : LineSpacing = NewInput("LineSpacing")
        LineSpacingChar = NewLabel("LineSpacingChar", "") : AliGrid = NewCheck("AliGrid", "对齐到网格")
        ListNumberStyle = NewCombo("ListNumberStyle", ComboBoxStyle.DropDown)
        TableLayoutPanel1 = NewPanel("TableLayoutPanel1")
        AddRows(TableLayoutPanel1, {SelectAllLevel, Nothing, NewLabel("LabelX1", "中文字体"), ChineseFont, NewLabel("LabelX2", "英文字体"), EnglishFont,
                NewLabel("LabelX3", "字号"), FontSize, FontBold, Nothing, NewLabel("LabelX4", "对齐方式"), TextAligment,
                NewLabel("LabelX5", "左缩进"), LeftIndent, NewLabel("LabelX6", "右缩进"), RightIndent, NewLabel("LabelX7", "缩进单位"), indentChar,
                NewLabel("LabelX8", "首行缩进"), FirstLineIndent, NewLabel("LabelX9", "首行单位"), FirstIndentChar,
                NewLabel("LabelX10", "段前"), SpaceBefore, NewLabel("LabelX11", "段后"), SpaceAfter, NewLabel("LabelX12", "间距单位"), SpaceChar,
                NewLabel("LabelX13", "行距"), LineSpacingRule, LineSpacingChar, LineSpacing, AliGrid, Nothing, NewLabel("LabelX15", "编号样式"), ListNumberStyle})

        ' 页面设置
        TopMargin = NewInput("TopMargin") : BottomMargin = NewInput("BottomMargin") : LeftMargin = NewInput("LeftMargin")
        RightMargin = NewInput("RightMargin") : HeaderDistance = NewInput("HeaderDistance") : FooterDistance = NewInput("FooterDistance")
        GetPageSetup = NewButton("GetPageSetup", "读取当前页面设置") : SetPageSetup = NewButton("SetPageSetup", "页面设置")
        TableLayoutPanel4 = NewPanel("TableLayoutPanel4")
        AddRows(TableLayoutPanel4, {NewLabel("LabelX21", "上边距(厘米)"), TopMargin, NewLabel("LabelX22", "下边距(厘米)"), BottomMargin,
                NewLabel("LabelX23", "左边距(厘米)"), LeftMargin, NewLabel("LabelX24", "右边距(厘米)"), RightMargin,
                NewLabel("LabelX25", "页眉(厘米)"), HeaderDistance, NewLabel("LabelX26", "页脚(厘米)"), FooterDistance, GetPageSetup, SetPageSetup})

        ' 序号
        SingleList = NewCombo("SingleList", ComboBoxStyle.DropDown)
        AddOneList = NewButton("AddOneList", "添加") : InsertRow = NewButton("InsertRow", "插入行") : ClearReport = NewButton("ClearReport", "清空")
        SaveReport = NewButton("SaveReport", "保存序号") : DelOneList = NewButton("DelOneList", "删除序号样式") : AddStyleList = NewButton("AddStyleList", "新增样式")
        DeletePlan = NewButton("DeletePlan", "删除方案")
        TableLayoutPanel2 = New TableLayoutPanel() With {.Name = "TableLayoutPanel2", .Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 4}
        TableLayoutPanel2.Controls.Add(NewLabel("LabelX16", "序号"), 0, 0) : TableLayoutPanel2.Controls.Add(SingleList, 1, 0)
        TableLayoutPanel2.Controls.Add(AddOneList, 2, 0) : TableLayoutPanel2.Controls.Add(InsertRow, 3, 0)
        TableLayoutPanel3 = New TableLayoutPanel() With {.Name = "TableLayoutPanel3", .Dock = DockStyle.Bottom, .AutoSize = True, .ColumnCount = 5}
        For Each b In {ClearReport, SaveReport, DelOneList, AddStyleList, DeletePlan}
            TableLayoutPanel3.Controls.Add(b)
        Next
        ListNumReport = New Reporting.Report() With {.Name = "ListNumReport", .Dock = DockStyle.Fill}
        LabelX17 = NewLabel("LabelX17", "") : LabelX18 = NewLabel("LabelX18", "") : LabelX19 = NewLabel("LabelX19", "")
        LabelX20 = NewLabel("LabelX20", "") : LabelX27 = NewLabel("LabelX27", "")

        TabControl1 = New Norneto.Windows.Forms.TabControl() With {.Name = "TabControl1", .Dock = DockStyle.Fill}
        TabPage1 = New Norneto.Windows.Forms.TabPage() With {.Name = "TabPage1", .Title = "段落格式"}
        TabPage2 = New Norneto.Windows.Forms.TabPage() With {.Name = "TabPage2", .Title = "页面设置"}
        TabPage3 = New Norneto.Windows.Forms.TabPage() With {.Name = "TabPage3", .Title = "序号"}
        TabPage1.Controls.Add(TableLayoutPanel1) : TabPage1.Controls.Add(TitleLevel)
        TabPage2.Controls.Add(TableLayoutPanel4)
        TabPage3.Controls.Add(ListNumReport) : TabPage3.Controls.Add(TableLayoutPanel2) : TabPage3.Controls.Add(TableLayoutPanel3)
        TabControl1.TabPages.AddRange({TabPage1, TabPage2, TabPage3})
        TabControl1.SelectedIndex = 0

        CreateDotmTempalte = NewButton("CreateDotmTempalte", "保存方案")
        Tip = NewLabel("Tip", "") : Tip.Dock = DockStyle.Fill
        Dim bottom As New TableLayoutPanel() With {.Dock = DockStyle.Bottom, .AutoSize = True, .ColumnCount = 2}
        bottom.Controls.Add(Tip, 0, 0) : bottom.Controls.Add(CreateDotmTempalte, 1, 0)

        ClientSize = New Drawing.Size(640, 520)
        Controls.Add(TabControl1) : Controls.Add(bottom) : Controls.Add(ToolStrip1)
        Name = "FFormat_ParFormatCustomSet"
        Text = "段落格式方案"
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Shared Function NewPanel(name As String) As TableLayoutPanel
        Return New TableLayoutPanel() With {.Name = name, .Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
    End Function

    Private Shared Function NewCheck(name As String, text As String) As Norneto.Windows.Forms.CheckBox
        Return New Norneto.Windows.Forms.CheckBox() With {.Name = name, .Text = text, .AutoSize = True}
    End Function

    Private Shared Function NewLabel(name As String, text As String) As DevComponents.DotNetBar.LabelX
        Return New DevComponents.DotNetBar.LabelX() With {.Name = name, .Text = text, .AutoSize = True}
    End Function

    Private Shared Function NewButton(name As String, text As String) As DevComponents.DotNetBar.ButtonX
        Return New DevComponents.DotNetBar.ButtonX() With {.Name = name, .Text = text, .AutoSize = True}
    End Function

    Private Shared Function NewInput(name As String) As DevComponents.Editors.DoubleInput
        Return New DevComponents.Editors.DoubleInput() With {.Name = name, .MinValue = -100, .MaxValue = 1000}
    End Function

    Private Shared Function NewCombo(name As String, Optional style As ComboBoxStyle = ComboBoxStyle.DropDownList) As ComboBox
        Return New ComboBox() With {.Name = name, .DropDownStyle = style, .Width = 160}
    End Function

    Private Shared Sub AddRows(panel As TableLayoutPanel, items As Control())
        For i = 0 To items.Length - 1
            If items(i) IsNot Nothing Then panel.Controls.Add(items(i), i Mod 2, i \ 2)
        Next
    End Sub
End Class
