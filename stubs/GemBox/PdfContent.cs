// Stand-in for GemBox.Pdf's page content (GemBox.Pdf.Content: formatted text, images, groups, matrices,
// points and sizes), a commercial library that no registry serves. Drawing on a page records an iTextSharp
// drawing that the document stamps over the page's content when it is flushed. Text is set in the standard
// PDF fonts (Helvetica, Times, Courier) with WinAnsi encoding, so it stays literal in the content stream.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using iTextSharp.text.pdf;

namespace GemBox.Pdf.Content
{
    public struct PdfPoint
    {
        public PdfPoint(double x, double y)
        {
            X = x;
            Y = y;
        }

        public double X { get; }
        public double Y { get; }
    }

    public struct PdfSize
    {
        public PdfSize(double width, double height)
        {
            Width = width;
            Height = height;
        }

        public double Width { get; }
        public double Height { get; }
    }

    /// <summary>Four corners; Left, Right, Bottom and Top are the edges of the box around them.</summary>
    public struct PdfQuad
    {
        private readonly PdfPoint[] points;

        public PdfQuad(PdfPoint point0, PdfPoint point1, PdfPoint point2, PdfPoint point3)
        {
            points = new[] { point0, point1, point2, point3 };
        }

        internal PdfPoint[] Points => points ?? new PdfPoint[4];
        public double Left => Points.Min(p => p.X);
        public double Right => Points.Max(p => p.X);
        public double Bottom => Points.Min(p => p.Y);
        public double Top => Points.Max(p => p.Y);
    }

    /// <summary>
    /// An affine transform, x' = a x + c y + e, y' = b x + d y + f. Translate, Rotate and Scale act first on
    /// the coordinates they are given (they are prepended), so a chain reads from the page down to the object.
    /// </summary>
    public struct PdfMatrix
    {
        private double a, b, c, d, e, f;

        internal PdfMatrix(double a, double b, double c, double d, double e, double f)
        {
            this.a = a;
            this.b = b;
            this.c = c;
            this.d = d;
            this.e = e;
            this.f = f;
        }

        internal static PdfMatrix Translation(double x, double y) => new PdfMatrix(1, 0, 0, 1, x, y);

        public void Invert()
        {
            double det = a * d - b * c;
            if (det == 0)
                throw new InvalidOperationException("The matrix cannot be inverted.");
            this = new PdfMatrix(d / det, -b / det, -c / det, a / det, (c * f - d * e) / det, (b * e - a * f) / det);
        }

        public void Translate(double offsetX, double offsetY) => Prepend(1, 0, 0, 1, offsetX, offsetY);

        /// <summary>Turns by angle degrees counter-clockwise about centerX, centerY.</summary>
        public void Rotate(double angle, double centerX, double centerY)
        {
            double radians = angle * Math.PI / 180, cos = Math.Cos(radians), sin = Math.Sin(radians);
            Translate(centerX, centerY);
            Prepend(cos, sin, -sin, cos, 0, 0);
            Translate(-centerX, -centerY);
        }

        public void Scale(double scaleX, double scaleY, double centerX, double centerY)
        {
            Translate(centerX, centerY);
            Prepend(scaleX, 0, 0, scaleY, 0, 0);
            Translate(-centerX, -centerY);
        }

        /// <summary>Maps the corners of the quad.</summary>
        public void Transform(ref PdfQuad quad)
        {
            PdfPoint[] p = quad.Points;
            quad = new PdfQuad(Map(p[0]), Map(p[1]), Map(p[2]), Map(p[3]));
        }

        internal PdfPoint Map(PdfPoint p) => new PdfPoint(a * p.X + c * p.Y + e, b * p.X + d * p.Y + f);

        internal void Concat(PdfContentByte canvas) => canvas.ConcatCtm((float)a, (float)b, (float)c, (float)d, (float)e, (float)f);

