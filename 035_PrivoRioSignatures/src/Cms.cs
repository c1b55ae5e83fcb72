/*
 * Signs the byte array held in data with an RSA certificate and checks signed envelopes. The
 * signature is either an attached CMS/PKCS#7 SignedData envelope or a bare PKCS#1 v1.5 SHA-256
 * signature. Every signing method first requires LicenseManager.LicenseStatus and throws without
 * it. The no-certificate and serial overloads get a certificate from CertificateHandle and pass it
 * to Sign(out byte[], X509Certificate2). That method, like SignHash and SignData, returns status
 * codes instead of throwing: 0 success, 1 empty data, 2 no certificate, 4 no private key, 3 other
 * failure. Sign and SignHash also return 11 for a cancellation message. Verify(byte[], DateTime)
 * checks signatures and builds each signer's chain at a given time.
 */
using System;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Pkcs;
using System.Security.Cryptography;
using System.Security.Cryptography.Xml;
using PrivoRio.Common;
using PrivoRio.License;
using System.Runtime.CompilerServices;

namespace PrivoRio.Signatures
{
    /// <summary>
    /// Create a signature of CMS.
    /// </summary>
    public class Cms : PrivoRio.Signatures.Data
    {
        /// <summary>
        /// Data signature, include Main content or stream data.
        /// </summary>
        public byte[] data
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get;
            [MethodImpl(MethodImplOptions.NoInlining)]
            set;
        }
        /// <summary>
        /// Leaves data null, so it must be assigned before signing; otherwise Sign() throws and the
        /// code-returning methods give 1.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]

