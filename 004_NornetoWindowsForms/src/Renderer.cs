using System;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// This is all renderer for all ux element.
    /// </summary>
    public class Renderer
    {
        #region -- Private Static Var --
        /// <summary>
        /// One pen and one brush are shared by every drawing call in the process. GetPen and
        /// GetBrush hand out these same instances each time and recolor them, so they are never
        /// disposed per call.
        /// </summary>
        private static Pen penBlack = new Pen(Color.Black);
        private static SolidBrush brushWhite = new SolidBrush(Color.White);
        #endregion

        #region -- Pen And Brush --

        /// <summary>
        /// This function help us to get pen.
        ///
        /// It's very important to dispose GDI+ resource
        /// but .NET Framework invoke this function frequently
        /// If we dispose object, it's very recourse-consuming
        /// for CPU
        ///
        /// In this way I have using a static, so it avoid invoke GC.Dispose
        /// </summary>
        /// <param name="color"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static Pen GetPen(Color color, float width = 1)
        {
            // The shared pen is recolored and resized in place, and the same instance is returned
            // on every call. Use it before the next GetPen call, because that call changes what an
            // earlier caller holds. The width also stays set afterwards, so a later caller that
            // omits width gets 1 again only because the default parameter resets it.
            penBlack.Color = color;
            penBlack.Width = width;

            return penBlack;
        }

        /// <summary>
        ///  This function help us to get brush.
        ///
        /// It's very important to dispose GDI+ resource
        /// but .NET Framework invoke this function frequently
        /// If we dispose object, it's very recourse-consuming
        /// for CPU
        ///
        /// In this way I have using a static, so it avoid 
        /// invoke GC.Dispose
        /// </summary>
        /// <param name="color"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static Brush GetBrush(Color color)
        {
            // Same rule as GetPen: the one shared brush is recolored and returned. Any brush
            // obtained earlier now paints in this color too, so fill with it right away.
            brushWhite.Color = color;
            return brushWhite;
        }

        #endregion

        #region -- Graphics Path --

        /// <summary>
        /// Get empty graphics path
        /// NO NEED INVOKE DISPOSE
        /// </summary>
        public static GraphicsPath GraphicsPathEmpty = new GraphicsPath();

        #endregion

        #region -- DrawControlBorder --

        /// <summary>
        /// Draw control border
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="width"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawControlBorder(Graphics g, RectangleF r, Color color, int width = 1)
        {
            // The same guard is repeated in each side method. A rectangle no wider or taller than
            // the border has no inside left, so nothing is drawn. For example, a 1x1 rectangle
            // with width 1 is skipped.
            if (r.Width <= width || r.Height <= width)
            {
                return;
            }

            // The four strips overlap at the corners. With a solid color this gives the same
            // result, but with a translucent color the corner pixels are painted twice and come
            // out darker.
            DrawControlBorderLeft(g, r, color, width);
            DrawControlBorderRight(g, r, color, width);
            DrawControlBorderTop(g, r, color, width);
            DrawControlBorderBottom(g, r, color, width);
        }

        /// <summary>
        /// Draw control border
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="width"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawControlBorderLeft(Graphics g, RectangleF r, Color color, int width = 1)
        {
            if (r.Width <= width || r.Height <= width)
            {
                return;
            }

            // This is filled as a rectangle rather than drawn with a pen, so the strip lies fully
            // inside r and covers exactly width pixels from the left edge.
            g.FillRectangle(GetBrush(color), r.Left, r.Top, width, r.Height);
        }

        /// <summary>
        /// Draw control border
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="width"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawControlBorderRight(Graphics g, RectangleF r, Color color, int width = 1)
        {
            if (r.Width <= width || r.Height <= width)
            {
                return;
            }

            // Right - width keeps the strip inside r. For example, Right 100 and width 2 fill x 98
            // to 100.
            g.FillRectangle(GetBrush(color), r.Right - width, r.Top, width, r.Height);
        }

        /// <summary>
        /// Draw control border
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="width"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawControlBorderTop(Graphics g, RectangleF r, Color color, int width = 1)
        {
            if (r.Width <= width || r.Height <= width)
            {
                return;
            }

            g.FillRectangle(GetBrush(color), r.Left, r.Top, r.Width, width);
        }

        /// <summary>
        /// Draw control border
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="width"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawControlBorderBottom(Graphics g, RectangleF r, Color color, int width = 1)
        {
            if (r.Width <= width || r.Height <= width)
            {
                return;
            }

            // Bottom - width keeps the strip inside r, in the same way as the right edge.
            g.FillRectangle(GetBrush(color), r.Left, r.Bottom - width, r.Width, width);
        }

        #endregion

        #region -- DrawBorder --

        /// <summary>
        /// This function help us to draw border for rectangle
        /// 
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawBorder(Graphics g, RectangleF r, Color color)
        {
            // DrawRectangle with a one-pixel pen covers Width + 1 by Height + 1 pixels. A
            // rectangle of 10x10 at 0,0 is outlined out to x = 10, which is one past r.Right - 1.
            if (r.Width <= 0 || r.Height <= 0)
            {
                return;
            }

            g.DrawRectangle(GetPen(color), r.X, r.Y, r.Width, r.Height);
        }

        /// <summary>
        /// This function help us to draw border for rectangle
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="radius"></param>
        /// <param name="cornerMode"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawBorder(Graphics g, Rectangle r, Color color, float radius,
            BorderCornerMode cornerMode)
        {
            // The rectangle must be at least 2x2, because 1 is taken off below and a zero-sized
            // path would follow.
            if (r.Width <= 1 || r.Height <= 1)
            {
                return;
            }

            // Taking 1 off the width and height makes the path's right and bottom strokes land on
            // the last pixel row and column inside the original r. This matches how DrawRectangle
            // outlines Width + 1 pixels.
            r.Width -= 1;
            r.Height -= 1;

            // The path is created here and disposed here. The path overload of DrawBorder does not
            // take ownership of it.
            using (var path = CreateCornerPath(r, radius, cornerMode))
            {
                DrawBorder(g, path, color);
            }
        }

        /// <summary>
        /// This function help us to draw border
        /// </summary>
        /// <param name="g"></param>
        /// <param name="path"></param>
        /// <param name="color"></param>
        /// <param name="width"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawBorder(Graphics g, GraphicsPath path, Color color, int width = 1)
        {
            // Antialiasing is turned on only for this stroke, and the caller's mode is put back
            // afterwards. Later drawing on the same Graphics therefore keeps its own setting.
            var smoothingMode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;

            g.DrawPath(GetPen(color, width), path);

            g.SmoothingMode = smoothingMode;
        }

        #endregion

        #region -- FillRectangle --

        /// <summary>
        /// This function help us to fill rectangle
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void FillRectangle(Graphics g, RectangleF r, Color color)
        {
            // An empty or inverted rectangle is skipped before it reaches GDI+.
            if (r.Width <= 0 || r.Height <= 0)
            {
                return;
            }

            g.FillRectangle(GetBrush(color), r);
        }

        /// <summary>
        /// This function help us to expand 1px and fill rectangle
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void FillRectangleExpand(Graphics g, RectangleF r, Color color)
        {
            // This grows the fill by one pixel so it covers the same Width + 1 by Height + 1 area
            // that DrawBorder outlines on the same rectangle.
            r.Width += 1;
            r.Height += 1;
            FillRectangle(g, r, color);
        }

        #endregion

        #region -- FillPath --

        /// <summary>
        /// This function help us to fill path
        /// </summary>
        /// <param name="g"></param>
        /// <param name="path"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void FillPath(Graphics g, GraphicsPath path, Color color)
        {
            // Antialiasing is turned on only for this fill, and the caller's mode is restored
            // afterwards.
            var smoothingMode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;

            g.FillPath(GetBrush(color), path);

            g.SmoothingMode = smoothingMode;
        }

        #endregion

        #region -- DrawCloseBox --

        /// <summary>
        /// This function help us to draw close box with height:width = 1:1
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawCloseBox(Graphics g, Rectangle r, Color color)
        {
            // The remainder says whether the height is even. An even height has no single middle
            // pixel row, so one row is dropped to move the center up. For example, Height 20
            // becomes 19, and y = Top + 9 instead of Top + 10.
            var mod1 = 0;
            Math.DivRem(r.Height, 2, out mod1);

            if (mod1 == 0)
            {
                r.Height = r.Height - 1;
            }

            // Integer division rounds the center down. The cross then spans a fixed 12 pixels
            // (range 6 each way) whatever the size of r, so r only positions it.
            var x = r.Left + r.Width / 2;
            var y = r.Top + r.Height / 2;
            var range = 6;

            g.DrawLine(GetPen(color, 2), x - range, y - range, x + range, y + range);
            g.DrawLine(GetPen(color, 2), x + range, y - range, x - range, y + range);
        }

        #endregion

        #region -- DrawMaximizeBox --

        /// <summary>
        /// This function help us to draw maximize box
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawMaximizeBox(Graphics g, Rectangle r, Color color)
        {
            // Float division keeps a half-pixel center for odd sizes. The box is a fixed 10x10
            // square (range 5) around that center.
            var x = r.Left + r.Width / 2f;
            var y = r.Top + r.Height / 2f;
            var range = 5f;

            g.DrawRectangle(GetPen(color, 2), x - range, y - range, 2 * range, 2 * range);
        }

        #endregion

        #region -- DrawMinimize --

        /// <summary>
        /// This function help us to draw minimize box
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawMinimizeBox(Graphics g, Rectangle r, Color color)
        {
            var x = r.Left + r.Width / 2f;
            var y = r.Top + r.Height / 2f;
            // The bar is a fixed 10 pixels wide, drawn on the vertical center line of r.
            var range = 5f;

            g.DrawLine(GetPen(color, 2), x - range, y, x + range, y);
        }

        #endregion

        #region -- DrawDropDownButton --

        /// <summary>
        /// This function help us to draw drop down button (custom style)
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawDropDownButton(Graphics g, Rectangle r, Color color)
        {
            var oldSmoothingMode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;

            var x = r.Left + r.Width / 2f;
            // Subtracting 1 lifts the glyph so the bar plus triangle sit about centered. The bar
            // is 4 pixels above the triangle's base, and the triangle is 12 wide and 9 tall (1.5 ×
            // 6).
            var y = r.Top + r.Height / 2f - 1;
            var avarage = 6f;

            g.DrawLine(GetPen(color, 2), x - avarage, y - 4, x + avarage, y - 4);
            g.FillPolygon(GetBrush(color), new PointF[] { 
                new PointF(x - avarage, y), 
                new PointF(x + avarage, y), 
                new PointF(x, y + 1.5f * avarage),
            });

            g.SmoothingMode = oldSmoothingMode;
        }

        #endregion

        #region -- DrawArrowUp,DrawArrowDown,DrawArrowLeftDrawArrowRight --

        /// <summary>
        /// This function help us to draw arrow
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="w"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawArrowUp(Graphics g, Rectangle r, Color color, float w)
        {
            var oldSmoothingMode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;

            var x = r.Left + r.Width / 2f;
            var y = r.Top + r.Height / 2f;
            // The legs reach one pixel further out than w on each side, which widens the chevron
            // slightly. For example, with w 4 and center 8,8 the tip is at 8,4 and the feet are at
            // 3,12 and 13,12.
            g.DrawLine(GetPen(color, 2), x, y - w, x - w - 1, y + w);
            g.DrawLine(GetPen(color, 2), x, y - w, x + w + 1, y + w);

            g.SmoothingMode = oldSmoothingMode;
        }

        /// <summary>
        /// This function help us to draw arrow
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="w"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawArrowDown(Graphics g, Rectangle r, Color color, float w)
        {
            var oldSmoothingMode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;

            var x = r.Left + r.Width / 2f;
            var y = r.Top + r.Height / 2f;
            // This mirrors DrawArrowUp, with the tip at y + w and the feet at y - w.
            g.DrawLine(GetPen(color, 2), x, y + w, x - w - 1, y - w);
            g.DrawLine(GetPen(color, 2), x, y + w, x + w + 1, y - w);

            g.SmoothingMode = oldSmoothingMode;
        }

        /// <summary>
        /// This function help us to draw arrow
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="w"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawArrowLeft(Graphics g, Rectangle r, Color color, float w)
        {
            var x = r.Left + r.Width / 2f;
            var y = r.Top + r.Height / 2f;

            var oldSmoothingMode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;

            // The chevron points left, with the tip at x - w and the arms one pixel past w
            // vertically.
            g.DrawLine(GetPen(color, 2), x - w, y, x + w, y - w - 1);
            g.DrawLine(GetPen(color, 2), x - w, y, x + w, y + w + 1);

            g.SmoothingMode = oldSmoothingMode;
        }

        /// <summary>
        /// This function help us to draw arrow
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        /// <param name="w"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawArrowRight(Graphics g, Rectangle r, Color color, float w)
        {
            var x = r.Left + r.Width / 2f;
            var y = r.Top + r.Height / 2f;

            var oldSmoothingMode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;

            // The chevron points right, with the tip at x + w, mirroring DrawArrowLeft.
            g.DrawLine(GetPen(color, 2), x + w, y, x - w, y - w - 1);
            g.DrawLine(GetPen(color, 2), x + w, y, x - w, y + w + 1);

            g.SmoothingMode = oldSmoothingMode;
        }

        #endregion

        #region -- DrawCheckBoxState --

        /// <summary>
        /// This function help us to draw checked state check box
        /// </summary>
        /// <param name="g"></param>
        /// <param name="state">Check state</param>
        /// <param name="bound">The check box bound</param>
        /// <param name="foreColor">The fore color</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawCheckBoxState(Graphics g, CheckState state, RectangleF bound, Color foreColor)
        {
            // The padding keeps the glyph 3 pixels inside the box. Unchecked draws nothing.
            var padding = 3f;
            if (state == CheckState.Checked)
            {
                var old = g.SmoothingMode;
                g.SmoothingMode = SmoothingMode.AntiAlias;

                //this function help us to draw a check line
                //which width is 2
                var p1 = new PointF(
                    bound.X + padding,
                    bound.Y + bound.Height / 2f);
                // In a 16x16 box at 0,0 the check points are p1 3,8, then p2 7,12, then p3 13,3.
                // The -1 moves the bottom of the check left and up by one pixel.
                var p2 = new PointF(
                    bound.Left + bound.Width / 2f - 1,
                    bound.Bottom - padding - 1);
                var p3 = new PointF(
                    bound.Right - padding,
                    bound.Top + padding);
                // Both strokes use the one pen fetched here. No other GetPen call comes between
                // them, so both get the same color and width 2.
                var pen = GetPen(foreColor, 2);
                g.DrawLine(pen, p1, p2);
                g.DrawLine(pen, p2, p3);

                g.SmoothingMode = old;
            }
            else if (state == CheckState.Indeterminate)
            {
                // This is an inner square inset by padding + 1 on the top and left, and by padding
                // + 1 on the right and bottom. A 16x16 box at 0,0 gives 4,4 with size 8x8, and a
                // box of 8 or less gives a size of 0 or less, which FillRectangle skips.
                var rr = new RectangleF(
                    bound.Left + padding + 1,
                    bound.Top + padding + 1,
                    bound.Right - padding - (bound.Left + padding + 1) - 1,
                    bound.Bottom - padding - (bound.Top + padding + 1) - 1
                    );

                //this function help us to draw indeterminate box
                FillRectangle(g, rr, foreColor);
            }
        }

        #endregion

        #region -- DrawRibbon: Normal --

        /// <summary>
        /// This function help us to draw normal ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormal(Graphics g, Rectangle r)
        {
            // These overloads only supply the default colors and scale. All the drawing happens in
            // DrawRibbonNormal1.
            DrawRibbonNormal1(g, r, Game3D.GetNormalTopBegin(), Game3D.GetNormalTopEnd(),
                Game3D.GetNormalBottomBegin(), Game3D.GetNormalBottomEnd(), Internal.FactorSetting.GetFactor());
        }

        /// <summary>
        /// This function help us to draw normal ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="heightScale"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormal(Graphics g, Rectangle r, float heightScale)
        {
            DrawRibbonNormal1(g, r, Game3D.GetNormalTopBegin(), Game3D.GetNormalTopEnd(),
                Game3D.GetNormalBottomBegin(),
                Game3D.GetNormalBottomEnd(), heightScale);
        }

        /// <summary>
        /// This function help us to draw normal ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="ribbon"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormal(Graphics g, Rectangle r, RibbonNormal ribbon)
        {
            DrawRibbonNormal1(g, r, ribbon.TopBegin, ribbon.TopEnd, ribbon.BottomBegin, ribbon.BottomEnd, ribbon.Scale);
        }

        /// <summary>
        /// This function help us to draw normal ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="beginColorTop"></param>
        /// <param name="endColorTop"></param>
        /// <param name="beginColorBottom"></param>
        /// <param name="endColorBottom" />
        /// <param name="scale"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static void DrawRibbonNormal1(Graphics g, Rectangle r, Color beginColorTop, Color endColorTop,
            Color beginColorBottom, Color endColorBottom, float scale)
        {
            if (r.Width <= 0 || r.Height <= 0)
            {
                return;
            }

            // scale is the fraction of the height given to the top band. Convert.ToInt32 rounds
            // halves to even, so Height 25 with scale 0.5 gives 12.5, which rounds to a 12-pixel
            // top band and a 13-pixel bottom band. A scale above 1 pushes the band past r, and the
            // intersection with r below clips it back.
            var topRectangle = Rectangle.FromLTRB(r.Left, r.Top,
                r.Right, r.Top + Convert.ToInt32((double)r.Height * scale));

            // The bottom band starts exactly where the top band ends, so the two fills neither
            // overlap nor leave a gap.
            var bottomRectangle = Rectangle.FromLTRB(r.Left, topRectangle.Bottom,
                r.Right, r.Bottom);

            //top rectangle gradient
            using (var brush = new LinearGradientBrush(
                topRectangle, beginColorTop, endColorTop, LinearGradientMode.Vertical))
            {

                // TileFlipXY mirrors the gradient past its rectangle instead of restarting it.
                // This avoids the one-pixel color seam that GDI+ gradients can show at their edge
                // rows.
                brush.WrapMode = WrapMode.TileFlipXY;

                // The fill is clipped to r so that a top band taller than r cannot paint outside
                // it.
                using (var region1 = new Region(r))
                using (var region2 = new Region(topRectangle))
                {
                    region2.Intersect(region1);
                    g.FillRegion(brush, region2);
                }
            }

            //bottom rectangle gradient
            using (var brush = new LinearGradientBrush(
                bottomRectangle, beginColorBottom, endColorBottom, LinearGradientMode.Vertical))
            {
                brush.WrapMode = WrapMode.TileFlipXY;
                using (var region1 = new Region(r))
                using (var region2 = new Region(bottomRectangle))
                {
                    region2.Intersect(region1);
                    g.FillRegion(brush, region2);
                }
            }
        }

        #endregion

        #region -- DrawRibbon: Light --

        /// <summary>
        /// This function help us to draw light ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonLight(Graphics g, Rectangle r, RibbonNormal ribbon)
        {
            DrawRibbonLight(g, r, 0, BorderCornerMode.All, ribbon.TopBegin, ribbon.TopEnd,
                ribbon.BottomBegin, ribbon.BottomEnd, ribbon.Scale);
        }

        /// <summary>
        /// This function help us to draw light ribbon
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="beginColorTop"></param>
        /// <param name="endColorTop"></param>
        /// <param name="beginColorBottom"></param>
        /// <param name="endColorBottom"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static void DrawRibbonLight(Graphics g, Rectangle r, float radius, BorderCornerMode cornerMode, 
            Color beginColorTop,
            Color endColorTop, Color beginColorBottom, Color endColorBottom, float scale)
        {
            // At least 2x2 is needed, because the inner rectangle below is one pixel smaller on
            // each axis.
            if (r.Width <= 1 || r.Height <= 1)
            {
                return;
            }

            // r2 is one pixel smaller so the rounded fill lines up with a border drawn by
            // DrawBorder on the same r, which also takes 1 off.
            var r2 = Rectangle.FromLTRB(r.Left, r.Top, r.Right - 1, r.Bottom - 1);
            // The band height is taken from the full r.Height, but the right edge from r2.
            var topRectangle = Rectangle.FromLTRB(r.Left, r.Top,
            r.Right - 1, r.Top + Convert.ToInt32((double)r.Height * scale));

            //fill background
            var path = CreateCornerPath(r2, radius, cornerMode);
            // A solid base in the top begin color is laid down first. The shine and band below are
            // clipped to this same path and drawn over it.
            using (var brushSolid = new SolidBrush(beginColorTop))
            {
                g.FillPath(brushSolid, path);
            }

            using (var pathShine = new GraphicsPath())
            {
                // The ellipse is twice the height of r2, so only its upper half falls on the
                // control. The intersection with path then keeps a dome that is brightest toward
                // the bottom center.
                pathShine.AddEllipse(new Rectangle(r2.Left, r2.Top, r2.Width, r2.Height + r2.Height));
                pathShine.CloseFigure();
                using (var brushShine = new PathGradientBrush(pathShine))
                {
                    brushShine.WrapMode = WrapMode.Clamp;

                    // Integer division here rounds the center down for odd widths. The center sits
                    // on the bottom edge of r, the middle of the doubled ellipse's visible part.
                    brushShine.CenterPoint = new PointF(Convert.ToSingle(r.Left + r.Width / 2),
                        Convert.ToSingle(r.Bottom));

                    // The glow blends from the surround color at the ellipse rim to the center
                    // color at the bottom middle.
                    brushShine.CenterColor = endColorTop;
                    brushShine.SurroundColors = new Color[] { beginColorTop };

                    var blend = new Blend(3);

                    blend.Factors = new float[] { 0, 0.8f, 0 };

                    blend.Positions = new float[] { 0, 0.3f, 1 };

                    using (var region1 = new Region(path))
                    using (var region2 = new Region(pathShine))
                    {
                        region2.Intersect(region1);
                        g.FillRegion(brushShine, region2);
                    }
                }
            }

            //draw top rectangle gradient

            using (var pathTop = CreateCornerPath(topRectangle, radius, BorderCornerMode.Top))
            using (var brush = new LinearGradientBrush(
                topRectangle, beginColorBottom, endColorBottom, 90))
            {
                brush.WrapMode = WrapMode.TileFlipXY;

                // The band is clipped to the outer path so that it cannot stick out past rounded
                // side corners.
                using (var region1 = new Region(path))
                using (var region2 = new Region(pathTop))
                {
                    region2.Intersect(region1);
                    g.FillRegion(brush, region2);
                }
            }

            // The path is disposed by hand at the end, rather than in a using block, because all
            // three fills above use it.
            path.Dispose();
        }

        #endregion

        #region -- DrawRibbon: Hot --

        /// <summary>
        /// This is default style for ribbon hot
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonHot(Graphics g, Rectangle r)
        {
            // The parameterless overloads draw square corners (radius 0). The RibbonNormal
            // overload of DrawRibbonLight passes All, which CreateCornerPath also turns into a
            // rectangle when the radius is 0.
            DrawRibbonHot(g, r, 0, BorderCornerMode.None);
        }

        /// <summary>
        /// This is default style for ribbon hot
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="ribbon"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonHot(Graphics g, Rectangle r, RibbonHover ribbon)
        {
            DrawRibbonLight(g, r, 0, BorderCornerMode.None, ribbon.TopBegin, ribbon.TopEnd,
                ribbon.BottomBegin, ribbon.BottomEnd, ribbon.Scale);
        }

        /// <summary>
        /// This function help us to draw hot ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonHot(Graphics g, Rectangle r, float radius, BorderCornerMode cornerMode)
        {
            DrawRibbonLight(g, r, radius, cornerMode, Game3D.GetHoverTopBegin(), Game3D.GetHoverTopEnd(),
                Game3D.GetHoverBottomBegin(), Game3D.GetHoverBottomEnd(), Internal.FactorSetting.GetFactor());
        }

        #endregion

        #region -- DrawRibbon: Pressed --

        /// <summary>
        /// This is default style for ribbon pressed
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonPressed(Graphics g, Rectangle r)
        {
            DrawRibbonPressed(g, r, 0, BorderCornerMode.None);
        }

        /// <summary>
        /// This is default style for ribbon pressed
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="ribbon"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonPressed(Graphics g, Rectangle r, RibbonPressed ribbon)
        {
            DrawRibbonLight(g, r, 0, BorderCornerMode.None, ribbon.TopBegin, ribbon.TopEnd,
                ribbon.BottomBegin, ribbon.BottomEnd, ribbon.Scale);
        }

        /// <summary>
        /// This function help us to draw pressed ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonPressed(Graphics g, Rectangle r, float radius, BorderCornerMode cornerMode)
        {
            DrawRibbonLight(g, r, radius, cornerMode, Game3D.GetPressedTopBegin(), Game3D.GetPressedTopEnd(),
                Game3D.GetPressedBottomBegin(), Game3D.GetPressedBottomEnd(), Internal.FactorSetting.GetFactor());
        }

        #endregion

        #region -- DrawRibbon: Disabled --

        /// <summary>
        /// This is default style for ribbon disabled
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonDisabled(Graphics g, Rectangle r)
        {
            DrawRibbonDisabled(g, r, 0, BorderCornerMode.None);
        }

        /// <summary>
        /// This function help us to draw disabled ribbon        
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonDisabled(Graphics g, Rectangle r, float radius, BorderCornerMode cornerMode)
        {
            DrawRibbonLight(g, r, radius, cornerMode, Game3D.GetDisabledTopBegin(), Game3D.GetDisabledTopEnd(),
                Game3D.GetDisabledBottomBegin(), Game3D.GetDisabledBottomEnd(), Internal.FactorSetting.GetFactor());
        }

        #endregion

        #region -- Draw Ribbon With GraphicsPath --

        /// <summary>
        /// This function help us to draw normal ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="path"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormal(Graphics g, Rectangle r, GraphicsPath path)
        {
            DrawRibbonNormal(g, r, path, Game3D.GetNormalTopBegin(), Game3D.GetNormalTopEnd(),
                Game3D.GetNormalBottomBegin(), Game3D.GetNormalBottomEnd(), Internal.FactorSetting.GetFactor());
        }

        /// <summary>
        /// This function help us to draw normal ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="path"></param>
        /// <param name="heightScale"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormal(Graphics g, Rectangle r, GraphicsPath path, float heightScale)
        {
            DrawRibbonNormal(g, r, path, Game3D.GetNormalTopBegin(), Game3D.GetNormalTopEnd(),
                Game3D.GetNormalBottomBegin(), Game3D.GetNormalBottomEnd(), heightScale);
        }

        /// <summary>
        /// This function help us to draw normal ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="path"></param>
        /// <param name="ribbon"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormal(Graphics g, Rectangle r, GraphicsPath path, RibbonNormal ribbon)
        {
            DrawRibbonNormal(g, r, path, ribbon.TopBegin, ribbon.TopEnd,
                ribbon.BottomBegin, ribbon.BottomEnd, ribbon.Scale);
        }

        /// <summary>
        /// This function help us to draw normal ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="path"></param>
        /// <param name="beginColorTop"></param>
        /// <param name="endColorTop"></param>
        /// <param name="beginColorBottom"></param>
        /// <param name="endColorBottom" />
        /// <param name="scale"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static void DrawRibbonNormal(Graphics g, Rectangle r, GraphicsPath path,
            Color beginColorTop, Color endColorTop,
            Color beginColorBottom, Color endColorBottom, float scale)
        {
            if (r.Width <= 0 || r.Height <= 0)
            {
                return;
            }

            // Same band split as DrawRibbonNormal1. Here the fills are clipped to the caller's
            // path instead of r, so r only sets where the gradients lie.
            var topRectangle = Rectangle.FromLTRB(r.Left, r.Top,
                r.Right, r.Top + Convert.ToInt32((double)r.Height * scale));

            var bottomRectangle = Rectangle.FromLTRB(r.Left, topRectangle.Bottom,
                r.Right, r.Bottom);

            //top rectangle gradient
            using (var brush = new LinearGradientBrush(
                topRectangle, beginColorTop, endColorTop, LinearGradientMode.Vertical))
            {

                brush.WrapMode = WrapMode.TileFlipXY;

                // The path belongs to the caller and is only read here. It is wrapped in a new
                // Region and never disposed by this method.
                using (var region1 = new Region(path))
                using (var region2 = new Region(topRectangle))
                {
                    region2.Intersect(region1);
                    g.FillRegion(brush, region2);
                }
            }

            //bottom rectangle gradient
            using (var brush = new LinearGradientBrush(
                bottomRectangle, beginColorBottom, endColorBottom, LinearGradientMode.Vertical))
            {
                brush.WrapMode = WrapMode.TileFlipXY;
                using (var region1 = new Region(path))
                using (var region2 = new Region(bottomRectangle))
                {
                    region2.Intersect(region1);
                    g.FillRegion(brush, region2);
                }
            }
        }

        /// <summary>
        /// This function help us to draw light ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonLight(Graphics g, Rectangle r, GraphicsPath path, RibbonNormal ribbon)
        {
            DrawRibbonLight(g, r, path, 0, BorderCornerMode.All, ribbon.TopBegin, ribbon.TopEnd,
                ribbon.BottomBegin, ribbon.BottomEnd, ribbon.Scale);
        }

        /// <summary>
        /// This function help us to draw light ribbon
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="beginColorTop"></param>
        /// <param name="endColorTop"></param>
        /// <param name="beginColorBottom"></param>
        /// <param name="endColorBottom"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static void DrawRibbonLight(Graphics g, Rectangle r, GraphicsPath path,
            float radius, BorderCornerMode cornerMode,
            Color beginColorTop, Color endColorTop, Color beginColorBottom, Color endColorBottom, float scale)
        {
            if (r.Width <= 1 || r.Height <= 1)
            {
                return;
            }

            // r2 sizes the shine ellipse only. The background and clipping follow the caller's
            // path, which may differ from r.
            var r2 = Rectangle.FromLTRB(r.Left, r.Top, r.Right - 1, r.Bottom - 1);
            var topRectangle = Rectangle.FromLTRB(r.Left, r.Top,
            r.Right - 1, r.Top + Convert.ToInt32((double)r.Height * scale));

            //fill background
            
            using (var brushSolid = new SolidBrush(beginColorTop))
            {
                // The caller's path sets the whole outline. Unlike the rectangle overload, radius
                // and cornerMode here shape only the top band.
                g.FillPath(brushSolid, path);
            }

            using (var pathShine = new GraphicsPath())
            {
                pathShine.AddEllipse(new Rectangle(r2.Left, r2.Top, r2.Width, r2.Height * 2));
                pathShine.CloseFigure();
                using (var brushShine = new PathGradientBrush(pathShine))
                {
                    brushShine.WrapMode = WrapMode.Clamp;

                    brushShine.CenterPoint = new PointF(Convert.ToSingle(r.Left + r.Width / 2),
                        Convert.ToSingle(r.Bottom));

                    brushShine.CenterColor = endColorTop;
                    brushShine.SurroundColors = new Color[] { beginColorTop };

                    var blend = new Blend(3);

                    blend.Factors = new float[] { 0, 0.8f, 0 };

                    blend.Positions = new float[] { 0, 0.3f, 1 };

                    using (var region1 = new Region(path))
                    using (var region2 = new Region(pathShine))
                    {
                        region2.Intersect(region1);
                        g.FillRegion(brushShine, region2);
                    }
                }
            }

            //draw top rectangle gradient

            using (var pathTop = CreateCornerPath(topRectangle, radius, BorderCornerMode.Top))
            using (var brush = new LinearGradientBrush(
                topRectangle, beginColorBottom, endColorBottom, 90))
            {
                brush.WrapMode = WrapMode.TileFlipXY;

                using (var region1 = new Region(path))
                using (var region2 = new Region(pathTop))
                {
                    region2.Intersect(region1);
                    g.FillRegion(brush, region2);
                }
            }
        }

        /// <summary>
        /// This is default style for ribbon hot
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="path"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonHot(Graphics g, Rectangle r, GraphicsPath path)
        {
            DrawRibbonHot(g, r, path, 0, BorderCornerMode.None);
        }

        /// <summary>
        /// This is default style for ribbon hot
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="path"></param>
        /// <param name="ribbon"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonHot(Graphics g, Rectangle r, GraphicsPath path, RibbonHover ribbon)
        {
            DrawRibbonLight(g, r, path, 0, BorderCornerMode.None, ribbon.TopBegin, ribbon.TopEnd,
                ribbon.BottomBegin, ribbon.BottomEnd, ribbon.Scale);
        }

        /// <summary>
        /// This function help us to draw hot ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonHot(Graphics g, Rectangle r, GraphicsPath path, float radius, BorderCornerMode cornerMode)
        {
            DrawRibbonLight(g, r, path, radius, cornerMode, Game3D.GetHoverTopBegin(), Game3D.GetHoverTopEnd(),
                Game3D.GetHoverBottomBegin(), Game3D.GetHoverBottomEnd(), Internal.FactorSetting.GetFactor());
        }

        /// <summary>
        /// This is default style for ribbon pressed
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="path"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonPressed(Graphics g, Rectangle r,GraphicsPath path)
        {
            DrawRibbonPressed(g, r, path,0, BorderCornerMode.None);
        }

        /// <summary>
        /// This is default style for ribbon pressed
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="path"></param>
        /// <param name="ribbon"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonPressed(Graphics g, Rectangle r,GraphicsPath path, RibbonPressed ribbon)
        {
            DrawRibbonLight(g, r, path,0, BorderCornerMode.None, ribbon.TopBegin, ribbon.TopEnd,
                ribbon.BottomBegin, ribbon.BottomEnd, ribbon.Scale);
        }

        /// <summary>
        /// This function help us to draw pressed ribbon      
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawRibbonPressed(Graphics g, Rectangle r, GraphicsPath path, float radius, BorderCornerMode cornerMode)
        {
            DrawRibbonLight(g, r, path, radius, cornerMode, Game3D.GetPressedTopBegin(), Game3D.GetPressedTopEnd(),
                Game3D.GetPressedBottomBegin(), Game3D.GetPressedBottomEnd(), Internal.FactorSetting.GetFactor());
        }

        #endregion

        #region -- DrawText --

        /// <summary>
        /// This function help us to draw text
        /// </summary>
        /// <param name="g"></param>
        /// <param name="txt"></param>
        /// <param name="font"></param>
        /// <param name="r"></param>
        /// <param name="foreColor"></param>
        /// <param name="textFormat"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawTextMouseLeftDown(Graphics g, string txt,
            Font font, RectangleF r, Color foreColor, TextFormatFlags textFormat)
        {
            // Pressed text is drawn one pixel lower than DrawText would place it, so that it
            // appears pushed in.
            var r1 = r;
            r1.Y += 1;
            // TextRenderer draws through GDI and does not apply the Graphics transform's
            // translation, so the offset is added to the rectangle by hand. Rotation and scaling
            // in the transform are still not applied.
            if (g.Transform.OffsetX != 0)
            {
                r1.X += g.Transform.OffsetX;
            }

            if (g.Transform.OffsetY != 0)
            {
                r1.Y += g.Transform.OffsetY;
            }

            // Rectangle.Ceiling rounds every field up. For example, X 2.3 becomes 3, so fractional
            // bounds shift right or down by up to one pixel.
            TextRenderer.DrawText(g, txt, font, Rectangle.Ceiling(r1), foreColor, textFormat);
        }

        /// <summary>
        /// This function help us to draw text
        /// </summary>
        /// <param name="g"></param>
        /// <param name="txt"></param>
        /// <param name="font"></param>
        /// <param name="r"></param>
        /// <param name="foreColor"></param>
        /// <param name="textFormat"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawText(Graphics g, string txt,
             Font font, RectangleF r, Color foreColor, TextFormatFlags textFormat)
        {
            var r1 = r;
            // TextRenderer ignores the transform's translation, so it is added here as in
            // DrawTextMouseLeftDown, without the one-pixel drop.
            if (g.Transform.OffsetX != 0)
            {
                r1.X += g.Transform.OffsetX;
            }

            if (g.Transform.OffsetY != 0)
            {
                r1.Y += g.Transform.OffsetY;
            }

            TextRenderer.DrawText(g, txt, font, Rectangle.Ceiling(r1), foreColor, textFormat);
        }

        /// <summary>
        /// This function help us to draw text
        /// </summary>
        /// <param name="g"></param>
        /// <param name="txt"></param>
        /// <param name="font"></param>
        /// <param name="location"></param>
        /// <param name="foreColor"></param>
        /// <param name="textFormat"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawText(Graphics g, string txt,
             Font font, PointF location, Color foreColor, TextFormatFlags textFormat)
        {
            // Same translation rule for a point. Point.Ceiling rounds each coordinate up.
            if (g.Transform.OffsetX != 0)
            {
                location.X += g.Transform.OffsetX;
            }

            if (g.Transform.OffsetY != 0)
            {
                location.Y += g.Transform.OffsetY;
            }

            TextRenderer.DrawText(g, txt, font, Point.Ceiling(location), foreColor, textFormat);
        }

        #endregion

        #region -- Draw String --

        /// <summary>
        /// This function help us to draw string
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="txt"></param>
        /// <param name="font"></param>
        /// <param name="brush"></param>
        /// <param name="format"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawString(Graphics g, RectangleF r, string txt, Font font,
            Brush brush, StringFormat format)
        {
            // GDI+ DrawString, unlike the DrawText methods, honors the Graphics transform, so no
            // offset is added.
            g.DrawString(txt, font, brush, r, format);
        }

        #endregion

        #region -- DrawSizeGrip --

        /// <summary>
        /// This function help us to draw size grip
        /// </summary>
        /// <param name="g"></param>
        /// <param name="sizeGripBounds"></param>
        /// <param name="gripPosition">1:LeftTop;2:LeftBottom;4:RightTop:8RightBottom</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawStripSizingGrip(Graphics g, RectangleF sizeGripBounds, int gripPosition)
        {
            if (sizeGripBounds.Width <= 0 || sizeGripBounds.Height <= 0)
            {
                return;
            }

            // The whole grip pattern is drawn two pixels lower than the bounds.
            sizeGripBounds.Y += 2;
            var padding = 3f;
            var p = PointF.Empty;
            var p1 = PointF.Empty;
            var p2 = PointF.Empty;
            var p3 = PointF.Empty;
            var p4 = PointF.Empty;
            var p5 = PointF.Empty;

            // gripPosition must be exactly 1, 2, 4 or 8. Combined flags such as 9, or any other
            // value, match no branch and leave all six dots at 0,0.
            if (gripPosition == 1)
            {
                p = new PointF(sizeGripBounds.Left, sizeGripBounds.Top);
                p1 = new PointF(p.X + padding, p.Y);
                p2 = new PointF(p.X + 2 * padding, p.Y);
                p3 = new PointF(p.X, p.Y + padding);
                p4 = new PointF(p.X, p.Y + 2 * padding);
                p5 = new PointF(p.X + padding, p.Y + padding);
            }
            if (gripPosition == 2)
            {
                // The six dots form a triangle of dots 3 pixels apart, two rows and two columns
                // deep, with the point of the triangle toward the named corner.
                p = new PointF(sizeGripBounds.Left, sizeGripBounds.Top);
                p1 = new PointF(p.X, p.Y + padding);
                p2 = new PointF(p.X, p.Y + 2 * padding);
                p3 = new PointF(p.X + padding, p.Y + 2 * padding);
                p4 = new PointF(p.X + 2 * padding, p.Y + 2 * padding);
                p5 = new PointF(p.X + padding, p.Y + padding);
            }
            if (gripPosition == 4)
            {
                // The right-hand grips start one padding in from the right edge so that the dots
                // stay inside the bounds. For example, Right 20 puts p at x 17 and the outer dot
                // at x 11.
                p = new PointF(sizeGripBounds.Right - padding, sizeGripBounds.Top + padding);
                p1 = new PointF(p.X - padding, p.Y);
                p2 = new PointF(p.X - 2 * padding, p.Y);
                p3 = new PointF(p.X, p.Y + padding);
                p4 = new PointF(p.X, p.Y + 2 * padding);
                p5 = new PointF(p.X - padding, p.Y + padding);
            }
            if (gripPosition == 8)
            {
                p = new PointF(sizeGripBounds.Right - padding, sizeGripBounds.Bottom - padding);
                p1 = new PointF(p.X - padding, p.Y);
                p2 = new PointF(p.X - 2 * padding, p.Y);
                p3 = new PointF(p.X, p.Y - padding);
                p4 = new PointF(p.X, p.Y - 2 * padding);
                p5 = new PointF(p.X - padding, p.Y - padding);
            }

            var size = new SizeF(1, 1);
            var rects = new RectangleF[]
            {
                new RectangleF(p,size),
                new RectangleF(p1,size),
                new RectangleF(p2,size),
                new RectangleF(p3,size),
                new RectangleF(p4,size),
                new RectangleF(p5,size),
            };
            // Each dot is drawn twice: a white pixel at its place and a gray pixel one up and one
            // left. The pair reads as an engraved dot, and the 1x1 offset keeps them from
            // overlapping.
            var rectsHigh = new RectangleF[rects.Length];
            var rectsLow = new RectangleF[rects.Length];
            for (var i = 0; i < rects.Length; i++)
            {
                var rr = rects[i];
                rectsHigh[i] = rr;
                rr.Offset(-1f, -1f);
                rectsLow[i] = rr;
            }

            var c = Color.FromArgb(255, 255, 255);
            // The white fill must be used before the next GetBrush call recolors the shared brush
            // to gray.
            g.FillRectangles(Renderer.GetBrush(c), rectsHigh);

            var c1 = Color.DimGray;
            g.FillRectangles(Renderer.GetBrush(c1), rectsLow);
        }

        /// <summary>
        /// This function help us to draw right-bottom grip
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawStripSizingGripTop(Graphics g, Rectangle r, Color color)
        {
            // This is a fixed 8-pixel right triangle. Its top edge runs along the top of r, and it
            // narrows down to the bottom-right corner.
            var width = 8f;
            g.FillPolygon(Renderer.GetBrush(color), new PointF[]
            {
                new PointF(r.Right - width, r.Top),
                new PointF(r.Right, r.Top),
                new PointF(r.Right, r.Bottom),
            });
        }

        /// <summary>
        /// This function help us to draw right-bottom grip
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawStripSizingGripBottom(Graphics g, Rectangle r, Color color)
        {
            // This is a fixed 8-pixel right triangle tucked into the bottom-right corner of r.
            var width = 8f;
            g.FillPolygon(Renderer.GetBrush(color), new PointF[]
            {
                new PointF(r.Right, r.Bottom - width),
                new PointF(r.Right, r.Bottom),
                new PointF(r.Right - width, r.Bottom),
            });
        }

        #endregion

        #region -- DrawFocus --

        /// <summary>
        /// This function help us to draw focus  
        ///
        /// I don't know it's sure that using ControlPaint.DrawFocusRectangle
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="focused"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawFocusRectangle(Graphics g, Rectangle r, bool focused)
        {
            // ControlPaint.DrawFocusRectangle gets only non-empty rectangles. When focused is
            // false nothing is drawn.
            if (r.Width <= 0 || r.Height <= 0)
            {
                return;
            }
            if (focused)
            {
                ControlPaint.DrawFocusRectangle(g, r);
            }
        }

        /// <summary>
        /// This function help us to draw dotline
        /// </summary>
        /// <param name="g"></param>
        /// <param name="path"></param>
        /// <param name="focused"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawFocus(Graphics g, GraphicsPath path, bool focused)
        {
            // The shared pen's dash style is changed only for this path and then restored. Without
            // the restore, every later GetPen user would draw dotted lines.
            if (!focused)
            {
                return;
            }

            var pen = Renderer.GetPen(Color.Black);
            var lineDashStyle = pen.DashStyle;
            pen.DashStyle = DashStyle.Dot;
            g.DrawPath(pen, path);
            pen.DashStyle = lineDashStyle;
        }

        #endregion

        #region -- DrawArrow --

        /// <summary>
        /// This function help us to draw arrow
        /// This function won't invoke Dispose

        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="direction"></param>
        /// <param name="enabled"></param>
        /// <param name="size"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawArrow(Graphics g, Rectangle r, ArrowDirection direction,
            bool enabled, float size)
        {
            // The color comes from the enabled state. The overload below uses enabled only through
            // this color.
            var color = enabled ? Game3D.GetAppMenuIconForeColor() : Game3D.GetAppMenuIconForeColorDisabled();
            DrawArrow(g, r, direction, enabled, size, color);
        }

        /// <summary>
        /// This function help us to draw arrow
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="direction"></param>
        /// <param name="enabled"></param>
        /// <param name="size"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawArrow(Graphics g, Rectangle r, ArrowDirection direction,
            bool enabled, float size, Color color)
        {
            // The arrow needs the rectangle to be bigger than size on both axes. Otherwise nothing
            // is drawn.
            if (r.Width <= size || r.Height <= size)
            {
                return;
            }

            var location = PointF.Empty;
            PointF[] pnts = null;
            {
                var mod1 = 0;

                if (direction == ArrowDirection.Up || direction == ArrowDirection.Down)
                {
                    // For up and down arrows of size 4 or more, an even height is made odd so that
                    // the horizontal base lands on a whole pixel row. For example, Height 16 is
                    // treated as 15.
                    if (size >= 4)
                    {
                        Math.DivRem(r.Height, 2, out mod1);

                        if (mod1 == 0)
                        {
                            r.Height = r.Height - 1;
                        }
                    }
                }
            }

            switch (direction)
            {
                case ArrowDirection.Left:
                    // For a left arrow of size 4 in a 16x16 rectangle at 0,0, the tip is at 6,8
                    // and the back corners are at 10,4 and 10,12.
                    location = new PointF(
                        r.Left + (r.Width - size) / 2,
                        r.Top + r.Height / 2);
                    pnts = new PointF[] { location, new PointF(location.X + size, location.Y - size), new PointF(location.X + size, location.Y + size) };
                    break;
                case ArrowDirection.Right:
                    // Here location is the top back corner, not the tip. The tip is at location.X
                    // + size, halfway down.
                    location = new PointF(
                        r.Left + (r.Width - size) / 2,
                        r.Top + r.Height / 2 - size);
                    pnts = new PointF[] { location, new PointF(location.X + size, location.Y + size), new PointF(location.X, location.Y + 2 * size) };
                    break;
                case ArrowDirection.Up:
                    // Here location is the left end of the base. For size 4 in 16x16 at 0,0 that
                    // is 4,10, and the tip is at 8,6.
                    location = new PointF(
                        r.Left + r.Width / 2 - size,
                        r.Top + (r.Height - size) / 2 + size);
                    pnts = new PointF[] { location, new PointF(location.X + size, location.Y - size), new PointF(location.X + 2 * size, location.Y) };
                    break;
                default:
                    // Any direction other than Left, Right or Up is drawn as Down.
                    location = new PointF(
                        r.Left + r.Width / 2 - size,
                        r.Top + (r.Height - size) / 2);
                    pnts = new PointF[] { location, new PointF(location.X + 2 * size, location.Y), new PointF(location.X + size, location.Y + size) };
                    break;
            }
            g.FillPolygon(new SolidBrush(color), pnts);
        }


        #endregion

        #region -- DrawUpButton,DrawDownButton --

        /// <summary>
        /// This function help us to draw up button
        /// This function won't invoke Dispose

        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="foreColor"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawUpButton(Graphics g, RectangleF r, Color foreColor)
        {
            // The plus is inset 2 pixels from each edge and drawn with width-2 strokes.
            var padding = 2f;

            //draw -
            var y = r.Top + r.Height / 2;
            // Each stroke calls GetPen again, which sets the shared pen to the same color and
            // width.
            g.DrawLine(GetPen(foreColor, 2), r.Left + padding, y, r.Right - padding, y);

            //draw |
            var x = r.Left + r.Width / 2;
            g.DrawLine(GetPen(foreColor, 2), x, r.Top + padding, x, r.Bottom - padding);
        }

        /// <summary>
        /// This function help us to draw down button
        /// This function won't invoke Dispose

        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="foreColor"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawDownButton(Graphics g, RectangleF r, Color foreColor)
        {
            // The minus is the horizontal stroke of DrawUpButton alone.
            var padding = 2f;

            //draw -
            var y = r.Top + r.Height / 2;
            g.DrawLine(GetPen(foreColor, 2), r.Left + padding, y, r.Right - padding, y);
        }

        #endregion

        #region -- ImageFillRect: Tile,Center,Stretch --

        /// <summary>
        /// This function help us to draw image
        /// </summary>
        /// <param name="g"></param>
        /// <param name="bounds"></param>
        /// <param name="img"></param>
        /// <param name="fillMode"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ImageFillRect(Graphics g, RectangleF bounds,
             Image img, int fillMode)
        {
            // fillMode is 0 tile, 1 center, 2 stretch, 3 zoom. Other values draw nothing.
            switch (fillMode)
            {
                case 3:         //Zoom mode
                    // Zoom scales by the smaller ratio so that the whole image fits. A 200x100
                    // image in 100x100 bounds gets ratio 0.5, a size of 100x50 and an offset of
                    // 0,25.
                    float ratioW = bounds.Width / img.Width;
                    float ratioH = bounds.Height / img.Height;
                    float ratio = Math.Min(ratioW, ratioH);


                    float imgWidth = img.Width * ratio;
                    float imgHeight = img.Height * ratio;

                    // With the minimum ratio the image never exceeds the bounds, so both offsets
                    // are 0 or more. The clamps only guard against float rounding.
                    float imgLeft = (bounds.Width - imgWidth) / 2;
                    if (imgLeft < 0)
                    {
                        imgLeft = 0;
                    }
                    float imgTop = (bounds.Height - imgHeight) / 2;
                    if (imgTop < 0)
                    {
                        imgTop = 0;
                    }

                    g.DrawImage(img, new RectangleF(bounds.Left + imgLeft,
                        bounds.Top + imgTop, imgWidth, imgHeight),
                        new RectangleF(0, 0, img.Width, img.Height),
                         GraphicsUnit.Pixel);
                    break;
                case 0:         //Tile mode
                    // The texture brush tiles from the Graphics origin, not from the bounds'
                    // corner. A tiled fill at a nonzero offset therefore starts partway into the
                    // image.
                    using (var brush = new TextureBrush(img))
                    {
                        brush.WrapMode = WrapMode.Tile;
                        g.FillRectangle(brush, bounds);
                    }
                    break;
                case 1:         //Center mode
                    float x, y, width, height;
                    // An image larger than the bounds on an axis is drawn at the bounds' size on
                    // that axis. DrawImage with a destination size scales it down rather than
                    // cropping it.
                    if ((bounds.Width - img.Width) >= 0)
                    {
                        x = bounds.Left + (bounds.Width - img.Width) / 2;
                        width = img.Width;
                    }
                    else
                    {
                        x = bounds.Left;
                        width = bounds.Width;
                    }
                    if ((bounds.Height - img.Height) >= 0)
                    {
                        y = bounds.Top + (bounds.Height - img.Height) / 2;
                        height = img.Height;
                    }
                    else
                    {
                        y = bounds.Top;
                        height = bounds.Height;
                    }
                    g.DrawImage(img, x, y, width, height);
                    break;
                case 2:         //Strech mode
                    // Stretch ignores the aspect ratio and fills the bounds exactly.
                    g.DrawImage(img, bounds);
                    break;
                default:
                    break;
            }
        }


        #endregion

        #region -- DrawEnabled --

        /// <summary>
        /// This function help us to draw disabled color
        /// </summary>
        /// <param name="g"></param>
        /// <param name="path"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawEnabled(Graphics g, GraphicsPath path, Color color)
        {
            // Alpha 80 out of 255 lays about a third of the color over what is already drawn,
            // which dims the area while leaving it visible.
            g.FillPath(GetBrush(Color.FromArgb(80, color)), path);
        }

        /// <summary>
        /// This function help us to draw disabled color
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawEnabled(Graphics g, Rectangle r, Color color)
        {
            g.FillRectangle(GetBrush(Color.FromArgb(80, color)), r);
        }

        /// <summary>
        /// This function help us to draw disabled color
        /// </summary>
        /// <param name="g"></param>
        /// <param name="path"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawEnabled(Graphics g, GraphicsPath path)
        {
            // Silver is the default dimming color for both the path and the rectangle overloads.
            DrawEnabled(g, path, Color.Silver);
        }

        /// <summary>
        /// This function help us to draw disabled color
        /// </summary>
        /// <param name="g"></param>
        /// <param name="r"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void DrawEnabled(Graphics g, Rectangle r)
        {
            DrawEnabled(g, r, Color.Silver);
        }


        #endregion

        #region -- CreateCornerPath --

        /// <summary>
        /// This function help us to create corner graphics path
        /// </summary>
        /// <param name="r"></param>
        /// <param name="radius"></param>
        /// <param name="cornerMode"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static GraphicsPath CreateCornerPath(RectangleF r, float radius,
            BorderCornerMode cornerMode)
        {
            // All arcs use a square of twice the radius. With radius 5 each corner arc lies in a
            // 10x10 box anchored at the matching corner of r.
            var diameter = 2 * radius;
            var path = new GraphicsPath();
            var arcRect = new SizeF(diameter, diameter);
            var rr = new RectangleF(r.Location, arcRect);
            // A square whose diameter reaches its width becomes a full circle, whatever cornerMode
            // says.
            if (diameter >= r.Width && r.Width == r.Height)
            {
                path.AddArc(r, 0f, 360);
                return path;
            }

            // A zero radius would give zero-sized arcs, so it falls back to a plain rectangle.
            if (radius == 0)
            {
                cornerMode = BorderCornerMode.None;
            }

            switch (cornerMode)
            {
                case BorderCornerMode.None:
                    path.AddRectangle(r);
                    break;
                case BorderCornerMode.Top:
                    // The arcs are added clockwise from the top-left. The lines join their end
                    // points so the outline is one continuous figure.
                    path.AddArc(rr, 180, 90);
                    path.AddLine(r.Left + radius, r.Top, r.Right - radius, r.Top);
                    rr.X = r.Right - diameter;
                    path.AddArc(rr, 270, 90);

                    path.AddLine(r.Right, r.Top + radius, r.Right, r.Bottom);
                    path.AddLine(r.Right, r.Bottom, r.Left, r.Bottom);
                    path.AddLine(r.Left, r.Bottom, r.Left, r.Top + radius);
                    break;
                case BorderCornerMode.Bottom:
                    // Bottom mode starts at the bottom-right arc and goes clockwise. The top edge
                    // is square.
                    rr.X = r.Right - diameter;
                    rr.Y = r.Bottom - diameter;
                    path.AddArc(rr, 0, 90);
                    path.AddLine(r.Right - radius, r.Bottom, r.Left + radius, r.Bottom);

                    rr.X = r.Left;
                    path.AddArc(rr, 90, 90);

                    path.AddLine(r.Left, r.Bottom - radius, r.Left, r.Top);
                    path.AddLine(r.Left, r.Top, r.Right, r.Top);
                    path.AddLine(r.Right, r.Top, r.Right, r.Bottom - radius);
                    break;
                case BorderCornerMode.Left:
                    // Left mode starts at the bottom-left arc and goes up. The right side is
                    // square.
                    rr.Y = r.Bottom - diameter;
                    path.AddArc(rr, 90, 90);
                    path.AddLine(r.Left, r.Bottom - radius, r.Left, r.Top + radius);
                    rr.Y = r.Top;
                    path.AddArc(rr, 180, 90);
                    path.AddLine(r.Left + radius, r.Top, r.Right, r.Top);

                    path.AddLine(r.Right, r.Top, r.Right, r.Bottom);
                    path.AddLine(r.Right, r.Bottom, r.Left + radius, r.Bottom);
                    break;
                case BorderCornerMode.Right:
                    // Right mode starts at the top-right arc and goes down. The left side is
                    // square.
                    rr.X = r.Right - diameter;
                    path.AddArc(rr, 270, 90);
                    path.AddLine(r.Right, r.Top + radius, r.Right, r.Bottom - radius);
                    rr.Y = r.Bottom - diameter;
                    path.AddArc(rr, 0, 90);
                    path.AddLine(r.Right - radius, r.Bottom, r.Left, r.Bottom);

                    path.AddLine(r.Left, r.Bottom, r.Left, r.Top);
                    path.AddLine(r.Left, r.Top, r.Right - radius, r.Top);
                    break;
                case BorderCornerMode.All:
                    // Only the four arcs are added. GDI+ joins each arc to the next with a
                    // straight line, and CloseFigure adds the last edge.
                    path.AddArc(rr, 180, 90);
                    rr.X = r.Right - diameter;
                    path.AddArc(rr, 270, 90);
                    rr.Y = r.Bottom - diameter;
                    path.AddArc(rr, 0, 90);
                    rr.X = r.Left;
                    path.AddArc(rr, 90, 90);
                    break;
            }

            // Closing the figure is needed so that a stroke draws the final edge and the outline
            // has no gap at the start point.
            path.CloseFigure();
            return path;
        }

        #endregion

        #region -- Internal Exception --

        /// <summary>
        /// This function help us to get exception description
        /// </summary>
        /// <param name="g"></param>
        /// <param name="ex"></param>
        /// <param name="color"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Exception(Graphics g, Exception ex, Color color)
        {
            // The surface is cleared to the given color before the message text is built.
            g.Clear(color);
            var desc = "Error: " + ex.Message;
            DrawString(g, g.VisibleClipBounds, desc, SystemFonts.DefaultFont,
                GetBrush(Color.Red), StringFormat.GenericDefault);
        }

        #endregion
    }
}