        /// <summary>this := this after (a2..f2): the new transform applies (a2..f2) first.</summary>
        private void Prepend(double a2, double b2, double c2, double d2, double e2, double f2)
        {
            this = new PdfMatrix(a * a2 + c * b2, b * a2 + d * b2, a * c2 + c * d2, b * c2 + d * d2,
                a * e2 + c * f2 + e, b * e2 + d * f2 + f);
        }
    }

    public enum PdfFontWeight { Normal, Bold }

    public enum PdfFontStyle { Normal, Italic }

    public sealed class PdfFontFamily
    {
        public PdfFontFamily(string name) { Name = name; }

        public string Name { get; }

        /// <summary>The standard font nearest the family: Times and Courier by name, Helvetica for anything else.</summary>
        internal BaseFont BaseFont(bool bold, bool italic)
        {
            string family = (Name ?? "").ToLowerInvariant();
            string name;
            if (family.Contains("times"))
                name = bold ? (italic ? iTextSharp.text.pdf.BaseFont.TIMES_BOLDITALIC : iTextSharp.text.pdf.BaseFont.TIMES_BOLD)
                    : (italic ? iTextSharp.text.pdf.BaseFont.TIMES_ITALIC : iTextSharp.text.pdf.BaseFont.TIMES_ROMAN);
            else if (family.Contains("courier"))
                name = bold ? (italic ? iTextSharp.text.pdf.BaseFont.COURIER_BOLDOBLIQUE : iTextSharp.text.pdf.BaseFont.COURIER_BOLD)
                    : (italic ? iTextSharp.text.pdf.BaseFont.COURIER_OBLIQUE : iTextSharp.text.pdf.BaseFont.COURIER);
            else
                name = bold ? (italic ? iTextSharp.text.pdf.BaseFont.HELVETICA_BOLDOBLIQUE : iTextSharp.text.pdf.BaseFont.HELVETICA_BOLD)
                    : (italic ? iTextSharp.text.pdf.BaseFont.HELVETICA_OBLIQUE : iTextSharp.text.pdf.BaseFont.HELVETICA);
            return iTextSharp.text.pdf.BaseFont.CreateFont(name, iTextSharp.text.pdf.BaseFont.WINANSI, iTextSharp.text.pdf.BaseFont.NOT_EMBEDDED);
        }
    }

    /// <summary>A font of a family at a size (0: fit the space).</summary>
    public sealed class PdfFont
    {
        public PdfFont(string faceName, double size)
        {
            Family = new PdfFontFamily(faceName);
            Size = size;
        }

        internal PdfFontFamily Family { get; }
        internal double Size { get; }
    }

    /// <summary>
    /// Lines of text in one font. Its box is as wide as the widest line and 1.2 font sizes high per line;
    /// drawn at a point, the point is the box's lower left corner.
    /// </summary>
    public sealed class PdfFormattedText : IDisposable
    {
        private readonly StringBuilder text = new StringBuilder();

        public PdfFontFamily FontFamily { get; set; } = new PdfFontFamily("Helvetica");
        public double FontSize { get; set; } = 12;
        public PdfFontWeight FontWeight { get; set; }
        public PdfFontStyle FontStyle { get; set; }
        public PdfColor Color { get; set; }
        public double Opacity { get; set; } = 1;

        public double Width => Lines.Max(line => Font.GetWidthPoint(line, (float)FontSize));
        public double Height => Lines.Length * LineHeight;

        private double LineHeight => FontSize * 1.2;
        private BaseFont Font => (FontFamily ?? new PdfFontFamily("Helvetica")).BaseFont(FontWeight == PdfFontWeight.Bold, FontStyle == PdfFontStyle.Italic);
        private string[] Lines => text.ToString().Replace("\r\n", "\n").Replace('\r', '\n').Split('\n');

        public PdfFormattedText Append(string value)
        {
            text.Append(value);
            return this;
        }

        public PdfFormattedText AppendLine(string value)
        {
            text.Append(value).Append('\n');
            return this;
        }

        public PdfFormattedText Clear()
        {
            text.Clear();
            return this;
        }

        public void Dispose() { }

