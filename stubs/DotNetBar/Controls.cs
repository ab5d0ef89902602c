// Stand-in for DevComponents DotNetBar input controls (LabelX, ButtonX, TextBoxX, ComboBoxEx, CheckBoxX,
// ProgressBarX, ListBoxAdv, IntegerInput, DoubleInput, DateTimeInput), each on the WinForms control of the same role.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevComponents.Editors;

namespace DevComponents.DotNetBar
{
    public class LabelX : Label
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public eDotNetBarStyle Style { get; set; }
        /// <summary>
        /// Symbol, SymbolSet, SymbolColor and SymbolSize are only stored, and this stub never draws
        /// the symbol, unlike DotNetBar's LabelX, which shows it beside the text.
        /// </summary>
        public string Symbol { get; set; } = "";
        public eSymbolSet SymbolSet { get; set; }
        public Color SymbolColor { get; set; }
        public float SymbolSize { get; set; }
        public bool FontBold { get => Font.Bold; set => Font = new Font(Font, value ? Font.Style | FontStyle.Bold : Font.Style & ~FontStyle.Bold); }
        public int PaddingLeft { get => Padding.Left; set => Padding = new Padding(value, Padding.Top, Padding.Right, Padding.Bottom); }
        /// <summary>
        /// Setting WordWrap is ignored in this stub, and the getter only mirrors AutoEllipsis,
        /// unlike DotNetBar's LabelX, where true wraps the text over several lines.
        /// </summary>
        public bool WordWrap { get => !AutoEllipsis; set { } }
        /// <summary>Horizontal alignment of the text, kept in the Label's TextAlign.</summary>
        public StringAlignment TextAlignment
        {
            get => TextAlign.ToString().EndsWith("Left") ? StringAlignment.Near : TextAlign.ToString().EndsWith("Center") ? StringAlignment.Center : StringAlignment.Far;
            set => TextAlign = value == StringAlignment.Near ? ContentAlignment.MiddleLeft : value == StringAlignment.Center ? ContentAlignment.MiddleCenter : ContentAlignment.MiddleRight;
        }
    }

    public class ButtonX : Button
    {
        public eButtonColor ColorTable { get; set; }
        public eDotNetBarStyle Style { get; set; }
        /// <summary>
        /// As on LabelX, the symbol settings are only stored and never drawn, unlike DotNetBar's
        /// ButtonX.
        /// </summary>
        public string Symbol { get; set; } = "";
        public eSymbolSet SymbolSet { get; set; }
        public Color SymbolColor { get; set; }
        public float SymbolSize { get; set; }
        public Size ImageFixedSize { get; set; }
        public string Tooltip { get; set; } = "";
        public string ToolTipText { get => Tooltip; set => Tooltip = value; }
        public eButtonTextAlignment TextAlignment
        {
            get => TextAlign == ContentAlignment.MiddleLeft ? eButtonTextAlignment.Left : eButtonTextAlignment.Center;
            set => TextAlign = value == eButtonTextAlignment.Left ? ContentAlignment.MiddleLeft : ContentAlignment.MiddleCenter;
        }
    }

    /// <summary>An entry of ListBoxAdv; shows its Text and carries a check state.</summary>
    public class ListBoxItem : Component
    {
        public string Text { get; set; } = "";
        public string Name { get; set; } = "";
        public CheckState CheckState { get; set; }
        public bool IsSelected { get; set; }
        public override string ToString() => Text;
    }

    /// <summary>List box; with CheckBoxesVisible each entry shows a check box toggled by a click on it.</summary>
    public class ListBoxAdv : ListBox
    {
        readonly Dictionary<object, CheckState> _states = new Dictionary<object, CheckState>();
        bool _checkBoxes;
        public ListBoxAdv() { DrawMode = DrawMode.OwnerDrawFixed; BackColor = SystemColors.Window; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public bool AutoScroll { get; set; }
        public string CheckStateMember { get; set; }
        public bool ContainerControlProcessDialogKey { get; set; }
        public bool DragDropSupport { get; set; }
        public string LicenseKey { get; set; }
        public int ItemSpacing { get; set; }
        public bool TouchEnabled { get; set; }
        public bool CheckBoxesVisible { get => _checkBoxes; set { _checkBoxes = value; Invalidate(); } }

        /// <summary>Raised when an entry is double-clicked.</summary>
        public event MouseEventHandler ItemDoubleClick;

        CheckState StateOf(object item) => item is ListBoxItem li ? li.CheckState : (_states.TryGetValue(item, out var s) ? s : CheckState.Unchecked);

        public void SetItemCheckState(int index, CheckState state)
        {
            var item = Items[index];
            if (item is ListBoxItem li) li.CheckState = state; else _states[item] = state;
            Invalidate();
        }

        /// <summary>The checked entries as ListBoxItems; an entry added as plain text comes as an item of that text.</summary>
        public List<ListBoxItem> CheckedItems => Items.Cast<object>().Where(i => StateOf(i) == CheckState.Checked).Select(i => i as ListBoxItem ?? new ListBoxItem { Text = GetItemText(i), CheckState = CheckState.Checked }).ToList();

        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index < 0 || e.Index >= Items.Count) return;
            var item = Items[e.Index];
            var r = e.Bounds;
            if (_checkBoxes)
            {
                var box = new Rectangle(r.X + 2, r.Y + (r.Height - 13) / 2, 13, 13);
                var st = StateOf(item);
                ControlPaint.DrawCheckBox(e.Graphics, box, st == CheckState.Checked ? ButtonState.Checked : ButtonState.Normal);
                r = new Rectangle(r.X + 18, r.Y, r.Width - 18, r.Height);
            }
            TextRenderer.DrawText(e.Graphics, GetItemText(item), e.Font, r, e.ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
            e.DrawFocusRectangle();
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            int i = IndexFromPoint(e.Location);
            if (_checkBoxes && i >= 0 && e.X < GetItemRectangle(i).X + 18)
                SetItemCheckState(i, StateOf(Items[i]) == CheckState.Checked ? CheckState.Unchecked : CheckState.Checked);
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            if (IndexFromPoint(e.Location) >= 0) ItemDoubleClick?.Invoke(this, e);
        }
    }
}

