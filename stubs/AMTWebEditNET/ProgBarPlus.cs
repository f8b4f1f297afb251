// Stands in for AMTWebEditNET.ProgBarPlus (a drawn progress bar control with colour blends, shapes and a
// "Cylon" bar that runs to and fro) and its cBlendItems and cFocalPoints settings. It is a plain
// System.Windows.Forms.ProgressBar: the look settings are kept but not drawn; a running Cylon bar is a
// marquee bar.
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace AMTWebEditNET
{
    public class ProgBarPlus : ProgressBar
    {
        private eBarType _barType = eBarType.Bar;
        private bool _cylonRun;

        public enum eBarStyle
        {
            Solid,
            GradientLinear,
            GradientPath,
            Texture,
            Blend,
        }

        public enum eBarType
        {
            Bar,
            Cylon,
        }

        public cBlendItems BarColorBlend { get; set; } = new cBlendItems();
        public Color BarColorSolid { get; set; }
        public Color BarColorSolidB { get; set; }
        public short BarLengthValue { get; set; }
        public Padding BarPadding { get; set; }
        public eBarStyle BarStyleFill { get; set; }
        public LinearGradientMode BarStyleLinear { get; set; }
        public Image BarStyleTexture { get; set; }
        public short BorderWidth { get; set; }
        public cCorners Corners { get; } = new cCorners();
        public short CylonInterval { get; set; }
        public float CylonMove { get; set; }
        public cFocalPoints FocalPoints { get; set; } = new cFocalPoints();
        public Font ShapeTextFont { get; set; }

        /// <summary>A Cylon bar runs to and fro instead of showing the value.</summary>
        public eBarType BarType
        {
            get => _barType;
            set
            {
                _barType = value;
                ShowCylon();
            }
        }

        public bool CylonRun
        {
            get => _cylonRun;
            set
            {
                _cylonRun = value;
                ShowCylon();
            }
        }

        private void ShowCylon()
        {
            Style = _barType == eBarType.Cylon && _cylonRun ? ProgressBarStyle.Marquee : ProgressBarStyle.Blocks;
        }
    }

    /// <summary>The colours of a blend and their positions (0 to 1) along the bar.</summary>
    public class cBlendItems
    {
        public Color[] iColor { get; set; } = new Color[0];
        public float[] iPoint { get; set; } = new float[0];
    }

    /// <summary>Centre and focus scales of a path gradient.</summary>
    public class cFocalPoints
    {
        public PointF CenterPoint { get; set; }
        public PointF FocusScales { get; set; }
    }

    /// <summary>Corner radii of the bar's border.</summary>
    public class cCorners
    {
        public short All { get; set; }
        public short LowerLeft { get; set; }
        public short LowerRight { get; set; }
        public short UpperLeft { get; set; }
        public short UpperRight { get; set; }
    }
}
