/*
 * Static GDI+ helpers that paint control pieces: radio buttons, arrows, gradient button
 * backgrounds in normal, hot, pressed and disabled looks, report checkboxes, progress bars, size
 * grips, accounting digit grids, text and images. Most colors come from SkinColorTable, and the
 * height of the top gradient band usually comes from SystemInformation.RibbonBackGroundScale. One
 * shared Pen and one shared SolidBrush are recolored by every GetPen and GetBrush call, so a
 * returned pen or brush keeps its color only until the next call. Between BeginFillRect and
 * EndFillRect, FillRectangle and axis-aligned line calls are queued by color instead of drawn, and
 * EndFillRect paints each color group with one FillRectangles call. All of this state is static
 * and shared by every caller.
 */
#region

using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

#endregion

namespace Drarelin.Library.Drawing
{
    /// <summary>
    /// Holds only static members and a static constructor, so every method is called on the type
    /// and shares the pen, brush and batch lists below.
    /// </summary>
    public class Renderer
    {
        #region  画笔、画刷
        /// <summary>
        /// Reused by GetPen for every outline in this class; callers must not dispose it, because
        /// later GetPen calls would then hand out a disposed pen.
        /// </summary>
        private static Pen sharedPen = new Pen(Color.Black); //常用画笔
        /// <summary>
        /// Reused by GetBrush for every solid fill, including text drawn through the DrawString
        /// overloads that take a Color; callers must not dispose it.
        /// </summary>
        private static SolidBrush sharedBrush = new SolidBrush(Color.White); //常用画刷
        /// <summary>
        /// Centers text on both axes once the static constructor has run; DrawString_Center is its
        /// only user here, and it is never changed afterwards.
        /// </summary>
        private static StringFormat centerFormat = new StringFormat(); //文本格式设置
        #endregion

        #region 连续填充矩形
        /// <summary>
        /// fillColors and fillRects are parallel lists: fillRects[i] holds every rectangle queued
        /// in color fillColors[i], in the order the calls arrived.
        /// </summary>
        private static List<Color> fillColors = new List<Color>();
        private static List<List<RectangleF>> fillRects = new List<List<RectangleF>>();

        /// <summary>
        /// Kept apart from the fill lists so that EndFillRect can paint every queued line after
        /// every queued fill, whatever order the calls came in.
        /// </summary>
        private static List<Color> lineColors = new List<Color>();
        private static List<List<RectangleF>> lineRects = new List<List<RectangleF>>();
        /// <summary>
        /// True only between BeginFillRect and EndFillRect; while set, FillRectangle, DrawLine_V,
        /// DrawLine_H and the axis-aligned cases of DrawLine record rectangles instead of drawing.
        /// </summary>
        private static bool isBatchFilling = false;
        #endregion

