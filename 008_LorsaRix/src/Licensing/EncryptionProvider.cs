/*
 * Names five cipher algorithms, numbered explicitly so each member keeps its value if members are
 * reordered.
 */
using System.Security;
using System.Security.Cryptography;
using Microsoft.Win32;
using System.Resources;
using System.Windows.Forms;

namespace LorsaRix.Licensing
{
    internal enum EncryptionProvider
    {
        DES = 0,
        RC2 = 1,
        Rijndael = 2,
        TripleDES = 3,
        RC4 = 4
    }
}
