// Stand-in for GemBox.Pdf's interactive forms and signing (GemBox.Pdf.Forms: the form, its fields, signature
// fields, their appearance and the signer; GemBox.Pdf.Annotations and PdfTextAlignment as the appearance uses
// them), a commercial library that no registry serves. Fields are read with iTextSharp's AcroFields;
// refreshing and flattening happen when the document is flushed; a signature is made by PdfStamper.CreateSignature
// when the document is saved, with the key of a PdfDigitalId (PKCS#7, BouncyCastle).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using GemBox.Pdf.Annotations;
using GemBox.Pdf.Content;
using GemBox.Pdf.Security;
using iTextSharp.text.pdf;
using Org.BouncyCastle.Asn1.X509;
using PdfFont = GemBox.Pdf.Content.PdfFont;
using PdfImage = GemBox.Pdf.Content.PdfImage;
using X509Certificate = Org.BouncyCastle.X509.X509Certificate;

namespace GemBox.Pdf
{
    public enum PdfTextAlignment { Left }
}

namespace GemBox.Pdf.Annotations
{
    public enum PdfTextPlacement { Left }

    public enum PdfScaleCondition { WhenBigger }
}

namespace GemBox.Pdf.Forms
{
    /// <summary>The kinds of field the callers tell apart; Other is any other kind.</summary>
    public enum PdfFieldType { Other, PushButton, Signature }

    public class PdfFieldAppearance
    {
        private readonly PdfField field;

        internal PdfFieldAppearance(PdfField field) { this.field = field; }

        /// <summary>Builds the appearance again from the value when the document is flushed.</summary>
        public void Refresh() => field.Form.Refreshed.Add(field.Name);

        /// <summary>Something when the field has an appearance to draw, Nothing otherwise (the appearance itself is not modelled).</summary>
        public object Get() => field.HasAppearance ? field : null;
    }

    public class PdfField
    {
        internal PdfField(PdfInteractiveForm form, string name, PdfFieldType type, PdfPage page, bool hasAppearance)
        {
            Form = form;
            Name = name;
            FieldType = type;
            Page = page;
            HasAppearance = hasAppearance;
            Appearance = new PdfFieldAppearance(this);
        }

        internal PdfInteractiveForm Form { get; }
        internal string Name { get; }
        internal bool HasAppearance { get; }

        public PdfFieldType FieldType { get; }

        /// <summary>The page of the field's first widget (Nothing when that page is not in the document).</summary>
        public PdfPage Page { get; }

        public PdfFieldAppearance Appearance { get; }
    }

    public sealed class PdfSignatureValidationInfo
    {
        /// <summary>Certificates to add to the signature; CRLs and OCSP responses are not embedded by the stand-in.</summary>
        public PdfSignatureValidationInfo(IEnumerable<PdfCertificate> certificates, IEnumerable<byte[]> certificateRevocationLists, IEnumerable<byte[]> onlineCertificateStatusResponses)
        {
            Certificates = (certificates ?? Enumerable.Empty<PdfCertificate>()).ToList();
        }

        internal IList<PdfCertificate> Certificates { get; }
    }

    public sealed class PdfSigner
    {
        public PdfSigner(PdfDigitalId digitalId) { DigitalId = digitalId; }

        internal PdfDigitalId DigitalId { get; }
        public PdfSignatureValidationInfo ValidationInfo { get; set; }
    }

    /// <summary>
    /// How a visible signature looks: the text (signer, reason, location, date) in the left TextExtent part of the
    /// field, the icon in the rest, shrunk to fit and placed by IconAlignment (0..1 from left and from bottom).
    /// </summary>
    public sealed class PdfSignatureAppearance : PdfFieldAppearance
    {
        internal PdfSignatureAppearance(PdfField field) : base(field) { }

