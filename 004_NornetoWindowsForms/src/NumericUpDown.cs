/*
 * A numeric input control that hosts a NumberTextBox as its editor and draws its own border and
 * up/down buttons around it. Value, Minimum, Maximum and DecimalPlaces pass straight through to
 * the editor, so range handling and number formatting live there; this control holds only
 * Increment, the button layout and colours. Typed text is committed by ParseEditText on Enter, on
 * losing focus and before every step. LayoutParts computes the button rectangles and the editor
 * bounds, which OnPaint and OnMouseDown then read. It runs again after size, font or layout-style
 * changes.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// 表示显示数值的数字显示框(NumberTextBox 加增减按钮)。
	/// </summary>
	[DefaultEvent("ValueChanged"), DefaultProperty("Value")]
	public class NumericUpDown : Control, ITextBoxBaseOwner, ISupportInitialize
	{
		/// <summary>
		/// The child editor that holds the value, range and displayed text.
		/// </summary>
		private readonly NumberTextBox editer;
		private UpDownButtonLayoutStyle upDownButtonLayoutStyle = UpDownButtonLayoutStyle.UpDown;
		private Color backColorButton = Color.White;
		private Color borderColor = Color.DarkGray;
		private Color borderColorHover = Color.FromArgb(52, 188, 223);
		/// <summary>
		/// 0 gives square corners.
		/// </summary>
		private int borderRadius;
		private decimal increment = 1m;
		/// <summary>
		/// Normal draws borderColor; Hover and Selected both draw borderColorHover.
		/// </summary>
		private ShowStates currentState;
		/// <summary>
		/// Set only by LayoutParts; both stay Rectangle.Empty when the layout is None, so painting
		/// and clicks skip the buttons.
		/// </summary>
		private Rectangle upBounds;
		private Rectangle downBounds;

		/// <summary>
		/// True between BeginInit and EndInit: value changes made by the designer code raise no
		/// ValueChanged.
		/// </summary>
		internal bool fromNumericUpDown;

		public NumericUpDown()
		{
			// UserPaint together with AllPaintingInWmPaint puts all drawing, including the
			// background, in OnPaint; ResizeRedraw repaints the border on every resize.
			SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.AllPaintingInWmPaint
				| ControlStyles.OptimizedDoubleBuffer | ControlStyles.SupportsTransparentBackColor, true);
			base.BackColor = SystemColors.Window;
			editer = new NumberTextBox(this);
			// Matches the DefaultValue of 100 on Maximum, since the designer does not serialise a
			// value equal to its DefaultValue.
			editer.Maximum = 100m;
			editer.BackColor = SystemColors.Window;
			// Moving the mouse onto the editor shows the hover border; focus shows the selected
			// border. Leaving focus and pressing Enter both commit the typed text.
			editer.MouseEnter += (s, e) => CurrentState = ShowStates.Hover;
			editer.GotFocus += (s, e) => CurrentState = ShowStates.Selected;
			editer.LostFocus += (s, e) => ParseEditText();
			editer.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) ParseEditText(); };
			Controls.Add(editer);
			// Places the editor for the default size before any resize occurs.
			LayoutParts();
		}

		protected override Size DefaultSize
		{
			get { return new Size(120, 24); }
		}

		[Category("Norneto"), DefaultValue(typeof(decimal), "0"), Description("当前值。")]
		public decimal Value
		{
			get { return editer.Value; }
			set { editer.Value = value; }
		}

		[Category("Norneto"), DefaultValue(typeof(decimal), "0"), Description("允许的最小值。")]
		public decimal Minimum
		{
			get { return editer.Minimum; }
			set { editer.Minimum = value; }
		}

		[Category("Norneto"), DefaultValue(typeof(decimal), "100"), Description("允许的最大值。")]
		public decimal Maximum
		{
			get { return editer.Maximum; }
			set { editer.Maximum = value; }
		}

		[Category("Norneto"), DefaultValue(0), Description("要显示的小数位数。")]
		public int DecimalPlaces
		{
			get { return editer.DecimalPlaces; }
			set { editer.DecimalPlaces = value; }
		}

		[Category("Norneto"), DefaultValue(typeof(decimal), "1"), Description("单击增减按钮时值的增减量。")]
		public decimal Increment
		{
			get { return increment; }
			set { increment = value; }
		}

		[Category("Norneto"), DefaultValue(UpDownButtonLayoutStyle.UpDown), Description("增减按钮的布局。")]
		public UpDownButtonLayoutStyle UpDownButtonLayoutStyle
		{
			get { return upDownButtonLayoutStyle; }
			set
			{
				if (upDownButtonLayoutStyle != value)
				{
					upDownButtonLayoutStyle = value;
					LayoutParts();
					Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "White"), Description("增减按钮的背景色。")]
		public Color BackColorButton
		{
			get { return backColorButton; }
			set
			{
				if (backColorButton != value)
				{
					backColorButton = value;
					Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "DarkGray"), Description("边框颜色。")]
		public Color BorderColor
		{
			get { return borderColor; }
			set
			{
				if (borderColor != value)
				{
					borderColor = value;
					Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(0), Description("边框圆角半径。")]
		public int BorderRadius
		{
			get { return borderRadius; }
			set
			{
				if (borderRadius != value)
				{
					// Negative radii are stored as 0. The check compares the raw value, so setting
					// -5 while the radius is 0 still repaints.
					borderRadius = Math.Max(0, value);
					Invalidate();
				}
			}
		}

		public override Color BackColor
		{
			get { return base.BackColor; }
			set
			{
				base.BackColor = value;
				// The editor takes the same colour so the text area blends into the frame.
				editer.BackColor = value;
			}
		}

		/// <summary>
		/// ITextBoxBaseOwner: the editor hands its back colour here.
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Color SkinBackColor
		{
			get { return BackColor; }
			// Goes through BackColor, so the editor's colour follows too.
			set { if (BackColor != value) BackColor = value; }
		}

		internal ShowStates CurrentState
		{
			get { return currentState; }
			set
			{
				if (currentState != value)
				{
					currentState = value;
					Invalidate();
				}
			}
		}

		public event EventHandler ValueChanged;

		protected internal virtual void OnValueChanged(EventArgs e)
		{
			if (ValueChanged != null) ValueChanged(this, e);
		}

		/// <summary>
		/// 按 Increment 增大值(不超过 Maximum)。
		/// </summary>
		public void UpButton()
		{
			// Committing first makes the step start from what was typed: after typing 7, a click
			// with Increment 1 gives 8, not the old value plus 1.
			ParseEditText();
			Value += Increment;
		}

		/// <summary>
		/// 按 Increment 减小值(不小于 Minimum)。
		/// </summary>
		public void DownButton()
		{
			ParseEditText();
			Value -= Increment;
		}

		/// <summary>
		/// Takes the typed text as the value (clamped to Minimum..Maximum); text that is no number
		/// is replaced by the current value.
		/// </summary>
		private void ParseEditText()
		{
			decimal typed;
			// NumberStyles.Number with the current culture allows a sign, group separators and a
			// decimal point, so under en-US "1,234.5" becomes 1234.5.
			if (decimal.TryParse(editer.Text, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.CurrentCulture, out typed))
			{
				Value = typed;
				editer.VerifyText();
			}
			else if (editer.Text.Length > 0)
			{
				editer.Text = editer.GetNumberText();
			}
		}

		void ISupportInitialize.BeginInit()
		{
			fromNumericUpDown = true;
		}

		void ISupportInitialize.EndInit()
		{
			fromNumericUpDown = false;
		}

		private void LayoutParts()
		{
			Rectangle r = ClientRectangle;
			// Buttons are 18 px wide, or a third of the width when narrower, and 0 wide for None.
			int w = upDownButtonLayoutStyle == UpDownButtonLayoutStyle.None ? 0 : Math.Min(18, r.Width / 3);
			int left = r.Left + 1, right = r.Right - 1;
			// For 120x24: the up button is (101,1,18,11), the down button is (101,12,18,11), and
			// the editor starts at x 4 with width 94.
			if (upDownButtonLayoutStyle == UpDownButtonLayoutStyle.UpDown)
			{
				upBounds = new Rectangle(right - w, r.Top + 1, w, (r.Height - 2) / 2);
				downBounds = new Rectangle(right - w, upBounds.Bottom, w, r.Bottom - 1 - upBounds.Bottom);
				right -= w;
			}
			else if (upDownButtonLayoutStyle == UpDownButtonLayoutStyle.LeftRight)
			{
				// Side by side: decrease on the left and increase on the right, each at full
				// height minus the 1 px border.
				downBounds = new Rectangle(left, r.Top + 1, w, r.Height - 2);
				upBounds = new Rectangle(right - w, r.Top + 1, w, r.Height - 2);
				left += w;
				right -= w;
			}
			else
			{
				upBounds = downBounds = Rectangle.Empty;
			}
			// The editor is centred vertically at least 1 px from the top, with 3 px padding on
			// each side, and its width never goes below 0.
			editer.SetBounds(left + 3, r.Top + Math.Max(1, (r.Height - editer.Height) / 2), Math.Max(0, right - left - 6), editer.Height);
		}

		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			LayoutParts();
		}

		protected override void OnFontChanged(EventArgs e)
		{
			base.OnFontChanged(e);
			editer.Font = Font;
			// The layout reads the editor's Height, so it runs again after the font is passed on.
			LayoutParts();
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			// One pixel less than the size, so the 1 px border line stays inside the client area.
			RectangleF r = new RectangleF(0, 0, Width - 1, Height - 1);
			using (GraphicsPath path = Renderer.CreateCornerPath(r, borderRadius, BorderCornerMode.All))
			{
				Renderer.FillPath(g, path, Enabled ? BackColor : SystemColors.Control);
				Color fore = Enabled ? ForeColor : Color.DarkGray;
				if (!upBounds.IsEmpty)
				{
					Renderer.FillRectangle(g, upBounds, backColorButton);
					Renderer.FillRectangle(g, downBounds, backColorButton);
					// UpDown draws arrows; LeftRight draws button glyphs inset 3 px horizontally
					// and 4 px vertically.
					if (upDownButtonLayoutStyle == UpDownButtonLayoutStyle.UpDown)
					{
						Renderer.DrawArrowUp(g, upBounds, fore, 2f);
						Renderer.DrawArrowDown(g, downBounds, fore, 2f);
					}
					else
					{
						Renderer.DrawUpButton(g, RectangleF.Inflate(upBounds, -3, -4), fore);
						Renderer.DrawDownButton(g, RectangleF.Inflate(downBounds, -3, -4), fore);
					}
				}
				Renderer.DrawBorder(g, path, currentState == ShowStates.Normal ? borderColor : borderColorHover, 1);
			}
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			// Does not replace Selected, so a focused control keeps its state.
			if (currentState != ShowStates.Selected) CurrentState = ShowStates.Hover;
		}

		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);
			// Returns to Normal only from Hover and only while the editor is not focused.
			if (currentState == ShowStates.Hover && !editer.Focused) CurrentState = ShowStates.Normal;
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			// Only an enabled left click steps the value; a click anywhere else on the control
			// still moves focus into the editor.
			if (e.Button != MouseButtons.Left || !Enabled) return;
			if (upBounds.Contains(e.Location)) UpButton();
			else if (downBounds.Contains(e.Location)) DownButton();
			editer.Focus();
		}

		protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
		{
			// Checked before the key is handled further, so the Up and Down arrows step the value
			// while the editor has focus; modifier combinations such as Shift+Up do not match and
			// pass through.
			if (keyData == Keys.Up) { UpButton(); return true; }
			if (keyData == Keys.Down) { DownButton(); return true; }
			return base.ProcessCmdKey(ref msg, keyData);
		}

		public override string ToString()
		{
			return "NumericUpDown, Value: " + Value;
		}
	}
}
