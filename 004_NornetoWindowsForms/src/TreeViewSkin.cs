/*
 * Four skin classes hold the colours a TreeView draws with in the normal, hover, pressed and
 * selected states. Each keeps its colours in private fields. Every setter ignores an equal value;
 * otherwise it stores the new colour and repaints Owner when one is set. Owner is hidden from the
 * property grid and from designer serialization, so only the colours are edited and written out.
 * ToString returns a fixed label, which the property grid shows for the expandable object.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// TreeView 通常状态时的皮肤；默认色与 ListBox 的皮肤相同。
	/// </summary>
	public class TreeViewSkinNormal
	{
		/// <summary>
		/// Field initializers match each property's DefaultValue, so the designer writes a colour
		/// to code only after it has been changed.
		/// </summary>
		private Color _BackColor = Color.White;
		/// <summary>
		/// SystemColors.ControlText is read once per instance, when the skin is created.
		/// </summary>
		private Color _ForeColorNode = SystemColors.ControlText;
		private Color _BackColorCurrentNode = Color.Gainsboro;
		private Color _ExpandedFlagColor = Color.DarkGray;
		/// <summary>
		/// The selected skin has its own BorderColorTick, described for the checked state.
		/// </summary>
		private Color _BorderColorTick = Color.DarkGray;

		/// <summary>
		/// Owner may be null; the colours then act as plain stored values with no repaint.
		/// </summary>
		public TreeViewSkinNormal(Control owner)
		{
			this.Owner = owner;
		}

		/// <summary>
		/// Hidden from the grid and from serialization because the owner is set in code by the
		/// control that creates the skin.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Control Owner { get; set; }

		[Category("Norneto"), DefaultValue(typeof(Color), "White"), Description("获取或设置控件的背景色。")]
		public Color BackColor
		{
			get { return this._BackColor; }
			set
			{
				// The equality check avoids a repaint when the designer or code assigns the same
				// colour again.
				if (this._BackColor != value)
				{
					this._BackColor = value;
					// Invalidate only marks the owner for repaint; drawing happens on its next
					// paint.
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "ControlText"), Description("获取或设置节点文本的颜色。")]
		public Color ForeColorNode
		{
			get { return this._ForeColorNode; }
			set
			{
				if (this._ForeColorNode != value)
				{
					this._ForeColorNode = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "Gainsboro"), Description("获取或设置当前(选定)节点的背景色。")]
		public Color BackColorCurrentNode
		{
			get { return this._BackColorCurrentNode; }
			set
			{
				if (this._BackColorCurrentNode != value)
				{
					this._BackColorCurrentNode = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "DarkGray"), Description("获取或设置展开状态标记的颜色。")]
		public Color ExpandedFlagColor
		{
			get { return this._ExpandedFlagColor; }
			set
			{
				if (this._ExpandedFlagColor != value)
				{
					this._ExpandedFlagColor = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "DarkGray"), Description("获取或设置复选框的边框颜色。")]
		public Color BorderColorTick
		{
			get { return this._BorderColorTick; }
			set
			{
				if (this._BorderColorTick != value)
				{
					this._BorderColorTick = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		/// <summary>
		/// This label, not the type name, is what the property grid shows on the collapsed skin
		/// entry.
		/// </summary>
		public override string ToString()
		{
			return "TreeView Normal";
		}
	}

	/// <summary>
	/// TreeView 鼠标悬停(热跟踪)时的皮肤；默认色与 ListBox 的皮肤相同。
	/// </summary>
	public class TreeViewSkinHover
	{
		/// <summary>
		/// The hover skin carries only a node background and a text colour, with no tick or border
		/// colours.
		/// </summary>
		private Color _BackColorNode = Color.AntiqueWhite;
		private Color _ForeColorNode = SystemColors.ControlText;

		public TreeViewSkinHover(Control owner)
		{
			this.Owner = owner;
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Control Owner { get; set; }

		[Category("Norneto"), DefaultValue(typeof(Color), "AntiqueWhite"), Description("获取或设置节点的背景色。")]
		public Color BackColorNode
		{
			get { return this._BackColorNode; }
			set
			{
				if (this._BackColorNode != value)
				{
					this._BackColorNode = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "ControlText"), Description("获取或设置节点文本的颜色。")]
		public Color ForeColorNode
		{
			get { return this._ForeColorNode; }
			set
			{
				if (this._ForeColorNode != value)
				{
					this._ForeColorNode = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		public override string ToString()
		{
			return "TreeView Hover";
		}
	}

	/// <summary>
	/// TreeView 鼠标或键盘按下时的皮肤；默认色与 ListBox 的皮肤相同。
	/// </summary>
	public class TreeViewSkinPressed
	{
		/// <summary>
		/// Pressed defaults differ from hover: Bisque behind the node and DarkCyan text.
		/// </summary>
		private Color _BackColorNode = Color.Bisque;
		private Color _ForeColorNode = Color.DarkCyan;

		public TreeViewSkinPressed(Control owner)
		{
			this.Owner = owner;
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Control Owner { get; set; }

		[Category("Norneto"), DefaultValue(typeof(Color), "Bisque"), Description("获取或设置节点的背景色。")]
		public Color BackColorNode
		{
			get { return this._BackColorNode; }
			set
			{
				if (this._BackColorNode != value)
				{
					this._BackColorNode = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "DarkCyan"), Description("获取或设置节点文本的颜色。")]
		public Color ForeColorNode
		{
			get { return this._ForeColorNode; }
			set
			{
				if (this._ForeColorNode != value)
				{
					this._ForeColorNode = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		public override string ToString()
		{
			return "TreeView Pressed";
		}
	}

	/// <summary>
	/// TreeView 选定时的皮肤；默认色与 ListBox 的皮肤相同。
	/// </summary>
	public class TreeViewSkinSelected
	{
		/// <summary>
		/// The selected skin has no node background; it holds the text colour and the checkbox
		/// tick, fill and border colours.
		/// </summary>
		private Color _ForeColorNode = Color.DarkCyan;
		private Color _BackColorTick = Color.DarkCyan;
		private Color _ForeColorTick = Color.White;
		private Color _BorderColorTick = Color.DarkCyan;

		public TreeViewSkinSelected(Control owner)
		{
			this.Owner = owner;
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Control Owner { get; set; }

		[Category("Norneto"), DefaultValue(typeof(Color), "DarkCyan"), Description("获取或设置节点文本的颜色。")]
		public Color ForeColorNode
		{
			get { return this._ForeColorNode; }
			set
			{
				if (this._ForeColorNode != value)
				{
					this._ForeColorNode = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		/// <summary>
		/// This fill is the checked checkbox background, separate from any node background.
		/// </summary>
		[Category("Norneto"), DefaultValue(typeof(Color), "DarkCyan"), Description("获取或设置复选框(Checked状态)的背景色。")]
		public Color BackColorTick
		{
			get { return this._BackColorTick; }
			set
			{
				if (this._BackColorTick != value)
				{
					this._BackColorTick = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "White"), Description("获取或设置复选框选定标记的颜色。")]
		public Color ForeColorTick
		{
			get { return this._ForeColorTick; }
			set
			{
				if (this._ForeColorTick != value)
				{
					this._ForeColorTick = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		[Category("Norneto"), DefaultValue(typeof(Color), "DarkCyan"), Description("获取或设置复选框(Checked状态)的边框颜色。")]
		public Color BorderColorTick
		{
			get { return this._BorderColorTick; }
			set
			{
				if (this._BorderColorTick != value)
				{
					this._BorderColorTick = value;
					if (this.Owner != null)
						this.Owner.Invalidate();
				}
			}
		}

		/// <summary>
		/// Each skin class returns a different label, so the grid entries can be told apart.
		/// </summary>
		public override string ToString()
		{
			return "TreeView Selected";
		}
	}
}
