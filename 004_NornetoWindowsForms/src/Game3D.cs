using System.Drawing;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// Default colours of the ribbon look, used by Renderer when no Ribbon* skin is passed. They are
	/// the defaults of RibbonNormal, RibbonHover and RibbonPressed; disabled is the grey of the
	/// disabled skins.
	/// </summary>
	internal static class Game3D
	{
		public static Color GetNormalTopBegin() { return Color.White; }
		public static Color GetNormalTopEnd() { return Color.FromArgb(242, 249, 253); }
		public static Color GetNormalBottomBegin() { return Color.FromArgb(238, 246, 252); }
		public static Color GetNormalBottomEnd() { return Color.FromArgb(214, 237, 248); }

		public static Color GetHoverTopBegin() { return Color.FromArgb(232, 244, 251); }
		public static Color GetHoverTopEnd() { return Color.White; }
		public static Color GetHoverBottomBegin() { return Color.FromArgb(251, 253, 255); }
		public static Color GetHoverBottomEnd() { return Color.FromArgb(246, 251, 254); }

		public static Color GetPressedTopBegin() { return Color.FromArgb(201, 226, 241); }
		public static Color GetPressedTopEnd() { return Color.FromArgb(250, 250, 250); }
		public static Color GetPressedBottomBegin() { return Color.FromArgb(248, 251, 255); }
		public static Color GetPressedBottomEnd() { return Color.FromArgb(219, 236, 246); }

		public static Color GetDisabledTopBegin() { return Color.FromArgb(236, 236, 236); }
		public static Color GetDisabledTopEnd() { return Color.FromArgb(226, 226, 226); }
		public static Color GetDisabledBottomBegin() { return Color.FromArgb(214, 214, 214); }
		public static Color GetDisabledBottomEnd() { return Color.FromArgb(197, 197, 197); }

		public static Color GetAppMenuIconForeColor() { return SystemColors.ControlText; }
		public static Color GetAppMenuIconForeColorDisabled() { return Color.DarkGray; }
	}
}
