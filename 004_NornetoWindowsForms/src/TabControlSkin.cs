/*
 * Groups tab colors into three skin objects for the unselected, hovered and selected states, each
 * tied to an Owner control passed to its constructor. Most setters store a changed color and call
 * Owner.Invalidate, so the next paint picks it up. The unselected skin differs in two places:
 * BackColor has no field and reads and writes the owner's own BackColor, and ForeColorItem also
 * copies its color into the owner's ForeColor. All three ToString overrides return the shared
 * SkinName.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Design;
using System.ComponentModel;
using System.Drawing.Drawing2D;
using System.Xml.Serialization;
namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 选项卡未选定时的皮肤
    /// </summary>
    /// <summary>
    /// Name the skin objects show in the property grid.
    /// </summary>
    internal static class TabControlSkin
    {
        /// <summary>
        /// Changing this text changes the label of all three skin classes at once, since each
        /// ToString returns it.
        /// </summary>
        internal const string SkinName = "TabControl.Skin";
    }

    /// <summary>
    /// Colors for tabs that are neither selected nor hovered. Reading BackColor and assigning a new
    /// ForeColorItem both dereference Owner, so it must be non-null before either is used.
    /// </summary>
    public class TabControlSkinNormal
    {
        #region 字段定义
        /// <summary>
        /// These defaults match the DefaultValue attributes of their properties, which keeps the
        /// designer from serializing unchanged colors.
        /// </summary>
        private Color _BackItem = System.Drawing.Color.WhiteSmoke;
        private Color _ForeItem = System.Drawing.SystemColors.ControlText;
        private Color _ControlLine = System.Drawing.Color.Silver;
        private Color _ForeButton = System.Drawing.Color.Gray;
        #endregion
        #region 属性定义
        /// <summary>
        /// 皮肤所有者
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner { get; set; }
        /// <summary>
        /// 获取或设置控件的背景色。
        /// </summary>
        [DefaultValue(typeof(Color), "White")]
        [Description("获取或设置控件的背景色。")]
        [Category("Norneto")]
        public Color BackColor
        {
            // The color lives only on the owner control, so this property shows and edits the
            // owner's BackColor rather than a value of its own.
            get { return Owner.BackColor; }
            set 
            {
                // With no owner, the assignment is silently dropped.
                if (Owner == null)
                {
                    return;
                }
                // There is no Invalidate call here because changing Control.BackColor makes the
                // control repaint itself.
                if (Owner.BackColor != value)
                { 
                    Owner.BackColor = value; 
                }
            }
        }
        /// <summary>
        /// 获取或设置选项卡的背景色。
        /// </summary>
        [DefaultValue(typeof(Color), "WhiteSmoke")]
        [Description("获取或设置选项卡的背景色。")]
        [Category("Norneto")]
        public Color BackColorItem
        {
            get { return this._BackItem; }
            set
            {
                if (!this._BackItem.Equals(value))
                {
                    this._BackItem = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置选项卡的前景色。
        /// </summary>
        [DefaultValue(typeof(Color), "ControlText")]
        [Description("获取或设置选项卡的前景色。")]
        [Category("Norneto")]
        public Color ForeColorItem
        {
            get { return this._ForeItem; }
            set
            {
                // Besides storing the color, this setter pushes it to the owner's ForeColor, so
                // the owner's text color follows the tab text color. It does not call Invalidate.
                if (this._ForeItem != value)
                {
                    this._ForeItem = value;
                    if (Owner.ForeColor != value)
                    {
                        Owner.ForeColor = value;
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置Caption栏分割线颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "Silver")]
        [Description("获取或设置Caption栏分割线颜色。")]
        [Category("Norneto")]
        public Color SplitLineColor
        {
            // Backed by _ControlLine. A changed color triggers a repaint when an owner is
            // attached.
            get { return _ControlLine; }
            set
            {
                if (!_ControlLine.Equals(value))
                {
                    _ControlLine = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置按钮的前景色。
        /// </summary>
        [DefaultValue(typeof(Color), "Gray")] 
        [Description("获取或设置按钮的前景色。")]
        [Category("Norneto")]
        public Color ForeColorButton
        {
            get { return _ForeButton; }
            set
            {
                // For Color, != gives the same result as the !Equals used in other setters,
                // because both compare the ARGB value and the known-color name state.
                if (this._ForeButton != value)
                {
                    this._ForeButton = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        #endregion
        #region 成员方法
        /// <summary>
        /// The owner is stored as given and is what every setter and the BackColor getter work on.
        /// </summary>
        public TabControlSkinNormal(Control owner)
        {
            this.Owner = owner;
        }
        /// <summary>
        /// Returns the shared SkinName instead of the type name.
        /// </summary>
        public override string ToString()
        {
            return TabControlSkin.SkinName;
        }
        #endregion
    }   
    /// <summary>
    /// 选项卡鼠标移至选项卡时的皮肤
    /// </summary>
    public class TabControlSkinHover
    {
        #region 字段定义
        /// <summary>
        /// Hover defaults, kept equal to the DefaultValue attributes of BackColorItem and
        /// ForeColorItem.
        /// </summary>
        private Color _BackItem = System.Drawing.Color.Gainsboro;
        private Color _ForeItem = System.Drawing.Color.DarkCyan;
        #endregion
        #region 属性定义
        /// <summary>
        /// 皮肤所有者
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner { get; set; }
        /// <summary>
        /// 获取或设置选项卡的背景色。
        /// </summary>
        [DefaultValue(typeof(Color), "Gainsboro")]
        [Description("获取或设置选项卡的背景色。")]
        [Category("Norneto")]
        public Color BackColorItem
        {
            get { return this._BackItem; }
            set
            {
                // Repaints only when the color actually changes and an owner is set. ForeColorItem
                // below follows the same rule.
                if (this._BackItem != value)
                {
                    this._BackItem = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置选项卡的前景色。
        /// </summary>
        [DefaultValue(typeof(Color), "DarkCyan")]
        [Description("获取或设置选项卡的前景色。")]
        [Category("Norneto")]
        public Color ForeColorItem
        {
            get { return this._ForeItem; }
            set
            {
                if (this._ForeItem != value)
                {
                    this._ForeItem = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        #endregion
        #region 成员方法
        /// <summary>
        /// As in the other skins, the owner reference is stored without a check and used by both
        /// setters.
        /// </summary>
        public TabControlSkinHover(Control owner)
        {
            this.Owner = owner;
        }
        public override string ToString()
        {
            return TabControlSkin.SkinName;
        }
        #endregion
    }   
    /// <summary>
    /// 选项卡选定时的皮肤
    /// </summary> 
    public class TabControlSkinSelected
    {
        #region 字段定义
        /// <summary>
        /// Defaults for the selected tab's text and its selection marker. Both match their
        /// DefaultValue attributes.
        /// </summary>
        private Color _ForeItem = System.Drawing.Color.Orange;
        private Color _ForeFlag = System.Drawing.Color.DeepPink;
        #endregion
        #region 属性定义 
        /// <summary>
        /// 皮肤所有者
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner { get; set; }
        /// <summary>
        /// 获取或设置选项卡的前景色。
        /// </summary>
        [DefaultValue(typeof(Color), "Orange")]
        [Description("获取或设置选项卡的前景色。")]
        [Category("Norneto")]
        public Color ForeColorItem
        {
            get { return this._ForeItem; }
            set
            {
                if (this._ForeItem != value)
                {
                    this._ForeItem = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置选项卡选定标记的前景色。
        /// </summary>
        [DefaultValue(typeof(Color), "DeepPink")]
        [Description("获取或设置选项卡选定标记的前景色。")]
        [Category("Norneto")]
        public Color ForeColorFlag
        {
            get { return this._ForeFlag; }
            set
            {
                // Without an owner, the new color is only stored and nothing is repainted.
                if (this._ForeFlag != value)
                {
                    this._ForeFlag = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }
        #endregion
        #region 成员方法
        /// <summary>
        /// Stores the owner that both setters use to request repaints.
        /// </summary>
        public TabControlSkinSelected(Control owner)
        {
            this.Owner = owner;
        }
        public override string ToString()
        {
            return TabControlSkin.SkinName;
        }
        #endregion
    }
}