        public PdfTextPlacement TextPlacement { get; set; }
        public double TextExtent { get; set; } = 0.5;
        public PdfTextAlignment TextAlignment { get; set; }
        public PdfFont Font { get; set; } = new PdfFont("Helvetica", 0);
        public string Reason { get; set; }
        public string Location { get; set; }
        public DateTime? Date { get; set; }
        public string DateFormat { get; set; }
        public PdfImage Icon { get; set; }
        public PdfScaleCondition IconScaleCondition { get; set; }
        public PdfPoint IconAlignment { get; set; }

        internal void Draw(PdfTemplate layer, float width, float height, X509Certificate certificate)
        {
            var lines = new List<string> { "Digitally signed by " + (certificate.SubjectDN.GetValueList(X509Name.CN).FirstOrDefault() ?? certificate.SubjectDN.ToString()) };
            if (!string.IsNullOrEmpty(Reason))
                lines.Add("Reason: " + Reason);
            if (!string.IsNullOrEmpty(Location))
                lines.Add("Location: " + Location);
            if (!string.IsNullOrEmpty(DateFormat))
                lines.Add("Date: " + (Date ?? DateTime.Now).ToString(DateFormat));

            float textWidth = Icon == null ? width : (float)(width * TextExtent);
            BaseFont font = Font.Family.BaseFont(false, false);
            float size = (float)Font.Size;
            if (size <= 0)
            {
                // Size 0: the largest size up to 12 at which every line fits.
                float widest = lines.Max(line => font.GetWidthPoint(line, 1));
                size = Math.Min(12, Math.Min((textWidth - 4) / Math.Max(widest, 1), (height - 4) / (lines.Count * 1.2f)));
            }
            layer.BeginText();
            layer.SetFontAndSize(font, size);
            for (int k = 0; k < lines.Count; k++)
            {
                layer.SetTextMatrix(2, height - 2 - (k + 1) * size * 1.2f + size * 0.25f);
                layer.ShowText(lines[k]);
            }
            layer.EndText();

            if (Icon != null)
            {
                iTextSharp.text.Image image = Icon.Image;
                float room = width - textWidth;
                float scale = Math.Min(1, Math.Min(room / image.Width, height / image.Height));
                float w = image.Width * scale, h = image.Height * scale;
                layer.AddImage(image, w, 0, 0, h, textWidth + (room - w) * (float)IconAlignment.X, (height - h) * (float)IconAlignment.Y);
            }
        }
    }

    public sealed class PdfSignatureField : PdfField
    {
        private readonly iTextSharp.text.Rectangle rectangle;

        internal PdfSignatureField(PdfInteractiveForm form, string name, PdfPage page, iTextSharp.text.Rectangle rectangle)
            : base(form, name, PdfFieldType.Signature, page, page != null)
        {
            this.rectangle = rectangle;
            Appearance = new PdfSignatureAppearance(this);
        }

        public new PdfSignatureAppearance Appearance { get; }

        internal PdfSigner Signer { get; private set; }

        /// <summary>Signs the document with this field when it is saved.</summary>
        public void Sign(PdfSigner signer)
        {
            Signer = signer;
            Form.Document.PendingSignature = this;
        }

        /// <summary>Sets up the signature on a stamper made by PdfStamper.CreateSignature (pageNumber 0: invisible).</summary>
        internal void Apply(PdfStamper stamper, int pageNumber)
        {
            X509Certificate[] chain = Signer.DigitalId.Chain
                .Concat((Signer.ValidationInfo?.Certificates ?? new List<PdfCertificate>()).Select(c => c.Certificate)).ToArray();
            iTextSharp.text.pdf.PdfSignatureAppearance appearance = stamper.SignatureAppearance;
            appearance.SetCrypto(Signer.DigitalId.PrivateKey, chain, null, iTextSharp.text.pdf.PdfSignatureAppearance.WincerSigned);
            appearance.Reason = Appearance.Reason;
            appearance.Location = Appearance.Location;
            appearance.SignDate = Appearance.Date ?? DateTime.Now;
            if (pageNumber > 0)
            {
                appearance.Acro6Layers = true;      // no "signature not verified" layers: just the drawing below
                appearance.SetVisibleSignature(rectangle, pageNumber, Name);
                Appearance.Draw(appearance.GetLayer(2), rectangle.Width, rectangle.Height, chain[0]);
            }
        }
    }

