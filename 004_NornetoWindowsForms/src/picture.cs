/*
 * A Windows Forms control that stretches an image over its client area inside an optional border,
 * clipped to a rounded-corner path, and enlarges the image on hover. CalculateLayout builds the
 * image rectangle and border path, but only once paintCount shows a first paint has happened.
 * Until then, RedrawControl and the mouse handlers do nothing. Property setters go through
 * RedrawControl, which rebuilds the geometry when it changes and invalidates. Mouse events set
 * ShowState, which swaps the cursor and starts zoomTimer; each tick moves zoomOffset by one pixel
 * and repaints.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
   [DefaultProperty("Image")]
   public class Picture : Control, IPaintControl
   {
     private Image image;
     private int borderRadius;
     private BorderCornerMode borderCornerMode;
     private int borderWidth;
     private Color borderColor;
     /// <summary>
     /// Stays 0 until the first paint, and while 0 it blocks layout, redraws and mouse handling.
     /// The first paint sets it to 1, and the first self-paint after that sets it to 2. From then
     /// on each self-paint also calls PaintTransparentToTop.
     /// </summary>
     private int paintCount;
     /// <summary>
     /// The client area inset by BorderWidth on every side, or empty when there is no image.
     /// </summary>
     private RectangleF imageRect;
     /// <summary>
     /// Rebuilt by every CalculateLayout; used for clipping, border drawing and mouse hit tests,
     /// and disposed in Dispose.
     /// </summary>
     private GraphicsPath borderPath;
     /// <summary>
     /// Guards RedrawControl against being re-entered while it runs.
     /// </summary>
     private bool isRedrawing;
     /// <summary>
     /// True between BeginUpdate and EndUpdate; while set, RedrawControl returns without
     /// invalidating.
     /// </summary>
     internal bool isUpdating;
     private bool isMouseDown;
     private Point mouseDownPoint;
     private Point mousePoint;
     /// <summary>
     /// The cursor captured the first time ShowState changes with a non-default CursorHover; it is
     /// put back when the state returns to Normal.
     /// </summary>
     private Cursor defaultCursor;
     private ShowStates showState;
     private Cursor cursorHover;
     private Timer zoomTimer;
     /// <summary>
     /// Pixels added to each side of imageRect while zoomed; the timer moves it by one per tick.
     /// </summary>
     private float zoomOffset;
     private bool isZoomingIn;
     private float hoverZoomScale;

     public Picture()
     {
       euxAKTlfReyQfMkOtD.uq827QwVdN051ym1fd.ziE41smzd2V10();
       this.borderCornerMode = BorderCornerMode.All;
       this.borderWidth = 1;
       this.borderColor = Color.DarkGray;
       this.imageRect = RectangleF.Empty;
       this.cursorHover = Cursors.Hand;
       this.zoomTimer = new Timer();
       this.zoomOffset = 1f;
       this.isZoomingIn = true;
       this.hoverZoomScale = 1.1f;
       this.SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
       this.zoomTimer.Tick += this.ZoomTimer_Tick;
       // 16 ms gives roughly 60 zoom steps per second.
       this.zoomTimer.Interval = 16;
       base.BackColor = Color.Transparent;
     }

     [DefaultValue(typeof(Color), "Transparent")]
     [Browsable(false)]
     [Description("获取或设置控件的背景色。")]
     [Category("Norneto")]
     public override Color BackColor
     {
       get
       {
         // Always reports Transparent, whatever the setter stored in the base.
         return Color.Transparent;
       }
       set
       {
         base.BackColor = value;
       }
     }

     protected override Size DefaultSize
     {
       get
       {
         return new Size(160, 160);
       }
     }

     [Description("获取或设置控件显示的图片。")]
     [DefaultValue(null)]
     [Category("Norneto")]
     public Image Image
     {
       get
       {
         return this.image;
       }
       set
       {
         // Reference comparison: assigning the same Image object again skips the redraw.
         // Recalculation is needed because imageRect depends on whether an image is set.
         if (this.image != value)
         {
           this.image = value;
           this.RedrawControl(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(5658), true);
         }
       }
     }

     [Category("Norneto")]
     [Description("获取或设置控件边框圆角化半径。")]
     [DefaultValue(0)]
     public int BorderRadius
     {
       get
       {
         return this.borderRadius;
       }
       set
       {
         if (value < 0)
           value = 0;
         if (this.borderRadius != value)
         {
           this.borderRadius = value;
           this.RedrawControl(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(5688), true);
         }
       }
     }

     [DefaultValue(typeof(BorderCornerMode), "All")]
     [Description("获取或设置边框圆角化方向。")]
     [Category("Norneto")]
     public BorderCornerMode BorderCornerMode
     {
       get
       {
         return this.borderCornerMode;
       }
       set
       {
         if (this.borderCornerMode != value)
         {
           this.borderCornerMode = value;
           this.RedrawControl(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(5732), true);
         }
       }
     }

     [DefaultValue(1)]
     [Category("Norneto")]
     [Description("获取或设置控件边框的宽度。")]
     public int BorderWidth
     {
       get
       {
         return this.borderWidth;
       }
       set
       {
         if (value < 0)
           value = 0;
         if (this.borderWidth != value)
         {
           this.borderWidth = value;
           this.RedrawControl(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(5784), true);
         }
       }
     }

     [DefaultValue(typeof(Color), "DarkGray")]
     [Description("获取或设置控件外边框的颜色。")]
     [Category("Norneto")]
     public Color BorderColor
     {
       get
       {
         return this.borderColor;
       }
       set
       {
         if (this.borderColor != value)
         {
           this.borderColor = value;
           // A colour change needs no new geometry, so only a repaint is requested.
           this.RedrawControl(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(5826), false);
         }
       }
     }

     protected override void Dispose(bool disposing)
     {
       if (disposing && this.borderPath != null)
       {
         this.borderPath.Dispose();
         this.borderPath = (GraphicsPath) null;
       }
       base.Dispose(disposing);
     }

     public void PaintControl(bool isPaintSelf, PaintEventArgs e)
     {
       Graphics g = e.Graphics;
       try
       {
         // Covers the case where PaintControl runs before any background paint has computed the
         // layout.
         if (this.paintCount == 0)
         {
           ++this.paintCount;
           this.CalculateLayout();
         }
         this.PaintImage(g);
         this.PaintBorder(g);
         // Paints not made by the control itself stop after the image and border.
         if (!isPaintSelf || this.paintCount < 1)
           return;
         if (this.paintCount == 1)
         {
           ++this.paintCount;
         }
         else
         {
           PublicFuntion.PaintTransparentToTop((Control) this);
         }

       }
       catch (Exception ex)
       {
         // A failure while painting is drawn into the control instead of being thrown out of the
         // paint handler.
         Renderer.Exception(g, ex, this.BackColor);
       }
     }

     protected override void OnPaint(PaintEventArgs e)
     {
       this.PaintControl(true, e);
     }

     protected override void OnPaintBackground(PaintEventArgs pevent)
     {
       base.OnPaintBackground(pevent);
       if (this.paintCount == 0)
       {
         ++this.paintCount;
         this.CalculateLayout();
       }
       RectangleF rectangleF = pevent.Graphics.ClipBounds;
       // Clips the transparent background taken from controls underneath to the border shape, then
       // restores the clip bounds saved before.
       pevent.Graphics.SetClip(this.GetBorderPath());
       PublicFuntion.PaintTransparentFromBottom((Control) this, pevent);
       pevent.Graphics.SetClip(rectangleF);
     }

     private GraphicsPath GetBorderPath()
     {
       // Before the first layout, an empty path is returned so callers can clip and hit-test
       // without a null check.
       if (this.borderPath != null)
         return this.borderPath;
       return Renderer.GraphicsPathEmpty;
     }

     internal void RedrawControl(string reason, bool recalculate)
     {
       this.RedrawControl(reason, Rectangle.Empty, recalculate);
     }

     internal void RedrawControl(string reason, Rectangle area, bool recalculate)
     {
       // Skipped before the first paint, during re-entry, between BeginUpdate and EndUpdate, and
       // when the client area is empty.
       if (this.paintCount == 0 || this.isRedrawing || (this.isUpdating || this.ClientRectangle.IsEmpty))
         return;
       this.isRedrawing = true;
       if (string.IsNullOrEmpty(reason))
         reason = frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(1554);
       if (recalculate)
         this.CalculateLayout();
       // After a recalculation the whole control is invalidated because the path may have moved.
       // Otherwise only the given area is, without child controls.
       if (area == Rectangle.Empty || recalculate)
         this.Invalidate();
       else
         this.Invalidate(area, false);
       this.isRedrawing = false;
     }

     public void BeginUpdate()
     {
       this.isUpdating = true;
     }

     public void EndUpdate()
     {
       this.isUpdating = false;
       // One full recalculation and repaint applies everything changed during the batch.
       this.RedrawControl(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(5868), true);
     }

     private void CalculateLayout()
     {
       if (this.paintCount == 0)
         return;
       if (this.Image == null)
         this.imageRect = (RectangleF) Rectangle.Empty;
       else
         this.imageRect = new RectangleF((float) (this.ClientRectangle.Left + this.BorderWidth), (float) (this.ClientRectangle.Top + this.BorderWidth), (float) this.ClientRectangle.Width - 2f * (float) this.BorderWidth, (float) (this.ClientRectangle.Height - 2 * this.BorderWidth));
       RectangleF rect = (RectangleF) this.ClientRectangle;
       // Moves the path inward by half the border width: width 4 on 160x160 gives (2, 2, 156,
       // 156). The 1 px reduction below then makes it 155x155.
       if (this.BorderWidth > 1)
       {
         rect.X += (float) this.BorderWidth / 2f;
         rect.Y += (float) this.BorderWidth / 2f;
         rect.Width -= (float) this.BorderWidth;
         rect.Height -= (float) this.BorderWidth;
       }
       // Pulls the right and bottom edges onto the last pixel column and row; for BorderWidth 1 on
       // 160x160 the path rectangle is (0, 0, 159, 159).
       rect.Width -= 1f;
       rect.Height -= 1f;
       this.borderPath = Renderer.CreateCornerPath(rect, this.BorderRadius, this.BorderCornerMode);
     }

     private void PaintImage(Graphics graphics)
     {
       if (this.Image == null)
         return;
       // The border can use up the whole client area; for example, BorderWidth 80 on a width of
       // 160 leaves an image width of 0.
       if ((double) this.imageRect.Width <= 0.0 || (double) this.imageRect.Height <= 0.0)
         return;
       RectangleF clipBounds = graphics.ClipBounds;
       graphics.SetClip(this.GetBorderPath());
       // Grows the destination by zoomOffset on each side while the border-path clip hides the
       // overflow. With imageRect 152 wide and offset 8, the image is drawn 168 wide with 8 px cut
       // off each side.
       if ((double) this.HoverZoomScale > 1.0)
       {
         RectangleF destRect = this.imageRect;
         destRect.X -= this.zoomOffset;
         destRect.Y -= this.zoomOffset;
         destRect.Width += 2f * this.zoomOffset;
         destRect.Height += 2f * this.zoomOffset;
         graphics.DrawImage(this.Image, destRect);
       }
       else
         graphics.DrawImage(this.Image, this.imageRect);
       graphics.SetClip(clipBounds);
     }

     private void PaintBorder(Graphics graphics)
     {
       // Width 0 means no border is drawn at all.
       if (this.BorderWidth == 0)
         return;
       Renderer.DrawBorder(graphics, this.GetBorderPath(), this.BorderColor, this.BorderWidth);
     }

     [DefaultValue(typeof(ShowStates), "Normal")]
     internal ShowStates ShowState
     {
       get
       {
         return this.showState;
       }
       set
       {
         if (this.showState == value)
           return;
         // Cursor swapping only happens when CursorHover is not Default. The first such change
         // remembers the current cursor so it can be restored.
         if (this.CursorHover != Cursors.Default)
         {
           if (this.defaultCursor == (Cursor) null)
             this.defaultCursor = this.Cursor;
           if (value == ShowStates.Hover || value == ShowStates.Pressed)
             this.Cursor = this.CursorHover;
           else
             this.Cursor = this.defaultCursor;
         }
         ShowStates previousState = this.showState;
         this.showState = value;
         if ((double) this.HoverZoomScale > 1.0)
         {
           // Zoom-in only starts when leaving Normal, so moving between Hover and Pressed does not
           // restart the animation. Zoom-out continues down from whatever offset was reached.
           if ((value == ShowStates.Hover || value == ShowStates.Pressed) && previousState == ShowStates.Normal)
           {
             this.zoomOffset = 1f;
             this.isZoomingIn = true;
             this.zoomTimer.Start();
           }
           if (value == ShowStates.Normal && (previousState == ShowStates.Hover || previousState == ShowStates.Pressed))
           {
             this.isZoomingIn = false;
             this.zoomTimer.Start();
           }
         }
         this.RedrawControl(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(5910), false);
       }
     }

     [DefaultValue(typeof(Cursor), "Hand")]
     [Description("当鼠标悬停(热跟踪)和鼠标按下时，使用的光标。")]
     [Category("Norneto")]
     public Cursor CursorHover
     {
       get
       {
         return this.cursorHover;
       }
       set
       {
         if (this.cursorHover == value)
           return;
         this.cursorHover = value;
       }
     }

     protected override void OnMouseDown(MouseEventArgs e)
     {
       base.OnMouseDown(e);
       if (this.paintCount == 0)
         return;
       Point p = new Point(e.X, e.Y);
       // Only left presses inside the border path count, so presses in the cut-off rounded corners
       // are ignored.
       if (e.Button != MouseButtons.Left || !this.GetBorderPath().IsVisible(p))
         return;
       this.isMouseDown = true;
       this.mouseDownPoint = p;
       this.ShowState = ShowStates.Pressed;
     }

     protected override void OnMouseMove(MouseEventArgs e)
     {
       base.OnMouseMove(e);
       if (this.paintCount == 0)
         return;
       this.mousePoint = new Point(e.X, e.Y);
       // While pressed, the state stays Pressed even if the pointer leaves the shape, until the
       // button is released.
       if (this.ShowState == ShowStates.Pressed)
         return;
       this.ShowState = this.GetBorderPath().IsVisible(this.mousePoint) ? ShowStates.Hover : ShowStates.Normal;
     }

     protected override void OnMouseUp(MouseEventArgs e)
     {
       base.OnMouseUp(e);
       if (this.paintCount == 0)
         return;
       Point point = new Point(e.X, e.Y);
       if (e.Button != MouseButtons.Left)
         return;
       this.isMouseDown = false;
       this.ShowState = this.GetBorderPath().IsVisible(point) ? ShowStates.Hover : ShowStates.Normal;
     }

     protected override void OnMouseLeave(EventArgs e)
     {
       base.OnMouseLeave(e);
       if (this.paintCount == 0)
         return;
       this.ShowState = ShowStates.Normal;
     }

     protected override void OnClick(EventArgs e)
     {
       if (this.paintCount == 0)
         return;
       // Click is raised only if the last position seen by OnMouseMove lies inside the shape, so
       // clicks in the cut-off corners are swallowed.
       if (this.GetBorderPath().IsVisible(this.mousePoint))
         base.OnClick(e);
     }

     protected override void OnResize(EventArgs e)
     {
       base.OnResize(e);
       // The layout depends on ClientRectangle, so every resize rebuilds the geometry.
       this.RedrawControl(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(5948), true);
     }

     [Category("Norneto")]
     [Description("获取或设置当鼠标停留时(热跟踪时)，图片的缩放比例，范围值1到1.5。")]
     [DefaultValue(1.1f)]
     public float HoverZoomScale
     {
       get
       {
         return this.hoverZoomScale;
       }
       set
       {
         // Clamped to the range 1 to 1.5. A value of 1 turns the zoom off, because ShowState and
         // PaintImage only zoom when it is above 1.
         if ((double) value < 1.0)
           value = 1f;
         if ((double) value > 1.5)
           value = 1.5f;
         if ((double) this.hoverZoomScale == (double) value)
           return;
         this.hoverZoomScale = value;
       }
     }

     private void ZoomTimer_Tick(object sender, EventArgs e)
     {
       if (this.isZoomingIn)
       {
         // The maximum offset is (scale - 1) * width / 2. With scale 1.1 and width 160 that is 8
         // px per side, so the image grows by 16 px (10%). Starting from 1, it gets there after 7
         // ticks.
         if ((double) this.zoomOffset >= ((double) this.HoverZoomScale - 1.0) * (double) this.DisplayRectangle.Width / 2.0)
           this.zoomTimer.Stop();
         else
           ++this.zoomOffset;
       }
       else if ((double) this.zoomOffset <= 0.0)
       {
         // Zoom-out stops once the offset reaches 0, where the drawn image matches imageRect.
         this.zoomTimer.Stop();
       }
       else
       {
         --this.zoomOffset;
       }
       // Repaints after every tick, including the tick that stops the timer.
       this.RedrawControl(frblUhOClY78B8N077.tXRO532ohCAJ29VbKe.nqm0MxnY43(5988), false);
     }
   }
}
