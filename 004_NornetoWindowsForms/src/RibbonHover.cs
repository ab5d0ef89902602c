/*
 * Describes a hover background for a Ribbon-style control as two gradient bands, each with a start
 * and an end color, plus a ratio between the upper and lower parts. Each property setter stores
 * only a changed value and then calls Invalidate on Owner, so the owning control repaints with the
 * new colors. With no Owner, the value is just kept. The constructors attach the owner and can
 * preset all five values, and ToString flattens them into one semicolon-separated text.
 */
using System;
using System.ComponentModel;
using System.Drawing;

namespace Norneto.Windows.Forms
{
    public class RibbonHover
    {
        #region 字段定义
        /// <summary>
        /// Default start color of the upper band. It matches the DefaultValue on TopBegin, so the
        /// designer treats it as unchanged and does not serialize it. The other three colors are
        /// paired with their attributes the same way.
        /// </summary>
        private Color _TopBegin = Color.FromArgb(232, 244, 251);
        private Color _TopEnd = Color.White;
        private Color _BottomBegin = Color.FromArgb(251, 253, 255);
        private Color _BottomEnd = Color.FromArgb(246, 251, 254);
        /// <summary>
        /// Split ratio. The Scale setter keeps it strictly between 0 and 1 and falls back to 0.45
        /// otherwise.
        /// </summary>
        private float _Scale = 0.45f;
        #endregion

        #region 属性定义
        /// <summary>
        /// 当前所有者。
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.Control Owner { get; set; }
        /// <summary>
        /// Ribbon背景上部分开始颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "232, 244, 251")]
        [Description("Ribbon背景上部分开始颜色。")]
        [Category("Norneto")]
        public Color TopBegin
        {
            get { return _TopBegin; }
            set
            {
                // Assigning the color already held returns without a repaint. The other three
                // color setters follow the same pattern.
                if (!_TopBegin.Equals(value))
                {
                    _TopBegin = value;
                    // Owner is null after the parameterless constructor, and then only the field
                    // changes.
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        /// <summary>
        /// Ribbon背景上部分结束颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "White")]
        [Description("Ribbon背景上部分结束颜色。")]
        [Category("Norneto")]
        public Color TopEnd
        {
            get { return _TopEnd; }
            set
            {
                if (!_TopEnd.Equals(value))
                {
                    _TopEnd = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        /// <summary>
        /// Ribbon背景下部分开始颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "251, 253, 255")]
        [Description("Ribbon背景下部分开始颜色。")]
        [Category("Norneto")]
        public Color BottomBegin
        {
            get { return _BottomBegin; }
            set
            {
                if (!_BottomBegin.Equals(value))
                {
                    _BottomBegin = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        /// <summary>
        /// Ribbon背景下部分结束颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "246, 251, 254")]
        [Description("Ribbon背景下部分结束颜色。")]
        [Category("Norneto")]
        public Color BottomEnd
        {
            get { return _BottomEnd; }
            set
            {
                if (!_BottomEnd.Equals(value))
                {
                    _BottomEnd = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        /// <summary>
        /// Ribbon背景上下部分的比例。
        /// </summary>
        [DefaultValue(0.45f)]
        [Description("Ribbon背景上下部分的比例。")]
        [Category("Norneto")]
        public float Scale
        {
            get { return _Scale; }
            set
            {
                // Equal values are skipped first, then the range is tested. For example, 0.3 is
                // stored, while 0, 1 or 1.5 become 0.45. An out-of-range value still requests a
                // repaint, even when the field already held 0.45.
                if (_Scale != value)
                {
                    if (value > 0f && value < 1f)
                    {
                        _Scale = value;
                    }
                    else
                    {
                        _Scale = 0.45f;
                    }
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        #endregion

        #region 构造方法
        public RibbonHover()
        {
        }
        public RibbonHover(System.Windows.Forms.Control control)
        {
            Owner = control;
        }
        /// <summary>
        /// Writes the backing fields directly, so scale skips the (0,1) range test of the Scale
        /// setter and Owner is not invalidated. color1 to color4 map, in that order, to TopBegin,
        /// TopEnd, BottomBegin and BottomEnd.
        /// </summary>
        public RibbonHover(System.Windows.Forms.Control control, Color color1, Color color2, Color color3, Color color4, float scale = 0.45f)
        {
            Owner = control;
            this._TopBegin = color1;
            this._TopEnd = color2;
            this._BottomBegin = color3;
            this._BottomEnd = color4;
            this._Scale = scale;
        }
        #endregion

        #region 方法
        public override string ToString()
        {
            return
                "TopBegin,@RGB:" + TopBegin.R + "," + TopBegin.G + "," + TopBegin.B + ";"
                + "TopEnd,@RGB:" + TopEnd.R + "," + TopEnd.G + "," + TopEnd.B + ";"
                + "BottomBegin,@RGB:" + BottomBegin.R + "," + BottomBegin.G + "," + BottomBegin.B + ";"
                + "BottomEnd,@RGB:" + BottomEnd.R + "," + BottomEnd.G + "," + BottomEnd.B + ";"
                + "Scale,@:" + Scale + ";";
        }
        #endregion
    }
}