        /// <summary>A drawing of the text as it is now (the object may be changed and drawn again afterwards).</summary>
        internal Action<PdfContentByte> Drawing(PdfMatrix matrix)
        {
            string[] lines = Lines;
            BaseFont font = Font;
            float size = (float)FontSize;
            double lineHeight = LineHeight, opacity = Opacity;
            PdfColor color = Color;
            float descent = -font.GetFontDescriptor(BaseFont.DESCENT, size);
            return canvas =>
            {
                // Text of no size shows nothing (the PDF writer refuses a font size of 0).
                if (size <= 0)
                    return;
                canvas.SaveState();
                if (opacity < 1)
                    canvas.SetGState(new PdfGState { FillOpacity = (float)Math.Max(0, opacity) });
                matrix.Concat(canvas);
                canvas.BeginText();
                canvas.SetFontAndSize(font, size);
                canvas.SetRgbColorFillF((float)color.Red, (float)color.Green, (float)color.Blue);
                for (int k = 0; k < lines.Length; k++)
                {
                    canvas.SetTextMatrix(0, (float)((lines.Length - 1 - k) * lineHeight + descent));
                    canvas.ShowText(lines[k]);
                }
                canvas.EndText();
                canvas.RestoreState();
            };
        }
    }

    /// <summary>A picture read from a file (PNG, JPEG, GIF, BMP, TIFF); one pixel is one point.</summary>
    public sealed class PdfImage
    {
        private PdfImage(iTextSharp.text.Image image) { Image = image; }

        internal iTextSharp.text.Image Image { get; }

        public PdfSize Size => new PdfSize(Image.Width, Image.Height);

        public static PdfImage Load(string path) => new PdfImage(iTextSharp.text.Image.GetInstance(path));
    }

    public sealed class PdfContentFill
    {
        public double Opacity { get; set; } = 1;
    }

    public sealed class PdfContentFormat
    {
        public PdfContentFill Fill { get; } = new PdfContentFill();
    }

    /// <summary>Content drawn together with one format; the format is read when the page is stamped.</summary>
    public sealed class PdfContentGroup
    {
        private readonly List<Action<PdfContentByte>> elements = new List<Action<PdfContentByte>>();

        public PdfContentFormat Format { get; } = new PdfContentFormat();

        public void DrawImage(PdfImage image, PdfPoint position)
        {
            iTextSharp.text.Image picture = image.Image;
            elements.Add(canvas => canvas.AddImage(picture, picture.Width, 0, 0, picture.Height, (float)position.X, (float)position.Y));
        }

        internal void Draw(PdfContentByte canvas)
        {
            canvas.SaveState();
            if (Format.Fill.Opacity < 1)
                canvas.SetGState(new PdfGState { FillOpacity = (float)Math.Max(0, Format.Fill.Opacity) });
            foreach (Action<PdfContentByte> element in elements)
                element(canvas);
            canvas.RestoreState();
        }
    }

    public sealed class PdfContentElementCollection
    {
        private readonly PdfPage page;

        internal PdfContentElementCollection(PdfPage page) { this.page = page; }

        public PdfContentGroup AddGroup()
        {
            var group = new PdfContentGroup();
            page.AddOperation(group.Draw);
            return group;
        }
    }

    /// <summary>What is drawn on a page, over what it already shows.</summary>
    public sealed class PdfContent
    {
        private readonly PdfPage page;

        internal PdfContent(PdfPage page)
        {
            this.page = page;
            Elements = new PdfContentElementCollection(page);
        }

        public PdfContentElementCollection Elements { get; }

        public void DrawText(PdfFormattedText text, PdfPoint position) => DrawText(text, PdfMatrix.Translation(position.X, position.Y));

        /// <summary>Draws the text with the matrix mapping the text's box onto the page.</summary>
        public void DrawText(PdfFormattedText text, PdfMatrix transform) => page.AddOperation(text.Drawing(transform));

        /// <summary>Draws a form field's appearance into the page: the field is flattened when the page is stamped.</summary>
        public void DrawAnnotation(Forms.PdfField field) => page.FlattenedFields.Add(field.Name);
    }
}
