// Stand-in for FreeImage.NET (namespace FreeImageAPI), the .NET wrapper of the native FreeImage library, which
// no registry serves. It holds what 010 calls (mMain.ImageToPDF.cs getFreeImageFormat, mBestFitImage.cs): the format,
// load and save flag values it names, LoadBitmap and SaveBitmap. The work is done by System.Drawing (GDI+,
// libgdiplus under Mono), so BMP, ICO, JPEG, PNG, GIF and TIFF load; the other formats, camera RAW among them,
// throw as a failed load does. The load flags have no GDI+ counterpart and are not acted on.
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace FreeImageAPI
{
    /// <summary>Image file formats, numbered as in FreeImage.</summary>
    public enum FREE_IMAGE_FORMAT
    {
        FIF_UNKNOWN = -1,
        FIF_BMP = 0,
        FIF_ICO = 1,
        FIF_JPEG = 2,
        FIF_JNG = 3,
        FIF_KOALA = 4,
        FIF_LBM = 5,
        FIF_MNG = 6,
        FIF_PBM = 7,
        FIF_PCD = 9,
        FIF_PCX = 10,
        FIF_PNG = 13,
        FIF_PPM = 14,
        FIF_RAS = 16,
        FIF_TARGA = 17,
        FIF_TIFF = 18,
        FIF_WBMP = 19,
        FIF_PSD = 20,
        FIF_CUT = 21,
        FIF_XBM = 22,
        FIF_XPM = 23,
        FIF_DDS = 24,
        FIF_GIF = 25,
        FIF_HDR = 26,
        FIF_SGI = 28,
        FIF_J2K = 30,
        FIF_JP2 = 31,
        FIF_PFM = 32,
        FIF_PICT = 33,
        FIF_RAW = 34
    }

    /// <summary>Load options, valued as in FreeImage (each applies to one format, so values repeat).</summary>
    [System.Flags]
    public enum FREE_IMAGE_LOAD_FLAGS
    {
        DEFAULT = 0,
        GIF_LOAD256 = 1,
        JPEG_ACCURATE = 2,
        PCD_BASE = 1,
        PNG_IGNOREGAMMA = 1,
        TIFF_CMYK = 1,
        RAW_PREVIEW = 1,
        RAW_DISPLAY = 2
    }

    /// <summary>Save options, valued as in FreeImage.</summary>
    [System.Flags]
    public enum FREE_IMAGE_SAVE_FLAGS
    {
        DEFAULT = 0,
        PNG_Z_DEFAULT_COMPRESSION = 6
    }

    public static class FreeImage
    {
        /// <summary>
        /// Reads the picture into a new Bitmap (the first frame of a multi-page file) and sets format to the
        /// format found in the file. The file is read into memory first, so it is not kept open.
        /// </summary>
        public static Bitmap LoadBitmap(string filename, FREE_IMAGE_LOAD_FLAGS flags, ref FREE_IMAGE_FORMAT format)
        {
            using (var stream = new MemoryStream(File.ReadAllBytes(filename)))
            using (var image = Image.FromStream(stream))
            {
                format = FormatOf(image.RawFormat);
                return new Bitmap(image);
            }
        }

        /// <summary>
        /// Writes the bitmap to filename as PNG, the only format 010 saves; returns true when written. It writes
        /// through a managed stream, which MONO_IOMAP maps, as libgdiplus would take a "\" path literally.
        /// </summary>
        public static bool SaveBitmap(Bitmap bitmap, string filename, FREE_IMAGE_SAVE_FLAGS flags)
        {
            using (var stream = new FileStream(filename, FileMode.Create))
                bitmap.Save(stream, ImageFormat.Png);
            return true;
        }

        private static FREE_IMAGE_FORMAT FormatOf(ImageFormat rawFormat)
        {
            if (rawFormat.Equals(ImageFormat.Bmp) || rawFormat.Equals(ImageFormat.MemoryBmp))
                return FREE_IMAGE_FORMAT.FIF_BMP;
            if (rawFormat.Equals(ImageFormat.Icon))
                return FREE_IMAGE_FORMAT.FIF_ICO;
            if (rawFormat.Equals(ImageFormat.Jpeg))
                return FREE_IMAGE_FORMAT.FIF_JPEG;
            if (rawFormat.Equals(ImageFormat.Png))
                return FREE_IMAGE_FORMAT.FIF_PNG;
            if (rawFormat.Equals(ImageFormat.Gif))
                return FREE_IMAGE_FORMAT.FIF_GIF;
            if (rawFormat.Equals(ImageFormat.Tiff))
                return FREE_IMAGE_FORMAT.FIF_TIFF;
            return FREE_IMAGE_FORMAT.FIF_UNKNOWN;
        }
    }
}
