using iTextSharp.text.pdf;

namespace PrivoRio.Signatures
{
    /// <summary>
    /// What CertificateHandle.GetCertInfo reads from the chosen certificate, and the subject fields
    /// of a certificate (CN ...) for the PDF signature text.
    /// </summary>
    public class CertificateInfo
    {
        public string keySerialNumber { get; private set; }
        /// <summary>The DER certificate in Base64.</summary>
        public string rawData { get; private set; }
        public string issuerInfo { get; private set; }
        public string subjectInfo { get; private set; }
        public string notBefore { get; private set; }
        public string notAfter { get; private set; }
        public string personalId { get; set; }
        public string taxNumber { get; set; }
        public string passport { get; set; }

        public CertificateInfo(string keySerialNumber, string rawData, string issuerInfo, string subjectInfo, string notBefore, string notAfter)
        {
            this.keySerialNumber = keySerialNumber;
            this.rawData = rawData;
            this.issuerInfo = issuerInfo;
            this.subjectInfo = subjectInfo;
            this.notBefore = notBefore;
            this.notAfter = notAfter;
        }

        public static PdfPkcs7.X509Name GetSubjectFields(Org.BouncyCastle.X509.X509Certificate certificate)
        {
            return PdfPkcs7.GetSubjectFields(certificate);
        }
    }
}
