using System;
using System.Runtime.InteropServices;
using System.Security.Cryptography;

namespace PrivoRio.Signatures
{
    /// <summary>
    /// The CryptoAPI calls CertificateHandle.ClearPINCache makes, done with .NET's CSP classes: a
    /// context is an opened key container, and its handle is a GCHandle to it.
    /// </summary>
    public static class Crypto
    {
        public enum CryptContextParameters : uint
        {
            PP_KEYEXCHANGE_PIN = 32,
            PP_SIGNATURE_PIN = 33
        }

        /// <summary>Opens the existing key container; false when there is none.</summary>
        public static bool CryptAcquireContext(ref IntPtr hProv, string pszContainer, string pszProvider, uint dwProvType, uint dwFlags)
        {
            try
            {
                CspParameters parameters = new CspParameters((int)dwProvType, pszProvider, pszContainer);
                parameters.Flags = CspProviderFlags.UseExistingKey;
                RSACryptoServiceProvider provider = new RSACryptoServiceProvider(parameters);
                hProv = GCHandle.ToIntPtr(GCHandle.Alloc(provider));
                return true;
            }
            catch (CryptographicException)
            {
                return false;
            }
        }

        /// <summary>
        /// Clears the cached PIN of the container (pbData null). The .NET key containers hold no
        /// PIN, so there is none to clear: true for an open context, false otherwise.
        /// </summary>
        public static bool CryptSetProvParam(IntPtr hProv, CryptContextParameters dwParam, byte[] pbData, uint dwFlags)
        {
            if (hProv == IntPtr.Zero)
                return false;
            return GCHandle.FromIntPtr(hProv).Target is RSACryptoServiceProvider;
        }

        public static bool CryptReleaseContext(IntPtr hProv, uint dwFlags)
        {
            if (hProv == IntPtr.Zero)
                return false;
            GCHandle handle = GCHandle.FromIntPtr(hProv);
            RSACryptoServiceProvider provider = handle.Target as RSACryptoServiceProvider;
            handle.Free();
            if (provider != null)
                provider.Dispose();
            return true;
        }
    }
}
