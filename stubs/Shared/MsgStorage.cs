// Shared by the stand-ins for Outlook and Redemption: direct reads of an Outlook .msg file (a compound
// file laid out as the published MS-OXMSG format describes), for what MsgReader does not hand out:
// any MAPI property of a message, and an embedded message written out as a .msg file of its own.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using OpenMcdf;

namespace Stubs.Shared
{
    internal static class MsgStorage
    {
        /// <summary>Storage of an attachment that holds an embedded message, inside the attachment's storage.</summary>
        public const string EmbeddedMessageStorage = "__substg1.0_3701000D";
        private const string PropertiesStream = "__properties_version1.0";
        private const string NamedPropertiesStorage = "__nameid_version1.0";

        /// <summary>True when the file starts with the compound-file signature (an Outlook .msg).</summary>
        public static bool IsCompoundFile(string path)
        {
            var signature = new byte[] { 0xD0, 0xCF, 0x11, 0xE0, 0xA1, 0xB1, 0x1A, 0xE1 };
            var head = new byte[8];
            using (var stream = File.OpenRead(path))
                return stream.Read(head, 0, 8) == 8 && head.SequenceEqual(signature);
        }

        private static Storage Open(RootStorage root, IEnumerable<string> storagePath)
        {
            Storage storage = root;
            foreach (string name in storagePath)
                storage = storage.OpenStorage(name);
            return storage;
        }

        /// <summary>
        /// A property of the message at storagePath (empty for the file's own message) by its tag
        /// (property id in the high word, type in the low word); null when the message lacks it.
        /// </summary>
        public static object ReadProperty(string file, IList<string> storagePath, uint tag)
        {
            using (RootStorage root = RootStorage.OpenRead(file))
            {
                Storage storage = Open(root, storagePath);
                ushort type = (ushort)(tag & 0xFFFF);

                // Variable-length values have a stream of their own.
                if (storage.TryOpenStream("__substg1.0_" + tag.ToString("X8"), out CfbStream valueStream))
                {
                    byte[] bytes;
                    using (valueStream)
                        bytes = ReadAll(valueStream);
                    switch (type)
                    {
                        case 0x001F: return Encoding.Unicode.GetString(bytes).TrimEnd('\0');
                        case 0x001E: return Encoding.GetEncoding(1252).GetString(bytes).TrimEnd('\0');
                        default: return bytes;
                    }
                }

                // Fixed-length values sit in the property stream, after a header of 32 bytes for the
                // file's message and 24 for an embedded one, in 16-byte entries: tag, flags, value.
                if (!storage.TryOpenStream(PropertiesStream, out CfbStream propertyStream))
                    return null;
                byte[] props;
                using (propertyStream)
                    props = ReadAll(propertyStream);
                for (int offset = storagePath.Count == 0 ? 32 : 24; offset + 16 <= props.Length; offset += 16)
                {
                    if (BitConverter.ToUInt32(props, offset) != tag)
                        continue;
                    int value = offset + 8;
                    switch (type)
                    {
                        case 0x0002: return BitConverter.ToInt16(props, value);
                        case 0x0003: return BitConverter.ToInt32(props, value);
                        case 0x0005: return BitConverter.ToDouble(props, value);
                        case 0x000B: return props[value] != 0;
                        case 0x0014: return BitConverter.ToInt64(props, value);
                        case 0x0040: return DateTime.FromFileTimeUtc(BitConverter.ToInt64(props, value)).ToLocalTime();
                        default: return null;
                    }
                }
                return null;
            }
        }

        /// <summary>Names of the attachment storages that hold an embedded message, in attachment order.</summary>
        public static IList<string> EmbeddedAttachmentStorages(string file, IList<string> storagePath)
        {
            using (RootStorage root = RootStorage.OpenRead(file))
            {
                Storage message = Open(root, storagePath);
                return message.EnumerateEntries()
                    .Where(e => e.Type == EntryType.Storage && e.Name.StartsWith("__attach_version1.0_#", StringComparison.Ordinal))
                    .Select(e => e.Name)
                    .OrderBy(n => Convert.ToUInt32(n.Substring(n.IndexOf('#') + 1), 16))
                    .Where(n => message.OpenStorage(n).ContainsEntry(EmbeddedMessageStorage))
                    .ToList();
            }
        }

        /// <summary>
        /// Writes the embedded message at storagePath of file as a .msg of its own: its storage is copied to
        /// a new file's root, its property-stream header grows to the 32 bytes of a file's own message, and
        /// the named-property map, which only the outermost message holds, is copied along.
        /// </summary>
        public static void ExtractEmbedded(string file, IList<string> storagePath, string destination)
        {
            using (RootStorage source = RootStorage.OpenRead(file))
            using (RootStorage target = RootStorage.Create(destination))
            {
                Open(source, storagePath).CopyTo(target);
                if (!target.ContainsEntry(NamedPropertiesStorage) && source.ContainsEntry(NamedPropertiesStorage))
                    source.OpenStorage(NamedPropertiesStorage).CopyTo(target.CreateStorage(NamedPropertiesStorage));

                if (target.TryOpenStream(PropertiesStream, out CfbStream stream))
                {
                    using (stream)
                    {
                        byte[] props = ReadAll(stream);
                        if (props.Length >= 24)
                        {
                            var grown = new byte[props.Length + 8];
                            Array.Copy(props, 0, grown, 0, 24);
                            Array.Copy(props, 24, grown, 32, props.Length - 24);
                            stream.SetLength(0);
                            stream.Position = 0;
                            stream.Write(grown, 0, grown.Length);
                        }
                    }
                }
            }
        }

        private static byte[] ReadAll(Stream stream)
        {
            using (var copy = new MemoryStream())
            {
                stream.CopyTo(copy);
                return copy.ToArray();
            }
        }
    }
}
