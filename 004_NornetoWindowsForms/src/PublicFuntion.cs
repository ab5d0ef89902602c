/*
 * Provides static helpers for owner-drawn Windows Forms controls and their data. Two painting
 * helpers fake transparency among overlapping sibling controls that share a parent. One paints the
 * siblings lying below a control into that control's own paint event. The other invalidates the
 * overlapped parts of siblings lying above it, so they repaint over it. A shape dispatcher turns a
 * ControlShapeStyle and a bounding rectangle into a new GraphicsPath, while other helpers read an
 * edit control's text rectangle through a window message, turn a data source into a DataTable, and
 * compare values and lists with null and DBNull treated alike.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
namespace Norneto.Windows.Forms
{
    /// <summary>
    /// Holds only static members and no instance state, so it serves purely as a home for the
    /// helpers below.
    /// </summary>
    public class PublicFuntion
    {
        /// <summary>
        /// Win32 edit-control message EM_GETRECT, sent by GetTextBoxBounds to ask an edit control
        /// for its formatting rectangle.
        /// </summary>
        private const int EM_GETRECT = 178;

        #region 重绘父控件的背景
        //    <summary>
        //    重绘父控件的背景，使当前控件变为透明
        //    </summary>
        //    <param name = "currentCtl" ></ param >
        //    < param name= "pevent" ></ param >
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void PaintTransparentFromBottom(Control currentCtl, PaintEventArgs pevent)
        {
            // Nothing can be painted without a control, and without a parent there are no siblings
            // to draw beneath it.
            if (currentCtl == null)
            {
                return;
            }
            if (currentCtl.Parent == null)
            {
                return;
            }
            // Only a control whose BackColor has red, green and blue all at 255 is treated as
            // transparent; alpha is not checked, so any white takes this path, and every other
            // colour leaves the paint untouched.
            if (currentCtl.BackColor.R == 255 && currentCtl.BackColor.G == 255 && currentCtl.BackColor.B == 255)
            {
                // The control itself must implement IPaintControl; otherwise nothing is drawn even
                // when it is white.
                IPaintControl paintControl = currentCtl as IPaintControl;
                if (paintControl == null)
                {
                    return;
                }
                // The current clip is saved because each IPaintControl sibling below widens it
                // with a union, and it is put back after the loop.
                RectangleF clipBounds = pevent.Graphics.ClipBounds;
                // In a Controls collection index 0 is the top of the z-order, so walking from the
                // last index down to 0 visits siblings from the bottom up, and painting them in
                // that order lets higher ones cover lower ones.
                for (int i = currentCtl.Parent.Controls.Count - 1; i >= 0; i--)
                {
                    Control control = currentCtl.Parent.Controls[i];
                    if (control.Visible)
                    {
                        if (control == currentCtl)
                        {
                            // Siblings at smaller indexes sit above the current control and must
                            // not show through it, so the walk stops here.
                            break;
                        }
                        // Both bounds are in parent coordinates, so the intersection is the
                        // overlap in parent space. Example: a current control at (100,50) sized
                        // 80x40 and a sibling at (60,30) sized 100x50 overlap in (100,50,60,30).
                        Rectangle rectangle = Rectangle.Intersect(currentCtl.Bounds, control.Bounds);
                        if (!rectangle.IsEmpty)
                        {
                            IPaintControl pc = control as IPaintControl;
                            if (pc != null)
                            {
                                // num and num2 give the sibling's origin relative to the current
                                // control; in the example they are -40 and -20, and rect becomes
                                // (0,0,60,30) in the current control's coordinates.
                                int num = control.Left - currentCtl.Left;
                                int num2 = control.Top - currentCtl.Top;
                                Rectangle rect = new Rectangle(rectangle.Left - currentCtl.Left, rectangle.Top - currentCtl.Top, rectangle.Width, rectangle.Height);
                                // Union adds the overlap to the existing clip rather than
                                // replacing it, so the sibling can draw there even outside the
                                // area being repainted.
                                pevent.Graphics.SetClip(rect, CombineMode.Union);
                                // Shifting the origin lets the sibling paint in its own
                                // coordinates, where (0,0) is its top-left corner, and still land
                                // in the right place; the clip rectangle handed to it is moved the
                                // opposite way for the same reason.
                                pevent.Graphics.TranslateTransform((float)num, (float)num2);
                                Rectangle clipRectangle = pevent.ClipRectangle;
                                clipRectangle.Offset(-num, -num2);
                                // The new PaintEventArgs wraps the caller's Graphics, so the
                                // sibling draws straight onto the current control's surface.
                                using (PaintEventArgs pe = new PaintEventArgs(pevent.Graphics, clipRectangle))
                                {
                                    pc.PaintControl(false, pe);
                                }
                                // The translation is undone before the next sibling so each one
                                // starts from the current control's origin.
                                pevent.Graphics.TranslateTransform((float)(-(float)num), (float)(-(float)num2));
                            }
                            else
                            {
                                // A sibling without IPaintControl is rendered whole into a 32-bit
                                // ARGB bitmap, and only the overlapped part is copied: the source
                                // rectangle is the overlap in the sibling's coordinates,
                                // (40,20,60,30) in the example, drawn at the overlap's place in
                                // the current control, (0,0).
                                using (Bitmap bitmap = new Bitmap(control.Width, control.Height, PixelFormat.Format32bppArgb))
                                {
                                    control.DrawToBitmap(bitmap, new Rectangle(0, 0, control.Width, control.Height));
                                    pevent.Graphics.DrawImage(bitmap, rectangle.Left - currentCtl.Left, rectangle.Top - currentCtl.Top, new Rectangle(rectangle.Left - control.Left, rectangle.Top - control.Top, rectangle.Width, rectangle.Height), GraphicsUnit.Pixel);
                                }
                            }
                        }
                    }
                }
                // Restores the clip saved before the loop, undoing every union added for siblings.
                pevent.Graphics.SetClip(clipBounds);
            }
        }
        #endregion
        #region 重绘自身区域，让底层刷新掉自身区域
        //    <summary>
        //    重绘自身区域，让底层刷新掉自身区域
        //    </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void PaintTransparentToTop(Control currentCtl)
        {
            if (currentCtl == null)
            {
                return;
            }
            if (currentCtl.Parent == null)
            {
                return;
            }
            //判断是否为背景为白色的
            if (currentCtl.BackColor.R == 255 && currentCtl.BackColor.G == 255 && currentCtl.BackColor.B == 255)
            {
                // The guards match PaintTransparentFromBottom: a parent is needed, the control
                // must be white in red, green and blue, and it must implement IPaintControl.
                IPaintControl paintControl = currentCtl as IPaintControl;
                if (paintControl == null)
                {
                    return;
                }
                // Walking from index 0 visits siblings from the top of the z-order down; reaching
                // the current control ends the method, so only siblings above it are touched.
                for (int i = 0; i < currentCtl.Parent.Controls.Count; i++)
                {
                    Control control = currentCtl.Parent.Controls[i];
                    if (control.Visible)
                    {
                        if (control == currentCtl)
                        {
                            return;
                        }
                        Rectangle rectangle = Rectangle.Intersect(currentCtl.Bounds, control.Bounds);
                        if (!rectangle.IsEmpty)
                        {
                            // Only overlapping siblings that implement IPaintControl are
                            // invalidated; other overlapping siblings are skipped.
                            if (control is IPaintControl)
                            {
                                // The overlap is moved into the sibling's own coordinates, which
                                // Invalidate expects: a sibling at (60,30) overlapping at
                                // (100,50,60,30) gets (40,20,60,30) invalidated, so it repaints
                                // just the part lying over the current control.
                                Rectangle rectangle2 = new Rectangle(rectangle.Left - control.Left, rectangle.Top - control.Top, rectangle.Width, rectangle.Height);
                                control.Invalidate(rectangle2);
                            }
                        }
                    }
                }
            }
        }
        #endregion
        #region 返回文本框的文本区域
        //    <summary>
        //    返回文本框的文本区域
        //    </summary>
        //    <param name = "hWnd" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static Rectangle GetTextBoxBounds(IntPtr hWnd)
        {
            // The Rectangle is passed by reference to the native call, which writes the edit
            // control's formatting rectangle into it; hWnd has to be an edit control's handle for
            // the message to mean this.
            Rectangle result = Rectangle.Empty;
            Win32Api.NativeMethods.SendMessage(hWnd, PublicFuntion.EM_GETRECT, IntPtr.Zero, ref result);
            return result;
        }
        #endregion
        #region 提供不规则形状矩形区域
        //    <summary>
        //    提供不规则形状矩形区域
        //    </summary>
        //    <param name = "r" ></ param >
        //    < param name= "shapeStyle" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static GraphicsPath GetShapePath(Rectangle r, ControlShapeStyle shapeStyle)
        {
            // None, and any style without a case, give null, so callers must handle a missing
            // path; every other style returns a new GraphicsPath that the caller owns and should
            // dispose.
            if (shapeStyle == ControlShapeStyle.None)
            {
                return null;
            }
            switch (shapeStyle)
            {
                case ControlShapeStyle.Triangle1:
                    return PublicFuntion.getPath_Triangle1(r);

                case ControlShapeStyle.Triangle2:
                    return PublicFuntion.getPath_Triangle2(r);

                case ControlShapeStyle.Triangle3:
                    return PublicFuntion.getPath_Triangle3(r);

                case ControlShapeStyle.Triangle4:
                    return PublicFuntion.getPath_Triangle4(r);

                case ControlShapeStyle.Diamond:
                    return PublicFuntion.getPath_Diamond(r);

                case ControlShapeStyle.Ladder1:
                    return PublicFuntion.getPath_Ladder1(r);

                case ControlShapeStyle.Ladder2:
                    return PublicFuntion.getPath_Ladder2(r);

                case ControlShapeStyle.Ladder3:
                    return PublicFuntion.getPath_Ladder3(r);

                case ControlShapeStyle.Ladder4:
                    return PublicFuntion.getPath_Ladder4(r);

                case ControlShapeStyle.Parallelogram1:
                    return PublicFuntion.getPath_Parallelogram1(r);

                case ControlShapeStyle.Parallelogram2:
                    return PublicFuntion.getPath_Parallelogram2(r);

                case ControlShapeStyle.FanShaped:
                    return PublicFuntion.getPath_FanShaped(r);

                case ControlShapeStyle.Start:
                    return PublicFuntion.getPath_Star(r);

                case ControlShapeStyle.Hexagon:
                    return PublicFuntion.getPath_Hexagon(r);

                default:
                    return null;
            }
        }
        //    <summary>
        //    获取三角形路径，向上
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Triangle1(Rectangle r)
        {
            // Vertices are bottom-left, top-centre and bottom-right. For r = (0,0,100,50) they are
            // (0,50), (50,0) and (100,50); with an odd width such as 101, integer division still
            // puts the apex at x = 50.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left, r.Bottom);
            Point pt2 = new Point(r.Left + r.Width / 2, r.Top);
            Point pt3 = new Point(r.Right, r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取三角形路径，向右
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Triangle2(Rectangle r)
        {
            // Vertices are top-left, the middle of the right edge and bottom-left: (0,0),
            // (100,25), (0,50) for a 100x50 rectangle.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left, r.Top);
            Point pt2 = new Point(r.Right, r.Top + r.Height / 2);
            Point pt3 = new Point(r.Left, r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取三角形路径，向下
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Triangle3(Rectangle r)
        {
            // A flat top edge runs corner to corner, with the apex at the bottom centre: (0,0),
            // (100,0), (50,50) for a 100x50 rectangle.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left, r.Top);
            Point pt2 = new Point(r.Right, r.Top);
            Point pt3 = new Point(r.Left + r.Width / 2, r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取三角形路径，向左
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Triangle4(Rectangle r)
        {
            // The apex is at the middle of the left edge and the base lies along the right edge:
            // (0,25), (100,0), (100,50) for a 100x50 rectangle.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left, r.Top + r.Height / 2);
            Point pt2 = new Point(r.Right, r.Top);
            Point pt3 = new Point(r.Right, r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取菱形区域
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Diamond(Rectangle r)
        {
            // The four edge midpoints (left, top, right, bottom) are joined in turn: (0,25),
            // (50,0), (100,25), (50,50) for r = (0,0,100,50).
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left, r.Top + r.Height / 2);
            Point pt2 = new Point(r.Left + r.Width / 2, r.Top);
            Point pt3 = new Point(r.Right, r.Top + r.Height / 2);
            Point pt4 = new Point(r.Left + r.Width / 2, r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt4);
            graphicsPath.AddLine(pt4, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取梯型，向上
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Ladder1(Rectangle r)
        {
            // The top edge is inset by a fifth of the width on each side and the bottom spans the
            // full width. For width 100 the top runs from x 20 to 80; the (int) cast truncates, so
            // width 13 gives an inset of 2.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left + (int)((double)r.Width * 0.2), r.Top);
            Point pt2 = new Point(r.Right - (int)((double)r.Width * 0.2), r.Top);
            Point pt3 = new Point(r.Right, r.Bottom);
            Point pt4 = new Point(r.Left, r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt4);
            graphicsPath.AddLine(pt4, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取梯型，向右
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Ladder2(Rectangle r)
        {
            // The top spans the full width and the bottom is inset by a fifth of the width on both
            // sides: for width 100 the bottom runs from x 20 to 80.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left, r.Top);
            Point pt2 = new Point(r.Right, r.Top);
            Point pt3 = new Point(r.Right - (int)((double)r.Width * 0.2), r.Bottom);
            Point pt4 = new Point(r.Left + (int)((double)r.Width * 0.2), r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt4);
            graphicsPath.AddLine(pt4, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取梯型，向下
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Ladder3(Rectangle r)
        {
            // Only the top-right corner is cut: the top runs from the left edge to a fifth of the
            // width short of the right, and the right side slants down to the bottom-right corner.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left, r.Top);
            Point pt2 = new Point(r.Right - (int)((double)r.Width * 0.2), r.Top);
            Point pt3 = new Point(r.Right, r.Bottom);
            Point pt4 = new Point(r.Left, r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt4);
            graphicsPath.AddLine(pt4, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取梯型，向左
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Ladder4(Rectangle r)
        {
            // Only the top-left corner is cut: the top starts a fifth of the width in from the
            // left, and the left side slants from there to the bottom-left corner.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left + (int)((double)r.Width * 0.2), r.Top);
            Point pt2 = new Point(r.Right, r.Top);
            Point pt3 = new Point(r.Right, r.Bottom);
            Point pt4 = new Point(r.Left, r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt4);
            graphicsPath.AddLine(pt4, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取平行四边行，向左
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Parallelogram1(Rectangle r)
        {
            // The top edge is shifted right by a fifth of the width and the bottom ends a fifth
            // short of the right, so both edges have the same length; width 100 gives a top of
            // 20..100 and a bottom of 0..80.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left + (int)((double)r.Width * 0.2), r.Top);
            Point pt2 = new Point(r.Right, r.Top);
            Point pt3 = new Point(r.Right - (int)((double)r.Width * 0.2), r.Bottom);
            Point pt4 = new Point(r.Left, r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt4);
            graphicsPath.AddLine(pt4, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //   获取平行四边行，向右
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Parallelogram2(Rectangle r)
        {
            // Mirror of Parallelogram1: for width 100 the top runs 0..80 and the bottom 20..100,
            // so the sides lean the other way.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left, r.Top);
            Point pt2 = new Point(r.Right - (int)((double)r.Width * 0.2), r.Top);
            Point pt3 = new Point(r.Right, r.Bottom);
            Point pt4 = new Point(r.Left + (int)((double)r.Width * 0.2), r.Bottom);
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt4);
            graphicsPath.AddLine(pt4, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取扇形区域
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_FanShaped(Rectangle r)
        {
            // AddPie measures angles clockwise from the positive x axis, and with y pointing down
            // the sweep from 200 to 340 degrees covers the upper part of the ellipse inscribed in
            // r, with the point of the fan at the rectangle's centre.
            GraphicsPath graphicsPath = new GraphicsPath();
            graphicsPath.AddPie(r, 200f, 140f);
            return graphicsPath;
        }
        //    <summary>
        //    获取星星形状区域
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Star(Rectangle r)
        {
            // Ten points outline a five-pointed star, going round from the left tip. For r =
            // (0,0,100,100) they are (0,33), (36,33), (50,0), (64,33), (100,33), (75,60),
            // (88,100), (50,75), (12,100), (25,60); the fractions truncate and Width/8 uses
            // integer division, giving 12.
            GraphicsPath graphicsPath = new GraphicsPath();
            Point[] array = new Point[10];
            array[0] = new Point(r.Left, r.Top + (int)((double)r.Height * 0.33));
            array[1] = new Point(r.Left + (int)((double)r.Width * 0.36), array[0].Y);
            array[2] = new Point(r.Left + r.Width / 2, r.Top);
            array[3] = new Point(r.Right - (int)((double)r.Width * 0.36), array[0].Y);
            array[4] = new Point(r.Right, array[0].Y);
            array[5] = new Point(r.Right - r.Width / 4, r.Top + (int)((double)r.Height * 0.6));
            array[6] = new Point(r.Right - r.Width / 8, r.Bottom);
            array[7] = new Point(r.Left + r.Width / 2, r.Top + (int)((double)r.Height * 0.75));
            array[8] = new Point(r.Left + r.Width / 8, r.Bottom);
            array[9] = new Point(r.Left + r.Width / 4, r.Top + (int)((double)r.Height * 0.6));
            // The loop adds nine edges, from point 0 through point 9; CloseFigure supplies the
            // tenth edge from point 9 back to point 0.
            for (int i = 0; i < 9; i++)
            {
                graphicsPath.AddLine(array[i], array[i + 1]);
            }
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        //    <summary>
        //    获取六边形区域
        //    </summary>
        //    <param name = "r" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static GraphicsPath getPath_Hexagon(Rectangle r)
        {
            // The top and bottom edges are inset by a quarter of the width, with side points at
            // mid-height: (25,0), (75,0), (100,25), (75,50), (25,50), (0,25) for r = (0,0,100,50).
            GraphicsPath graphicsPath = new GraphicsPath();
            Point pt = new Point(r.Left + (int)((double)r.Width * 0.25), r.Top);
            Point pt2 = new Point(r.Right - (int)((double)r.Width * 0.25), r.Top);
            Point pt3 = new Point(r.Right, r.Top + (int)((double)r.Height * 0.5));
            Point pt4 = new Point(r.Right - (int)((double)r.Width * 0.25), r.Bottom);
            Point pt5 = new Point(r.Left + (int)((double)r.Width * 0.25), r.Bottom);
            Point pt6 = new Point(r.Left, r.Top + (int)((double)r.Height * 0.5));
            graphicsPath.AddLine(pt, pt2);
            graphicsPath.AddLine(pt2, pt3);
            graphicsPath.AddLine(pt3, pt4);
            graphicsPath.AddLine(pt4, pt5);
            graphicsPath.AddLine(pt5, pt6);
            graphicsPath.AddLine(pt6, pt);
            graphicsPath.CloseFigure();
            return graphicsPath;
        }
        #endregion
        #region 得到数据表
        //    <summary>
        //    从不同类型的数据源获取数据表DataTable
        //    </summary>
        //    <param name = "dataSource" ></ param >
        //    < param name= "dataMember" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static DataTable GetDataTableFromDataSource(object dataSource, string dataMember = "")
        {
            // The source is tested in the order DataTable, DataSet, DataView, IList. A DataTable
            // comes back as the same instance, so changes made by the caller affect the source.
            if (dataSource is DataTable)
            {
                return dataSource as DataTable;
            }
            if (dataSource is DataSet)
            {
                DataSet dataSet = dataSource as DataSet;
                if (dataSet != null)
                {
                    // A non-empty member name selects the table by name, and the
                    // DataTableCollection indexer yields null when no table has that name; without
                    // a name the first table is used.
                    if (!string.IsNullOrEmpty(dataMember))
                    {
                        return dataSet.Tables[dataMember];
                    }
                    return dataSet.Tables[0];
                }
            }
            if (dataSource is DataView)
            {
                DataView dataView = dataSource as DataView;
                if (dataView != null)
                {
                    // The view's underlying table is returned whole, so the view's row filter and
                    // sort order are not carried over.
                    return dataView.Table;
                }
            }
            if (dataSource is IList)
            {
                IList list = dataSource as IList;
                if (list != null && list.Count > 0)
                {
                    // The column layout comes only from the public instance properties of the
                    // first item's runtime type; an empty list skips this block and falls through
                    // to the null return.
                    Type type = list[0].GetType();
                    PropertyInfo[] properties = type.GetProperties(BindingFlags.Instance | BindingFlags.Public);
                    DataTable dataTable = new DataTable();
                    foreach (PropertyInfo propertyInfo in properties)
                    {
                        Type[] genericArguments = propertyInfo.PropertyType.GetGenericArguments();
                        // A Nullable property type becomes a column of its argument type, e.g.
                        // int? gives an int column, so nullable values fit and nulls are stored
                        // as DBNull.
                        if (genericArguments.Length == 1 && propertyInfo.PropertyType.GetGenericTypeDefinition() == typeof(Nullable<>))
                        {
                            dataTable.Columns.Add(new DataColumn(propertyInfo.Name, genericArguments[0]));
                        }
                        else
                        {
                            dataTable.Columns.Add(new DataColumn(propertyInfo.Name, propertyInfo.PropertyType));
                        }
                    }
                    foreach (object obj in list)
                    {
                        DataRow dataRow = dataTable.NewRow();
                        foreach (PropertyInfo propertyInfo2 in properties)
                        {
                            // Each item is read through a property of that same first-item type,
                            // looked up by name, and a null value is stored as DBNull because
                            // DataRow cells hold DBNull rather than null.
                            object value = type.GetProperty(propertyInfo2.Name).GetValue(obj, new object[0]);
                            dataRow[propertyInfo2.Name] = ((value == null) ? DBNull.Value : value);
                        }
                        dataTable.Rows.Add(dataRow);
                    }
                    return dataTable;
                }
            }
            // Any other kind of source, including null, and an empty list end here.
            return null;
        }
        #endregion
        #region 数据处理函数
        //    <summary>
        //    判断值是否为null或DBNull
        //    </summary>
        //    <param name = "obj" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool IsNullValue(object obj)
        {
            // Treats both a missing reference and the database null marker as null; DBNull.Value
            // is a singleton, so a reference comparison is enough.
            return obj == null || obj == DBNull.Value;
        }
        //    <summary>
        //    判断值是否为数值
        //    </summary>
        //    <param name = "value" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool IsNumber(object value)
        {
            // A boxed nullable carries its underlying type or is null, so an int? holding 5 counts
            // as a number, while one without a value returns false here.
            if (value == null)
            {
                return false;
            }
            Type type = value.GetType();
            return PublicFuntion.IsNumberType(type);
        }
        //    <summary>
        //    判断类型是否为数值
        //    </summary>
        //    <param name = "t" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool IsNumberType(Type t)
        {
            // Only the exact built-in numeric types match; char, bool, enums and Nullable types
            // such as typeof(int?) give false.
            return t == typeof(byte) || t == typeof(decimal) || t == typeof(double) || t == typeof(float) || t == typeof(int) || t == typeof(long) || t == typeof(sbyte) || t == typeof(short) || t == typeof(uint) || t == typeof(ulong) || t == typeof(ushort) || t == typeof(byte) || t == typeof(decimal) || t == typeof(double) || t == typeof(short) || t == typeof(int) || t == typeof(long);
        }
        //    <summary>
        //    判断两个对象是否相等。相等返回true，不相等返回fase
        //    </summary>
        //    <param name = "obj1" ></ param >
        //    < param name= "obj2" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool ValueEquals(object obj1, object obj2)
        {
            // null and DBNull count as equal to each other. Otherwise obj1's own Equals decides,
            // which for boxed values needs matching types, so a boxed int 1 and a boxed long 1 are
            // not equal.
            if (PublicFuntion.IsNullValue(obj1))
            {
                return PublicFuntion.IsNullValue(obj2);
            }
            return obj1.Equals(obj2);
        }
        //    <summary>
        //    判断两个List<object>对象，是否值和数量都相等。如果相等返回true，否则返回false
        //    </summary>
        //    <param name = "a" ></ param >
        //    < param name= "b" ></ param >
        //    < returns ></ returns >
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool EqualList(List<object> a, List<object> b)
        {
            // The lists are compared as multisets: order is ignored, but each value must occur
            // equally often in both. A null list gives false even when the other is null too.
            if (a == null || b == null || a.Count != b.Count)
            {
                return false;
            }
            // Two empty lists are equal without building any tables.
            if (a.Count == 0 && b.Count == 0)
            {
                return true;
            }
            bool result = true;
            // Counts occurrences of each distinct value of a; the Hashtable matches keys by their
            // Equals and GetHashCode, so equal boxed values of the same type share one count.
            Hashtable hashtable = new Hashtable();
            foreach (object item in a)
            {
                // A null item is counted as DBNull, which ValueEquals also takes as null, since a
                // Hashtable key can't be null.
                object obj = item ?? DBNull.Value;
                if (hashtable.ContainsKey(obj))
                {
                    hashtable[obj] = (int)hashtable[obj] + 1;
                }
                else
                {
                    hashtable.Add(obj, 1);
                }
            }
            Hashtable hashtable2 = new Hashtable();
            foreach (object item in b)
            {
                object obj2 = item ?? DBNull.Value;
                if (hashtable2.ContainsKey(obj2))
                {
                    hashtable2[obj2] = (int)hashtable2[obj2] + 1;
                }
                else
                {
                    hashtable2.Add(obj2, 1);
                }
            }
            // With equal lengths, the same keys and equal counts per key mean the same contents.
            // [1,2,2] against [2,1,2] gives {1:1, 2:2} on both sides and returns true; [1,1,2]
            // against [1,2,2] has the same keys but counts 2 and 1 for the value 1, so it returns
            // false.
            if (hashtable.Count != hashtable2.Count)
            {
                result = false;
            }
            else
            {
                // A key of a that is missing from b, or whose count differs, ends the check with
                // false.
                foreach (object key in hashtable.Keys)
                {
                    if (hashtable2.ContainsKey(key))
                    {
                        int num = (int)hashtable[key];
                        int num2 = (int)hashtable2[key];
                        if (num != num2)
                        {
                            result = false;
                            break;
                        }
                        continue;
                    }
                    else
                    {
                        result = false;
                        break;
                    }
                }
            }
            hashtable.Clear();
            hashtable2.Clear();
            return result;
        }
        #endregion
    }
}
