' The designer body of FFormat_TableFormat: the controls its code uses, four tab pages each holding
' one settings panel (TableLayoutPanel1/3/4/5, loaded and saved by InitionalFrm/SaveFrmSet), and a
' bottom bar with the "all" switch and the buttons.
Partial Public Class FFormat_TableFormat
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then _components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        StyleManager1 = New DevComponents.DotNetBar.StyleManager(_components)
        TabControl1 = New Norneto.Windows.Forms.TabControl()
        TabPage1 = New Norneto.Windows.Forms.TabPage() : TabPage2 = New Norneto.Windows.Forms.TabPage()
        TabPage3 = New Norneto.Windows.Forms.TabPage() : TabPage4 = New Norneto.Windows.Forms.TabPage()
        TableLayoutPanel1 = NewPanel() : TableLayoutPanel2 = New TableLayoutPanel()
        TableLayoutPanel3 = NewPanel() : TableLayoutPanel4 = NewPanel() : TableLayoutPanel5 = NewPanel()
        Dim aligns = {"左对齐", "居中", "右对齐"}
        Dim units = {"字符", "磅"}

        ' 字体与段落
        SetFontCheckBox = NewCheck("SetFontCheckBox", "设置字体")
        ChineseFontTextBox = NewCombo("ChineseFontTextBox", Nothing, ComboBoxStyle.DropDown)
        EnglishFontTextBox = NewCombo("EnglishFontTextBox", Nothing, ComboBoxStyle.DropDown)
        SetFontSizeCheckBox = NewCheck("SetFontSizeCheckBox", "设置字号")
        FontSize = NewInput("FontSize", 9) : TextBoxX1_nosave = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Name = "TextBoxX1_nosave"}
        SetIndentCheckBox = NewCheck("SetIndentCheckBox", "设置缩进")
        LeftIndent = NewInput("LeftIndent", 0) : LeftIndentChar = NewCombo("LeftIndentChar", units)
        RightIndent = NewInput("RightIndent", 0) : RightIndentChar = NewCombo("RightIndentChar", units)
        FirstLineIndent = NewInput("FirstLineIndent", 0) : FirstLineIndentChar = NewCombo("FirstLineIndentChar", units)
        SetSpaceCheckBox = NewCheck("SetSpaceCheckBox", "设置间距")
        SpaceBefore = NewInput("SpaceBefore", 0) : SpaceBeforeChar = NewCombo("SpaceBeforeChar", {"行", "磅"})
        SpaceAfter = NewInput("SpaceAfter", 0) : SpaceAfterChar = NewCombo("SpaceAfterChar", {"行", "磅"})
        LineSpacingRule = NewCombo("LineSpacingRule", {"单倍行距", "1.5倍行距", "2倍行距", "最小值", "固定值", "多倍行距"})
        RuleValue = NewLabel("RuleValue", "设置值(倍)") : LineSpacingExatrly = NewInput("LineSpacingExatrly", 1)
        AddRows(TableLayoutPanel1, {SetFontCheckBox, Nothing, NewLabel("LabelX1", "中文字体"), ChineseFontTextBox, NewLabel("LabelX2", "英文字体"), EnglishFontTextBox,
                SetFontSizeCheckBox, FontSize, SetIndentCheckBox, Nothing, NewLabel("LabelX3", "左缩进"), LeftIndent, Nothing, LeftIndentChar,
                NewLabel("LabelX4", "右缩进"), RightIndent, Nothing, RightIndentChar, NewLabel("LabelX5", "首行缩进"), FirstLineIndent, Nothing, FirstLineIndentChar,
                SetSpaceCheckBox, Nothing, NewLabel("LabelX6", "段前"), SpaceBefore, Nothing, SpaceBeforeChar, NewLabel("LabelX7", "段后"), SpaceAfter, Nothing, SpaceAfterChar,
                NewLabel("LabelX8", "行距"), LineSpacingRule, RuleValue, LineSpacingExatrly})

        ' 表格
        TableWidthCheckBox = NewCheck("TableWidthCheckBox", "表格宽度") : TableWidthComboBox = NewCombo("TableWidthComboBox", {"适应窗口", "根据内容", "固定宽度"})
        RowsHeightCheckBox = NewCheck("RowsHeightCheckBox", "行高(厘米)") : RowsHeight = NewInput("RowsHeight", 0.6)
        TableAliCheckBox = NewCheck("TableAliCheckBox", "表格对齐") : TableAliComboBox = NewCombo("TableAliComboBox", aligns)
        HeadTitleCenterCheckBox = NewCheck("HeadTitleCenterCheckBox", "标题行居中")
        AvergeColumnsCheckBox = NewCheck("AvergeColumnsCheckBox", "平均分布各列")
        TableCellVerCheckBox = NewCheck("TableCellVerCheckBox", "单元格垂直居中")
        SetPaddingCheckBox = NewCheck("SetPaddingCheckBox", "单元格边距(厘米)")
        TopPadding = NewInput("TopPadding", 0) : bottomPadding = NewInput("bottomPadding", 0)
        LeftPadding = NewInput("LeftPadding", 0.19) : RightPadding = NewInput("RightPadding", 0.19)
        WrapAroundTextCheckBox = NewCheck("WrapAroundTextCheckBox", "文字环绕") : WrapAroundTextComboBox = NewCombo("WrapAroundTextComboBox", {"无", "环绕"})
        AddRows(TableLayoutPanel3, {TableWidthCheckBox, TableWidthComboBox, RowsHeightCheckBox, RowsHeight, TableAliCheckBox, TableAliComboBox,
                HeadTitleCenterCheckBox, Nothing, AvergeColumnsCheckBox, Nothing, TableCellVerCheckBox, Nothing, SetPaddingCheckBox, Nothing,
                NewLabel("LabelX12", "上"), TopPadding, NewLabel("LabelX13", "下"), bottomPadding, NewLabel("LabelX14", "左"), LeftPadding,
                NewLabel("LabelX15", "右"), RightPadding, WrapAroundTextCheckBox, WrapAroundTextComboBox})

        ' 单元格对齐
        SetCellAliCheckBox = NewCheck("SetCellAliCheckBox", "按内容对齐")
        TextAliComboBox = NewCombo("TextAliComboBox", aligns) : NumberComboBox = NewCombo("NumberComboBox", aligns) : TotalTextComboBox = NewCombo("TotalTextComboBox", aligns)
        SumRowAddUnderLineCheckBox = NewCheck("SumRowAddUnderLineCheckBox", "合计行加双下划线")
        PostionAliCheckBox = NewCheck("PostionAliCheckBox", "按位置对齐")
        FirstColumn = NewCombo("FirstColumn", aligns) : LastColumn = NewCombo("LastColumn", aligns)
        OtherColumn = NewCombo("OtherColumn", aligns) : TotalTextCell = NewCombo("TotalTextCell", aligns)
        Xml_SetCellFormat = New DevComponents.DotNetBar.ButtonX() With {.Name = "Xml_SetCellFormat", .Text = "设置单元格格式", .AutoSize = True}
        AddRows(TableLayoutPanel4, {SetCellAliCheckBox, Nothing, NewLabel("LabelX17", "文本"), TextAliComboBox, NewLabel("LabelX18", "数字"), NumberComboBox,
                NewLabel("LabelX19", "合计文本"), TotalTextComboBox, SumRowAddUnderLineCheckBox, Nothing, PostionAliCheckBox, Nothing,
                NewLabel("LabelX22", "首列"), FirstColumn, NewLabel("LabelX25", "末列"), LastColumn, NewLabel("LabelX23", "其他列"), OtherColumn,
                NewLabel("LabelX24", "合计文本单元格"), TotalTextCell, Nothing, Xml_SetCellFormat})

        ' 其他
        DisableLineHeightGrid = NewCheck("DisableLineHeightGrid", "对齐到网格")
        AutoAdjustRightIndent = NewCheck("AutoAdjustRightIndent", "自动调整右缩进")
        AllowBreakAcrossPages = NewCheck("AllowBreakAcrossPages", "允许跨页断行")
        SetAllowBreakAcrossPages = NewCheck("SetAllowBreakAcrossPages", "设置跨页断行")
        SetTitleBold = NewCheck("SetTitleBold", "标题行加粗")
        AddRows(TableLayoutPanel5, {DisableLineHeightGrid, Nothing, AutoAdjustRightIndent, Nothing, SetAllowBreakAcrossPages, AllowBreakAcrossPages, SetTitleBold, Nothing})

        Dim pages = {TabPage1, TabPage2, TabPage3, TabPage4}
        Dim panels = {TableLayoutPanel1, TableLayoutPanel3, TableLayoutPanel4, TableLayoutPanel5}
        Dim titles = {"字体段落", "表格", "单元格对齐", "其他"}
        For i = 0 To 3
            pages(i).Title = titles(i) : pages(i).Name = "TabPage" & (i + 1)
            pages(i).Controls.Add(panels(i))
        Next
        TabControl1.Dock = DockStyle.Fill
        TabControl1.TabPages.AddRange(pages)
        TabControl1.SelectedIndex = 0

        CheckBox1 = NewCheck("CheckBox1", "全选")
        ApplyButton = New DevComponents.DotNetBar.ButtonX() With {.Name = "ApplyButton", .Text = "格式化表格", .AutoSize = True}
        Tip = NewLabel("Tip", "未选择表格时格式化全部表格")
        TableLayoutPanel2.Dock = DockStyle.Bottom : TableLayoutPanel2.AutoSize = True : TableLayoutPanel2.ColumnCount = 3
        TableLayoutPanel2.Controls.Add(CheckBox1, 0, 0) : TableLayoutPanel2.Controls.Add(Tip, 1, 0) : TableLayoutPanel2.Controls.Add(ApplyButton, 2, 0)

        ClientSize = New Drawing.Size(460, 480)
        Controls.Add(TabControl1)
        Controls.Add(TableLayoutPanel2)
        Name = "FFormat_TableFormat"
        Text = "表格格式设置"
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Shared Function NewPanel() As TableLayoutPanel
        Return New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
    End Function

    Private Shared Function NewCheck(name As String, text As String) As Norneto.Windows.Forms.CheckBox
        Return New Norneto.Windows.Forms.CheckBox() With {.Name = name, .Text = text, .AutoSize = True}
    End Function

    Private Shared Function NewLabel(name As String, text As String) As DevComponents.DotNetBar.LabelX
        Return New DevComponents.DotNetBar.LabelX() With {.Name = name, .Text = text, .AutoSize = True}
    End Function

    Private Shared Function NewInput(name As String, value As Double) As DevComponents.Editors.DoubleInput
        Return New DevComponents.Editors.DoubleInput() With {.Name = name, .MinValue = 0, .MaxValue = 1000, .Value = value}
    End Function

    Private Shared Function NewCombo(name As String, items As String(), Optional style As ComboBoxStyle = ComboBoxStyle.DropDownList) As ComboBox
        Dim c As New ComboBox() With {.Name = name, .DropDownStyle = style, .Width = 160}
        ' The item's index is its value: SaveFrmSet keeps SelectedValue and InitionalFrm sets it back as a Double.
        If items IsNot Nothing Then c.DisplayMember = "Value" : c.ValueMember = "Key" : c.DataSource = items.Select(Function(t, i) New KeyValuePair(Of Double, String)(i, t)).ToList()
        Return c
    End Function

    ''' <summary>Adds the controls two a row (label or switch, then its value) as direct children.</summary>
    Private Shared Sub AddRows(panel As TableLayoutPanel, items As Control())
        For i = 0 To items.Length - 1
            If items(i) IsNot Nothing Then panel.Controls.Add(items(i), i Mod 2, i \ 2)
        Next
    End Sub
End Class
