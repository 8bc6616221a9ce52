// SKELETON - to be filled in.
using System.IO;
namespace zlib
{
    public class ZOutputStream : Stream
    {
        public ZOutputStream(Stream output, int level) { }
        public void finish() { }
        public override bool CanRead => false; public override bool CanSeek => false; public override bool CanWrite => true;
        public override long Length => 0; public override long Position { get => 0; set { } }
        public override void Flush() { }
        public override int Read(byte[] b, int o, int c) => 0;
        public override long Seek(long o, SeekOrigin s) => 0;
        public override void SetLength(long v) { }
        public override void Write(byte[] b, int o, int c) { }
    }
}
