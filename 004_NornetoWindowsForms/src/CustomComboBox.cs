/*
 * A toolbox-visible combo box derived from ComboBoxBase. Its shown members pass disposal to the
 * base and report the type name and text.
 */
using System.Windows.Forms;
using System.ComponentModel;
using System.ComponentModel.Design;

namespace Norneto.Windows.Forms
{
	[ToolboxItem(true)]
	public class CustomComboBox : ComboBoxBase
	{

		public CustomComboBox()
		{
		}

		/// <param name="disposing"></param>
		protected override void Dispose(bool disposing)
		{
			base.Dispose(disposing);
		}
		public override string ToString()
		{
			// With text "Red" this returns "Norneto.Windows.Forms.CustomComboBox, Red".
			return GetType().FullName + ", " + this.Text;
		}
	}//class

}//namespace
