/*
 * Describes a two-part gradient background: four colours for the start and end of the upper and
 * lower parts, and a Scale giving the split between them. Each setter acts only on a changed
 * value, stores it, and repaints the Owner control if one is set. All constructors start from the
 * same defaults; the fullest one then overwrites them directly with the given colours and scale.
 * ToString writes every setting as semicolon-separated name=value pairs.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// Ribbon背景。
    /// </summary>
    public class RibbonNormal
    {
        private Color _TopBegin;
        private Color _TopEnd;
        private Color _BottomBegin;
        private Color _BottomEnd;
        private float _Scale;
        /// <summary>
        /// Any Control can own the background; assigning Owner does not itself trigger a repaint.
        /// </summary>
        private Control _Owner;
        
        /// <summary>
        /// 获取或设置相关联的Ribbon。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner
        {
            get { return _Owner; }
            set { _Owner = value; }
        }
        /// <summary>
        /// 获取或设置Ribbon背景上部分开始颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "White"), Description("Ribbon背景上部分开始颜色。")]
        public Color TopBegin
        {
            get { return _TopBegin; }
            set
            {
                // Color.Equals also compares how a colour was made, so assigning
                // Color.FromArgb(255, 255, 255) over Color.White counts as a change and repaints.
                if (!_TopBegin.Equals(value))
                {
                    _TopBegin = value;
                    if (Owner != null)
                        Owner.Invalidate();
                }
            }
        }
        /// <summary>
        /// 获取或设置Ribbon背景上部分结束颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "242, 249, 253"), Description("Ribbon背景上部分结束颜色。")]
        public Color TopEnd
        {
            get { return _TopEnd; }
            set
            {
                if (!_TopEnd.Equals(value))
                {
                    _TopEnd = value;
                    if (Owner != null)
                        Owner.Invalidate();
                }
            }
        }
        /// <summary>
        /// 获取或设置Ribbon背景下部分开始颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "238, 246, 252"), Description("Ribbon背景下部分开始颜色。")]
        public Color BottomBegin
        {
            get { return _BottomBegin; }
            set
            {
                if (!_BottomBegin.Equals(value))
                {
                    _BottomBegin = value;
                    if (Owner != null)
                        Owner.Invalidate();
                }
            }
        }
        /// <summary>
        /// 获取或设置Ribbon背景下部分结束颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "214, 237, 248"), Description("Ribbon背景下部分结束颜色。")]
        public Color BottomEnd
        {
            get { return _BottomEnd; }
            set
            {
                if (!_BottomEnd.Equals(value))
                {
                    _BottomEnd = value;

                    if (Owner != null)
                        Owner.Invalidate();
                }
            }
        }
        /// <summary>
        /// 获取或设置Ribbon背景上下部分的比例。
        /// </summary>
        [Category("Norneto"), DefaultValue(0.45f), Description("Ribbon背景上下部分的比例。")]
        public float Scale
        {
            get { return _Scale; }
            set
            {
                // The change check runs before clamping. So with 0.45 stored, setting 2 is
                // replaced by 0.45, stored again, and still repaints.
                if (_Scale != value)
                {
                    // Only values strictly between 0 and 1 are kept; 0, 1 and anything outside
                    // become 0.45.
                    if (value <= 0 || value >= 1)
                    {
                        value = 0.45f;
                    }
                    _Scale = value;
                    if (Owner != null)
                        Owner.Invalidate();
                }
            }
        }
        public RibbonNormal()
        {
            _TopBegin = Color.White;
            _TopEnd = Color.FromArgb(242, 249, 253);
            _BottomBegin = Color.FromArgb(238, 246, 252);
            _BottomEnd = Color.FromArgb(214, 237, 248);
            _Scale = 0.45f;
        }
        public RibbonNormal(Control control)
        {
            _TopBegin = Color.White;
            _TopEnd = Color.FromArgb(242, 249, 253);
            _BottomBegin = Color.FromArgb(238, 246, 252);
            _BottomEnd = Color.FromArgb(214, 237, 248);
            _Scale = 0.45f;

            this.Owner = control;
        }
        /// <summary>
        /// The fields are assigned directly, bypassing the setters, so the Scale range check does
        /// not run; a scale of 1.5 is stored as given, and nothing is invalidated.
        /// </summary>
        public RibbonNormal(Control control, Color color1, Color color2, Color color3, Color color4, float scale = 0.45f)
        {
            _TopBegin = Color.White;
            _TopEnd = Color.FromArgb(242, 249, 253);
            _BottomBegin = Color.FromArgb(238, 246, 252);
            _BottomEnd = Color.FromArgb(214, 237, 248);
            _Scale=0.45f;

            this.Owner = control;

            _TopBegin = color1;
            _TopEnd = color2;
            _BottomBegin = color3;
            _BottomEnd = color4;
            _Scale = scale;
        }
        /// <summary>
        /// Only the red, green and blue parts are written, not alpha. Scale uses the current
        /// culture, so the defaults give "...;Scale=0.45;" or "Scale=0,45" depending on the
        /// culture.
        /// </summary>
        public override string ToString()
        {
            return "TopBegin=" + TopBegin.R + "," + TopBegin.G + "," + TopBegin.B + ";" +
                "TopEnd=" + TopEnd.R + "," + TopEnd.G + "," + TopEnd.B + ";" + 
                "BottomBegin=" + BottomBegin.R + "," + BottomBegin.G + "," + BottomBegin.B + ";" + 
                "BottomEnd=" + BottomEnd.R + "," + BottomEnd.G + "," + BottomEnd.B + ";" + 
                "Scale=" + Scale + ";";
        }
    }
}
