/*
 * Draws a check box entirely by itself: a square box, optionally rounded, with a tick and a
 * caption to its right, coloured from four lazily created skin objects (normal, hover, pressed and
 * disabled). Mouse and Space-key handlers move a shared showState between Normal, Hover and
 * Pressed, and change the cursor as they do. Every visible change goes through UpdateView, which
 * may recompute the layout and then invalidates the control. The eablePaint counter blocks layout,
 * repaint requests and mouse handling until the first paint has run, so CalculateLayout first runs
 * from PaintControl.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Norneto;

namespace Norneto.Windows.Forms
{
	public class CheckBox : global::System.Windows.Forms.CheckBox, IPaintControl
	{
		/// <summary>
		/// Horizontal gap in pixels between the right edge of the box and the start of the caption
		/// rectangle.
		/// </summary>
		private int iTextOffsetX;

		/// <summary>
		/// Requested box side in pixels; CalculateLayout may shrink or replace it to fit the client
		/// height.
		/// </summary>
		private int iCheckTickSize;

		private int iCheckTickRadius;

		private CheckBoxSkinNormal oSkinNormal;

		private CheckBoxSkinHover oSkinHover;

		private CheckBoxSkinPressed oSkinPressed;

		private CheckBoxSkinDisabled oSkinDisabled;

		/// <summary>
		/// Paint-phase counter: 0 before the first paint, 1 after the first layout, 2 after the
		/// first self-paint, and never raised past 2.
		/// </summary>
		private int eablePaint;

		private RectangleF rcfCheckRect;

		/// <summary>
		/// Outline of the box built from rcfCheckRect and the corner radius. It is owned here,
		/// replaced on each layout and disposed in Dispose.
		/// </summary>
		private GraphicsPath gpbCheckBox;

		private RectangleF rcfTextRect;

		private TextFormatFlags showFlag;

		/// <summary>
		/// Re-entry flag held true while UpdateView runs, so a nested UpdateView call returns at
		/// once.
		/// </summary>
		private bool bHandlingMouseLeave;

		/// <summary>
		/// Set by BeginUpdate and cleared by EndUpdate. While it is true, UpdateView does nothing.
		/// </summary>
		internal bool updating;

		/// <summary>
		/// True while the left button or Space is held. It gates OnClick and selects the pressed
		/// caption style.
		/// </summary>
		private bool mouseDown;

		private Point ptLocationWhenMouseDown;

		/// <summary>
		/// Last pointer position seen by OnMouseMove. Point.Empty means the pointer has left, so a
		/// real position of (0,0) is also treated as outside by OnKeyUp.
		/// </summary>
		private Point ptLocationInControl;

		/// <summary>
		/// Cursor the control had before the first hover or pressed cursor was applied. It is
		/// restored when the state returns to Normal.
		/// </summary>
		private global::System.Windows.Forms.Cursor oldCursor;

		private ShowStates showState;

		private global::System.Windows.Forms.Cursor iCursorHover;

		private global::System.Windows.Forms.Cursor iCursorPressed;
        /// <summary>
        /// 获取或设置控件的背景色。
        /// </summary>
		[Category("Norneto")]
		[Browsable(false)]
		[Description("获取或设置控件的背景色。")]
		[DefaultValue(typeof(Color), "Transparent")]
		public override Color BackColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// The getter always reports Transparent, whatever was stored through the setter.
				return Color.Transparent;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				base.BackColor = value;
			}
		}
        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
		[DefaultValue(typeof(Color), "DimGray")]
		[Description("获取或设置控件的前景色。")]
		[Category("Norneto")]
		[Browsable(false)]
		public override Color ForeColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return base.ForeColor;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (base.ForeColor != value)
				{
					base.ForeColor = value;
					// Mirrors the new colour into the normal skin, and the normal skin's ForeColor
					// is what PaintText uses for enabled text.
					SkinNormal.ForeColor = value;
				}
			}
		}
		[DefaultValue(false)]
		[Browsable(false)]
		public new bool UseVisualStyleBackColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return base.UseVisualStyleBackColor;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				base.UseVisualStyleBackColor = value;
			}
		}
        /// <summary>
        /// 获取或设置控件文本的X偏移量。
        /// </summary>
		[Category("Norneto")]
		[Description("获取或设置控件文本的X偏移量。")]
		[DefaultValue(2)]
		public int TextOffsetX
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return iTextOffsetX;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (iTextOffsetX != value)
				{
					iTextOffsetX = value;
					// Passing true forces a new layout, because the caption rectangle depends on
					// this offset.
					UpdateView(null, true);
				}
			}
		}
        /// <summary>
        /// 获取或设置控件选定标记的大小。
        /// </summary>
		[Description("获取或设置控件选定标记的大小。")]
		[Category("Norneto")]
		[DefaultValue(16)]
		public int CheckTickSize
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return iCheckTickSize;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (iCheckTickSize != value)
				{
					iCheckTickSize = value;
					UpdateView(null, true);
				}
			}
		}
        /// <summary>
        /// 获取或设置控件选定标记边框圆角化半径。
        /// </summary>
		[DefaultValue(0)]
		[Description("获取或设置控件选定标记边框圆角化半径。")]
		[Category("Norneto")]
		public int CheckTickRadius
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return iCheckTickRadius;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (iCheckTickRadius != value)
				{
					iCheckTickRadius = value;
					UpdateView(null, true);
				}
			}
		}
        /// <summary>
        /// 获取或设置控件的肤色配置(通常状态时)。
        /// </summary>
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Category("Norneto")]
		[Description("获取或设置控件的肤色配置(通常状态时)。")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public CheckBoxSkinNormal SkinNormal
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (oSkinNormal == null)
				{
					// Created on first access with this control as owner. The constructor relies
					// on this when it reads SkinNormal.ForeColor.
					oSkinNormal = new CheckBoxSkinNormal(this);
				}
				return oSkinNormal;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (oSkinNormal != value)
				{
					// Replaces the skin without a repaint; the new colours show on the next
					// invalidation.
					oSkinNormal = value;
				}
			}
		}
        /// <summary>
        /// 获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。
        /// </summary>
		[Category("Norneto")]
		[Description("获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public CheckBoxSkinHover SkinHover
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (oSkinHover == null)
				{
					oSkinHover = new CheckBoxSkinHover(this);
				}
				return oSkinHover;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (oSkinHover != value)
				{
					oSkinHover = value;
				}
			}
		}
        /// <summary>
        /// 获取或设置控件的肤色配置(鼠标或键盘按下时)。
        /// </summary>
		[Category("Norneto")]
		[Description("获取或设置控件的肤色配置(鼠标或键盘按下时)。")]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public CheckBoxSkinPressed SkinPressed
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (oSkinPressed == null)
				{
					oSkinPressed = new CheckBoxSkinPressed(this);
				}
				return oSkinPressed;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (oSkinPressed != value)
				{
					oSkinPressed = value;
				}
			}
		}
        /// <summary>
        /// 获取或设置控件的肤色配置(不可用时)。
        /// </summary>
		[Category("Norneto")]
		[Description("获取或设置控件的肤色配置(不可用时)。")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public CheckBoxSkinDisabled SkinDisabled
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (oSkinDisabled == null)
				{
					oSkinDisabled = new CheckBoxSkinDisabled(this);
				}
				return oSkinDisabled;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (oSkinDisabled != value)
				{
					oSkinDisabled = value;
				}
			}
		}
        /// <summary>
        /// Constructor of the CheckBox control.
        /// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public CheckBox()
		{
			// These defaults match the DefaultValue attributes, so the designer does not serialise
			// untouched values.
			iTextOffsetX = 2;
			iCheckTickSize = 16;
			rcfCheckRect = RectangleF.Empty;
			rcfTextRect = RectangleF.Empty;
			iCursorHover = global::System.Windows.Forms.Cursors.Hand;
			iCursorPressed = global::System.Windows.Forms.Cursors.WaitCursor;
			// Owner-drawn, double-buffered painting that allows a transparent background.
			// OnPaintBackground and PaintControl do all drawing.
			SetStyle(ControlStyles.ResizeRedraw | ControlStyles.DoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.SupportsTransparentBackColor, true);
			SetStyle(ControlStyles.Opaque, false);
			// Caption is centred vertically in its rectangle and left-aligned horizontally.
			global::System.Windows.Forms.TextFormatFlags textFormatFlags = global::System.Windows.Forms.TextFormatFlags.VerticalCenter;
			showFlag=textFormatFlags;
			base.BackColor = Color.Transparent;
			base.ForeColor = SkinNormal.ForeColor;
		}
        /// <summary>
        /// Releases the unmanaged resources used by the control and optionally releases the managed resources.
        /// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void Dispose(bool disposing)
		{
			// Only the managed path is released here, and only when disposing.
			if (disposing && gpbCheckBox != null)
			{
				gpbCheckBox.Dispose();
				gpbCheckBox = null;
			}
			base.Dispose(disposing);
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void PaintControl(bool isPaintSelf, PaintEventArgs e)
		{
			global::System.Drawing.Graphics graphics = e.Graphics;
			try
			{
				// The first paint turns on eablePaint and computes the layout, because UpdateView
				// and CalculateLayout ignore calls until then.
				if (eablePaint == 0)
				{
					eablePaint++;
					CalculateLayout();
				}
				PainCheckBox(graphics);
				PaintText(graphics);
				// On the first self-paint the counter moves from 1 to 2. Only on later self-paints
				// is PaintTransparentToTop called with this control.
				if (isPaintSelf && eablePaint >= 1)
				{
					if (eablePaint == 1)
					{
						eablePaint++;
					}
					else
					{
						PublicFuntion.PaintTransparentToTop(this);
					}
				}
			}
			catch (global::System.Exception ex)
			{
				// Any drawing failure is handed to Renderer.Exception with the same Graphics
				// instead of being rethrown from the paint handler.
				Renderer.Exception(graphics, ex, BackColor);
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnPaint(global::System.Windows.Forms.PaintEventArgs e)
		{
			// Marks the call as the control painting itself, which is the case that advances
			// eablePaint.
			PaintControl(true, e);
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnPaintBackground(global::System.Windows.Forms.PaintEventArgs pevent)
		{
			base.OnPaintBackground(pevent);
			// Runs after the base background, passing this control and the paint arguments.
			PublicFuntion.PaintTransparentFromBottom(this, pevent);
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void UpdateView(string status, bool showAll)
		{
			UpdateView(status, global::System.Drawing.Rectangle.Empty, showAll);
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void UpdateView(string status, global::System.Drawing.Rectangle rect, bool showAll)
		{
			// Each early return leaves the control as it is: no layout and no invalidation before
			// the first paint, during a nested call, inside BeginUpdate/EndUpdate, or while the
			// client area is empty.
			if (eablePaint == 0)
			{
				return;
			}
			if (bHandlingMouseLeave)
			{
				return;
			}
			if (updating)
			{
				return;
			}
			if (ClientRectangle.IsEmpty)
			{
				return;
			}
			bHandlingMouseLeave = true;
			if (showAll)
			{
				CalculateLayout();
			}
			// An empty rectangle or a full update invalidates the whole control. Otherwise only
			// rect is invalidated, without child controls.
			if (rect == global::System.Drawing.Rectangle.Empty || showAll)
			{
				Invalidate();
			}
			else
			{
				Invalidate(rect, false);
			}
			bHandlingMouseLeave = false;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void BeginUpdate()
		{
			updating = true;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void EndUpdate()
		{
			updating = false;
			// One full layout and repaint covers every change made since BeginUpdate.
			UpdateView(null, true);
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void CalculateLayout()
		{
			if (eablePaint == 0)
			{
				return;
			}
			// Box side chosen against the client height. For example, a height of 30 with size 16
			// keeps 16 and puts the box at top (30-16)/2 = 7. A height of 14 first caps the size
			// to 10; since 10 is below 16, it becomes 14-1 = 13, with top (14-13)/2 = 0 in integer
			// division.
			int num = CheckTickSize;
			if (num > ClientRectangle.Height - 4)
			{
				num = ClientRectangle.Height - 4;
			}
			if (num < 16)
			{
				num = ClientRectangle.Height - 1;
			}
			rcfCheckRect = new global::System.Drawing.RectangleF(ClientRectangle.Left, (float)(ClientRectangle.Top + (ClientRectangle.Height - num) / 2), (float)num, (float)num);
			if (gpbCheckBox != null)
			{
				// The previous path is disposed before it is replaced, so only one path is held at
				// a time.
				gpbCheckBox.Dispose();
			}
			gpbCheckBox = Renderer.CreateCornerPath(rcfCheckRect, CheckTickRadius, global::Norneto.Windows.Forms.BorderCornerMode.All);
			// The caption starts TextOffsetX to the right of the box and takes the remaining
			// width. With width 100, box 16 and offset 2, it is x = 18 and width 82. The width can
			// be zero or negative, which PaintText checks for.
			rcfTextRect = new global::System.Drawing.RectangleF(rcfCheckRect.Right + (float)TextOffsetX, ClientRectangle.Top,  (float)ClientRectangle.Width - num - (float)TextOffsetX,  (float)ClientRectangle.Height - 1f);
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void PainCheckBox(global::System.Drawing.Graphics graphics)
		{
			// Colour precedence used throughout painting: disabled first, then hover or pressed,
			// then normal. Checked and unchecked states use different skin members.
			global::System.Drawing.Color color = SkinNormal.BackColorTickUnchecked;
			if (!base.Enabled)
			{
				color = SkinDisabled.BackColorTick;
			}
			else if (showState == global::Norneto.Windows.Forms.ShowStates.Hover || showState == global::Norneto.Windows.Forms.ShowStates.Pressed)
			{
				if (CheckState == CheckState.Checked)
				{
					color = SkinHover.BackColorTickChecked;
				}
				else
				{
					color = SkinHover.BackColorTickUnchecked;
				}
			}
			else if (CheckState == CheckState.Checked)
			{
				color = SkinNormal.BackColorTickChecked;
			}
			Renderer.FillPath(graphics, gpbCheckBox, color);
			// The tick is drawn when the box is checked, and also whenever the control is
			// disabled, whatever its state.
			if (CheckState == CheckState.Checked || !base.Enabled)
			{
				global::System.Drawing.RectangleF clipBounds = graphics.ClipBounds;
				// Clips to the box outline so the tick cannot spill past rounded corners. The
				// earlier clip bounds are restored afterwards, so the border and the caption are
				// not clipped by the box.
				graphics.SetClip(gpbCheckBox);
				global::System.Drawing.Color color2 = SkinNormal.ForeColorTickChecked;
				if (!base.Enabled)
				{
					color2 = SkinDisabled.ForeColorTick;
				}
				else if (showState == global::Norneto.Windows.Forms.ShowStates.Hover || showState == global::Norneto.Windows.Forms.ShowStates.Pressed)
				{
					color2 = SkinHover.ForeColorTickChecked;
				}
				Renderer.DrawCheckBoxState(graphics, CheckState, rcfCheckRect, color2);
				graphics.SetClip(clipBounds);
			}
			global::System.Drawing.Color color3 = SkinNormal.BorderColorTick;
			if (!base.Enabled)
			{
				color3 = SkinDisabled.BorderColorTick;
			}
			else if (showState == global::Norneto.Windows.Forms.ShowStates.Hover || showState == global::Norneto.Windows.Forms.ShowStates.Pressed)
			{
				color3 = SkinHover.BorderColorTick;
			}
			// The border is drawn last with width 1, so it sits on top of the fill and the tick.
			Renderer.DrawBorder(graphics, gpbCheckBox, color3, 1);
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void PaintText(global::System.Drawing.Graphics graphics)
		{
			// Nothing is drawn for an empty caption or for a caption rectangle of zero or negative
			// size.
			if (string.IsNullOrEmpty(base.Text) || rcfTextRect.Width <= 0f || rcfTextRect.Height <= 0f)
			{
				return;
			}
			global::System.Drawing.Color color = SkinNormal.ForeColor;
			if (!base.Enabled)
			{
				color = SkinDisabled.ForeColor;
			}
			else if (showState == global::Norneto.Windows.Forms.ShowStates.Hover || showState == global::Norneto.Windows.Forms.ShowStates.Pressed)
			{
				color = SkinHover.ForeColor;
			}
			// A held left button or Space overrides every other colour, including the disabled
			// colour, and uses the pressed text drawing.
			if (mouseDown)
			{
				color = SkinPressed.ForeColor;
				Renderer.DrawTextMouseLeftDown(graphics, Text, base.Font, rcfTextRect, color, showFlag);
				return;
			}
			// Rounds the caption rectangle outward to whole pixels before drawing normal text.
			global::System.Drawing.RectangleF rectangleF = global::System.Drawing.Rectangle.Ceiling(rcfTextRect);
			Renderer.DrawText(graphics, Text, this.Font, rectangleF, color, showFlag);
		}
		[DefaultValue(global::Norneto.Windows.Forms.ShowStates.Normal)]
		internal global::Norneto.Windows.Forms.ShowStates ShowState
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return showState;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (showState != value)
				{
					// The cursor is swapped only if at least one state cursor differs from
					// Default. oldCursor is captured once, on the first state change.
					if (CursorHover != global::System.Windows.Forms.Cursors.Default || CursorPressed != global::System.Windows.Forms.Cursors.Default)
					{
						if (oldCursor == null)
						{
							oldCursor = base.Cursor;
						}
						if (CursorPressed != global::System.Windows.Forms.Cursors.Default && value == global::Norneto.Windows.Forms.ShowStates.Pressed)
						{
							base.Cursor = CursorPressed;
						}
						else if (CursorHover != global::System.Windows.Forms.Cursors.Default && value == global::Norneto.Windows.Forms.ShowStates.Hover)
						{
							base.Cursor = CursorHover;
						}
						else
						{
							// Any state without its own non-default cursor returns to the saved
							// cursor.
							base.Cursor = oldCursor;
						}
					}
					showState = value;
					// Only a real state change triggers a repaint, and it is a repaint without a
					// new layout.
					UpdateView(null, false);
				}
			}
		}
        /// <summary>
        /// 当鼠标悬停(热跟踪)时，使用的光标。
        /// </summary>
		[Category("Norneto")]
		[Description("当鼠标悬停(热跟踪)时，使用的光标。")]
		[DefaultValue(typeof(global::System.Windows.Forms.Cursor), "Hand")]
		public global::System.Windows.Forms.Cursor CursorHover
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return iCursorHover;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (iCursorHover != value)
				{
					iCursorHover = value;
				}
			}
		}
        /// <summary>
        /// 当鼠标或键盘按下时，使用的光标。
        /// </summary>
		[Description("当鼠标或键盘按下时，使用的光标。")]
		[DefaultValue(typeof(global::System.Windows.Forms.Cursor), "WaitCursor")]
		[Category("Norneto")]
		public global::System.Windows.Forms.Cursor CursorPressed
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return iCursorPressed;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (iCursorPressed != value)
				{
					iCursorPressed = value;
				}
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseDown(global::System.Windows.Forms.MouseEventArgs e)
		{
			base.OnMouseDown(e);
			if (eablePaint == 0)
			{
				return;
			}
			Point point = new Point(e.X, e.Y);
			if (e.Button == MouseButtons.Left)
			{
				// Only a left press inside the client area starts the pressed state and records
				// where it started.
				if (ClientRectangle.Contains(point))
				{
					mouseDown = true;
					ptLocationWhenMouseDown = point;
					ShowState = global::Norneto.Windows.Forms.ShowStates.Pressed;
				}
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseMove(global::System.Windows.Forms.MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (eablePaint == 0)
			{
				return;
			}
			ptLocationInControl = new Point(e.X, e.Y);
			// While pressed, moving the pointer does not change the state, even outside the
			// control; the state is settled on mouse up.
			if (ShowState != global::Norneto.Windows.Forms.ShowStates.Pressed)
			{
				ShowState = (ClientRectangle.Contains(ptLocationInControl) ? global::Norneto.Windows.Forms.ShowStates.Hover : global::Norneto.Windows.Forms.ShowStates.Normal);
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseUp(global::System.Windows.Forms.MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (eablePaint == 0)
			{
				return;
			}
			if (e.Button == MouseButtons.Left)
			{
				mouseDown = false;
				// Uses the last moved-to position rather than the release point to choose Hover or
				// Normal.
				ShowState = (ClientRectangle.Contains(ptLocationInControl) ? global::Norneto.Windows.Forms.ShowStates.Hover : global::Norneto.Windows.Forms.ShowStates.Normal);
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseLeave(global::System.EventArgs e)
		{
			base.OnMouseLeave(e);
			if (eablePaint == 0)
			{
				return;
			}
			// Leaving the control cancels any press and clears the tracked position, so a later
			// OnClick is not forwarded.
			mouseDown = false;
			ptLocationInControl = Point.Empty;
			ShowState = global::Norneto.Windows.Forms.ShowStates.Normal;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnClick(global::System.EventArgs e)
		{
			if (eablePaint == 0)
			{
				return;
			}
			// The base click handling is reached only while a left press or Space is active.
			// Clicks from any other source do nothing here.
			if (mouseDown)
			{
				base.OnClick(e);
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnKeyDown(global::System.Windows.Forms.KeyEventArgs kevent)
		{
			base.OnKeyDown(kevent);
			// Only a bare Space press counts; KeyData with a modifier does not match. Repeated
			// key-down events are ignored while mouseDown is still set. This handler does not
			// check eablePaint.
			if (kevent.KeyData == global::System.Windows.Forms.Keys.Space && !mouseDown)
			{
				mouseDown = true;
				ShowState = global::Norneto.Windows.Forms.ShowStates.Pressed;
				// mouseDown is set just before this call so the gate in OnClick lets it through.
				OnClick(new global::System.EventArgs());
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnKeyUp(global::System.Windows.Forms.KeyEventArgs kevent)
		{
			if (kevent.KeyData == global::System.Windows.Forms.Keys.Space)
			{
				mouseDown = false;
				global::Norneto.Windows.Forms.ShowStates showStates;
				// After Space is released, the state is Hover only if the last pointer position is
				// known and inside the control.
				if (ptLocationInControl.IsEmpty || !ClientRectangle.Contains(ptLocationInControl))
				{
					showStates = global::Norneto.Windows.Forms.ShowStates.Normal;
				}
				else
				{
					showStates = global::Norneto.Windows.Forms.ShowStates.Hover;
				}
				ShowState = showStates;
			}
			base.OnKeyUp(kevent);
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnResize(global::System.EventArgs e)
		{
			base.OnResize(e);
			// Resizing always recomputes the box and caption rectangles, because both depend on
			// the client size.
			UpdateView(null, true);
		}
	}
}
