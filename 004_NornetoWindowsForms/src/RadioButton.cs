/*
 * Draws a skinned radio button itself: a round tick at the left and the text to its right. Colours
 * come from four skin objects, chosen by enabled state, mouse state and Checked. The mouse
 * handlers keep mouseDown and a ShowStates value up to date. Any change to that value, to a skin
 * colour or to Checked repaints the control. The background stays transparent and is painted from
 * beneath, while mutual exclusion of checked buttons is left to the base WinForms RadioButton.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// 带皮肤的单选按钮；同一容器中的单选按钮互斥(由 System.Windows.Forms.RadioButton 处理)。
	/// </summary>
	public class RadioButton : System.Windows.Forms.RadioButton, IPaintControl
	{
		/// <summary>
		/// Gap in pixels between the tick's right edge plus one and the start of the text.
		/// </summary>
		private int textOffsetX = 2;
		/// <summary>
		/// Wanted tick diameter; PaintControl clamps it to the client height, so a large value
		/// cannot push the circle outside the control.
		/// </summary>
		private int checkTickSize = 16;
		/// <summary>
		/// The skin fields stay null until their property is first read, which creates the skin
		/// with this control as owner.
		/// </summary>
		private RadioButtonSkinNormal skinNormal;
		private RadioButtonSkinHover skinHover;
		private RadioButtonSkinPressed skinPressed;
		private RadioButtonSkinDisabled skinDisabled;
		/// <summary>
		/// Picks tick and text colours; it is changed only through ShowState, so each change
		/// repaints.
		/// </summary>
		private ShowStates showState;
		/// <summary>
		/// True only between a left-button press on this control and its release or a mouse leave;
		/// it selects the pressed text colour and keeps MouseEnter from switching to Hover.
		/// </summary>
		private bool mouseDown;

		public RadioButton()
		{
			// UserPaint with AllPaintingInWmPaint routes all drawing through OnPaint and
			// OnPaintBackground, and SupportsTransparentBackColor must be on before the base
			// accepts Color.Transparent a few lines below.
			SetStyle(ControlStyles.ResizeRedraw | ControlStyles.DoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint
				| ControlStyles.OptimizedDoubleBuffer | ControlStyles.SupportsTransparentBackColor, true);
			SetStyle(ControlStyles.Opaque, false);
			base.BackColor = Color.Transparent;
			// Reading SkinNormal here creates it, so the starting ForeColor equals the skin's
			// default text colour.
			base.ForeColor = SkinNormal.ForeColor;
		}

		[Category("Norneto"), Browsable(false), DefaultValue(typeof(Color), "Transparent")]
		public override Color BackColor
		{
			// Always reports Transparent, whatever was stored through the setter.
			get { return Color.Transparent; }
			set { base.BackColor = value; }
		}

		[Category("Norneto"), Browsable(false), DefaultValue(typeof(Color), "DimGray")]
		public override Color ForeColor
		{
			get { return base.ForeColor; }
			set
			{
				// The new colour is also copied into SkinNormal, because PaintControl draws
				// normal-state text with the skin's colour, not with base.ForeColor.
				if (base.ForeColor != value)
				{
					base.ForeColor = value;
					SkinNormal.ForeColor = value;
				}
			}
		}

		[Category("Norneto"), DefaultValue(2), Description("获取或设置控件文本的X偏移量。")]
		public int TextOffsetX
		{
			get { return textOffsetX; }
			set { if (textOffsetX != value) { textOffsetX = value; Invalidate(); } }
		}

		[Category("Norneto"), DefaultValue(16), Description("获取或设置控件选定标记的大小。")]
		public int CheckTickSize
		{
			get { return checkTickSize; }
			set { if (checkTickSize != value) { checkTickSize = value; Invalidate(); } }
		}

		[Category("Norneto"), Description("获取或设置控件的肤色配置(通常状态时)。")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), TypeConverter(typeof(ExpandableObjectConverter))]
		public RadioButtonSkinNormal SkinNormal
		{
			// Lazy creation passes this control as owner, so the skin's colour setters can repaint
			// it.
			get { return skinNormal ?? (skinNormal = new RadioButtonSkinNormal(this)); }
			set { skinNormal = value; }
		}

		[Category("Norneto"), Description("获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), TypeConverter(typeof(ExpandableObjectConverter))]
		public RadioButtonSkinHover SkinHover
		{
			get { return skinHover ?? (skinHover = new RadioButtonSkinHover(this)); }
			set { skinHover = value; }
		}

		[Category("Norneto"), Description("获取或设置控件的肤色配置(鼠标或键盘按下时)。")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), TypeConverter(typeof(ExpandableObjectConverter))]
		public RadioButtonSkinPressed SkinPressed
		{
			get { return skinPressed ?? (skinPressed = new RadioButtonSkinPressed(this)); }
			set { skinPressed = value; }
		}

		[Category("Norneto"), Description("获取或设置控件的肤色配置(不可用时)。")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), TypeConverter(typeof(ExpandableObjectConverter))]
		public RadioButtonSkinDisabled SkinDisabled
		{
			get { return skinDisabled ?? (skinDisabled = new RadioButtonSkinDisabled(this)); }
			set { skinDisabled = value; }
		}

		/// <summary>
		/// An equal value does nothing; a different one repaints.
		/// </summary>
		internal ShowStates ShowState
		{
			get { return showState; }
			set { if (showState != value) { showState = value; Invalidate(); } }
		}

		public void PaintControl(bool isPaintSelf, PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			try
			{
				Rectangle r = ClientRectangle;
				// The diameter is CheckTickSize capped at height minus 2, but never below 8.
				// Height 20 with size 16 gives 16; height 8 gives min(16, 6) = 6, which is raised
				// to 8.
				int size = Math.Max(8, Math.Min(CheckTickSize, r.Height - 2));
				// The tick sits one pixel in from the left and is centred vertically; its sides
				// are size minus 1 so the 1-pixel outline fits. Height 20 and size 16 give top 2
				// and a 15 by 15 circle.
				RectangleF tick = new RectangleF(r.Left + 1, r.Top + (r.Height - size) / 2, size - 1, size - 1);
				// Pressed counts as hot, so tick colours come only from the disabled, hover or
				// normal skin.
				bool hot = showState == ShowStates.Hover || showState == ShowStates.Pressed;
				Color back = !Enabled ? SkinDisabled.BackColorTick : hot ? SkinHover.BackColorTick : SkinNormal.BackColorTick;
				Color dot = !Enabled ? SkinDisabled.ForeColorTick : hot ? SkinHover.ForeColorTick : SkinNormal.ForeColorTick;
				Color border = !Enabled ? SkinDisabled.BorderColorTick : hot ? SkinHover.BorderColorTick : SkinNormal.BorderColorTick;
				// Text colour has one more level than the tick: disabled first, then pressed while
				// mouseDown, then hover, then normal.
				Color text = !Enabled ? SkinDisabled.ForeColor : mouseDown ? SkinPressed.ForeColor : hot ? SkinHover.ForeColor : SkinNormal.ForeColor;

				// Anti-aliasing is on only for the circles and is restored before the text is
				// drawn.
				System.Drawing.Drawing2D.SmoothingMode old = g.SmoothingMode;
				g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
				g.FillEllipse(Renderer.GetBrush(back), tick);
				if (Checked)
				{
					// The dot is the tick shrunk by a quarter of size on each side: size 16 turns
					// the 15 by 15 circle into a 7 by 7 dot.
					RectangleF inner = RectangleF.Inflate(tick, -size / 4f, -size / 4f);
					g.FillEllipse(Renderer.GetBrush(dot), inner);
				}
				// The outline is drawn after the fill and the dot so it covers their edges.
				g.DrawEllipse(Renderer.GetPen(border, 1), tick);
				g.SmoothingMode = old;

				// Text starts after the tick, plus 1 and TextOffsetX, and takes the rest of the
				// width; in a narrow control that width can be zero or negative, and then no text
				// is drawn.
				RectangleF textRect = new RectangleF(tick.Right + 1 + TextOffsetX, r.Top, r.Width - tick.Right - 1 - TextOffsetX, r.Height);
				if (!string.IsNullOrEmpty(Text) && textRect.Width > 0)
				{
					Renderer.DrawText(g, Text, Font, textRect, text, TextFormatFlags.VerticalCenter);
				}
			}
			catch (Exception ex)
			{
				// A failure while drawing goes to Renderer.Exception with the same graphics
				// instead of leaving OnPaint.
				Renderer.Exception(g, ex, BackColor);
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			PaintControl(true, e);
		}

		protected override void OnPaintBackground(PaintEventArgs pevent)
		{
			// The base background paint runs first, then PublicFuntion.PaintTransparentFromBottom
			// is given the same paint arguments.
			base.OnPaintBackground(pevent);
			PublicFuntion.PaintTransparentFromBottom(this, pevent);
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			// Only the left button enters the pressed state; other buttons still reach the base
			// handler.
			if (e.Button == MouseButtons.Left)
			{
				mouseDown = true;
				ShowState = ShowStates.Pressed;
			}
			base.OnMouseDown(e);
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			mouseDown = false;
			// The state returns to Hover if the release point is inside the client area, else to
			// Normal.
			ShowState = ClientRectangle.Contains(e.Location) ? ShowStates.Hover : ShowStates.Normal;
		}

		protected override void OnMouseEnter(EventArgs e)
		{
			base.OnMouseEnter(e);
			// While the button is held, entering does not change the state.
			if (!mouseDown) ShowState = ShowStates.Hover;
		}

		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);
			// Leaving also drops the held flag, so a press dragged outside ends as Normal.
			mouseDown = false;
			ShowState = ShowStates.Normal;
		}

		protected override void OnCheckedChanged(EventArgs e)
		{
			base.OnCheckedChanged(e);
			// Each button repaints itself when Checked changes, including one the base class
			// unchecks when a sibling is checked.
			Invalidate();
		}
	}
}
