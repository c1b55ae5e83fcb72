using System.IO;
using iTextSharp.text;

namespace PrivoRio.Signatures
{
    public partial class Pdf
    {
        /// <summary>
        /// The signature text asks FontFactory for "Arial", which it knows only once the system's
        /// font folders are registered. Where there is no Arial (Linux), a sans-serif font of the
        /// system that holds Vietnamese letters is registered under that name.
        /// </summary>
        static Pdf()
        {
            FontFactory.RegisterDirectories();
            if (FontFactory.IsRegistered("arial"))
                return;
            foreach (string path in new[] { "/usr/share/fonts/truetype/liberation/LiberationSans-Regular.ttf", "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf" })
            {
                if (File.Exists(path))
                {
                    FontFactory.Register(path, "arial");
                    return;
                }
            }
        }
    }
}
