// Stand-in for GemBox.Pdf's PdfColor (GemBox.Pdf.Content), a commercial library that no registry
// serves: an RGB colour with components from 0 to 1, as the watermark settings use it.
namespace GemBox.Pdf.Content
{
    public struct PdfColor
    {
        public double Red { get; private set; }
        public double Green { get; private set; }
        public double Blue { get; private set; }

        public static PdfColor FromRgb(double red, double green, double blue)
        {
            return new PdfColor { Red = red, Green = green, Blue = blue };
        }
    }
}
