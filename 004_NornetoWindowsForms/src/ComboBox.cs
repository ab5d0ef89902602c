using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Windows.Forms;
namespace Norneto.Windows.Forms
{
	[ToolboxItem(true)]
	public class ComboBox : ComboBoxBase
	{
		[Category("Norneto")]
		[Description("获取或设置组合框中的某项的高度。")]
		[DefaultValue(40)]
		public int ItemHeight
		{
			get
			{
				return ListBox.ItemHeight;
			}
			set
			{
				ListBox.ItemHeight = value;
			}
		}

		private int maxDropDownItems;

		private ListBox listBox;

		[Description("获取或设置要在 ComboBox 的下拉部分中显示的最大项数。")]
		[Category("Norneto")]
		[DefaultValue(8)]
		public int MaxDropDownItems
		{
			get
			{
				return maxDropDownItems;
			}
			set
			{
				// The pop-up's height is recomputed from the new row count.
				if (maxDropDownItems != value)
				{
					maxDropDownItems = value;
					listBox.Height = ItemHeight * maxDropDownItems;
				}
			}
		}

		[Category("Norneto")]
		[Description("内置下拉控件。")]
		[Browsable(false)]
		public ListBox ListBox
		{
			get
			{
				return listBox;
			}
		}
		public ComboBox()
		{
			maxDropDownItems = 8;
			listBox = new ListBox();
			listBox.BorderLayout = BorderLayout.None;
			listBox.SelectionMode = ListBoxSelectionMode.One;
			// Sized once here from the current row height and row count (for example 40 × 8 =
			// 320). Later changes to ItemHeight don't resize the pop-up.
			listBox.Height = ItemHeight * MaxDropDownItems;
			listBox.Font = Font;
			SetDropDownControl(listBox);
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				// The pop-up list is owned by this control, so it is released together with it.
				if (listBox != null)
					listBox.Dispose();
			}
			base.Dispose(disposing);
		}
		
		public override string ToString()
		{
			return "{" + Text + "}";
		}
	}

}
