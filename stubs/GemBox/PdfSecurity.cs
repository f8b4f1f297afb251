// Stand-in for GemBox.Pdf's security types (GemBox.Pdf.Security: password encryption, user access
// permissions, digital IDs and certificates), a commercial library that no registry serves. Encryption is
// iTextSharp's PdfStamper.SetEncryption; digital IDs (.pfx/.p12) and certificates are read with BouncyCastle.
using System;
using System.IO;
using System.Linq;
using System.Text;
using iTextSharp.text.pdf;
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Pkcs;
using Org.BouncyCastle.X509;

namespace GemBox.Pdf.Security
{
    public enum PdfEncryptionAlgorithm { Rc4, Aes }

    [Flags]
    public enum PdfEncryptionOptions
    {
        None = 0,
        EncryptContent = 1,
        EncryptEmbeddedFiles = 2,
        EncryptMetadata = 4,
        All = EncryptContent | EncryptEmbeddedFiles | EncryptMetadata,
    }

    /// <summary>What a user who opened the file without the permissions password may do; the values are the PDF permission bits.</summary>
    [Flags]
    public enum PdfUserAccessPermissions
    {
        None = 0,
        PrintingDegraded = 0x4,
        ModifyContents = 0x8,
        ContentCopyOrExtraction = 0x10,
        AnnotationsAndFormFields = 0x20,
        FillingFormFields = 0x100,
        DisabilitiesExtraction = 0x200,
        DocumentAssembly = 0x400,
        Printing = 0x804,
    }

    public sealed class PdfEncryptionLevel
    {
        public PdfEncryptionLevel(PdfEncryptionAlgorithm algorithm, int keyLength)
        {
            Algorithm = algorithm;
            KeyLength = keyLength;
        }

        public PdfEncryptionAlgorithm Algorithm { get; }
        public int KeyLength { get; }

        /// <summary>iTextSharp's mode: RC4 40 or 128 bits, AES 128 or 256 bits (other lengths: 128).</summary>
        internal int Mode => Algorithm == PdfEncryptionAlgorithm.Rc4
            ? (KeyLength == 40 ? PdfWriter.STANDARD_ENCRYPTION_40 : PdfWriter.STANDARD_ENCRYPTION_128)
            : (KeyLength == 256 ? PdfWriter.ENCRYPTION_AES_256 : PdfWriter.ENCRYPTION_AES_128);
    }

    public sealed class PdfPasswordEncryption
    {
        public PdfEncryptionLevel EncryptionLevel { get; set; } = new PdfEncryptionLevel(PdfEncryptionAlgorithm.Aes, 128);
        public PdfEncryptionOptions Options { get; set; } = PdfEncryptionOptions.All;

        /// <summary>Needed to open the file; none: it opens without a password.</summary>
        public string DocumentOpenPassword { get; set; }

        /// <summary>Gives full access; none: a random one, so nobody has full access.</summary>
        public string PermissionsPassword { get; set; }

        public PdfUserAccessPermissions Permissions { get; set; } = (PdfUserAccessPermissions)0xF3C;

        internal static byte[] Bytes(string password) => string.IsNullOrEmpty(password) ? null : Encoding.GetEncoding(28591).GetBytes(password);

        /// <summary>
        /// The protection of a file as opened, to be kept when it is saved: level, metadata and permissions, and
        /// the passwords as far as they are known. Opened with the permissions password, that one stays and the
        /// open password is worked out from it (not possible for AES-256: then the permissions password opens the
        /// file too). Opened with the open password, that one stays and the permissions password becomes a random one.
        /// </summary>
        internal static PdfPasswordEncryption FromReader(PdfReader reader, string password)
        {
            int mode = reader.GetCryptoMode() & 7;
            string openPassword = password;
            if (password != null && reader.IsOpenedWithFullPermissions)
            {
                byte[] user = reader.ComputeUserPassword();
                if (user != null)
                    openPassword = user.Length == 0 ? null : Encoding.GetEncoding(28591).GetString(user);
            }
            return new PdfPasswordEncryption
            {
                EncryptionLevel = mode == PdfWriter.STANDARD_ENCRYPTION_40 ? new PdfEncryptionLevel(PdfEncryptionAlgorithm.Rc4, 40)
                    : mode == PdfWriter.STANDARD_ENCRYPTION_128 ? new PdfEncryptionLevel(PdfEncryptionAlgorithm.Rc4, 128)
                    : mode == PdfWriter.ENCRYPTION_AES_128 ? new PdfEncryptionLevel(PdfEncryptionAlgorithm.Aes, 128)
                    : new PdfEncryptionLevel(PdfEncryptionAlgorithm.Aes, 256),
                Options = reader.IsMetadataEncrypted() ? PdfEncryptionOptions.All : PdfEncryptionOptions.EncryptContent | PdfEncryptionOptions.EncryptEmbeddedFiles,
                DocumentOpenPassword = openPassword,
                PermissionsPassword = password != null && reader.IsOpenedWithFullPermissions ? password : null,
                Permissions = (PdfUserAccessPermissions)(reader.Permissions & 0xF3C),
            };
        }

        internal void Apply(PdfStamper stamper)
        {
            int mode = EncryptionLevel.Mode;
            bool aes = EncryptionLevel.Algorithm == PdfEncryptionAlgorithm.Aes;
            // Options: None means everything; embedded files alone need AES; leaving out metadata needs more than RC4 40.
            if (Options != PdfEncryptionOptions.None && (Options & PdfEncryptionOptions.EncryptContent) == 0
                && (Options & PdfEncryptionOptions.EncryptEmbeddedFiles) != 0 && aes)
                mode |= PdfWriter.EMBEDDED_FILES_ONLY;
            else if (Options != PdfEncryptionOptions.None && (Options & PdfEncryptionOptions.EncryptMetadata) == 0
                && mode != PdfWriter.STANDARD_ENCRYPTION_40)
                mode |= PdfWriter.DO_NOT_ENCRYPT_METADATA;
            stamper.SetEncryption(Bytes(DocumentOpenPassword), Bytes(PermissionsPassword), (int)Permissions, mode);
        }
    }

    /// <summary>A signing identity: the private key and certificate chain of a PKCS#12 file (.pfx, .p12).</summary>
    public sealed class PdfDigitalId
    {
        public PdfDigitalId(string fileName, string password)
        {
            Pkcs12Store store = new Pkcs12StoreBuilder().Build();
            using (FileStream stream = File.OpenRead(fileName))
                store.Load(stream, (password ?? "").ToCharArray());
            string alias = store.Aliases.FirstOrDefault(store.IsKeyEntry)
                ?? throw new InvalidDataException("The file holds no private key: " + fileName);
            PrivateKey = store.GetKey(alias).Key;
            Chain = store.GetCertificateChain(alias).Select(entry => entry.Certificate).ToArray();
        }

        internal AsymmetricKeyParameter PrivateKey { get; }
        internal X509Certificate[] Chain { get; }
    }

    /// <summary>An X.509 certificate read from a file (DER or PEM).</summary>
    public sealed class PdfCertificate
    {
        public PdfCertificate(string fileName)
        {
            Certificate = new X509CertificateParser().ReadCertificate(File.ReadAllBytes(fileName))
                ?? throw new InvalidDataException("The file holds no certificate: " + fileName);
        }

        internal X509Certificate Certificate { get; }
    }
}