        #region 共享方法
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static Pen GetPen(Color color, Single width = 1F)
        {
            // Changes the single shared pen in place. If a caller holds the pen from
            // GetPen(Color.Red) and then calls GetPen(Color.Blue), both references are the same
            // blue pen, so each result must be used before the next call.
            sharedPen.Color = color;
            sharedPen.Width = width;
            return sharedPen;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static Brush GetBrush(Color color)
        {
            // Changes the single shared brush in place, with the same rule as GetPen: use the
            // result before calling GetBrush again.
            sharedBrush.Color = color;
            return sharedBrush;
        }
        #endregion

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        static Renderer()
        {
            // Sets the alignment once, before any static member is first used, so
            // DrawString_Center never has to build its own StringFormat.
            centerFormat.Alignment = StringAlignment.Center;
            centerFormat.LineAlignment = StringAlignment.Center;
        }

        #region 绘制单选框

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static RectangleF GetRadioButtonBounds(RectangleF bounds, ContentAlignment checkAlign)
        {
            // The radio glyph is always 13 by 13 and centered by default. Example: bounds (10, 20,
            // 100, 23) give left 10 + (100 - 13) / 2 = 53.5 and top 20 + (23 - 13) / 2 = 25; the
            // division is done in float because bounds.Width is a float.
            int width = 13, height = 13;
            float left = bounds.Left + (bounds.Width - width) / 2;
            float top = bounds.Top + (bounds.Height - height) / 2;

            // Only the horizontal position depends on checkAlign, and the vertical position always
            // stays centered. With the bounds above, any left alignment gives left 11, any right
            // alignment gives 10 + 100 - 13 - 2 = 95, and the center alignments keep 53.5.
            switch (checkAlign)
            {
                case ContentAlignment.BottomLeft:
                case ContentAlignment.MiddleLeft:
                case ContentAlignment.TopLeft:
                    left = bounds.Left + 1;
                    break;
                case ContentAlignment.BottomRight:
                case ContentAlignment.MiddleRight:
                case ContentAlignment.TopRight:
                    left = bounds.Right - width - 2;
                    break;
                default:
                    break;
            }
            // Clamps against the graphics origin, not against bounds.Left. A 5-wide bounds at x 0
            // would give (5 - 13) / 2 = -4, which becomes 0, so the glyph then extends past the
            // bounds on the right.
            if (left < 0)
                left = 0;
            if (top < 0)
                top = 0;
            return new RectangleF(left, top, width, height);
        }

        //绘制单选框, state: 0 正常, 1 Hot , 2 Pressed
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRadioButton(System.Drawing.Graphics g, System.Drawing.RectangleF r, Int32 state, Boolean check, ContentAlignment checkAlign)
        {
            // State 0 paints a two-band vertical gradient clipped to the circle. States 1 and 2
            // paint an outer color, a glow rising from the bottom middle, and a top band. Every
            // state, including values other than 0, 1 and 2, then gets the border ellipse and,
            // when check is set, a center dot.
            if (r.Width <= 0 || r.Height <= 0)
                return;

            RectangleF r2 = GetRadioButtonBounds(r, checkAlign); //绘制单选框几何位置

            // Splits the 13-pixel glyph at r2.Height * RibbonBackGroundScale from the top, so a
            // scale of 0.4 would put the split 5.2 pixels down. bottomRect takes the rest of the
            // glyph.
            RectangleF topRect = RectangleF.FromLTRB(r2.Left, r2.Top, r2.Right, r2.Top + r2.Height * SystemInformation.RibbonBackGroundScale);
            RectangleF bottomRect = RectangleF.FromLTRB(r2.Left, topRect.Bottom, r2.Right, r2.Bottom);
            // Grown only after bottomRect has been derived from the original bottom, so the two
            // bands overlap by one pixel. In state 0 the top band is painted second and covers
            // that shared row.
            topRect.Height += 1;

            // The empty Region on the next line is replaced as soon as the circle path exists; the
            // path region is what later gets intersected with each band.
            GraphicsPath path = new GraphicsPath();
            System.Drawing.Region path_region = new Region();
            path.AddPie(r2.X, r2.Y, r2.Width, r2.Height, 90, 360);
            path.CloseFigure();
            // Intersect changes a region in place, and each using block below disposes the region
            // it worked on, so every band needs its own freshly built circle region.
            path_region = new Region(path);

            if (state == 0)
            {
                using (LinearGradientBrush brush_t = new LinearGradientBrush(bottomRect, SkinColorTable.ButtonNormalBgBottomBegin, SkinColorTable.ButtonNormalBgBottomEnd, 90))
                using (Region engine = path_region)
                {
                    engine.Intersect(bottomRect); //与正方形的底部矩形区域相交集
                    g.FillRegion(brush_t, engine);
                }

                // Rebuilds the circle path and region because the previous using block disposed
                // path_region after cutting it down to the bottom band.
                path = new GraphicsPath();
                path.AddPie(r2.X, r2.Y, r2.Width, r2.Height, 90, 360);
                path.CloseFigure();
                path_region = new Region(path);

                using (LinearGradientBrush brush_t = new LinearGradientBrush(topRect, SkinColorTable.ButtonNormalBgTopBegin, SkinColorTable.ButtonNormalBgTopEnd, 90))
                using (Region engine = path_region)
                {
                    engine.Intersect(topRect); //与正方形的顶部矩形区域相交集
                    g.FillRegion(brush_t, engine);
                }
            }
            else if (state == 1 || state == 2)
            {
                // Each of the four colors is taken from the hot set when state is 1 and from the
                // pressed set when state is 2; the branch runs for no other value.
                Color c1 = state == 1 ? SkinColorTable.ButtonHotBgOut : SkinColorTable.ButtonPressedBgOut;
                Color c2 = state == 1 ? SkinColorTable.ButtonHotBgCenter : SkinColorTable.ButtonPressedBgCenter;
                Color c3 = state == 1 ? SkinColorTable.ButtonHotBgTopBegin : SkinColorTable.ButtonPressedBgTopBegin;
                Color c4 = state == 1 ? SkinColorTable.ButtonHotBgTopEnd : SkinColorTable.ButtonPressedBgTopEnd;

                // Paints the whole circle in the outer color first, so anything the glow leaves
                // uncovered still shows that color.
                g.FillPie(GetBrush(c1), r2.X, r2.Y, r2.Width, r2.Height, 0, 360); //整体 - 外环

                // The gradient follows the circle's outline. With the center point moved to the
                // bottom middle of the glyph, c2 starts at the bottom edge and blends outward to
                // c1 toward the rest of the rim.
                using (PathGradientBrush brush_t = new PathGradientBrush(path))
                {
                    brush_t.WrapMode = WrapMode.Clamp;
                    brush_t.CenterPoint = new PointF(r2.Left + r2.Width / 2, r2.Bottom);
                    brush_t.CenterColor = c2;
                    brush_t.SurroundColors = new Color[] { c1 };
                    g.FillRegion(brush_t, path_region);
                }

                // Overlays the top band gradient, clipped to the part of the circle inside
                // topRect, on top of the glow.
                using (LinearGradientBrush brush_t = new LinearGradientBrush(topRect, c3, c4, 90))
                using (Region engine = path_region)
                {
                    engine.Intersect(topRect);
                    g.FillRegion(brush_t, engine); //topRect
                }
            }

            // The border is drawn after all fills so that the gradients cannot cover it.
            g.DrawEllipse(GetPen(SkinColorTable.ControlBorder, 1), r2);
            if (check)
            {
                // The dot is 5 pixels across and centered in the 13-pixel glyph, which puts it (13
                // - 5) / 2 = 4 pixels in from each side.
                Single r3 = 5.0F;
                RectangleF r4 = new RectangleF(r2.Left + (r2.Width - r3) / 2, r2.Top + (r2.Height - r3) / 2, r3, r3); //选中-中间点
                g.FillPie(GetBrush(SkinColorTable.CheckTick), r4.X, r4.Y, r4.Width, r4.Height, 0, 360);
            }
            
            path.Dispose();
            path_region.Dispose();
        }
        #endregion

        #region Focus边框
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawFocusRectangle(Graphics g, Rectangle r, Boolean focused)
        {
            // An empty or inverted rectangle draws nothing, and so does focused being false;
            // otherwise the standard WinForms dotted focus outline is drawn.
            if (r.Width <= 0 || r.Height <= 0)
                return;
            if (focused)
                ControlPaint.DrawFocusRectangle(g, r);
        }
        #endregion

        #region 绘制箭头
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawArrow(Graphics g, RectangleF r, ArrowDirection direction, Boolean enabled, float size, Color color)
        {
            // Returns unless the rectangle is wider and taller than size. The triangle is size
            // along its pointing axis and 2 * size across it, so a rectangle that passes can still
            // be narrower than the base.
            if (r.Width <= size || r.Height <= size)
                return;

            PointF pt1 = PointF.Empty;
            PointF[] ptArray = null;
            int num;
            // For up and down arrows of size 4 or more, an even integer height is reduced by 1.
            // Example: a height of 20 (or 20.7, because the cast truncates) becomes 19 (or 19.7),
            // which moves the vertical placement below by half a pixel.
            if ((direction == ArrowDirection.Up) || (direction == ArrowDirection.Down))
            {
                if (size >= 4F)
                {
                    Math.DivRem((int)r.Height, 2, out num);
                    if (num == 0)
                    {
                        r.Height -= 1;
                    }
                }
            }
            // Worked example for r = (0, 0, 20, 20) and size 4: Left gives the tip (8, 10) and the
            // base points (12, 6) and (12, 14); Right gives (8, 6), (12, 10) and (8, 14).
            switch (direction)
            {
                case ArrowDirection.Left:
                    pt1 = new PointF(r.Left + (r.Width - size) / 2, r.Top + r.Height / 2);
                    ptArray = new PointF[3] { pt1, new PointF(pt1.X + size, pt1.Y - size), new PointF(pt1.X + size, pt1.Y + size) };
                    break;
                case ArrowDirection.Right:
                    pt1 = new PointF(r.Left + (r.Width - size) / 2, r.Top + r.Height / 2 - size);
                    ptArray = new PointF[3] { pt1, new PointF(pt1.X + size, pt1.Y + size), new PointF(pt1.X, pt1.Y + (2 * size)) };
                    break;
                // With the height first reduced to 19, Up gives the base points (6, 11.5) and (14,
                // 11.5) and the tip (10, 7.5).
                case ArrowDirection.Up:
                    pt1 = new PointF(r.Left + r.Width / 2 - size, r.Top + (r.Height - size) / 2 + size);
                    ptArray = new PointF[3] { pt1, new PointF(pt1.X + size, pt1.Y - size), new PointF(pt1.X + (2 * size), pt1.Y) };
                    break;
                // Down and any other direction value land here. For the same rectangle this gives
                // (6, 7.5), (14, 7.5) and the tip (10, 11.5).
                default:
                    pt1 = new PointF(r.Left + r.Width / 2 - size, r.Top + (r.Height - size) / 2);
                    ptArray = new PointF[3] { pt1, new PointF(pt1.X + (2 * size), pt1.Y), new PointF(pt1.X + size, pt1.Y + size) };
                    break;
            }

            // The polygon is filled with the shared brush in the given color, and no outline is
            // drawn.
            g.FillPolygon(GetBrush(color), ptArray);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawArrow(Graphics g, RectangleF r, ArrowDirection direction, Boolean enabled, float size)
        {
            if (r.Width <= size || r.Height <= size)
                return;
            // Picks the skin's light or disabled arrow color and then delegates. The size guard is
            // repeated in the other overload, so the result is the same either way.
            Color color = enabled ? SkinColorTable.ArrowLight : SkinColorTable.ArrowDisabled;
            DrawArrow(g, r, direction, enabled, size, color);
        }
        #endregion

        #region 绘制金额
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawAccount(Graphics g, RectangleF cellBounds, string prefix, string txt, Font font, Color fontColor)
        {
            // Draws an accounting-style grid: vertical lines one column width apart, going
            // leftward from the right edge, with the formatted amount laid out right-aligned, one
            // character per column. Null or empty text still draws the grid lines.
            if (!string.IsNullOrEmpty(txt))
            {
                decimal num = 0;
                // A string that does not parse leaves num at 0, so non-numeric text is drawn as a
                // formatted zero rather than as the raw text.
                decimal.TryParse(txt, out num);
                // The composite format pattern is put together from three strings looked up
                // through ResourceHost.LocalizedStrings.qCsxRmyapC, and the formatted result then
                // has another looked-up string removed before the prefix is added.
                string format = ResourceHost.LocalizedStrings.qCsxRmyapC(15234) + ResourceHost.LocalizedStrings.qCsxRmyapC(15222) + ResourceHost.LocalizedStrings.qCsxRmyapC(13272);
                txt = string.Format(format, num);
                txt = txt.Replace(ResourceHost.LocalizedStrings.qCsxRmyapC(3382), "");
                if (!string.IsNullOrEmpty(prefix))
                    txt = prefix + txt;
            }
            // The column width is the measured width of a looked-up sample string minus 4. Every
            // line and every character cell below is spaced by this value.
            Single charWidth = g.MeasureString(ResourceHost.LocalizedStrings.qCsxRmyapC(15244), font, Int32.MaxValue).Width - 4; //每个字符的宽度
            Single lineWidth = 1;
            int count = 0;
            // count numbers the columns from the right, starting at 1. Example: a cell 100 wide
            // with charWidth 9 draws lines at Right - 9 up to Right - 99 for counts 1 to 11, then
            // returns at count 12 because 108 >= 100.
            do
            {
                count += 1;
                Single space = count * (charWidth); //每个字符画一条竖线
                if (space >= cellBounds.Width)
                    return;

                Color lineColor;
                // The line colors run from the right: count 1 is gray, count 2 is red, and counts
                // 5, 8, 11 and so on are blue, because (count - 2) is a multiple of 3 there. Every
                // other count is gray.
                if (count == 2)
                    lineColor = Color.Red;
                else if (count > 2 && (count - 2) % 3 == 0)
                    lineColor = Color.MediumBlue;
                else lineColor = Color.Gray;
                // x is the left edge of column count, which is also the right edge of column count
                // + 1.
                Single x = cellBounds.Right - space;
                g.DrawLine(GetPen(lineColor, lineWidth), x, cellBounds.Top, x, cellBounds.Bottom);

                if (!string.IsNullOrEmpty(txt))
                {
                    // Takes characters from the end of the text. Example: with txt "12.50", count
                    // 1 draws '0' in the rightmost column, count 5 draws '1', and from count 6
                    // onward num3 is negative, so only grid lines follow.
                    int num3 = txt.Length - count;
                    if (num3 >= 0)
                    {
                        // Each character is centered in the cell between line count and line count
                        // - 1 through DrawString_Center, so it gets that method's clipping and
                        // downward shift.
                        RectangleF r = new RectangleF(x, cellBounds.Top, charWidth, cellBounds.Height);
                        DrawString_Center(g, r, txt[num3].ToString(), font, fontColor);
                    }
                }
            }
            while (true);
        } 
        #endregion

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawControlBorder(Graphics g, RectangleF r)
        {
            // Unlike the Color overload, this one passes r straight to DrawBorder without
            // shrinking it, so its right and bottom edges fall one pixel further out.
            if (r.Width <= 1 || r.Height <= 1)
                return;

            DrawBorder(g, r, SkinColorTable.ControlBorder);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawControlBorder(Graphics g, RectangleF r, Color color)
        {
            if (r.Width <= 1 || r.Height <= 1)
                return;

            // GDI+ DrawRectangle touches Width + 1 columns, so shrinking by 1 keeps the outline
            // inside r. For r (0, 0, 100, 20), the edges land at x 0 and 99 and at y 0 and 19.
            r.Width -= 1;
            r.Height -= 1;
            g.DrawRectangle(GetPen(color), r.X, r.Y, r.Width, r.Height);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawBorder(Graphics g, RectangleF r, Color color)
        {
            if (r.Width <= 0 || r.Height <= 0)
                return;
            // Not shrunk, so the right and bottom edges sit at r.Right and r.Bottom, one pixel
            // outside the area that FillRectangle fills for the same r.
            g.DrawRectangle(GetPen(color), r.X, r.Y, r.Width, r.Height);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void FillRectangle(Graphics g, RectangleF r, Color color)
        {
            if (r.Width <= 0 || r.Height <= 0)
                return;
            // During a batch the rectangle is only recorded by color and g is not touched. The
            // Graphics passed to EndFillRect is the one that paints it.
            if (isBatchFilling)
            {
                SetFillRectF(color, r);
            }
            else g.FillRectangle(GetBrush(color), r);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void FillRectangleExpand(Graphics g, RectangleF r, Color color)
        {
            // Grows r by one pixel on each axis so the fill reaches the same right and bottom
            // edges that DrawBorder outlines. The size guard runs on the grown rectangle.
            r.Width += 1;
            r.Height += 1;
            FillRectangle(g, r, color);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawLine_V(Graphics g, Color color, float x, float y1, float y2, float penWidth = 1)
        {
            // Returns only when y1 equals y2. Outside a batch it draws a pen line, while inside
            // one the line becomes a filled rectangle.
            if (Math.Abs(y1 - y2) <= 0)
                return;

            if (isBatchFilling)
            {
                // The rectangle starts at x, is penWidth wide, and is y2 - y1 + 1 tall, so y1 = 10
                // and y2 = 20 give 11 rows, covering both end pixels.
                RectangleF rect = new RectangleF(x, y1, penWidth, y2 - y1 + 1);
                SetFillRectF_Line(color, rect);
            }
            else g.DrawLine(GetPen(color, penWidth), x, y1, x, y2);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawLine_H(Graphics g, Color color, float y, float x1, float x2, float penWidth = 1)
        {
            if (Math.Abs(x1 - x2) <= 0)
                return;

            if (isBatchFilling)
            {
                RectangleF rect = new RectangleF(x1, y, x2 - x1 + 1, penWidth);
                SetFillRectF_Line(color, rect);
            }
            else g.DrawLine(GetPen(color, penWidth), x1, y, x2, y);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawLine(Graphics g, Color color, float x1, float y1, float x2, float y2, float penWidth = 1)
        {
            if (isBatchFilling)
            {
                // Only vertical and horizontal lines are queued. A diagonal line is drawn at once,
                // so during a batch it ends up under every queued rectangle, which EndFillRect
                // paints later.
                if (x1 == x2)
                {
                    DrawLine_V(g, color, x1, y1, y2, penWidth);
                    return;
                }
                if (y1 == y2)
                {
                    DrawLine_H(g, color, y1, x1, x2, penWidth);
                    return;
                }
            }
            // Outside a batch, zero-length lines are passed on to GDI+, unlike in DrawLine_V and
            // DrawLine_H.
            g.DrawLine(GetPen(color, penWidth), x1, y1, x2, y2);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawLine(Graphics g, Color color, PointF pt1, PointF pt2, float penWidth = 1)
        {
            if (isBatchFilling)
            {
                if (pt1.X == pt2.X)
                {
                    DrawLine_V(g, color, pt1.X, pt1.Y, pt2.Y, penWidth);
                    return;
                }
                if (pt1.Y == pt2.Y)
                {
                    DrawLine_H(g, color, pt1.Y, pt1.X, pt2.X, penWidth);
                    return;
                }
            }
            g.DrawLine(GetPen(color, penWidth), pt1, pt2);
        }

        #region 绘制图片
        //fillMode: 0 平铺, 1 原始矩形内部中间绘制, 2 指定矩形区域绘制, 3 指定矩形区域中间绘制且保证长宽比例
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void ImageFillRect(Graphics g, RectangleF cellBounds, Image img, int fillMode)
        {
            // Modes: 0 tiles, 1 keeps the natural size centered, 2 stretches to the cell, and 3
            // scales uniformly and centers. Any other mode draws nothing.
            switch (fillMode)
            {
                case 3: //3 指定矩形区域中间绘制且保证长宽比例
                    {
                        // Uses the smaller of the two scale factors so the whole image fits.
                        // Example: a 200 x 100 cell and a 50 x 50 image give ratios 4 and 2, so
                        // ratio 2, a 100 x 100 image, left 50 and top 0. Images smaller than the
                        // cell are scaled up.
                        Single widthRatio = cellBounds.Width / img.Width;
                        Single heightRatio = cellBounds.Height / img.Height;
                        Single ratio = Math.Min(widthRatio, heightRatio);
                        Single width = img.Width * ratio;
                        Single height = img.Height * ratio;
                        Single left = (cellBounds.Width - width) / 2;
                        if (left < 0)
                            left = 0;
                        Single top = (cellBounds.Height - height) / 2;
                        if (top < 0)
                            top = 0;
                        g.DrawImage(img, new RectangleF(cellBounds.Left + left, cellBounds.Top + top, width, height), new RectangleF(0, 0, img.Width, img.Height), GraphicsUnit.Pixel);//绘制（伸缩）合适的区域
                    }
                    return;
                case 0: //0 平铺
                    {
                        // The texture starts at the graphics origin rather than at the cell's
                        // corner, so tiles in neighboring cells line up with one another.
                        using (TextureBrush p1 = new TextureBrush(img))
                        {
                            p1.WrapMode = WrapMode.Tile;
                            g.FillRectangle(p1, cellBounds);
                        }
                    }
                    break;
                case 1: //1 原始矩形内部中间绘制
                    {
                        Single x, w, y, h;
                        // On each axis the image keeps its pixel size when it fits and is squeezed
                        // to the cell when it does not. Example: a 40 x 40 cell and a 60 x 20
                        // image draw 40 wide at the left edge and 20 tall centered, which
                        // compresses the image horizontally instead of cropping it.
                        if (cellBounds.Width - img.Width >= 0)
                        {
                            x = cellBounds.Left + (cellBounds.Width - img.Width) / 2;
                            w = img.Width;
                        }
                        else
                        {
                            x = cellBounds.Left;
                            w = cellBounds.Width;
                        }
                        if (cellBounds.Height - img.Height >= 0)
                        {
                            y = cellBounds.Top + (cellBounds.Height - img.Height) / 2;
                            h = img.Height;
                        }
                        else
                        {
                            y = cellBounds.Top;
                            h = cellBounds.Height;
                        }
                        g.DrawImage(img, x, y, w, h);
                    }
                    break;
                case 2: //2 指定矩形区域
                    {
                        // Stretches the image to the cell without regard to its aspect ratio.
                        g.DrawImage(img, cellBounds);
                    }
                    break;
                default:
                    break;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawImage(Graphics g, Image image, float x, float y)
        {
            // This DrawImage overload sizes the image from its resolution, not its pixel count, so
            // the result can differ from ImageFillRect mode 1.
            g.DrawImage(image, x, y);
        }
        #endregion

        #region 绘制报表的复选框
        //水平居中(水平用空格添加不可见); 垂直居中, 左右/上下内部间距
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawReportCheckBox(Graphics g, RectangleF r, CheckState state, Int32 mouseState, Color foreColor, Color borderColor, string txt, StringAlignment alignment)
        {
            // The box is placed by GetCheckBoxBound, and the text, if any, is drawn separately by
            // DrawReportCheckBoxTxt with the same alignment.
            RectangleF r2 = GetCheckBoxBound(r, txt, alignment); //获取CheckBox的几何位置rectF
            // Example: centered alignment in a cell at x 0 that is 30 wide puts the box at 15 - 16
            // - 2 = -3, so nothing is drawn. An Empty result from the no-text case also stops here
            // whenever r.Left is above 0.
            if (r2.Left < r.Left) //表示不行绘制
                return;
            DrawReportCheckBox(g, r2, state, mouseState, foreColor, borderColor);
        }

        //选中后实色填充的内部矩形区域, BorderWidth
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawReportCheckBox(Graphics g, RectangleF r, CheckState state, Int32 mouseState, Color foreColor, Color borderColor)
        {
            if (r.Width <= 0 || r.Height <= 0)
                return;
            // The widened rectangle is used for the background, the glyph and the border, so the
            // 16-pixel box becomes 17 wide, and DrawBorder reaches r.Right of that.
            r.Width += 1;
            // Only mouseState 1 paints the hot background, and it does so before the glyph so the
            // glyph stays visible. The border is drawn last, over both.
            switch (mouseState)
            {
                case 1: //CheckBoxLinkState.Hot
                    DrawRibbonHot(g, r);
                    break;
                default:
                    break;
            }
            DrawCheckGlyph(g, state, r, foreColor);
            DrawBorder(g, r, borderColor);
        }

        //绘制报表的txt文本
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawReportCheckBoxTxt(Graphics g, RectangleF r, string txt, Font font, Color foreColor, StringAlignment alignment)
        {
            if (string.IsNullOrEmpty(txt))
                return;
            // The text starts where GetCheckBoxBound leaves room for the box. DrawString clips to
            // that rectangle and moves the text down 2 pixels.
            RectangleF r2 = GetCheckBoxBound_Txt(g, r, txt, alignment);
            if (r2.Width <= 0 || r2.Height <= 0)
                return;
            using (StringFormat format = new StringFormat())
            {
                format.Alignment = StringAlignment.Near;
                format.LineAlignment = StringAlignment.Center;
                DrawString(g, r2, txt, font, foreColor, format);
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static void DrawCheckGlyph(System.Drawing.Graphics g, System.Windows.Forms.CheckState state, System.Drawing.RectangleF rect, System.Drawing.Color color)
        {
            // Checked draws a tick inset 3 pixels with a 2-pixel antialiased pen, and
            // Indeterminate fills an inner square. Unchecked draws nothing. Example for rect (0,
            // 0, 17, 16): the tick runs (3, 8) to (7.5, 12) to (14, 3).
            float dis = 3;
            switch (state)
            {
                case CheckState.Checked:
                    // The caller's smoothing mode is saved and put back after the tick, so the
                    // antialiasing does not leak into later drawing.
                    SmoothingMode smoothingMode = g.SmoothingMode;
                    g.SmoothingMode = SmoothingMode.AntiAlias;
                    Pen pen = GetPen(color, 2);
                    // Both lines use the same pen obtained just above, and nothing calls GetPen
                    // between them, so its color and width stay as set.
                    PointF point1 = new PointF(rect.X + dis, rect.Y + rect.Height / 2);
                    PointF point2 = new PointF(rect.Left + rect.Width / 2 - 1, rect.Bottom - dis - 1);
                    PointF point3 = new PointF(rect.Right - dis, rect.Top + dis);
                    g.DrawLine(pen, point1, point2);
                    g.DrawLine(pen, point2, point3);
                    g.SmoothingMode = smoothingMode;
                    break;
                case CheckState.Indeterminate:
                    // For the 17 x 16 rect, the square is left 4, top 4, width 17 - 3 - 4 - 1 = 9
                    // and height 16 - 3 - 4 - 1 = 8.
                    float left = rect.Left + dis + 1;
                    float top = rect.Top + dis + 1;
                    float width = rect.Right - dis - left - 1;
                    float height = rect.Bottom - dis - top - 1;
                    RectangleF rectF = new RectangleF(left, top, width, height);
                    // Goes through FillRectangle, so during a batch the square is queued while a
                    // tick in the same batch would be drawn at once.
                    FillRectangle(g, rectF, color);//方形inked突出显示
                    break;
                default:
                    break;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static RectangleF GetCheckBoxBound(RectangleF r, string txt, StringAlignment alignment)
        {
            // Without text, the box is centered, or Empty if it does not fit. With text, the box
            // is 16 x 16 and vertically centered, and its top is not clamped.
            if (string.IsNullOrEmpty(txt))
                return GetCenteredCheckBoxBound(r);

            //垂直居中
            float top = r.Top + (r.Height - 16) / 2;

            // Example for r (0, 0, 100, 20): Near gives (2, 2, 16, 16). Any other alignment, Far
            // included, gives left 50 - 16 - 2 = 32, so the box ends 2 pixels before the cell's
            // middle, where centered text begins.
            float left;
            float space = 2;
            if (alignment == StringAlignment.Near)
                left = r.Left + space;
            else
            {
                float leftTxt = r.Left + r.Width / 2;
                left = leftTxt - 16 - space;
            }
            return new RectangleF(left, top, 16, 16);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static RectangleF GetCenteredCheckBoxBound(RectangleF r)
        {
            // Example: r (10, 0, 30, 20) leaves 14 spare pixels across and 4 down, so the box is
            // (17, 2, 16, 16). Either side under 16 returns Empty.
            float width = r.Width - 16;
            if (width < 0)
                return RectangleF.Empty;
            float height = r.Height - 16;
            if (height < 0)
                return RectangleF.Empty;
            float left = r.Left + width / 2;
            float top = r.Top + height / 2;
            return new RectangleF(left, top, 16, 16);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static RectangleF GetCheckBoxBound_Txt(Graphics g, RectangleF r, string txt, StringAlignment alignment)
        {
            RectangleF r2 = RectangleF.Empty;
            if (string.IsNullOrEmpty(txt)) //表示没有Text属性
                return r2;
            float left;
            float space = 2;
            if (alignment == StringAlignment.Near) //水平居左
            {
                // The text starts after the 2-pixel gap, the 16-pixel box and another 2-pixel gap.
                // For r (0, 0, 100, 20) with Near, that is x 20 and width 80; centered text starts
                // at the cell's middle, x 50.
                left = r.Left + 16 + 2 * space;
            }
            else left = r.Left + r.Width / 2; //水平居中
            // The width is measured from left to r.Right, so a very narrow cell can give a
            // negative width, which the check below turns into Empty.
            r2 = new RectangleF(left, r.Top, r.Right - left, r.Height);
            if (r2.Width < 0 || r.Height < 0)
                r2 = RectangleF.Empty;
            return r2;
        }

        //水平居中(水平用空格添加不可见),垂直居中,左右/上下内部间距
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawReportCheckBox2(Graphics g, RectangleF r, CheckState state, Int32 mouseState, Color foreColor, string txt, StringAlignment alignment)
        {
            // Uses the same placement and the same early return as DrawReportCheckBox, but the
            // variant it calls paints no background and no border.
            RectangleF r2 = GetCheckBoxBound(r, txt, alignment); //获取CheckBox的几何位置rectF
            if (r2.Left < r.Left) //表示不行绘制
                return;
            DrawReportCheckBox2(g, r2, state, mouseState, foreColor);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawReportCheckBox2(Graphics g, RectangleF r, CheckState state, Int32 mouseState, Color foreColor)
        {
            if (r.Width <= 0 || r.Height <= 0)
                return;
            // Widens the box by one pixel as DrawReportCheckBox does, so the glyphs of both
            // variants sit in the same place.
            r.Width += 1;

            DrawCheckGlyph2(g, state, r, foreColor);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static void DrawCheckGlyph2(System.Drawing.Graphics g, System.Windows.Forms.CheckState state, System.Drawing.RectangleF rect, System.Drawing.Color color)
        {
            // Differs from DrawCheckGlyph only in Unchecked, which here draws an X. Checked and
            // Indeterminate are the same.
            float dis = 3;
            switch (state)
            {
                case CheckState.Checked:
                    SmoothingMode smoothingMode = g.SmoothingMode;
                    g.SmoothingMode = SmoothingMode.AntiAlias;
                    Pen pen = GetPen(color, 2);
                    PointF point1 = new PointF(rect.X + dis, rect.Y + rect.Height / 2);
                    PointF point2 = new PointF(rect.Left + rect.Width / 2 - 1, rect.Bottom - dis - 1);
                    PointF point3 = new PointF(rect.Right - dis, rect.Top + dis);
                    g.DrawLine(pen, point1, point2);
                    g.DrawLine(pen, point2, point3);
                    g.SmoothingMode = smoothingMode;
                    break;
                // The X runs corner to corner, inset 3 pixels. For rect (0, 0, 17, 16), the
                // strokes go from (3, 3) to (14, 13) and from (14, 3) to (3, 13), and the
                // smoothing mode is restored afterwards.
                case CheckState.Unchecked:
                    SmoothingMode smoothingMode2 = g.SmoothingMode;
                    g.SmoothingMode = SmoothingMode.AntiAlias;
                    Pen pen2 = GetPen(color, 2);
                    PointF point4 = new PointF(rect.X + dis, rect.Y + dis);
                    PointF point5 = new PointF(rect.Right - dis, rect.Bottom - dis);
                    PointF point6 = new PointF(rect.Right - dis, rect.Y + dis);
                    PointF point7 = new PointF(rect.X + dis, rect.Bottom - dis);
                    g.DrawLine(pen2, point4, point5);
                    g.DrawLine(pen2, point6, point7);
                    g.SmoothingMode = smoothingMode2;
                    break;
                case CheckState.Indeterminate:
                    float left = rect.Left + dis + 1;
                    float top = rect.Top + dis + 1;
                    float width = rect.Right - dis - left - 1;
                    float height = rect.Bottom - dis - top - 1;
                    RectangleF rectF = new RectangleF(left, top, width, height);
                    FillRectangle(g, rectF, color);
                    break;
                default:
                    break;
            }
        }

        //水平居中(水平用空格添加不可见),垂直居中,左右/上下内部间距
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawReportCheckBox3(Graphics g, RectangleF r, CheckState state, Int32 mouseState, Color foreColor, string txt, StringAlignment alignment)
        {
            RectangleF r2 = GetCheckBoxBound(r, txt, alignment); //获取CheckBox的几何位置rectF
            if (r2.Left < r.Left) //表示不行绘制
                return;
            DrawReportCheckBox3(g, r2, state, mouseState, foreColor);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawReportCheckBox3(Graphics g, RectangleF r, CheckState state, Int32 mouseState, Color foreColor)
        {
            if (r.Width <= 0 || r.Height <= 0)
                return;
            r.Width += 1;

            DrawCheckGlyph3(g, state, r, foreColor);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static void DrawCheckGlyph3(System.Drawing.Graphics g, System.Windows.Forms.CheckState state, System.Drawing.RectangleF rect, System.Drawing.Color color)
        {
            // The same geometry as DrawCheckGlyph, case for case: a tick for Checked, an inner
            // square for Indeterminate, and nothing for Unchecked.
            float dis = 3;
            switch (state)
            {
                case CheckState.Checked:
                    SmoothingMode smoothingMode = g.SmoothingMode;
                    g.SmoothingMode = SmoothingMode.AntiAlias;
                    Pen pen = GetPen(color, 2);
                    PointF point1 = new PointF(rect.X + dis, rect.Y + rect.Height / 2);
                    PointF point2 = new PointF(rect.Left + rect.Width / 2 - 1, rect.Bottom - dis - 1);
                    PointF point3 = new PointF(rect.Right - dis, rect.Top + dis);
                    g.DrawLine(pen, point1, point2);
                    g.DrawLine(pen, point2, point3);
                    g.SmoothingMode = smoothingMode;
                    break;
                case CheckState.Indeterminate:
                    float left = rect.Left + dis + 1;
                    float top = rect.Top + dis + 1;
                    float width = rect.Right - dis - left - 1;
                    float height = rect.Bottom - dis - top - 1;
                    RectangleF rectF = new RectangleF(left, top, width, height);
                    FillRectangle(g, rectF, color); //方形inked突出显示
                    break;
                default:
                    break;
            }
        }

        #endregion

        #region 绘制按钮状况
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormalExpand(Graphics g, RectangleF r)
        {
            // Grows r by one pixel so the gradient reaches the right and bottom edges that
            // DrawBorder outlines for the original rectangle.
            r.Width += 1;
            r.Height += 1;
            DrawRibbonNormal(g, r);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormal(Graphics g, RectangleF r)
        {
            // Uses the skin's normal button colors, with the split between bands set by
            // RibbonBackGroundScale.
            DrawRibbonNormalBase(g, r,
                SkinColorTable.ButtonNormalBgTopBegin,
                SkinColorTable.ButtonNormalBgTopEnd,
                SkinColorTable.ButtonNormalBgBottomBegin,
                SkinColorTable.ButtonNormalBgBottomEnd,
                SystemInformation.RibbonBackGroundScale);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormalBaseExpand(Graphics g, RectangleF r,
            Color topColorBegin, Color topColorEnd, Color bottomColorBegin, Color bottomColorEnd, float heightScale)
        {
            r.Width += 1;
            r.Height += 1;
            DrawRibbonNormalBase(g, r, topColorBegin, topColorEnd, bottomColorBegin, bottomColorEnd, heightScale);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonNormalBase(Graphics g, RectangleF r,
            Color topColorBegin, Color topColorEnd, Color bottomColorBegin, Color bottomColorEnd, float heightScale)
        {
            if (r.Width <= 0 || r.Height <= 0)
                return;
            // Splits r at heightScale of its height. Example: a height of 30 with scale 0.5 gives
            // a top band 15 tall and a bottom band 15 tall. A scale of 0 or 1 leaves one band with
            // zero height, and the LinearGradientBrush constructor throws on such a rectangle.
            RectangleF topRect = RectangleF.FromLTRB(r.Left, r.Top, r.Right, r.Top + r.Height * heightScale);
            RectangleF bottomRect = RectangleF.FromLTRB(r.Left, topRect.Bottom, r.Right, r.Bottom);

            // Each brush spans only its own band, so each band's gradient runs its full range from
            // top to bottom of that band.
            using (LinearGradientBrush brush_t = new LinearGradientBrush(topRect, topColorBegin, topColorEnd, LinearGradientMode.Vertical))
            {
                // Sets how the gradient repeats outside its band, although the fill region below
                // matches the band exactly.
                brush_t.WrapMode = WrapMode.TileFlipXY;
                using (Region region_t = new Region(topRect))
                {
                    g.FillRegion(brush_t, region_t);
                }
            }

            using (LinearGradientBrush brush_t = new LinearGradientBrush(bottomRect, bottomColorBegin, bottomColorEnd, LinearGradientMode.Vertical))
            {
                brush_t.WrapMode = WrapMode.TileFlipXY;
                using (Region region_t = new Region(bottomRect))
                {
                    g.FillRegion(brush_t, region_t);
                }
            }
        }

        //支持中心高光
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonHot(Graphics g, RectangleF r)
        {
            DrawRibbonLight(g, r, SkinColorTable.ButtonHotBgOut, SkinColorTable.ButtonHotBgCenter, SkinColorTable.ButtonHotBgTopBegin, SkinColorTable.ButtonHotBgTopEnd);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonPressed(Graphics g, RectangleF r)
        {
            DrawRibbonLight(g, r, SkinColorTable.ButtonPressedBgOut, SkinColorTable.ButtonPressedBgCenter, SkinColorTable.ButtonPressedBgTopBegin, SkinColorTable.ButtonPressedBgTopEnd);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonDisabled(Graphics g, RectangleF r)
        {
            DrawRibbonLight(g, r, SkinColorTable.ButtonDisabledBgOut, SkinColorTable.ButtonDisabledBgCenter, SkinColorTable.ButtonDisabledBgTopBegin, SkinColorTable.ButtonDisabledBgTopEnd);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static void DrawRibbonLight(System.Drawing.Graphics g, System.Drawing.RectangleF r, System.Drawing.Color outColor, System.Drawing.Color centerColor, System.Drawing.Color topBeginColor, System.Drawing.Color topEndColor)
        {
            if (r.Width <= 1 || r.Height <= 1)
                return;

            // The glow area leaves out the last column and row of r, and the top band is also one
            // pixel narrower, so after the overlays the outer color shows along the right edge
            // and, under the glow, along the bottom.
            RectangleF centerRect = RectangleF.FromLTRB(r.Left, r.Top, r.Right - 1, r.Bottom - 1);
            RectangleF topRect = RectangleF.FromLTRB(r.Left, r.Top, r.Right - 1, r.Top + r.Height * SystemInformation.RibbonBackGroundScale);

            // Fills all of r with the outer color first, and the glow and top band are painted
            // over it.
            g.FillRectangle(GetBrush(outColor), r);

            // The path and its brush are disposed together when this block ends.
            using (GraphicsPath path = new GraphicsPath())
            {
                // The ellipse is twice as tall as centerRect, so its center lies on centerRect's
                // bottom edge. After clipping to centerRect only the upper half shows, as a dome
                // rising from the bottom.
                path.AddEllipse(new RectangleF(centerRect.Left, centerRect.Top, centerRect.Width, centerRect.Height * 2));
                path.CloseFigure();

                using (PathGradientBrush brush_t = new PathGradientBrush(path))
                {
                    brush_t.WrapMode = WrapMode.Clamp;
                    // Centering the gradient at the bottom middle makes centerColor strongest
                    // there and fade to outColor toward the ellipse's edge.
                    brush_t.CenterPoint = new PointF(r.Left + r.Width / 2, r.Bottom);
                    brush_t.CenterColor = centerColor;
                    brush_t.SurroundColors = new Color[] { outColor };
                    Blend blend = new Blend(3);
                    blend.Factors = new float[] { 0f, 0.8f, 0f };
                    blend.Positions = new float[] { 0f, 0.3f, 1.0f };
                    using (Region region_t = new Region(centerRect))
                    {
                        g.FillRegion(brush_t, region_t);
                    }
                }
            }

            // The top band is painted last, over the top of the glow.
            using (LinearGradientBrush brush_t = new LinearGradientBrush(topRect, topBeginColor, topEndColor, 90))
            {
                brush_t.WrapMode = WrapMode.TileFlipXY;
                using (Region region_t = new Region(topRect))
                {
                    g.FillRegion(brush_t, region_t);
                }
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbon(Graphics g, RectangleF r, Int32 mouseState)
        {
            // 0 is normal, 1 is hot and 2 is pressed. Any other value, the disabled look included,
            // draws nothing.
            switch (mouseState)
            {
                case 0:
                    DrawRibbonNormal(g, r);
                    return;
                case 1:
                    DrawRibbonHot(g, r);
                    return;
                case 2:
                    DrawRibbonPressed(g, r);
                    return;
                default:
                    return;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonButton(Graphics g, RectangleF r, Int32 mouseState)
        {
            switch (mouseState)
            {
                case 0:
                    DrawRibbonButtonNormal(g, r);
                    return;
                case 1:
                    DrawRibbonButtonHot(g, r);
                    return;
                case 2:
                    DrawRibbonButtonPressed(g, r);
                    return;
                default:
                    return;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonButton(Graphics g, RectangleF r, Int32 mouseState,
            Color topColorBegin, Color topColorEnd, Color bottomColorBegin, Color bottomColorEnd, float heightScale)
        {
            // The custom colors are used only when mouseState is 0. Hot and pressed always use the
            // skin's colors.
            switch (mouseState)
            {
                case 0:
                    DrawRibbonButtonNormal(g, r, topColorBegin, topColorEnd, bottomColorBegin, bottomColorEnd, heightScale);
                    return;
                case 1:
                    DrawRibbonButtonHot(g, r);
                    return;
                case 2:
                    DrawRibbonButtonPressed(g, r);
                    return;
                default:
                    return;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonButtonNormal(Graphics g, RectangleF r,
            Color topColorBegin, Color topColorEnd, Color bottomColorBegin, Color bottomColorEnd, float heightScale)
        {
            // Draws the gradient first and then two outlines: the inner one inset by 1 and the
            // outer one on r. The outer one is drawn last, so it wins where they touch.
            if (r.Width <= 2 || r.Height <= 2)
                return;
            DrawRibbonNormalBase(g, r, topColorBegin, topColorEnd, bottomColorBegin, bottomColorEnd, heightScale);

            // Inflate(-1, -1) moves each edge in by one pixel. For a width of 50, the outer edges
            // fall at Left and Left + 50 and the inner edges at Left + 1 and Left + 49.
            RectangleF inner = r;
            inner.Inflate(-1, -1);
            DrawBorder(g, inner, SkinColorTable.ButtonNormalBorderInner);
            // The outer outline reaches r.Right and r.Bottom, one pixel past the gradient, which
            // DrawRibbonNormalExpand makes up for when it is used.
            DrawBorder(g, r, SkinColorTable.ButtonNormalBorderOut);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonButtonNormal(Graphics g, RectangleF r)
        {
            DrawRibbonButtonNormal(g, r,
                SkinColorTable.ButtonNormalBgTopBegin,
                SkinColorTable.ButtonNormalBgTopEnd,
                SkinColorTable.ButtonNormalBgBottomBegin,
                SkinColorTable.ButtonNormalBgBottomEnd,
                SystemInformation.RibbonBackGroundScale);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonButtonHot(Graphics g, RectangleF r)
        {
            if (r.Width <= 2 || r.Height <= 2)
                return;
            DrawRibbonHot(g, r);

            RectangleF inner = r;
            inner.Inflate(-1, -1);
            DrawBorder(g, inner, SkinColorTable.ButtonHotBorderInner);
            DrawBorder(g, r, SkinColorTable.ButtonHotBorderOut);
        }

        //主按钮边界条颜色
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonButtonPressed(Graphics g, RectangleF r)
        {
            if (r.Width <= 2 || r.Height <= 2)
                return;
            // The pressed look uses the same glow structure as the hot look, with the pressed
            // color set.
            DrawRibbonPressed(g, r);

            RectangleF inner = r;
            inner.Inflate(-1, -1);
            DrawBorder(g, inner, SkinColorTable.ButtonPressedBorderInner);
            DrawBorder(g, r, SkinColorTable.ButtonPressedBorderOut);
            // The shadow is drawn after both borders, so it darkens their top edge as well.
            DrawPressedShadow(g, r);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRibbonButtonDisabled(Graphics g, RectangleF r)
        {
            if (r.Width <= 2 || r.Height <= 2)
                return;
            DrawRibbonDisabled(g, r);

            RectangleF inner = r;
            inner.Inflate(-1, -1);
            DrawBorder(g, inner, SkinColorTable.ButtonDisabledBorderInner);
            DrawBorder(g, r, SkinColorTable.ButtonDisabledBorderOut);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static void DrawPressedShadow(Graphics g, RectangleF r)
        {
            // A band 4 pixels tall along the top of r, fading from black at alpha 50 to fully
            // transparent toward the bottom.
            RectangleF shadownRect = RectangleF.FromLTRB(r.Left, r.Top, r.Right, r.Top + 4);

            // The angle 90 makes the gradient run top to bottom.
            using (LinearGradientBrush brush_t = new LinearGradientBrush(shadownRect, Color.FromArgb(50, Color.Black), Color.FromArgb(0, Color.Black), 90))
            {
                brush_t.WrapMode = WrapMode.TileFlipXY;
                using (Region region_t = new Region(shadownRect))
                {
                    g.FillRegion(brush_t, region_t);
                }
            }
        }
        #endregion

        #region 绘制超链接文本  绘制选中的行 绘制进度条 绘制尺寸拖动手柄
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawLink(Graphics g, RectangleF r, Font font, string txt, Color color, StringFormat stringFormat)
        {
            // Adds underline to whatever style the font already has. The temporary font is
            // disposed after drawing, while the caller's font is left alone.
            FontStyle newStyle = font.Style | FontStyle.Underline;
            using (Font font2 = new Font(font, newStyle))
            {
                DrawString(g, r, txt, font2, GetBrush(color), stringFormat);
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRowSelected(Graphics g, RectangleF r)
        {
            DrawRowSelected(g, r, true);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawRowSelected(Graphics g, RectangleF r, bool isDrawBorder)
        {
            // Uses a fixed split of 0.5 rather than RibbonBackGroundScale, and the border is
            // optional.
            if (r.Width <= 2 || r.Height <= 2)
                return;
            DrawRibbonNormalBase(g, r,
                SkinColorTable.RowSelectedBgTopBegin,//topColorBegin,
                SkinColorTable.RowSelectedBgTopEnd,//topColorEnd,
                SkinColorTable.RowSelectedBgBottomEnd,//bottomColorBegin,
                SkinColorTable.RowSelectedBgBottomBegin,//bottomColorEnd,
                0.5F);//heightScale
            if (isDrawBorder)
                DrawBorder(g, r, SkinColorTable.RowSelectedBorderOut);
        }

        //绘制进度条背景
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawProgressBarBg(Graphics g, RectangleF r)
        {
            // Fills the background first, then outlines it with the progress bar border color.
            if (r.Width <= 0 || r.Height <= 0)
                return;
            DrawRibbonNormalBase(g, r,
                SkinColorTable.ProgressBarBgTopBegin,
                SkinColorTable.ProgressBarBgTopEnd,
                SkinColorTable.ProgressBarBgBottomBegin,
                SkinColorTable.ProgressBarBgBottomEnd,
                SystemInformation.RibbonBackGroundScale);
            DrawBorder(g, r, SkinColorTable.ProgressBarBorder);
        }

        //绘制进度条
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawProgressBarLight(Graphics g, RectangleF r)
        {
            if (r.Width <= 0 || r.Height <= 0)
                return;
            // Uses the same glow drawing as the hot button with the progress colors. The caller
            // chooses r, for example a width scaled to the current percentage.
            DrawRibbonLight(g, r, SkinColorTable.ProgressBarFgOut, SkinColorTable.ProgressBarFgOutCenter, SkinColorTable.ProgressBarFgOutTopBegin, SkinColorTable.ProgressBarFgOutTopEnd);
        }

        //绘制进度条文本
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawProgressText(Graphics g, RectangleF r, Single percentageValue, string formatString)
        {
            // The font family comes from a string looked up through
            // ResourceHost.LocalizedStrings.qCsxRmyapC; the font is 10 point bold and is disposed
            // when drawing ends.
            using (Font font = new Font(ResourceHost.LocalizedStrings.qCsxRmyapC(15250), 10F, FontStyle.Bold))
            {
                string text;
                // percentageValue is a fraction, so 0.25 is formatted as 25. formatString is
                // placed between two looked-up strings to build the composite format pattern, and
                // another looked-up string is appended. Without formatString the default ToString
                // is used.
                if (!string.IsNullOrEmpty(formatString))
                    text = string.Format(ResourceHost.LocalizedStrings.qCsxRmyapC(15234) + formatString + ResourceHost.LocalizedStrings.qCsxRmyapC(13272), percentageValue * 100) + ResourceHost.LocalizedStrings.qCsxRmyapC(14156);
                else text = (percentageValue * 100).ToString() + ResourceHost.LocalizedStrings.qCsxRmyapC(14156);
                DrawString_Center(g, r, text, font);
            }
        }

        //绘制Grid尺寸拖动手柄, 拖拉4个角落
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawStripSizingGrip(Graphics g, RectangleF sizeGripBounds, int gripPosition)
        {
            // Moves the grip down 2 pixels and then draws six 1 x 1 dots in an L shape, 3 pixels
            // apart, each with a dark copy one pixel up and to the left.
            if (sizeGripBounds.Width <= 0 || sizeGripBounds.Height <= 0)
                return;
            // Changing Y moves the whole rectangle, so Bottom moves down 2 as well, which shifts
            // position 8 too.
            sizeGripBounds.Y += 2;
            Single width = 3;
            PointF pt11 = PointF.Empty;
            PointF pt12 = PointF.Empty;
            PointF pt13 = PointF.Empty;
            PointF pt21 = PointF.Empty;
            PointF pt22 = PointF.Empty;
            PointF pt23 = PointF.Empty;
            // Position 1, relative to the top-left: dots at (0, 0), (3, 0), (6, 0), (0, 3), (0, 6)
            // and (3, 3). Position 2 makes the L along the left side and bottom instead: (0, 0),
            // (0, 3), (0, 6), (3, 6), (6, 6) and (3, 3).
            if (gripPosition == 1)
            {
                pt11 = new PointF(sizeGripBounds.Left, sizeGripBounds.Top);
                pt12 = new PointF(pt11.X + width, pt11.Y);
                pt13 = new PointF(pt11.X + 2 * width, pt11.Y);
                pt21 = new PointF(pt11.X, pt11.Y + width);
                pt22 = new PointF(pt11.X, pt11.Y + 2 * width);
                pt23 = new PointF(pt11.X + width, pt11.Y + width);
            }
            if (gripPosition == 2)
            {
                pt11 = new PointF(sizeGripBounds.Left, sizeGripBounds.Top);
                pt12 = new PointF(pt11.X, pt11.Y + width);
                pt13 = new PointF(pt11.X, pt11.Y + 2 * width);
                pt21 = new PointF(pt11.X + width, pt11.Y + 2 * width);
                pt22 = new PointF(pt11.X + 2 * width, pt11.Y + 2 * width);
                pt23 = new PointF(pt11.X + width, pt11.Y + width);
            }
            // Position 4 anchors at (Right - 3, Top + 3) and goes left and down. Each value is
            // tested with equality, so a combined value such as 3 matches none of the branches and
            // all six points stay at the graphics origin.
            if (gripPosition == 4)
            {
                pt11 = new PointF(sizeGripBounds.Right - width, sizeGripBounds.Top + width);
                pt12 = new PointF(pt11.X - width, pt11.Y);
                pt13 = new PointF(pt11.X - 2 * width, pt11.Y);
                pt21 = new PointF(pt11.X, pt11.Y + width);
                pt22 = new PointF(pt11.X, pt11.Y + 2 * width);
                pt23 = new PointF(pt11.X - width, pt11.Y + width);
            }
            // Position 8 anchors at (Right - 3, Bottom - 3) and goes left and up, which mirrors
            // position 4 vertically.
            if (gripPosition == 8)
            {
                pt11 = new PointF(sizeGripBounds.Right - width, sizeGripBounds.Bottom - width);
                pt12 = new PointF(pt11.X - width, pt11.Y);
                pt13 = new PointF(pt11.X - 2 * width, pt11.Y);
                pt21 = new PointF(pt11.X, pt11.Y - width);
                pt22 = new PointF(pt11.X, pt11.Y - 2 * width);
                pt23 = new PointF(pt11.X - width, pt11.Y - width);
            }
            // Every dot is one pixel square, placed at its point.
            SizeF size = new SizeF(1, 1);
            RectangleF[] rects = new RectangleF[] { new RectangleF(pt11, size), 
                new RectangleF(pt12, size), new RectangleF(pt13, size), new RectangleF(pt21, size), new RectangleF(pt22, size), new RectangleF(pt23, size)};
            RectangleF[] lightRects = new RectangleF[rects.Length];
            RectangleF[] darkRects = new RectangleF[rects.Length];
            // The light set keeps each position, and the dark set is the same dot offset by (-1,
            // -1). Because they are diagonal neighbours they never cover each other.
            for (int i = 0; i < rects.Length; i++)
            {
                RectangleF rect = rects[i];
                lightRects[i] = rect;
                rect.Offset(-1, -1);
                darkRects[i] = rect;
            }
            // Both sets are filled with the shared brush. The brush is recolored between the two
            // calls, and each call uses it before the next GetBrush.
            g.FillRectangles(GetBrush(SkinColorTable.GripLight), lightRects);
            g.FillRectangles(GetBrush(SkinColorTable.GripDark), darkRects);
        }
        #endregion

        #region 绘制文本

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawText(Graphics g, RectangleF r, string txt, Font font, Boolean enabled, Color foreColor, ContentAlignment txtAlign)
        {
            // Draws with GDI through TextRenderer rather than GDI+, so its text metrics can differ
            // from those of the DrawString overloads. Long text always ends with an ellipsis at a
            // word break.
            if (r.Width <= 0 || r.Height <= 0)
                return;
            if (string.IsNullOrEmpty(txt))
                return;
            // Disabled text ignores foreColor and uses the skin's disabled color.
            Color color1 = enabled ? foreColor : SkinColorTable.TextDisabled;
            // Top and left alignment are the default, since their flags are zero, so TopLeft adds
            // nothing, and any value not listed also draws at the top-left.
            TextFormatFlags textFormatFlags = TextFormatFlags.WordEllipsis;
            switch (txtAlign)
            {
                case ContentAlignment.BottomCenter:
                    textFormatFlags = textFormatFlags | TextFormatFlags.Bottom;
                    textFormatFlags = textFormatFlags | TextFormatFlags.HorizontalCenter;
                    break;
                case ContentAlignment.BottomLeft:
                    textFormatFlags = textFormatFlags | TextFormatFlags.Bottom;
                    break;
                case ContentAlignment.BottomRight:
                    textFormatFlags = textFormatFlags | TextFormatFlags.Bottom;
                    textFormatFlags = textFormatFlags | TextFormatFlags.Right;
                    break;
                case ContentAlignment.MiddleCenter:
                    textFormatFlags = textFormatFlags | TextFormatFlags.VerticalCenter;
                    textFormatFlags = textFormatFlags | TextFormatFlags.HorizontalCenter;
                    break;
                case ContentAlignment.MiddleLeft:
                    textFormatFlags = textFormatFlags | TextFormatFlags.VerticalCenter;
                    break;
                case ContentAlignment.MiddleRight:
                    textFormatFlags = textFormatFlags | TextFormatFlags.VerticalCenter;
                    textFormatFlags = textFormatFlags | TextFormatFlags.Right;
                    break;
                case ContentAlignment.TopCenter:
                    textFormatFlags = textFormatFlags | TextFormatFlags.HorizontalCenter;
                    break;
                case ContentAlignment.TopLeft:
                    break;
                case ContentAlignment.TopRight:
                    textFormatFlags = textFormatFlags | TextFormatFlags.Right;
                    break;
            }

            // Rectangle.Ceiling rounds each component up on its own, so (10.2, 5.5, 20.3, 8.1)
            // becomes (11, 6, 21, 9).
            TextRenderer.DrawText(g, txt, font, System.Drawing.Rectangle.Ceiling(r), color1, textFormatFlags);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawText(Graphics g, RectangleF r, string txt, Font font, Boolean enabled, ContentAlignment txtAlign)
        {
            DrawText(g, r, txt, font, enabled, SkinColorTable.TextLight, txtAlign);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawText(Graphics g, RectangleF r, string txt, Font font, Boolean enabled, Color foreColor, RightToLeft txtAlign)
        {
            // Yes maps to right alignment, while No and Inherit both map to left. The text itself
            // is still laid out left to right.
            ContentAlignment align = txtAlign == RightToLeft.Yes ? ContentAlignment.MiddleRight : ContentAlignment.MiddleLeft;
            DrawText(g, r, txt, font, enabled, foreColor, align);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawText(Graphics g, RectangleF r, string txt, Font font, Boolean enabled, RightToLeft txtAlign)
        {
            DrawText(g, r, txt, font, enabled, SkinColorTable.TextLight, txtAlign);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawString(Graphics g, RectangleF r, string txt, Font font, Brush brush, StringFormat format)
        {
            // Narrows the clip to the part of r inside the current clip bounds. If the two do not
            // overlap, the intersection is empty and nothing is drawn.
            RectangleF clipRect = g.ClipBounds;
            RectangleF interRect = RectangleF.Intersect(clipRect, r);
            g.SetClip(interRect); //修改当前几何剪切区域的剪切矩形，该剪切区域的联接模式设置为 Replace。
            // The layout rectangle moves down 2 pixels and grows 2 pixels, so text sits lower than
            // a plain DrawString would put it, and anything past r.Bottom is cut by the clip.
            RectangleF dRect = r;
            dRect.Y += 2;
            dRect.Height += 2;
            g.DrawString(txt, font, brush, dRect, format);
            // Puts back the saved bounds as the clip, so later drawing is no longer limited to r.
            g.SetClip(clipRect); //裁剪区还原
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawString(Graphics g, RectangleF r, string txt, Font font, Color fontColor, StringFormat format)
        {
            DrawString(g, r, txt, font, GetBrush(fontColor), format);
        }

        //在水平方向竖直绘制输入文字,字符之间添加1行;
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static Boolean DrawString_DirectionVerticalInputSpace(Graphics g, RectangleF r, string txt, Font font, Color fontColor, System.Drawing.StringAlignment alignment)
        {
            RectangleF clipRect = g.ClipBounds;
            RectangleF interRect = RectangleF.Intersect(clipRect, r);
            g.SetClip(interRect); //修改当前几何剪切区域的剪切矩形，该剪切区域的联接模式设置为 Replace。

            // Measures the whole string laid out horizontally. Its width is compared with the
            // vertical room available, and its height is used below as the width of one character
            // column.
            SizeF stringSize = g.MeasureString(txt, font, Int32.MaxValue);
            float space = stringSize.Width;

            // Divides the height into txt.Length + 1 equal steps, so the characters sit on the
            // inner division lines. Example: a height of 100 and "ABC" give a step of 25, with the
            // characters centered on 25, 50 and 75.
            float count = r.Height / (txt.Length + 1); //行距
            // Draws vertically only when the span between the first and last division lines is
            // longer than the horizontal width of the text. In the example, 100 - 50 = 50 must
            // exceed that width. Empty text gives a step of r.Height and always fails this test.
            if (r.Height - 2 * count > space)
            {
                // Subtracting half the string height centers each character vertically on its
                // division line.
                float drawTxtY = r.Top + count - stringSize.Height / 2; //文本绘制矩形区域的上边界Y
                float drawTxtX; //文本绘制矩形区域的左边界X

                // Near and any other value start 1 pixel inside the left edge, Center centers a
                // column as wide as the string's height, and Far ends 1 pixel inside the right
                // edge.
                switch (alignment)
                {
                    case StringAlignment.Center:
                        // The column is centered using stringSize.Height, because an upright
                        // character takes about one line height across.
                        drawTxtX = r.Left + (r.Width - stringSize.Height) / 2;
                        break;
                    case StringAlignment.Far:
                        drawTxtX = r.Right - stringSize.Height - 1;
                        break;
                    default:
                        drawTxtX = r.Left + 1;
                        break;
                }

                // Each character is drawn on its own at the running Y position, with the shared
                // brush taken fresh for each one.
                foreach (char c in txt)
                {
                    g.DrawString(c.ToString(), font, GetBrush(fontColor), drawTxtX, drawTxtY);
                    drawTxtY += count;
                }
                g.SetClip(clipRect); //裁剪区还原
                return true;
            }
            else
            {
                g.SetClip(clipRect); //裁剪区还原
                // The clip is restored on this path as well, so a caller can fall back to drawing
                // horizontally in the same rectangle.
                return false; //绘制不成功,表示需要水平绘制
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawString_Center(Graphics g, RectangleF r, string txt, Font font)
        {
            DrawString_Center(g, r, txt, font, SkinColorTable.TextLight);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawString_Center(Graphics g, RectangleF r, string txt, Font font, Color fontColor)
        {
            // Routes through DrawString, so the centered text also gets the clip to r and the
            // 2-pixel downward shift.
            DrawString(g, r, txt, font, GetBrush(fontColor), centerFormat);//居中
        }

        //绘制图片+文本
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawString_CellButtonImageAndText(Graphics g, RectangleF cellBounds, Image img, int drawMode, Font font, string txt)
        {
            RectangleF clipRect = g.ClipBounds;
            RectangleF interRect = RectangleF.Intersect(clipRect, cellBounds);
            g.SetClip(interRect); //修改当前几何剪切区域的剪切矩形，该剪切区域的联接模式设置为 Replace。

            // A null image counts as size 0, so only the text is placed, using the same layout
            // rules.
            Single width = img == null ? 0 : img.Width;
            Single height = img == null ? 0 : img.Height;
            // Scales the image down to fit the cell height and then the cell width, keeping its
            // aspect ratio. Example: a 64 x 64 image in a 100 x 32 cell becomes 32 x 32, and the
            // width check then leaves it alone.
            if (height >= cellBounds.Height)
            {
                width = (width * cellBounds.Height) / height;
                height = cellBounds.Height;
            }
            // Runs after the height step, so an image that is still too wide after the first step
            // is shrunk again in both dimensions.
            if (width >= cellBounds.Width)
            {
                height = (height * cellBounds.Width) / width;
                width = cellBounds.Width;
            }
            Single left, top, right, bottom, y, x;
            RectangleF r;
            SizeF textSize = g.MeasureString(txt, font);
            // Mode 10 places the image to the left of the text, mode 11 places it above the text,
            // and any other mode draws nothing but still restores the clip.
            switch (drawMode)
            {
                case 10:
                    // Centers the image and text together as one row. With the 32 x 32 image above
                    // and text 50 wide in a 100-wide cell, left is (100 - 32 - 50) / 2 = 9.
                    left = Math.Max(0, (cellBounds.Width - width - textSize.Width) / 2);
                    top = Math.Max(0, (cellBounds.Height - height) / 2);
                    right = Math.Max(0, Math.Min(width, cellBounds.Width - left));
                    bottom = Math.Max(0, Math.Min(height, cellBounds.Height - top));
                    // The image rectangle is raised 2 pixels and is rounded up by
                    // Rectangle.Ceiling before drawing.
                    r = new RectangleF(cellBounds.X + left, cellBounds.Y + top - 2, right, bottom);
                    if (img != null)
                        g.DrawImage(img, Rectangle.Ceiling(r));

                    // The text starts 2 pixels after the image's right edge (9 + 32 + 2 = 43 in
                    // the example) and is centered vertically on its own.
                    x = left + width;
                    y = (cellBounds.Height - textSize.Height) / 2;
                    g.DrawString(txt, font, GetBrush(SkinColorTable.TextLight), cellBounds.X + x + 2, cellBounds.Y + y);
                    break;
                case 11:
                    // Centers the image and the text together as one column, so top leaves equal
                    // room above the image and below the text.
                    left = Math.Max(0, (cellBounds.Width - width) / 2);
                    top = Math.Max(0, (cellBounds.Height - height - textSize.Height) / 2);
                    right = Math.Max(0, Math.Min(width, cellBounds.Width - left));
                    bottom = Math.Max(0, Math.Min(height, cellBounds.Height - top));
                    r = new RectangleF(cellBounds.X + left, cellBounds.Y + top, right, bottom);
                    if (img != null)
                        g.DrawImage(img, Rectangle.Ceiling(r));

                    x = Math.Max(0, (cellBounds.Width - textSize.Width) / 2);
                    // The text starts 2 pixels below the image's bottom edge and is centered
                    // horizontally by its measured width.
                    y = top + height;
                    g.DrawString(txt, font, GetBrush(SkinColorTable.TextLight), cellBounds.X + x, cellBounds.Y + y + 2);
                    break;
                default:
                    break;
            }
            g.SetClip(clipRect); //裁剪区还原
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawString(Graphics g, string txt, Font font, Color fontColor, Single x, Single y)
        {
            // Draws at a point with no clipping and no 2-pixel shift, unlike the overloads that
            // take a rectangle.
            g.DrawString(txt, font, GetBrush(fontColor), x, y);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void DrawString(Graphics g, string txt, Font font, Color fontColor, Single x, Single y, StringFormat format)
        {
            g.DrawString(txt, font, GetBrush(fontColor), x, y, format);
        }
        #endregion

        #region 连续填充矩形
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void BeginFillRect()
        {
            // Throws away anything left from an earlier batch. A second BeginFillRect before
            // EndFillRect therefore drops what the first one queued.
            fillColors.Clear();
            fillRects.Clear();
            lineColors.Clear();
            lineRects.Clear();
            // From here on, every batch-aware call with any Graphics only queues. EndFillRect must
            // be called, or FillRectangle and the line helpers keep queuing and never draw.
            isBatchFilling = true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void EndFillRect(Graphics g)
        {
            // Turns batch mode off first, so that any later call draws directly. The loops below
            // call FillRectangles on g themselves and do not go through the queue.
            isBatchFilling = false;
            // Each fill color is painted in the order of its first use, with all of its rectangles
            // at once. Example: red A, blue B, red C become red {A, C} and then blue {B}, so B
            // covers C even though C was requested later.
            for (int i = 0; i < fillColors.Count; i++)
            {
                g.FillRectangles(GetBrush(fillColors[i]), fillRects[i].ToArray());
            }
            // Lines are painted after every fill group, so a queued line always lies above any
            // queued fill.
            for (int i = 0; i < lineColors.Count; i++)
            {
                g.FillRectangles(GetBrush(lineColors[i]), lineRects[i].ToArray());
            }
            fillColors.Clear();
            fillRects.Clear();
            lineColors.Clear();
            lineRects.Clear();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void SetFillRectF(Color color, RectangleF rectF)
        {
            // IndexOf relies on Color.Equals, which also compares how a color was created, so
            // Color.Red and Color.FromArgb(255, 0, 0) form two separate groups. The lookup is a
            // linear scan over the colors queued so far.
            int index = fillColors.IndexOf(color);
            if (index < 0)
            {
                fillColors.Add(color);
                List<RectangleF> rects = new List<RectangleF>();
                rects.Add(rectF);
                fillRects.Add(rects);
                return;
            }
            List<RectangleF> rectsT = fillRects[index];
            rectsT.Add(rectF);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static void SetFillRectF_Line(Color color, RectangleF rectF)
        {
            // Works like SetFillRectF but on the line lists, which EndFillRect paints after the
            // fills.
            int index = lineColors.IndexOf(color);
            if (index < 0)
            {
                lineColors.Add(color);
                List<RectangleF> rects = new List<RectangleF>();
                rects.Add(rectF);
                lineRects.Add(rects);
                return;
            }
            List<RectangleF> rectsT = lineRects[index];
            rectsT.Add(rectF);
        }
        #endregion
    }
}