    public sealed class PdfFieldCollection : IEnumerable<PdfField>
    {
        private readonly PdfInteractiveForm form;
        private readonly List<PdfField> list;

        internal PdfFieldCollection(PdfInteractiveForm form, List<PdfField> list)
        {
            this.form = form;
            this.list = list;
        }

        public int Count => list.Count;

        /// <summary>An invisible signature field.</summary>
        public PdfSignatureField AddSignature() => Add(null, null);

        /// <summary>A signature field shown on the page at x, y (lower left), width by height points.</summary>
        public PdfSignatureField AddSignature(PdfPage page, double x, double y, double width, double height) =>
            Add(page, new iTextSharp.text.Rectangle((float)x, (float)y, (float)(x + width), (float)(y + height)));

        private PdfSignatureField Add(PdfPage page, iTextSharp.text.Rectangle rectangle)
        {
            string name = "Signature1";
            for (int n = 2; list.Any(f => f.Name == name); n++)
                name = "Signature" + n;
            var field = new PdfSignatureField(form, name, page, rectangle);
            list.Add(field);
            return field;
        }

        public IEnumerator<PdfField> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>The document's AcroForm, as read from the document's bytes.</summary>
    public sealed class PdfInteractiveForm
    {
        internal PdfInteractiveForm(PdfDocument document, byte[] data)
        {
            Document = document;
            var fields = new List<PdfField>();
            if (data != null)
            {
                var reader = new PdfReader(data);
                AcroFields acroFields = reader.AcroFields;
                foreach (KeyValuePair<string, AcroFields.Item> entry in acroFields.Fields)
                {
                    int number = entry.Value.Size > 0 ? entry.Value.GetPage(0) : 0;
                    PdfPage page = document.Pages.FirstOrDefault(p => p.Source == data && p.Number == number);
                    bool hasAppearance = entry.Value.Size > 0 && entry.Value.GetWidget(0).Get(PdfName.Ap) != null;
                    fields.Add(new PdfField(this, entry.Key, TypeOf(acroFields.GetFieldType(entry.Key)), page, hasAppearance));
                }
                NeedAppearances = reader.Catalog.GetAsDict(PdfName.Acroform)?.GetAsBoolean(PdfName.Needappearances)?.BooleanValue ?? false;
            }
            Fields = new PdfFieldCollection(this, fields);
        }

        internal PdfDocument Document { get; }
        internal HashSet<string> Refreshed { get; } = new HashSet<string>();

        public PdfFieldCollection Fields { get; }
        public bool NeedAppearances { get; }

        /// <summary>Rebuilds the refreshed fields' appearances and flattens the named fields into their pages.</summary>
        internal static void Stamp(PdfStamper stamper, IEnumerable<string> refreshed, IEnumerable<string> flattened)
        {
            AcroFields acroFields = stamper.AcroFields;
            foreach (string name in refreshed ?? Enumerable.Empty<string>())
            {
                acroFields.GenerateAppearances = true;
                acroFields.SetField(name, acroFields.GetField(name));
            }
            foreach (string name in flattened)
            {
                stamper.FormFlattening = true;
                stamper.PartialFormFlattening(name);
            }
        }

        private static PdfFieldType TypeOf(int type) =>
            type == AcroFields.FIELD_TYPE_PUSHBUTTON ? PdfFieldType.PushButton
            : type == AcroFields.FIELD_TYPE_SIGNATURE ? PdfFieldType.Signature
            : PdfFieldType.Other;
    }
}
