/*
 * A Windows Forms button drawn as a rounded on/off switch with a round knob and a caption. It
 * flips a boolean status and raises SwitchStatusChanged each time that status changes.
 * RealUpdateState computes the layout (knob circle, caption rectangle, rounded outline) into
 * fields that every paint and hit test reads. That layout is only built once the first paint pass
 * raises isPaintMinValue from 0, and until then invalidation, mouse handling and clicks do
 * nothing. Property setters go through RealInvalidate, which either recomputes layout and repaints
 * or only repaints, and is suppressed between BeginUpdate and EndUpdate. Mouse and keyboard
 * handlers drive ShowState (Normal, Hover, Pressed), which picks skin colors and the cursor, and
 * OnClick flips the status only while a press is being tracked.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
	[DefaultProperty("SwitchStatus")]
	[DefaultEvent("SwitchStatusChanged")]
	public class SwitchButton : Button, IPaintControl
	{
		private bool switchStatus;
		private int textOffsetX;
		private string textOn;
		private string textOff;
		private SwitchButtonSkinNormal skinNormal;
		private SwitchButtonSkinHover skinHover;
		private SwitchButtonSkinPressed skinPressed;
		/// <summary>
		/// Paint-progress counter: 0 before any paint, 1 once layout has first been computed, 2
		/// after the first self-paint. Most handlers return early while it is 0.
		/// </summary>
		private int isPaintMinValue;
		/// <summary>
		/// Circle path of the knob, rebuilt in place by RealUpdateState and filled by
		/// ControlBackgroundPaint.
		/// </summary>
		private GraphicsPath gBackgroundForeClip;
		/// <summary>
		/// Area the caption is drawn in, beside the knob; it stays Empty until the first layout,
		/// which suppresses text drawing.
		/// </summary>
		private RectangleF rectangleFTextClip;
		/// <summary>
		/// Rounded outline of the whole control, used as the fill shape, the border, the clip and
		/// the hit-test region.
		/// </summary>
		private GraphicsPath gBackgroundBackClip;
		private TextFormatFlags textFormatFlags;
		/// <summary>
		/// Reentrancy guard that is set while RealInvalidate runs.
		/// </summary>
		private bool isDrawState;
		/// <summary>
		/// While true, RealInvalidate does nothing; BeginUpdate sets it and EndUpdate clears it.
		/// </summary>
		internal bool BeginUpdateFlag;
		/// <summary>
		/// True while a left-button or Space press that began on the shape is in effect; it gates
		/// toggling in OnClick and selects the pressed text color.
		/// </summary>
		private bool isPaintMouseLeftDown;
		private Point pointMouseLeftDown;
		/// <summary>
		/// Last mouse position over the control. OnMouseLeave resets it to Point.Empty, which
		/// OnKeyUp treats as outside the shape.
		/// </summary>
		private Point pointMouseMove;
		/// <summary>
		/// Cursor in place before the first state change that swaps cursors; it is restored
		/// whenever the state is neither Hover nor Pressed.
		/// </summary>
		private Cursor defaultCursor;
		private ShowStates showState;
		private Cursor cursorHover;
		private Cursor cursorPressed;

		[Description("获取或设置控件的背景色。")]
		[Browsable(false)]
		[DefaultValue(typeof(System.Drawing.Color), "Transparent")]
		[Category("Norneto")]
		public override Color BackColor
		{
			// Always reports Transparent, whatever was assigned; the setter still stores the value
			// on the base control.
			get
			{
				return Color.Transparent;
			}
			set
			{
				base.BackColor = value;
			}
		}

		[Description("获取或设置控件的前景色。")]
		[Category("Norneto")]
		[Browsable(false)]
		[DefaultValue(typeof(System.Drawing.Color), "DimGray")]
		public override Color ForeColor
		{
			get
			{
				return base.ForeColor;
			}
			set
			{
				base.ForeColor = value;
			}
		}

		[Browsable(false)]
		[DefaultValue(false)]
		public new bool UseVisualStyleBackColor
		{
			get
			{
				return base.UseVisualStyleBackColor;
			}
			set
			{
				base.UseVisualStyleBackColor = value;
			}
		}

		protected override Size DefaultSize
		{
			get
			{
				// The default 100x36 gives a knob 36 wide (28 after the 4-pixel inset) and 64
				// pixels of caption width.
				return new Size(100, 36);
			}
		}

		[Category("Norneto")]
		[DefaultValue(false)]
		[Description("获取或设置控件开关状态，true：打开状态(On)，false：关闭状态(Off)。")]
		public bool SwitchStatus
		{
			get
			{
				return this.switchStatus;
			}
			set
			{
				// Assigning the current value does nothing and raises no event.
				if (this.switchStatus != value)
				{
					this.switchStatus = value;
					// Passing true recomputes the layout, because the knob and caption swap sides
					// with the status.
					this.RealInvalidate(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(8618), true);
					// The event fires after the repaint request, so handlers read the new value.
					this.OnSwitchStatusChanged(EventArgs.Empty);
				}
			}
		}

		[Description("获取或设置控件文本的X偏移量。默认值0。")]
		[Category("Norneto")]
		[DefaultValue(0)]
		public int TextOffsetX
		{
			get
			{
				return this.textOffsetX;
			}
			set
			{
				if (this.textOffsetX != value)
				{
					this.textOffsetX = value;
					// The offset moves and narrows the caption rectangle, so layout must be
					// recomputed.
					this.RealInvalidate(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(8672), true);
				}
			}
		}

		[Description("获取或设置控件打开状态时显示的文本。")]
		[Category("Norneto")]
		[DefaultValue("开")]
		public string TextOn
		{
			get
			{
				return this.textOn;
			}
			set
			{
				if (this.textOn != value)
				{
					this.textOn = value;
					// Only the drawn string changes and the geometry stays the same, so this
					// repaints without relayout.
					this.RealInvalidate(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(8724), false);
				}
			}
		}

        [DefaultValue("关")]
        [Description("获取或设置控件关闭状态时显示的文本。")]
        [Category("Norneto")]
		public string TextOff
		{
			get
			{
				return this.textOff;
			}
			set
			{
				if (this.textOff != value)
				{
                    this.textOff = value;
                    this.RealInvalidate(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(8766), false);
                }
            }
        }

		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Category("Norneto")]
		[Description("获取或设置控件的肤色配置(通常状态时)。")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public SwitchButtonSkinNormal SkinNormal
		{
			get
			{
				// Skins are created on first read with this control as owner; assigning a skin
				// stores it without repainting.
				if (this.skinNormal == null)
				{
					this.skinNormal = new SwitchButtonSkinNormal(this);
				}
				return this.skinNormal;
			}
			set
			{
				if (this.skinNormal != value)
				{
					this.skinNormal = value;
				}
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Description("获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。")]
		[Category("Norneto")]
		public SwitchButtonSkinHover SkinHover
		{
			get
			{
				if (this.skinHover == null)
				{
					this.skinHover = new SwitchButtonSkinHover(this);
				}
				return this.skinHover;
			}
			set
			{
				if (this.skinHover != value)
				{
					this.skinHover = value;
				}
			}
		}

		[Description("获取或设置控件的肤色配置(鼠标或键盘按下时)。")]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Category("Norneto")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public SwitchButtonSkinPressed SkinPressed
		{
			get
			{
				if (this.skinPressed == null)
				{
					this.skinPressed = new SwitchButtonSkinPressed(this);
				}
				return this.skinPressed;
			}
			set
			{
				if (this.skinPressed != value)
				{
					this.skinPressed = value;
				}
			}
		}

		public SwitchButton()
		{
			this.textOn = frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(8810);
			this.textOff = frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(8816);
			this.rectangleFTextClip = RectangleF.Empty;
			this.cursorHover = Cursors.Hand;
			this.cursorPressed = Cursors.WaitCursor;
			// UserPaint with double buffering means all drawing comes from OnPaint and
			// OnPaintBackground. SupportsTransparentBackColor permits the Transparent back color
			// set below.
			this.SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
			this.SetStyle(ControlStyles.Opaque, false);
			this.SetStyle(ControlStyles.Selectable, true);
			this.BackColor = Color.Transparent;
			// Reading SkinNormal here also creates the normal skin.
			this.ForeColor = this.SkinNormal.ForeColorOff;
		}

		/// <summary>
		/// Releases the two cached paths; they only exist once layout has run, so either may still
		/// be null.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (this.gBackgroundForeClip != null)
				{
					this.gBackgroundForeClip.Dispose();
					this.gBackgroundForeClip = null;
				}
				if (this.gBackgroundBackClip != null)
				{
					this.gBackgroundBackClip.Dispose();
					this.gBackgroundBackClip = null;
				}
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Draws in a fixed order: background and knob, then the caption clipped to the rounded
		/// outline, then the border and disabled overlay with the original clip restored.
		/// Exceptions from drawing go to Renderer.Exception instead of leaving the paint. With
		/// isPaintSelf true (from OnPaint), the first call moves the counter from 1 to 2 and later
		/// calls run PaintTransparentToTop.
		/// </summary>
		public void PaintControl(bool isPaintSelf, PaintEventArgs e)
		{
			Graphics graphics = e.Graphics;
			try
			{
				// The first paint computes layout; before this, GetBackgroundClip has no outline
				// to offer.
				if (this.isPaintMinValue == 0)
				{
					this.isPaintMinValue++;
					this.RealUpdateState();
				}
				this.ControlBackgroundPaint(graphics);
				RectangleF clipBounds = graphics.ClipBounds;
				// A full-area paint replaces the clip with the outline; a partial repaint
				// intersects with it, so drawing stays inside the invalidated region.
				if (graphics.ClipBounds == this.ClientRectangle)
				{
					graphics.SetClip(this.GetBackgroundClip());
				}
				else
				{
					graphics.SetClip(this.GetBackgroundClip(), CombineMode.Intersect);
				}
				this.ControlTextPaint(graphics);
				// Restores the rectangle saved before clipping, so the border and disabled overlay
				// are not cut to the outline's interior.
				graphics.SetClip(clipBounds);
				this.ControlBorderPaint(graphics);
				this.ControlEnabledPaint(graphics);
				if (isPaintSelf && this.isPaintMinValue >= 1)
				{
					// The first self-paint only advances the counter; PaintTransparentToTop runs
					// from the second one onward.
					if (this.isPaintMinValue == 1)
					{
						this.isPaintMinValue++;
					}
					else
					{
						PublicFuntion.PaintTransparentToTop(this);
					}
				}
			}
			catch (Exception ex)
			{
				Renderer.Exception(graphics, ex, this.BackColor);
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			this.PaintControl(true, e);
		}

		/// <summary>
		/// This can also trigger the first layout, since background painting may come before
		/// OnPaint. Transparent painting from below is confined to the rounded outline, and the
		/// prior clip is restored afterwards.
		/// </summary>
		protected override void OnPaintBackground(PaintEventArgs pevent)
		{
			base.OnPaintBackground(pevent);
			if (this.isPaintMinValue == 0)
			{
				this.isPaintMinValue++;
				this.RealUpdateState();
            }

            RectangleF clipBounds = pevent.Graphics.ClipBounds;
            pevent.Graphics.SetClip(this.GetBackgroundClip());
            PublicFuntion.PaintTransparentFromBottom(this, pevent);
            pevent.Graphics.SetClip(clipBounds);
        }

        /// <summary>
        /// Returns the rounded outline, or Renderer.GraphicsPathEmpty before the first layout, so
        /// callers never get null.
        /// </summary>
        private GraphicsPath GetBackgroundClip()
        {
            if (this.gBackgroundBackClip != null)
            {
                return this.gBackgroundBackClip;
            }
            return Renderer.GraphicsPathEmpty;
        }

        /// <summary>
        /// Overload without a rectangle, so whenever it gets past the guards it repaints the whole
        /// control.
        /// </summary>
        internal void RealInvalidate(string k, bool b)
        {
            this.RealInvalidate(k, Rectangle.Empty, b);
        }

        /// <summary>
        /// Central repaint request. It does nothing before the first paint, while already running,
        /// inside BeginUpdate/EndUpdate, or when the client area is empty. With b true it
        /// recomputes layout and invalidates everything, ignoring r; with b false it invalidates
        /// only r, or everything when r is Empty.
        /// </summary>
        internal void RealInvalidate(string k, Rectangle r, bool b)
        {
            if (this.isPaintMinValue == 0)
            {
                return;
            }
            if (this.isDrawState)
            {
                return;
            }
            if (this.BeginUpdateFlag)
            {
                return;
            }
            if (this.ClientRectangle.IsEmpty)
            {
                return;
            }
            this.isDrawState = true;
            if (string.IsNullOrEmpty(k))
            {
                k = frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(1554);
            }
            if (b)
            {
                this.RealUpdateState();
            }
            if (r == Rectangle.Empty || b)
            {
                this.Invalidate();
            }
            else
            {
                this.Invalidate(r, false);
            }
            this.isDrawState = false;
        }

        /// <summary>
        /// Pair with EndUpdate to batch several property changes into one relayout and repaint. The
        /// flag is a plain bool, so one EndUpdate ends any number of BeginUpdate calls.
        /// </summary>
        public void BeginUpdate()
        {
            this.BeginUpdateFlag = true;
        }

        public void EndUpdate()
        {
            this.BeginUpdateFlag = false;
            // One full relayout covers whatever changed while updates were suspended.
            this.RealInvalidate(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(2154), true);
        }

        /// <summary>
        /// Builds the knob circle, caption rectangle, text flags and rounded outline from the
        /// client size, status and TextOffsetX. For 100x36 in the off state, the knob square is
        /// 64,0,36,36, inset to 68,4,28,28, and the caption is 0,0,64,36, right-aligned. In the on
        /// state the knob is 4,4,28,28 and the caption starts at 36+offset with width 64-offset.
        /// </summary>
        private void RealUpdateState()
        {
            if (this.isPaintMinValue == 0)
            {
                return;
            }
            // PreserveGraphicsClipping asks the text renderer to keep the current clip, which
            // PaintControl sets to the outline.
            this.textFormatFlags = TextFormatFlags.PreserveGraphicsClipping;
            this.textFormatFlags |= TextFormatFlags.VerticalCenter;
            float height = (float)this.ClientRectangle.Height / 2f;
            // num equals the client height, so the knob square is as tall as the control.
            float num = 2f * height;
            RectangleF rectangleF;
            if (!this.SwitchStatus)
            {
                rectangleF = new RectangleF((float)this.ClientRectangle.Right - num, (float)this.ClientRectangle.Top, num, (float)this.ClientRectangle.Height);
                this.rectangleFTextClip = new RectangleF((float)this.ClientRectangle.Left, rectangleF.Top, (float)this.ClientRectangle.Width - num - (float)this.TextOffsetX, rectangleF.Height);
                // The 4-pixel inset on each side leaves a ring of background around the knob.
                rectangleF.Inflate(-4f, -4f);
                this.textFormatFlags |= TextFormatFlags.Right;
            }
            else
            {
                rectangleF = new RectangleF((float)this.ClientRectangle.Left, (float)this.ClientRectangle.Top, num, (float)this.ClientRectangle.Height);
                this.rectangleFTextClip = new RectangleF(rectangleF.Right + (float)this.TextOffsetX, rectangleF.Top, (float)this.ClientRectangle.Width - num - (float)this.TextOffsetX, rectangleF.Height);
                rectangleF.Inflate(-4f, -4f);
            }
            if (this.gBackgroundForeClip == null)
            {
                this.gBackgroundForeClip = new GraphicsPath();
            }
            else
            {
                // Resetting the existing path keeps a single knob path object for the control's
                // lifetime.
                this.gBackgroundForeClip.Reset();
            }
            this.gBackgroundForeClip.AddArc(rectangleF, 0f, 360f);
            RectangleF rect = this.ClientRectangle;
            // Shrinking by one pixel keeps the 1-pixel border inside the client area. A radius of
            // half the height gives fully round ends, for example 17.5 for a height of 36.
            rect.Width -= 1f;
            rect.Height -= 1f;
            this.gBackgroundBackClip = Renderer.CreateCornerPath(rect, rect.Height / 2f, BorderCornerMode.All);
        }

        /// <summary>
        /// Hover and Pressed both take SkinHover colors; otherwise SkinNormal On or Off is chosen
        /// by status. The same rule picks the outline fill and the knob fill.
        /// </summary>
        private void ControlBackgroundPaint(Graphics g)
        {
            Color color = this.SkinNormal.BackColorOff;
            if (this.showState == ShowStates.Hover || this.showState == ShowStates.Pressed)
            {
                color = (this.SwitchStatus ? this.SkinHover.BackColorOn : this.SkinHover.BackColorOff);
            }
            else if (this.SwitchStatus)
            {
                color = this.SkinNormal.BackColorOn;
            }
            Renderer.FillPath(g, this.GetBackgroundClip(), color);
            Color color2 = this.SkinNormal.BackColorRoundCakeOff;
            if (this.showState == ShowStates.Hover || this.showState == ShowStates.Pressed)
            {
                color2 = (this.SwitchStatus ? this.SkinHover.BackColorRoundCakeOn : this.SkinHover.BackColorRoundCakeOff);
            }
            else if (this.SwitchStatus)
            {
                color2 = this.SkinNormal.BackColorRoundCakeOn;
            }
            Renderer.FillPath(g, this.gBackgroundForeClip, color2);
        }

        private void ControlTextPaint(Graphics g)
        {
            // Skipped when Text is null or empty, even though the shown string comes from TextOn
            // or TextOff. It is also skipped when the caption rectangle has no area, as before
            // layout or when TextOffsetX uses up the width beside the knob.
            if (string.IsNullOrEmpty(this.Text) || this.rectangleFTextClip.Width <= 0f || this.rectangleFTextClip.Height <= 0f)
            {
                return;
            }
            string s = this.SwitchStatus ? this.TextOn : this.TextOff;
            Color color = this.SkinNormal.ForeColorOff;
            if (this.showState == ShowStates.Hover || this.showState == ShowStates.Pressed)
            {
                color = (this.SwitchStatus ? this.SkinHover.ForeColorOn : this.SkinHover.ForeColorOff);
            }
            else if (this.SwitchStatus)
            {
                color = this.SkinNormal.ForeColorOn;
            }
            // A tracked press overrides the hover colors with SkinPressed and uses the
            // pressed-text drawing on the float rectangle.
            if (this.isPaintMouseLeftDown)
            {
                color = (this.SwitchStatus ? this.SkinPressed.ForeColorOn : this.SkinPressed.ForeColorOff);
                Renderer.DrawTextMouseLeftDown(g, s, this.Font, this.rectangleFTextClip, color, this.textFormatFlags);
                return;
            }
            // Other states draw into the caption rectangle rounded outward to whole pixels.
            Renderer.DrawText(g, s, this.Font, Rectangle.Ceiling(this.rectangleFTextClip), color, this.textFormatFlags);
        }

        private void ControlBorderPaint(Graphics g)
        {
            // The border color follows the same Hover/Pressed versus Normal rule and is drawn 1
            // pixel wide along the outline.
            Color color = this.SkinNormal.BorderColorOff;
            if (this.showState == ShowStates.Hover || this.showState == ShowStates.Pressed)
            {
                color = (this.SwitchStatus ? this.SkinHover.BorderColorOn : this.SkinHover.BorderColorOff);
            }
            else if (this.SwitchStatus)
            {
                color = this.SkinNormal.BorderColorOn;
            }
            Renderer.DrawBorder(g, this.GetBackgroundClip(), color, 1);
        }

        private void ControlEnabledPaint(Graphics g)
        {
            // The overlay is drawn over the outline only when the control is disabled.
            if (this.Enabled)
            {
                return;
            }
            Renderer.DrawEnabled(g, this.GetBackgroundClip());
        }

        /// <summary>
        /// A state change swaps the cursor when either custom cursor differs from Cursors.Default,
        /// then repaints without relayout, since only colors change. Setting the same state does
        /// nothing.
        /// </summary>
        [DefaultValue(ShowStates.Normal)]
        internal ShowStates ShowState
        {
            get
            {
                return this.showState;
            }
            set
            {
                if (this.showState != value)
                {
                    if (this.CursorHover != Cursors.Default || this.CursorPressed != Cursors.Default)
                    {
                        // Captured once, at the first cursor-swapping state change, and reused for
                        // every later restore.
                        if (this.defaultCursor == null)
                        {
                            this.defaultCursor = this.Cursor;
                        }
                        if (this.CursorPressed != Cursors.Default && value == ShowStates.Pressed)
                        {
                            this.Cursor = this.CursorPressed;
                        }
                        else if (this.CursorHover != Cursors.Default && value == ShowStates.Hover)
                        {
                            this.Cursor = this.CursorHover;
                        }
                        else
                        {
                            this.Cursor = this.defaultCursor;
                        }
                    }
                    this.showState = value;
                    this.RealInvalidate(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(8822), false);
                }
            }
        }

		[Description("当鼠标悬停(热跟踪)时，使用的光标。")]
		[Category("Norneto")]
		[DefaultValue(typeof(System.Windows.Forms.Cursor), "Hand")]
		public Cursor CursorHover
		{
			get
			{
				return this.cursorHover;
			}
			// The cursor properties are only read at the next state change, so changing them does
			// not update the current cursor.
			set
			{
				if (this.cursorHover != value)
				{
					this.cursorHover = value;
				}
			}
		}

		[Description("当鼠标或键盘按下时，使用的光标。")]
		[Category("Norneto")]
		[DefaultValue(typeof(System.Windows.Forms.Cursor), "WaitCursor")]
		public Cursor CursorPressed
		{
			get
			{
				return this.cursorPressed;
			}
			set
			{
				if (this.cursorPressed != value)
				{
					this.cursorPressed = value;
				}
			}
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			if (this.isPaintMinValue == 0)
			{
				return;
			}
			Point point = new Point(e.X, e.Y);
			// The press only counts when it lands inside the rounded outline, not in the
			// rectangular corners.
			if (e.Button == MouseButtons.Left && this.GetBackgroundClip().IsVisible(point))
			{
				this.isPaintMouseLeftDown = true;
				this.pointMouseLeftDown = point;
				this.ShowState = ShowStates.Pressed;
			}
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (this.isPaintMinValue == 0)
			{
				return;
			}
			this.pointMouseMove = new Point(e.X, e.Y);
			// During a press the state stays Pressed even if the pointer leaves the outline.
			if (this.ShowState != ShowStates.Pressed)
			{
				this.ShowState = (this.GetBackgroundClip().IsVisible(this.pointMouseMove) ? ShowStates.Hover : ShowStates.Normal);
			}
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			// base.OnMouseUp runs first, so a Click raised from it still finds
			// isPaintMouseLeftDown set, and OnClick toggles before the flag is cleared below.
			base.OnMouseUp(e);
			if (this.isPaintMinValue == 0)
			{
				return;
			}
			if (e.Button == MouseButtons.Left)
			{
				this.isPaintMouseLeftDown = false;
				// The last move position decides whether the pointer is still over the outline.
				this.ShowState = (this.GetBackgroundClip().IsVisible(this.pointMouseMove) ? ShowStates.Hover : ShowStates.Normal);
			}
		}

		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);
			if (this.isPaintMinValue == 0)
			{
				return;
			}
			this.isPaintMouseLeftDown = false;
			// Point.Empty marks the pointer as outside for OnKeyUp.
			this.pointMouseMove = Point.Empty;
			this.ShowState = ShowStates.Normal;
		}

		/// <summary>
		/// Raises Click and toggles only while a press that began on the outline is tracked;
		/// otherwise the click is swallowed.
		/// </summary>
		protected override void OnClick(EventArgs e)
		{
			if (this.isPaintMinValue == 0)
			{
				return;
			}
			if (this.isPaintMouseLeftDown)
			{
				base.OnClick(e);
				this.SwitchStatus = !this.SwitchStatus;
			}
		}

		protected override void OnKeyDown(KeyEventArgs kevent)
		{
			base.OnKeyDown(kevent);
			if (kevent.KeyData == Keys.Space)
			{
				this.isPaintMouseLeftDown = true;
				this.ShowState = ShowStates.Pressed;
			}
			// OnClick runs for every key press, but it toggles only when isPaintMouseLeftDown is
			// set, which Space sets just above.
			this.OnClick(new EventArgs());
		}

		protected override void OnKeyUp(KeyEventArgs kevent)
		{
			base.OnKeyUp(kevent);
			if (kevent.KeyData == Keys.Space)
			{
				this.isPaintMouseLeftDown = false;
				ShowStates showStates;
				// After a mouse leave the stored point is Empty, so releasing Space returns the
				// state to Normal.
				if (this.pointMouseMove.IsEmpty || !this.GetBackgroundClip().IsVisible(this.pointMouseMove))
				{
					showStates = ShowStates.Normal;
				}
				else
				{
					showStates = ShowStates.Hover;
				}
				this.ShowState = showStates;
			}
		}

		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			// A size change alters the knob and outline geometry, so layout is recomputed.
			this.RealInvalidate(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(8870), true);
		}

		[Category("Norneto")]
		[Description("在按钮控件开关状态改变后发生。")]
		public event EventHandler<EventArgs> SwitchStatusChanged;

		private void OnSwitchStatusChanged(EventArgs e)
		{
			// Copying the delegate first keeps the null check and the invocation on the same
			// handler list.
			EventHandler<EventArgs> switchStatusChanged = this.SwitchStatusChanged;
			if (switchStatusChanged != null)
			{
				switchStatusChanged(this, e);
			}
		}
	}
}