namespace DevComponents.DotNetBar.Controls
{
    public class TextBoxX : TextBox
    {
        Button _b1, _b2;
        public TextBoxX()
        {
            ButtonCustom.Changed = () => _b1 = SyncButton(_b1, ButtonCustom, (s, e) => ButtonCustomClick?.Invoke(this, e));
            ButtonCustom2.Changed = () => _b2 = SyncButton(_b2, ButtonCustom2, (s, e) => ButtonCustom2Click?.Invoke(this, e));
        }
        public ElementStyle Border { get; } = new ElementStyle();
        public InputButtonSettings ButtonCustom { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonCustom2 { get; } = new InputButtonSettings();
        public Color DisabledBackColor { get; set; }
        public bool PreventEnterBeep { get; set; }
        /// <summary>
        /// WatermarkText is only stored, and this stub draws no prompt in an empty box, unlike
        /// DotNetBar's TextBoxX, which shows the text while the box is empty.
        /// </summary>
        public string WatermarkText { get; set; } = "";
        public eDotNetBarStyle Style { get; set; }

        /// <summary>Raised by a click on the custom button shown at the right edge.</summary>
        public event EventHandler ButtonCustomClick;
        /// <summary>Raised by a click on the second custom button.</summary>
        public event EventHandler ButtonCustom2Click;

        Button SyncButton(Button b, InputButtonSettings s, EventHandler click)
        {
            if (b == null && s.Visible)
            {
                b = new Button { Dock = DockStyle.Right, Width = 22, Cursor = Cursors.Default, Image = s.Image, TabStop = false, FlatStyle = FlatStyle.Flat, BackColor = SystemColors.Control };
                b.Paint += (o, e) => { if (((Button)o).Image == null) TextRenderer.DrawText(e.Graphics, "...", Font, ((Button)o).ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter); };
                b.Click += click;
                Controls.Add(b);
            }
            if (b != null) { b.Visible = s.Visible; b.Image = s.Image; }
            return b;
        }
    }

    public class ComboBoxEx : ComboBox
    {
        public eDotNetBarStyle Style { get; set; }
        /// <summary>
        /// As on TextBoxX, WatermarkText is only stored and never drawn in this stub.
        /// </summary>
        public string WatermarkText { get; set; } = "";
    }

    public class CheckBoxX : CheckBox
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public eDotNetBarStyle Style { get; set; }
        public eCheckBoxStyle CheckBoxStyle { get; set; }
        public Color TextColor { get => ForeColor; set => ForeColor = value; }
        /// <summary>Checked as a value: "Y"/True when checked, "N"/False otherwise.</summary>
        public object CheckValue { get => Checked ? "Y" : "N"; set => Checked = value is bool b ? b : string.Equals(Convert.ToString(value), "Y", StringComparison.OrdinalIgnoreCase); }
    }

