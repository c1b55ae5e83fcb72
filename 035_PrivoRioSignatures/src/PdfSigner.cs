/*
 * Holds the settings for one PDF signature: the page and corner values, appearance text and
 * colors, time stamp service credentials, encryption options and the document itself as a reader,
 * stream or bytes. The constructor fills in defaults, and Clone gives a shallow copy, so the copy
 * shares every reference member with the original.
 */
using iTextSharp.text.pdf;
using iTextSharp.text.pdf.security;
using System.IO;
using System.Security.Cryptography.X509Certificates;

namespace PrivoRio.Signatures
{
    public class PdfSigner
    {
        public int page { get; set; }
        public int llx { get; set; }
        public int lly { get; set; }
        public int urx { get; set; }
        public int ury { get; set; }
        public string Signer { get; set; }

        public string SignerPosition { get; set; }
        public string SigningTime { get; set; }
        public string Description { get; set; }
        public string ImageBase64 { get; set; }
        public string ImageResizeBase64 { get; set; }
        public bool OnlyDescription { get; set; }
        public bool ValidationOption { get; set; }
        public bool SetImageBackground { get; set; }
        public string SigColorRGB { get; set; }
        public int SigTextSize { get; set; }
        public int[] PagesArray { get; set; }
        public string CertificateSerial { get; set; }
        public string TsaUrl { get; set; }
        public string TsaUsername { get; set; }
        public string TsaPassword { get; set; }
        public PDF_SIG_TYPE SigType { get; set; }
        public bool IsEncyptFile { get; set; }
        public string EncryptPassword { get; set; }
        public bool SigVisible { get; set; }
        public bool SigSignerVisible { get; set; }
        public bool SigEmailVisible { get; set; }
        public bool SigPositionVisible { get; set; }
        public bool SigSigningTimeVisible { get; set; }
        /// <summary>
        /// This class does nothing to keep the reader, stream and byte array in step with each
        /// other.
        /// </summary>
        public PdfReader PdfReader {get; set; }
        public MemoryStream InputStream { get; set; }
        public byte[] pdfBytes { get; set; }

        public PdfSigner()
        {
            // Defaults are page 1, corners 0, 0, 150 and 75, no document comment, no font, no
            // encryption and a visible signature. Every other member keeps its language default of
            // zero, false or null.
            isUseDocumentComment = false;

            font = null;
            page = 1;
            llx = 0;
            lly = 0;
            urx = 150;
            ury = 75;
            IsEncyptFile = false;
            SigVisible = true;
        }

        public PdfSigner Clone()
        {
            // MemberwiseClone copies references, not the objects behind them. Changing the reader,
            // stream, byte array or page array through the copy also changes them for the
            // original.
            return (PdfSigner)this.MemberwiseClone();
        }

        public bool isUseDocumentComment { get; set; }
        public string CommentTex { get; set; }
        public BaseFont font { get; set; }
        public string signedBy { get; set; }
        public string signedOn { get; set; }
        public string signedCompany { get; set; }
        public string signedEmail { get; set; }
      
        public int DocNumberSize { get; set; }

    }
}
