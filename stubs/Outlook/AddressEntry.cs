// Stands in for Microsoft.Office.Interop.Outlook.AddressEntry (an entry of Outlook's address book). The
// stand-in has no address book: every entry is a one-off SMTP entry, named by its one-off entry ID
// (the layout of MS-OXCDATA: flags, the one-off provider UID, version, flags, then Unicode strings).
using System;
using System.Linq;
using System.Text;

namespace Microsoft.Office.Interop.Outlook
{
    public class AddressEntry
    {
        internal AddressEntry(string name, string address)
        {
            Name = name;
            Address = address;
        }

        internal string Name { get; }
        internal string Address { get; }

        public OlAddressEntryUserType AddressEntryUserType => OlAddressEntryUserType.olSmtpAddressEntry;

        /// <summary>The contact behind the entry; a one-off entry has none.</summary>
        public ContactItem GetContact()
        {
            return null;
        }

        /// <summary>Shows the address-book details dialog; there is no address book, so nothing is shown.</summary>
        public void Details(object HWnd = null)
        {
        }
    }

    internal static class OneOffEntryId
    {
        private static readonly byte[] ProviderUid = { 0x81, 0x2B, 0x1F, 0xA4, 0xBE, 0xA3, 0x10, 0x19, 0x9D, 0x6E, 0x00, 0xDD, 0x01, 0x0F, 0x54, 0x02 };
        private const ushort UnicodeFlag = 0x8000;

        public static byte[] Encode(string name, string address)
        {
            var bytes = new byte[4].Concat(ProviderUid).Concat(new byte[2]).Concat(BitConverter.GetBytes(UnicodeFlag))
                .Concat(Encoding.Unicode.GetBytes((name ?? "") + "\0SMTP\0" + (address ?? "") + "\0"));
            return bytes.ToArray();
        }

        public static string ToHex(byte[] bytes)
        {
            return string.Concat(bytes.Select(b => b.ToString("X2")));
        }

        public static void Decode(string hex, out string name, out string address)
        {
            byte[] bytes = Enumerable.Range(0, (hex ?? "").Length / 2).Select(i => Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray();
            if (bytes.Length < 24 || !bytes.Skip(4).Take(16).SequenceEqual(ProviderUid))
                throw new ArgumentException("Not a one-off entry ID; the stand-in has no other address-book entries.");
            string[] fields = Encoding.Unicode.GetString(bytes, 24, bytes.Length - 24).Split('\0');
            name = fields[0];
            address = fields.Length > 2 ? fields[2] : "";
        }
    }
}
