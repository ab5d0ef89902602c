/*
 * A text box that keeps a decimal Value next to its displayed text. It filters keystrokes so that
 * only digits, a leading minus, one decimal point and, optionally, group commas can be typed.
 * Minimum and Maximum clamp Value through CheckValue, which stores the result, notifies an owning
 * NumericUpDown and calls VerifyText to write the string built by GetNumberText. DecimalPlaces and
 * ThousandsSeparator change only the formatting and re-run VerifyText. An empty box whose Value is
 * zero stays empty instead of showing a formatted zero.
 */
#region

using System;
using System.ComponentModel;
using System.Windows.Forms;

#endregion

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// 数字输入框
	/// </summary>
	[ToolboxItem(false)]
	public class NumberTextBox : TextBoxBase
	{
		#region decimalPlaces -- DecimalPlaces 小数点位数

		/// <summary>
		/// This is kept within 0 to 99, and 99 means the number of fraction digits is not fixed.
		/// </summary>
		private int decimalPlaces;

		/// <summary>
		/// 小数点位数
		/// </summary>
		[Category("Norneto")]
		[DefaultValue(0)]
        [Description("指示要显示的小数位数。默认值为 0。取值范围0-99，当99时，则小数位不用固定。")]
		public int DecimalPlaces
		{
			get { return decimalPlaces; }
			set
			{
				if (decimalPlaces != value)
				{
					// Out-of-range input is clamped, not rejected: -3 becomes 0 and 150 becomes
					// 99.
					if (value < 0) value = 0;
					if (value > 99) value = 99;

					decimalPlaces = value;

					// An empty box with Value zero stays empty instead of turning into text such
					// as "0.00".
					if (string.IsNullOrEmpty(Text) && Value == 0) return;
					VerifyText();
				}
			}
		}

		#endregion

		#region minimum -- Minimum 最小值

		private decimal minimum;

		/// <summary>
		/// 最小值
		/// </summary>
		[Category("Norneto")]
		[DefaultValue(typeof(decimal), "0")]
		[Description("允许输入的最小值。默认值为 0。如果Maximum、Minimum均设置为0，则无最大最小值得限制。")]
        public decimal Minimum
		{
			get { return minimum; }
			set
			{
				if (minimum != value)
				{
					// Minimum never exceeds Maximum. With the default Maximum of 0, setting
					// Minimum to 5 stores 0, so raise Maximum first when moving the range above
					// zero.
					if (value > Maximum) value = Maximum;

					minimum = value;
					// The current Value is clamped again against the new bound.
					CheckValue(Value);
				}
			}
		}

		#endregion

		#region maximum -- Maximum 最大值

		private decimal maximum;

		/// <summary>
		/// 最大值
		/// </summary>
		[Category("Norneto")]
		[DefaultValue(typeof(decimal), "0")]
		[Description("允许输入的最大值。默认值为 0。如果Maximum、Minimum均设置为0，则无最大最小值得限制。")]
        public decimal Maximum
		{
			get { return maximum; }
			set
			{
				if (maximum != value)
				{
					// This mirrors the Minimum rule: with Minimum 10, setting Maximum to 5 stores
					// 10.
					if (value < Minimum) value = Minimum;

					maximum = value;
					CheckValue(Value);
				}
			}
		}

		#endregion

        #region thousandsSeparator -- ThousandsSeparator 是否显示千位分隔符。

        private bool thousandsSeparator;

        /// <summary>
        /// 获取或设置一个值，该值指示数字显示框中是否显示千位分隔符。
        /// </summary>
        [DefaultValue(false)]
        [Category("Norneto")]
        [Description("获取或设置一个值，该值指示数字显示框中是否显示千位分隔符。")]
        public bool ThousandsSeparator
        {
            get { return thousandsSeparator; }
            set
            {
                if (thousandsSeparator != value)
                {
                    thousandsSeparator = value;
                    if (string.IsNullOrEmpty(Text) && Value == 0) return;
                    VerifyText();
                }
            }
        }

        #endregion

        #region value -- Value 当前值

        /// <summary>
        /// CheckValue and ResetText write this backing field directly, and the Value setter never
        /// assigns it itself.
        /// </summary>
        private decimal value;

        /// <summary>
		/// 当前值
		/// </summary>
		[Category("Norneto")]
		[DefaultValue(typeof(decimal), "0")]
		[Description("当前值。")]
        public decimal Value
		{
			get { return value; }
			set
			{
				if(this.value != value)
				{
                    // CheckValue clamps and stores the new value, so with Maximum 10, assigning 50
                    // leaves Value at 10.
                    CheckValue(value);
				}
			}
		}

		#endregion

        /// <summary>
        /// 实例化数字输入框
        /// </summary>
        public NumberTextBox()
        { }

        /// <summary>
        /// 实例化数字输入框
        /// </summary>
        public NumberTextBox(ITextBoxBaseOwner owner) : base(owner)
        {
            // When the box is hosted inside an owner control, it draws no border of its own.
            BorderStyle = System.Windows.Forms.BorderStyle.None;
        }

        /// <summary>
        /// 转成字符串
        /// </summary>
        public override string ToString()
        {
            return "Value:" + Value.ToString() + " Text:" + Text + "。";
        }

        /// <summary>
        /// 重置文本及当前值
        /// </summary>
        public override void ResetText()
        {
            base.ResetText();
            // When Value is already zero, only the base reset runs and no change is reported.
            if (Value == decimal.Zero) return;

            value = decimal.Zero;
            base.Text = string.Empty;

            // The value was set without going through CheckValue, so an owning NumericUpDown is
            // told here that it changed.
            if (Owner != null)
            {
                NumericUpDown control = Owner as NumericUpDown;
                if (control != null) control.OnValueChanged(new EventArgs());
            }
        }

        #region KeyPress|输入

        /// <summary>
        /// 输入键
        /// </summary>
        protected override bool IsInputKey(Keys keyData)
        {
            // 检查是否粘贴
            if (AllowEdit && keyData == (Keys.Control | Keys.V))
            {
                string strValue = Clipboard.GetText();
                decimal d;

                // Only clipboard text that parses as a decimal is pasted, and anything else is
                // dropped.
                if (!string.IsNullOrEmpty(strValue) && decimal.TryParse(strValue, out d))
                {
                    Paste();
                }

                // Returning true marks Ctrl+V as an input key whether or not anything was pasted.
                return true;
            }

            return base.IsInputKey(keyData);
        }

        /// <summary>
        /// 击键
        /// </summary>
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            int keyChar = e.KeyChar;

            // Enter (13), and Backspace (8) when editing is allowed, go straight to the base
            // handler without filtering. When AllowEdit is false, every other key is swallowed.
            if (keyChar == 13)
            {
                base.OnKeyPress(e);
                return;
            }

            if (AllowEdit)
            {
                if (keyChar == 8)
                {
                    base.OnKeyPress(e);
                    return;
                }
            }
            else
            {
                e.Handled = true;
                return;
            }

            int selectionStart, selectionEnd;
            // This gives the caret or selection start, clamped to at least 0, which the checks
            // below compare against.
            CheckSelection(out selectionStart, out selectionEnd);

            char current = e.KeyChar;
            // A minus is accepted only when negatives are allowed (Minimum below zero, or both
            // bounds zero meaning no limits). It must also land at the start or replace a
            // selection that contains a minus; otherwise it is swallowed.
            if (current.ToString() == "-")
            {
                // 最小值必须小于0
                if (Minimum < decimal.Zero || (Maximum == decimal.Zero && Minimum == decimal.Zero))
                {
                    // 开始位置为0 或则已经包含了减号，会清除原减号
                    if (selectionStart == 0 || SelectedText.Contains("-"))
                    {
                        e.Handled = false;
                        return;
                    }
                    e.Handled = true;
                    return;
                }
                e.Handled = true;
                return;
            }
            else if (DecimalPlaces > 0 && current.ToString() == ".")
            {
                // A period is refused at the very start, right after a minus, or when the text
                // already has one outside the selection. With DecimalPlaces 0 this branch is
                // skipped and the final line swallows the period.
                if (selectionStart == 0 || (selectionStart > 0 && Text.Substring(selectionStart - 1, 1) == "-")
                    || Text.Contains(".") && !SelectedText.Contains("."))
                {
                    e.Handled = true;
                    return;
                }

                e.Handled = false;
                return;
            }
            else if (current.ToString() == ",")
            {
                // Commas are let through only when ThousandsSeparator is on.
                e.Handled = !ThousandsSeparator;
                return;
            }
            else if (char.IsDigit(current))
            {
                // DecimalPlaces 99 means unlimited, so the fraction-length check applies only for
                // 1 to 98.
                if (DecimalPlaces > 0 && DecimalPlaces < 99)
                {
                    int count = CheckDecimalCount();
                    int position = Text.IndexOf(".");

                    // Example: with DecimalPlaces 2, Text "3.14" and the caret at 4, count is 2
                    // and position is 1, so the digit is refused; at caret 0 it is accepted. With
                    // no point in the text, count is 0 and never blocks.
                    if (SelectedText.Length == 0 && count >= DecimalPlaces && selectionStart > position)
                    {
                        e.Handled = true;
                        return;
                    }
                }
                e.Handled = false;
                return;
            }

            // Any other character, including letters and spaces, is swallowed.
            e.Handled = true;
            return;
        }

        #endregion

        #region 失去焦点

        /// <summary>
        /// 失去焦点
        /// </summary>
        protected override void OnLostFocus(System.EventArgs e)
        {
            base.OnLostFocus(e);
            // Leaving focus resets this box's look. An owning NumericUpDown that also lacks focus
            // is reset and repainted too.
            ShowState = ShowStates.Normal;

            if (Owner != null)
            {
                NumericUpDown control = Owner as NumericUpDown;
                if (control != null && !control.Focused)
                {
                    control.CurrentState = ShowStates.Normal;
                    control.Refresh();
                }
            }
        }

        #endregion

        #region CheckValue -- CheckValue 校验值

        /// <summary>
        /// 校验值
        /// </summary>
        internal bool CheckValue(decimal newValue)
        {
            bool flag = false;
            // When both bounds are zero there are no limits, so clamping is skipped.
            if (!(Maximum == decimal.Zero) || !(Minimum == decimal.Zero))
            {
                // Example: with Minimum -10 and Maximum 10, a newValue of 15 becomes 10 and flag
                // is set.
                if (newValue > Maximum)
                {
                    flag = true;
                    newValue = Maximum;
                }
                if (newValue < Minimum)
                {
                    flag = true;
                    newValue = Minimum;
                }
            }

            // When the clamped value equals the stored one, nothing is reported. A clamp still
            // rewrites the text, though, because the typed text may differ from Value.
            if (value != newValue)
            {
                value = newValue;
                if (Owner != null)
                {
                    NumericUpDown control = Owner as NumericUpDown;
                    // The owner's value-changed event is raised unless its fromNumericUpDown flag
                    // is set.
                    if (control != null && !control.fromNumericUpDown)
                        control.OnValueChanged(new EventArgs());
                }

                VerifyText();
            }
            else if (flag)
            {
                VerifyText();
            }
            // The return value tells whether the input had to be clamped into range.
            return flag;
        }

		#endregion
	    
        #region VerifyText -- 更新显示文本。

        /// <summary>
        /// 更新显示文本。
        /// </summary>
        internal void VerifyText()
        {
            // The text is rebuilt from Value, except that an empty box with Value zero keeps its
            // empty text.
            string newText = GetNumberText();
            if (string.IsNullOrEmpty(Text) && Value == decimal.Zero) return;
            base.Text = newText;
        }
        #endregion

        #region CheckValue|检查值

        #region GetNumberText -- 获取格式化的文本

        /// <summary>
        /// 获取显示文本
        /// </summary>
        internal string GetNumberText()
        {
            string text;
            string string2;
            if (ThousandsSeparator)
            {
                // With separators, the "N" format gives grouped digits and exactly DecimalPlaces
                // decimals. For example, 1234.5 with 2 places becomes "1,234.50" in a culture that
                // groups with commas.
                string2 = "{0:N" + DecimalPlaces.ToString() + "}";
                text = String.Format(string2, Value);
            }
            else if (DecimalPlaces >= 0 && DecimalPlaces < 99)
            {
                string2 = "0".PadRight(DecimalPlaces + 2, '0');
                // Exactly DecimalPlaces digits after the point: DecimalPlaces 2 and Value 5 give
                // "5.00", DecimalPlaces 0 gives "5".
                text = Value.ToString("F" + DecimalPlaces.ToString());
            }
            else
            {
                // With DecimalPlaces 99, the decimal's own digits are shown unformatted, so 1.50m
                // stays "1.50".
                text = Value.ToString();
            }
            return text;
        }

        #endregion

        /// <summary>
        /// 检查下标
        /// </summary>
		private void CheckSelection(out int selectionStart, out int selectionEnd)
        {
            // The selection end is the start plus the length. Both are clamped so that the start
            // is at least 0 and the end is not before the start.
            selectionStart = SelectionStart;
            selectionEnd = selectionStart + SelectionLength;
        
            if (selectionStart < 0)
            {
                selectionStart = 0;
            }

            if (selectionEnd < selectionStart)
            {
                selectionEnd = selectionStart;
            }
        }

        /// <summary>
        /// 检查小数位数
        /// </summary>
        private int CheckDecimalCount()
        {
            // Digits after the point are counted over the whole text: "12.345" gives 6 - 2 - 1 =
            // 3, and text with no point gives 0.
            int point = Text.IndexOf(".");
            if (point == -1) return 0;

            return TextLength - point - 1;
        }

	    #endregion
	}
}
