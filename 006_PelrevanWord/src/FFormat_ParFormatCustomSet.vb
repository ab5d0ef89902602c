<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

    'Windows 窗体设计器所必需的

    ''' <summary>
    ''' The form designer rewrites this part of the class, so hand edits to these control
    ''' declarations may be lost. WithEvents lets a handler attach through a Handles clause, so
    ''' renaming a field means renaming it in every Handles clause that names it.
    ''' </summary>
    Friend WithEvents _toolStrip As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' The ToolStripButton and ToolStripComboBox fields in this list are items in a ToolStrip's
    ''' Items collection, not in the form's Controls collection, so code that walks Controls to
    ''' enable, disable or reset inputs does not reach them.
    ''' </summary>
    Friend WithEvents _writeExcelTemplateButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ToolStripComboBox wraps a standard ComboBox, which its ComboBox property returns when a
    ''' member of that class is needed.
    ''' </summary>
    Friend WithEvents _styleNameComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents _picPathButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _deleteStyleNameButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' ButtonX, LabelX, DoubleInput and ComboItem come from the same DevComponents library as the
    ''' Office2007Form base, while the other combo boxes, the tool strip and the checked list are
    ''' standard System.Windows.Forms types.
    ''' </summary>
    Friend WithEvents _createDotmTemplateButton As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' Each DoubleInput edits a Double value, so code reading these inputs gets a number directly
    ''' rather than parsing text.
    ''' </summary>
    Friend WithEvents _leftIndentInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _rightIndentInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _spaceBeforeInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _spaceAfterInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _lineSpacingInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _lineSpacingCharLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _firstLineIndentInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _tipLabel As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' The three check boxes use the Norneto.Windows.Forms CheckBox type instead of the standard
    ''' one, so their handlers must match the events that type declares.
    ''' </summary>
    Friend WithEvents _selectAllLevelCheckBox As Norneto.Windows.Forms.CheckBox
    ''' <summary>
    ''' For a standard ComboBox, SelectedItem is Nothing when the typed text matches no list item,
    ''' so code that needs a typed value reads Text instead.
    ''' </summary>
    Friend WithEvents _chineseFontComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _englishFontComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _fontSizeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _fontBoldCheckBox As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _textAlignmentComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _indentCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _firstIndentCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _lineSpacingRuleComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _openNormalFolderButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _openDotmButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _addOneListButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _saveReportButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _listNumberStyleComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _singleListComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _delOneListButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _clearReportButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _addStyleListButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _bottomMarginInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _topMarginInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _leftMarginInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _rightMarginInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _headerDistanceInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _footerDistanceInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _setPageSetupButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _getPageSetupButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _spaceCharComboBox As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' These two ComboItem entries are declared WithEvents like the controls, although they are
    ''' list entries rather than controls.
    ''' </summary>
    Friend WithEvents _comboItem29 As DevComponents.Editors.ComboItem
    Friend WithEvents _comboItem28 As DevComponents.Editors.ComboItem
    ''' <summary>
    ''' A CheckedListBox keeps checked items apart from selected ones, so code reading the chosen
    ''' entries uses CheckedItems; unless CheckOnClick is True, the first click only selects an item
    ''' and a second click toggles its check.
    ''' </summary>
    Friend WithEvents _titleLevelCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents _aliGridCheckBox As Norneto.Windows.Forms.CheckBox
    ''' <summary>
    ''' A NotifyIcon is a component, not a control, and shows in the notification area only while
    ''' Visible is True and an Icon is set.
    ''' </summary>
    Friend WithEvents _notifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents _loadFromExcelButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _deletePlanButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _insertRowButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _newWordFileButton As System.Windows.Forms.ToolStripButton

End Class
