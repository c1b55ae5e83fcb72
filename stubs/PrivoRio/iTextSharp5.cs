// Stand-in for the iTextSharp 5 members that 035_PrivoRioSignatures/src/Pdf.cs calls and that the
// served port iTextSharp.LGPLv2.Core (package, namespace iTextSharp.text.*) names otherwise. Each
// member here only forwards to the port's own member that does the work; nothing else is added.
using System;

namespace iTextSharp.text.pdf.security
{
    /// <summary>iTextSharp 5 name of the time-stamp client interface (port: ITsaClient).</summary>
    public interface ITSAClient : ITsaClient
    {
    }

    /// <summary>iTextSharp 5 name of the RFC 3161 time-stamp client (port: TsaClientBouncyCastle).</summary>
    public class TSAClientBouncyCastle : TsaClientBouncyCastle, ITSAClient
    {
        public TSAClientBouncyCastle(string url, string username, string password) : base(url, username, password)
        {
        }
    }

    public static class CryptoStandardMembers
    {
        extension(CryptoStandard)
        {
            public static CryptoStandard CADES => CryptoStandard.Cades;
        }
    }
}

namespace iTextSharp.text.pdf
{
    /// <summary>iTextSharp 5's PdfSignatureAppearance.RenderingMode values, as the port's SignatureRender.</summary>
    public sealed class RenderingModes
    {
        public PdfSignatureAppearance.SignatureRender DESCRIPTION => PdfSignatureAppearance.SignatureRender.Description;
        public PdfSignatureAppearance.SignatureRender GRAPHIC_AND_DESCRIPTION => PdfSignatureAppearance.SignatureRender.GraphicAndDescription;
    }

    public static class ITextSharp5Members
    {
        extension(PdfReader)
        {
            /// <summary>Opens owner-password PDFs with full permissions (port: AllowOpenWithFullPermissions).</summary>
            public static bool unethicalreading
            {
                get => PdfReader.AllowOpenWithFullPermissions;
                set => PdfReader.AllowOpenWithFullPermissions = value;
            }
        }

        extension(PdfWriter)
        {
            public static PdfName PDF_VERSION_1_5 => PdfWriter.PdfVersion15;
        }

        extension(PdfSignatureAppearance appearance)
        {
            public static RenderingModes RenderingMode => new RenderingModes();

            public PdfSignatureAppearance.SignatureRender SignatureRenderingMode
            {
                get => appearance.Render;
                set => appearance.Render = value;
            }
        }

        extension(BaseColor)
        {
            public static BaseColor BLUE => BaseColor.Blue;
        }

        extension(PdfContentByte content)
        {
            public void SetRGBColorFill(int red, int green, int blue) => content.SetRgbColorFill(red, green, blue);
        }
    }
}
