// Stand-in for the zlib ZOutputStream class (a zlib port not served by NuGet here), not the real
// library. It hands on to SharpZipLib's DeflaterOutputStream, which writes the zlib format (2-byte
// header, deflate data, Adler-32 trailer) that a PDF FlateDecode stream needs.
using System.IO;
using ICSharpCode.SharpZipLib.Zip.Compression;
using ICSharpCode.SharpZipLib.Zip.Compression.Streams;

namespace zlib
{
    /// <summary>
    /// Compresses what is written to it onto the output stream; Close finishes and closes the output.
    /// </summary>
    public class ZOutputStream : DeflaterOutputStream
    {
        /// <param name="level">0 to 9, or -1 for the default level.</param>
        public ZOutputStream(Stream output, int level) : base(output, new Deflater(level)) { }

        /// <summary>
        /// Writes the rest of the deflate data and the Adler-32 trailer.
        /// </summary>
        public void finish() { Finish(); }
    }
}
