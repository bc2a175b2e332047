using System.IO;


namespace SyraRel.Net.Properties
{
    /// <summary>
    /// The native engine's file for a 32-bit and a 64-bit process. Here both hold the engine
    /// stand-in the build made for this machine (embedded as SyraRel.so).
    /// </summary>
    internal static class Resources
    {
        internal static byte[] SyraRel { get { return Read(); } }

        internal static byte[] SyraRel_64 { get { return Read(); } }

        private static byte[] Read()
        {
            using (Stream stream = typeof(Resources).Assembly.GetManifestResourceStream("SyraRel.so"))
            using (MemoryStream memory = new MemoryStream())
            {
                stream.CopyTo(memory);
                return memory.ToArray();
            }
        }
    }
}
