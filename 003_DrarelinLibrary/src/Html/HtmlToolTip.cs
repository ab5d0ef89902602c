using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing;

namespace Drarelin.Library.Html
{
  [ToolboxItem(false)]
  public class HtmlToolTip : ToolTip
  {
    private InitialContainer m_tooltipLayoutCache;

    public HtmlToolTip()
    {
      // OwnerDraw must be true for the Draw event to fire.
      this.OwnerDraw = true;
      this.Popup += ToolTipPopupEvent;
      this.Draw += ToolTipDrawEvent;
    }


    private void ToolTipPopupEvent(object sender, PopupEventArgs e)
    {
      string tooltipText = this.GetToolTip(e.AssociatedControl);

      //We need to first determine the actual font size used.  We need to 
      //account for a "ToolTip" style and "font-size" attribute possibly being
      //defined
      string fontFamily = @"font-family: " + e.AssociatedControl.Font.FontFamily.Name + ";font-size:" + e.AssociatedControl.Font.SizeInPoints.ToString(System.Globalization.NumberFormatInfo.InvariantInfo) + "pt;";

      // The size is written with the invariant culture so the decimal separator is always '.'. For
      // example, 8.25 becomes "font-size:8.25pt;", and the tooltip text is drawn at 0.90em of
      // that.
      string tooltipHtml = "<style>div#_out { " + fontFamily + " } "
        + " div#_out p.ToolTip { font-size:0.90em; } </style>" + "<div id='_out'><p class=\"ToolTip\">" +
        tooltipText + "</p></div>";

      m_tooltipLayoutCache = new InitialContainer(tooltipHtml);
      m_tooltipLayoutCache.SetBounds(new Rectangle(0, 0, 10, 10));
      m_tooltipLayoutCache.AvoidGeometryAntialias = true;

      using (Graphics g = e.AssociatedControl.CreateGraphics())
      {
        m_tooltipLayoutCache.MeasureBounds(g);
      }

      // The measured layout size becomes the tooltip size that Draw paints into.
      e.ToolTipSize = Size.Round(m_tooltipLayoutCache.MaximumSize);

    }

    private void ToolTipDrawEvent(object sender, DrawToolTipEventArgs e)
    {
      // Draw paints the whole area itself, so the background is cleared first.
      e.Graphics.Clear(Color.White);

      if (m_tooltipLayoutCache != null)
        m_tooltipLayoutCache.Paint(e.Graphics);
    }
  }
}
