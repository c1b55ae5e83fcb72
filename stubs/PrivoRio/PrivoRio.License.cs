// Stand-in for PrivoRio.License.dll: the client of the vendor's licence server, which can't be
// had here. It answers as that server's stand-in does: the licence is never granted, so every
// signing call stops at its licence check. There is no key and nothing lets a caller pass.
namespace PrivoRio.License
{
    public static class LicenseManager
    {
        public static bool LicenseStatus
        {
            get { return false; }
        }
    }
}