    public class ProgressBarX : ProgressBar
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public eDotNetBarStyle Style { get; set; }
    }
}

namespace DevComponents.Editors
{
    /// <summary>Settings of a button built into an input control.</summary>
    public class InputButtonSettings
    {
        bool _visible; Image _image;
        internal Action Changed;
        public bool Visible { get => _visible; set { _visible = value; Changed?.Invoke(); } }
        public Image Image { get => _image; set { _image = value; Changed?.Invoke(); } }
        public string Symbol { get; set; } = "";
        public Color SymbolColor { get; set; }
        public DotNetBar.eShortcut Shortcut { get; set; }
    }

    /// <summary>A combo box entry that shows its Text.</summary>
    public class ComboItem : Component
    {
        public string Text { get; set; } = "";
        public override string ToString() => Text;
    }

    /// <summary>Whole-number input on NumericUpDown.</summary>
    public class IntegerInput : NumericUpDown
    {
        public IntegerInput() { Minimum = int.MinValue; Maximum = int.MaxValue; }
        public DotNetBar.ElementStyle BackgroundStyle { get; } = new DotNetBar.ElementStyle();
        public InputButtonSettings ButtonFreeText { get; } = new InputButtonSettings();
        /// <summary>
        /// ShowUpDown is only stored, and NumericUpDown keeps its spin buttons whatever the value,
        /// unlike DotNetBar's IntegerInput, where false hides them.
        /// </summary>
        public bool ShowUpDown { get; set; } = true;
        public int MinValue { get => (int)Minimum; set => Minimum = value; }
        public int MaxValue { get => (int)Maximum; set => Maximum = value; }
        public new int Value { get => (int)base.Value; set => base.Value = Math.Max(Minimum, Math.Min(Maximum, value)); }
    }

    /// <summary>Decimal-number input on NumericUpDown.</summary>
    public class DoubleInput : NumericUpDown
    {
        public DoubleInput() { Minimum = decimal.MinValue; Maximum = decimal.MaxValue; DecimalPlaces = 2; }
        public DotNetBar.ElementStyle BackgroundStyle { get; } = new DotNetBar.ElementStyle();
        public InputButtonSettings ButtonFreeText { get; } = new InputButtonSettings();
        /// <summary>
        /// As on IntegerInput, ShowUpDown has no effect in this stub.
        /// </summary>
        public bool ShowUpDown { get; set; } = true;
        public double MinValue { get => (double)Minimum; set => Minimum = (decimal)value; }
        public double MaxValue { get => (double)Maximum; set => Maximum = (decimal)value; }
        public new double Value { get => (double)base.Value; set => base.Value = Math.Max(Minimum, Math.Min(Maximum, (decimal)value)); }
    }
}

namespace DevComponents.Editors.DateTimeAdv
{
    /// <summary>Settings of the drop-down calendar; held.</summary>
    public class MonthCalendarSettings
    {
        public DotNetBar.ElementStyle BackgroundStyle { get; } = new DotNetBar.ElementStyle();
        public DotNetBar.ElementStyle CommandsBackgroundStyle { get; } = new DotNetBar.ElementStyle();
        public DotNetBar.ElementStyle NavigationBackgroundStyle { get; } = new DotNetBar.ElementStyle();
        public Size CalendarDimensions { get; set; }
        public Size DaySize { get; set; }
        public bool ClearButtonVisible { get; set; }
        public bool TodayButtonVisible { get; set; }
        public bool MonthSelectionMode { get; set; }
        public bool WeekendDaysSelectable { get; set; }
        public DateTime DisplayMonth { get; set; }
        public DateTime MinDate { get; set; }
        public DayOfWeek FirstDayOfWeek { get; set; }
    }

    public class DateTimeInput : DateTimePicker, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public DateTimeInput() { Format = DateTimePickerFormat.Short; }
        public DotNetBar.ElementStyle BackgroundStyle { get; } = new DotNetBar.ElementStyle();
        public InputButtonSettings ButtonClear { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonCustom { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonCustom2 { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonDropDown { get; } = new InputButtonSettings();
        public MonthCalendarSettings MonthCalendar { get; } = new MonthCalendarSettings();
        public DotNetBar.eDotNetBarStyle Style { get; set; }
        public bool IsPopupCalendarOpen { get; set; }
        public new string CustomFormat { get => base.CustomFormat; set { base.CustomFormat = value; Format = string.IsNullOrEmpty(value) ? DateTimePickerFormat.Short : DateTimePickerFormat.Custom; } }
    }
}
