/*
 * Stores four colors and a ratio that describe a background split into an upper and a lower
 * gradient, and asks an optional owning control to repaint whenever one of them changes. Each
 * setter compares the new value with the stored one and calls Invalidate on the owner only when
 * the value differs and an owner is set. ToString flattens every value into one comma-separated
 * string.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Norneto.Windows.Forms;

public class RibbonPressed
{
    /// <summary>
    /// Control to repaint on changes; when null, setters only store the new value.
    /// </summary>
    private Control owner;

    private Color topBegin = Color.FromArgb(201, 226, 241);

    private Color topEnd = Color.FromArgb(250, 250, 250);

    private Color bottomBegin = Color.FromArgb(248, 251, 255);

    private Color bottomEnd = Color.FromArgb(219, 236, 246);

    /// <summary>
    /// Ratio between the upper and lower parts; the setter keeps it strictly between 0 and 1.
    /// </summary>
    private float scale = 0.46f;

    /// <summary>
    /// Hidden from the property grid and from designer serialization, so the owner link is not
    /// saved with a form and must be set in code.
    /// </summary>
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public Control Owner
    {
        get
        {
            return owner;
        }
        set
        {
            owner = value;
        }
    }

    [DefaultValue(typeof(Color), "201, 226, 241")]
    [Description("Ribbon背景上部分开始颜色。")]
    [Category("Norneto")]
    public Color TopBegin
    {
        get
        {
            return topBegin;
        }
        set
        {
            // Color.Equals also compares the color's name, so a named color and the same ARGB
            // built with FromArgb count as different and still cause a repaint.
            if (!topBegin.Equals(value))
            {
                topBegin = value;
                if (owner != null)
                {
                    owner.Invalidate();
                }
            }
        }
    }

    [DefaultValue(typeof(Color), "250, 250, 250")]
    [Category("Norneto")]
    [Description("Ribbon背景上部分结束颜色。")]
    public Color TopEnd
    {
        get
        {
            return topEnd;
        }
        set
        {
            if (!topEnd.Equals(value))
            {
                topEnd = value;
                if (owner != null)
                {
                    owner.Invalidate();
                }
            }
        }
    }

    [Description("Ribbon背景下部分开始颜色。")]
    [Category("Norneto")]
    [DefaultValue(typeof(Color), "248, 251, 255")]
    public Color BottomBegin
    {
        get
        {
            return bottomBegin;
        }
        set
        {
            if (!bottomBegin.Equals(value))
            {
                bottomBegin = value;
                if (owner != null)
                {
                    owner.Invalidate();
                }
            }
        }
    }

    [Category("Norneto")]
    [Description("Ribbon背景下部分结束颜色。")]
    [DefaultValue(typeof(Color), "219, 236, 246")]
    public Color BottomEnd
    {
        get
        {
            return bottomEnd;
        }
        set
        {
            if (!bottomEnd.Equals(value))
            {
                bottomEnd = value;
                if (owner != null)
                {
                    owner.Invalidate();
                }
            }
        }
    }

    [Category("Norneto")]
    [Description("Ribbon背景上下部分的比例。")]
    [DefaultValue(0.46f)]
    public float Scale
    {
        get
        {
            return scale;
        }
        set
        {
            if (scale != value)
            {
                // Out-of-range values are replaced by 0.46 rather than rejected; setting 1.5
                // stores 0.46.
                if (value <= 0f || value >= 1f)
                {
                    value = 0.46f;
                }
                scale = value;
                if (owner != null)
                {
                    owner.Invalidate();
                }
            }
        }
    }

    public RibbonPressed()
    {
    }

    public RibbonPressed(Control control)
    {
        owner = control;
    }

    /// <summary>
    /// Fields are assigned directly, so neither the setters' range check on scale nor Invalidate
    /// runs here.
    /// </summary>
    public RibbonPressed(Control control, Color color1, Color color2, Color color3, Color color4, float scale = 0.45f)
    {
        owner = control;
        topBegin = color1;
        topEnd = color2;
        bottomBegin = color3;
        bottomEnd = color4;
        this.scale = scale;
    }

    public override string ToString()
    {
        // Emits R,G,B for each color in declared order, then Scale, dropping alpha: the defaults
        // give "201,226,241,250,250,250,248,251,255,219,236,246,0.46".
        return $"{TopBegin.R},{TopBegin.G},{TopBegin.B}," +
            $"{TopEnd.R},{TopEnd.G},{TopEnd.B}," +
            $"{BottomBegin.R},{BottomBegin.G},{BottomBegin.B}," +
            $"{BottomEnd.R},{BottomEnd.G},{BottomEnd.B}," +
            $"{Scale}";
    }
}