        public Cms()
        { }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public Cms(byte[] data)
        {
            // Keeps a reference to the caller's array, so changes made to that array before
            // signing change what gets signed.
            this.data = data;
        }
        /// <summary>
        /// Create a signature of  CMS file.
        /// </summary>
        /// <returns></returns>
        /// 
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override byte[] Sign()
        {

            // Checked before any input, so an unlicensed call throws even when data or the
            // certificate is missing.
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            CertificateHandle Handle = new CertificateHandle();

            X509Certificate2 signatureCertificate = Handle.LoadCertificateFromWindowsStore();
            if (data == null) throw new ArgumentNullException(Properties.Resources.DATA_NULL_Content);
            if (signatureCertificate == null) throw new ArgumentNullException(Properties.Resources.CERTIFICATE_REQUIREMENT_Content);

            ContentInfo contentinfo = new ContentInfo(data);
            // Passing false for detached embeds data in the envelope, so the encoded result
            // carries both the content and the signature.
            System.Security.Cryptography.Pkcs.SignedCms signedCms = new System.Security.Cryptography.Pkcs.SignedCms(contentinfo, false);
            // The signer is identified by issuer name and serial number; IncludeOption keeps its
            // default here, unlike the EndCertOnly set in Sign(out byte[], X509Certificate2).
            CmsSigner cmsSigner = new System.Security.Cryptography.Pkcs.CmsSigner(SubjectIdentifierType.IssuerAndSerialNumber, signatureCertificate);
            signedCms.ComputeSignature(cmsSigner);
            return signedCms.Encode();
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public int Sign(out byte[] output)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            CertificateHandle Handle = new CertificateHandle();

            X509Certificate2 signatureCertificate = Handle.LoadCertificateFromWindowsStore();
            return Sign(out output, signatureCertificate);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public int Sign(out byte[] output, string serial)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            CertificateHandle Handle = new CertificateHandle();

            X509Certificate2 signatureCertificate = Handle.GetCertificate(serial);
            return Sign(out output, signatureCertificate);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public int SignHash(out byte[] output, X509Certificate2 cert)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            // Cleared first so every early return and every failure leaves output null.
            output = null;

            // Checks run in the order data, certificate, private key, so a call with empty data
            // and no certificate returns 1, not 2.
            if (data == null || data.Length == 0)
            {
                return 1;
            }
            if (cert == null)
            {
                return 2;
            }
            if (!cert.HasPrivateKey)
            {
                return 4;
            }

            try
            {
                // A certificate without an RSA private key gives null here, and the exception that
                // follows ends in code 3.
                RSA rsa = cert.GetRSAPrivateKey();
                // data must already be a SHA-256 digest, because SignHash signs it as given
                // without hashing; with a 2048-bit key the result is 256 bytes.
                output = rsa.SignHash(data, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
                return 0;


            }
            catch (Exception ex)
            {
                // A matching message returns 11 without logging; every other exception is logged
                // and falls through to 3.
                if (ex.Message.Contains("cancelled") || ex.Message.Contains("<unreadable>"))
                {
                    return 11;
                }

                Utils.LOG("CmsSign", ex.Message);
            }

            return 3;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public int SignData(out byte[] output, X509Certificate2 cert)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            output = null;

            if (data == null || data.Length == 0)
            {
                return 1;
            }
            if (cert == null)
            {
                return 2;
            }
            if (!cert.HasPrivateKey)
            {
                return 4;
            }

            try
            {
                RSA rsa = cert.GetRSAPrivateKey();
                // Unlike SignHash, SignData hashes data with SHA-256 itself, so data may be any
                // length; there is no 11 code here, and every exception gives 3.
                output = rsa.SignData(data, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
                return 0;


            }
            catch (Exception ex)
            {
                Utils.LOG("CmsSign", ex.Message);
                return 3;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public int Sign(out byte[] output, X509Certificate2 certificate)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            output = null;
            if (data == null || data.Length == 0)
            {
                return 1;
            }


            if (certificate == null)
            {
                Utils.LOG("CertificateHandle", Properties.Resources.CERTIFICATE_REQUIREMENT_Content);

                return 2;
            }
            if (!certificate.HasPrivateKey)
            {
                Utils.LOG("CertificateHandle", Properties.Resources.CERTIFICATE_PRIVATEKEY_FAB);
                return 4;
            }


            try
            {
                ContentInfo contentInfo = new ContentInfo(data);
                SignedCms signedCms = new SignedCms(contentInfo, false);
                CmsSigner cmsSigner = new CmsSigner(SubjectIdentifierType.IssuerAndSerialNumber, certificate);
                // Only the signer's own certificate is embedded, so any intermediate certificates
                // needed to build its chain must come from elsewhere when verifying.
                cmsSigner.IncludeOption = X509IncludeOption.EndCertOnly;
                signedCms.ComputeSignature(cmsSigner, false);
                output = signedCms.Encode();
                return 0;
            }
            catch (Exception ex)
            {
                Utils.LOG("CertificateHandle", ex.Message);
                // Here the exception is logged before the cancellation check, so a code 11 failure
                // is logged too, unlike in SignHash.
                if (ex.Message.Contains("cancelled") || ex.Message.Contains("<unreadable>"))
                {
                    return 11;
                }
            }
            return 3;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public override int Verify()
        {
            // The parameterless override is not supported; callers verify through Verify(byte[],
            // DateTime).
            throw new NotSupportedException();
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public bool Verify(byte[] input, DateTime validateTime)
        {
            if (input == null) throw new ArgumentNullException(Properties.Resources.SIGNCONTENT_NULL_Content);

            SignedCms signedCms = new System.Security.Cryptography.Pkcs.SignedCms();
            // Decode sits outside the try, so malformed input throws CryptographicException to the
            // caller instead of returning false.
            signedCms.Decode(input);
            try
            {
                // Passing true checks only the signature math, with the embedded certificates as
                // extra store; trust is decided by the chains built below.
                signedCms.CheckSignature(new X509Certificate2Collection(signedCms.Certificates), true);
                foreach (SignerInfo signer in signedCms.SignerInfos)
                {
                    X509Chain chain = new X509Chain();
                    // The default chain policy also asks for online revocation checking, so an
                    // unreachable revocation source can make Build return false.
                    chain.ChainPolicy.ExtraStore.AddRange(signedCms.Certificates);
                    // Validity is judged at validateTime rather than now: a certificate that
                    // expired yesterday still passes when validateTime lies before its expiry.
                    chain.ChainPolicy.VerificationTime = validateTime;
                    // Any signer without a certificate or with a failing chain makes the whole
                    // result false.
                    if (signer.Certificate == null || !chain.Build(signer.Certificate)) return false;
                }
                return true;
            }
            catch (System.Security.Cryptography.CryptographicException ex)
            {
                Utils.LOG("Cms_Sign", ex.Message);
                return false;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        private bool VerifyCMS(byte[] input, X509Certificate2 certificate)
        {
            if (input == null) throw new ArgumentNullException(Properties.Resources.SIGNCONTENT_NULL_Content);
            if (certificate == null) throw new ArgumentNullException(Properties.Resources.CERTIFICATE_REQUIREMENT_Content);


            SignedCms signedCms = new SignedCms();
            signedCms.Decode(input);
            try
            {
                // Passing false checks the signature and also validates the signer's certificate,
                // with the given certificate supplied as extra store.
                signedCms.CheckSignature(new X509Certificate2Collection(certificate), false);
                return true;
            }
            catch (System.Security.Cryptography.CryptographicException)
            {
                return false;
            }
        }
    }
}
