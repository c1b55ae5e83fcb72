/*
 * Signs PDF byte arrays with an X.509 certificate through iTextSharp, adding a CAdES detached
 * signature as an incremental update, and can also password-protect a PDF. The public Sign
 * overloads check the license and pick a certificate, then pass control to the overload that takes
 * a certificate and a PdfSigner. That overload opens the bytes and hands a PdfReader to the
 * reader-based overload. The reader-based overload lays out the visible appearance with one of two
 * routines, then Signing computes the signature, optionally with a timestamp. Results are integer
 * codes with 0 for success, and the data property is replaced by rewritten or signed copies in the
 * retry and multi-page paths.
 */
using iTextSharp.text;
using iTextSharp.text.pdf;
using iTextSharp.text.pdf.security;
using Org.BouncyCastle.X509;
using System;
using System.Collections.Generic;
using System.IO;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using PrivoRio.Common;
using PrivoRio.License;

namespace PrivoRio.Signatures
{
    public partial class Pdf : Data
    {
        /// <summary>
        /// Default signature text colour (blue), used when the signer gives no RGB string or one
        /// that fails to parse.
        /// </summary>
        private int SigColor_Red = 0;
        private int SigColor_Green = 0;
        private int SigColor_Blue = 255;

        private float SigRect_Left = 0;
        /// <summary>
        /// SigRect_Bottom is the image's y offset inside the style-one box, and 0 puts the image on
        /// the box's bottom edge.
        /// </summary>
        private float SigRect_Bottom = 0;
        private float SigRect_Width = 100;
        private float SigRect_Height = 80;
        /// <summary>
        /// Page used when no signer is given, or when setting the rectangle on the signer's page
        /// throws.
        /// </summary>
        private int SigPage = 1;
        /// <summary>
        /// Default font size. SetS2S3Appearance overwrites it with a positive signer size, and the
        /// new value stays for later calls on the same instance.
        /// </summary>
        private int SigTextSize = 9;

        private string TempName = "";

        /// <summary>
        /// The new modifier hides the base Data member, so code reaching this object through a Data
        /// reference reads the base property, not these bytes.
        /// </summary>
        public new byte[] data { get; set; }

        public Pdf() : base()
        {
            TempName = "";
        }

        public Pdf(byte[] data) : base()
        {
            TempName = "";
            this.data = data;
        }

        /// <summary>
        /// Wraps the code-returning overload. Any nonzero result comes back as null, and the code
        /// is discarded.
        /// </summary>
        public override byte[] Sign()
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Data.MissingLicense);
            }
            byte[] output = null;
            Sign(out output);
            return output;
        }

        /// <summary>
        /// Signs with the certificate returned by LoadCertificateFromWindowsStore and a null
        /// signer, so the default grid layout and no timestamp apply.
        /// </summary>
        public int Sign(out byte[] output)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Data.MissingLicense);
            }

            CertificateHandle handle = new CertificateHandle();
            X509Certificate2 cert = handle.LoadCertificateFromWindowsStore();

            return Sign(out output, cert, null);
        }

        /// <summary>
        /// A serial that GetCertificate cannot resolve to a certificate ends as code 2 from the
        /// overload below.
        /// </summary>
        public int Sign(out byte[] output, string serial)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Data.MissingLicense);
            }

            CertificateHandle handle = new CertificateHandle();
            X509Certificate2 cert = handle.GetCertificate(serial);

            return Sign(out output, cert, null);
        }

        /// <summary>
        /// Return codes are 0 signed, 1 no input data, 2 no certificate, 4 no private key, 3 other
        /// failure, and sigPDFPageNumberNotAllow for a page past the end. Codes from the
        /// reader-based overload, such as 11, are passed up unchanged. The checks run in this
        /// order, so empty data is reported before a null certificate.
        /// </summary>
        public int Sign(out byte[] output, X509Certificate2 certificate, PdfSigner signer)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Data.MissingLicense);
            }

            output = null;
            if (data == null || data.Length == 0)
            {
                Utils.LOG("Sign", Data.ArgumentIsNull);
                return 1;
            }

            if (certificate == null)
            {
                Utils.LOG("Sign", Data.CertificateNull);
                return 2;
            }

            if (certificate.PrivateKey == null)
            {
                Utils.LOG("Sign", Data.CertificateKeyNull);
                return 4;
            }

            MemoryStream stream;
            PdfReader reader = null;
            X509CertificateParser parser = new X509CertificateParser();
            // Converts the .NET certificate to a BouncyCastle one; this one-element chain supplies
            // the CN used in the appearance text.
            Org.BouncyCastle.X509.X509Certificate[] chain = new Org.BouncyCastle.X509.X509Certificate[1] { parser.ReadCertificate(certificate.RawData) };

            try
            {
                stream = new MemoryStream(data);
                PdfReader.unethicalreading = true;
                reader = new PdfReader(stream);

                // The page range is checked only when a signer is given, because the null-signer
                // layout uses SigPage instead.
                if (signer != null && reader != null && signer.page > reader.NumberOfPages)
                {
                    Utils.LOG("Sign", "So trang ky khong hop le");
                    return (int)SIGNING_RESULT.sigPDFPageNumberNotAllow;
                }

                // The reader-based overload catches its own exceptions, so the catch below mainly
                // sees failures from opening the PDF.
                return Sign(reader, signer, chain, certificate, out output);
            }
            catch (Exception e)
            {
                Utils.LOG("Sign", e.Message);
                // Retry path for a PDF that needs a user password: it reopens the file with
                // signer.EncryptPassword, or with no password when there is no signer or
                // IsEncyptFile is false. The file is then rewritten and the rewritten copy is
                // signed. Exceptions thrown inside this path are not caught and leave the method.
                if (e.Message.ToLower().Contains("bad user"))
                {
                    stream = null;
                    reader = null;

                    stream = new MemoryStream(data);
                    reader = new PdfReader(stream, (signer != null && signer.IsEncyptFile) ? DocWriter.GetIsoBytes(signer.EncryptPassword) : null);

                    using (MemoryStream stream2 = new MemoryStream())
                    {
                        // Rewrites the file as PDF 1.5 with full compression and unused objects
                        // removed. RemoveFields also drops every existing form field, including
                        // any earlier signature fields.
                        PdfStamper stamper = new PdfStamper(reader, stream2, '5');
                        PdfWriter wrt = stamper.Writer;
                        wrt.SetPdfVersion(PdfWriter.PDF_VERSION_1_5);
                        wrt.CompressionLevel = 9;
                        reader.RemoveFields();
                        reader.RemoveUnusedObjects();
                        stamper.Reader.RemoveUnusedObjects();
                        stamper.SetFullCompression();
                        stamper.Writer.SetFullCompression();
                        stamper.Close();
                        // From here on, data holds the rewritten file, so later calls on this
                        // instance start from it rather than from the original bytes.
                        data = stream2.ToArray();
                    }

                    stream = new MemoryStream(data);
                    reader = new PdfReader(stream);
                    return Sign(reader, signer, chain, certificate, out output);
                }

                // Any opening failure other than a user-password message gives 3.
                return 3;
            }
            finally
            {
                // Closes whichever reader was opened last.
                if (reader != null)
                    reader.Close();
            }
        }

        /// <summary>
        /// Returns 0 with the signed bytes, the code from Signing (3 or 11) when signing fails, or
        /// 3 on an exception. The reader it receives is closed in every case.
        /// </summary>
        public int Sign(PdfReader reader, PdfSigner signer, Org.BouncyCastle.X509.X509Certificate[] chain, X509Certificate2 certificate, out byte[] output)
        {
            output = null;

            try
            {
                using (MemoryStream stream = new MemoryStream())
                {
                    // The '\0' version keeps the file's PDF version, and append true writes the
                    // signature as an incremental update, leaving earlier revisions and signatures
                    // intact.
                    using (PdfStamper stamper = PdfStamper.CreateSignature(reader, stream, '\0', null, true))
                    {
                        PdfSignatureAppearance appearance = stamper.SignatureAppearance;
                        // The signature is visible unless the signer turns SigVisible off; with no
                        // signer it is visible and uses the grid-placed default layout.
                        if (signer == null || signer.SigVisible)
                        {
                            if (signer != null && signer.SetImageBackground)
                            {//chu ki giao dien mot
                                SetVisibleStyle1(appearance, chain, signer);
                            }
                            else
                            {//chu ki giao dien hien tai
                                // The count of existing signatures places the default box on a
                                // grid, so successive default signatures do not overlap.
                                setVisibleSignature1(appearance, reader.AcroFields.GetSignatureNames().Count, chain, signer);
                                SetS2S3Appearance(appearance, chain, signer);
                            }
                        }
                        else
                        {
                            if (signer == null)
                            {
                                signer = new PdfSigner();
                            }
                        }

                        int rs = 3;
                        // Guarantees a signer whose TSA settings can be read here; an empty TsaUrl
                        // means no timestamp is requested.
                        if (signer == null)
                        {
                            signer = new PdfSigner();
                        }

                        rs = Signing(appearance, certificate, chain, DigestAlgorithm.SHA1, signer.TsaUrl, signer.TsaUsername, signer.TsaPassword);

                        if (rs != 1)
                        {
                            return rs;
                        }

                        // SignDetached writes and closes the appearance and stamper, so the stream
                        // already holds the complete signed PDF at this point.
                        output = stream.ToArray();
                        return 0;
                    }
                }
            }
            catch (Exception e)
            {
                Utils.LOG("Sign", e.Message);
                return 3;
            }
            finally
            {
                if (reader != null)
                    reader.Close();
            }

        }

        /// <summary>
        /// Signs each page in PagesArray in turn, each pass working on the previous pass's output.
        /// For pages {1,2,9} on a three-page file, pages 1 and 2 are signed, then page 9 fails the
        /// range check after a success. The method then returns 0 with the two-signature file in
        /// output and data. A failure on the first page, or any other code, is returned as is, and
        /// signer.page is left at the last page tried.
        /// </summary>
        public int SignMultiplePages(out byte[] output, X509Certificate2 certificate, PdfSigner signer)
        {
            output = null;
            int rs_sign = 3;

            // A missing or empty page list fails before anything is signed.
            if (signer.PagesArray == null || signer.PagesArray.Length == 0)
            {
                rs_sign = (int)SIGNING_RESULT.sigMultiplePagesNotfound;
                return rs_sign;
            }

            try
            {
                byte[] outpdf = null;
                int num_sign = 0;
                foreach (int i in signer.PagesArray)
                {
                    signer.page = i;
                    int rs = Sign(out outpdf, certificate, signer);
                    if (rs != 0)
                    {
                        if (rs == (int)SIGNING_RESULT.sigPDFPageNumberNotAllow && num_sign > 0)
                        {
                            rs = 0;
                        }
                        rs_sign = rs;
                        return rs_sign;
                    }
                    num_sign++;
                    // data is replaced only after a success, so a later failure leaves it holding
                    // every signature made so far.
                    data = outpdf;
                    output = outpdf;
                }
                rs_sign = 0;
            }
            catch (Exception e)
            {
                Utils.LOG("SignMultiplePages", e.Message);
                rs_sign = 5;
            }

            return rs_sign;
        }

        /// <summary>
        /// Returns 1 on success, which callers treat as the only good result. It returns 11 when
        /// the error message matches a refused connection or "Request failed", as from an
        /// unreachable timestamp server, and 3 for other errors. The chain embedded in the
        /// signature is built here from cert alone, not taken from the chain argument.
        /// </summary>
        private int Signing(PdfSignatureAppearance appearance, X509Certificate2 cert, Org.BouncyCastle.X509.X509Certificate[] chain, DigestAlgorithm algorithm, string tsaUrl, string tsaUsername, string tsaPassword)
        {
            try
            {
                ICollection<Org.BouncyCastle.X509.X509Certificate> chain1 = new List<Org.BouncyCastle.X509.X509Certificate>();
                X509CertificateParser parser = new X509CertificateParser();

                // Signs with the certificate's private key using the named digest algorithm.
                IExternalSignature pks = new X509Certificate2Signature(cert, algorithm.ToString());
                chain1.Add(parser.ReadCertificate(cert.RawData));

                ITSAClient tsaClient = null;
                if (!string.IsNullOrEmpty(tsaUrl))
                {
                    tsaClient = new TSAClientBouncyCastle(tsaUrl, tsaUsername, tsaPassword);
                }

                // A size estimate of 0 lets iText choose its default space for the signature
                // contents. No CRL or OCSP clients are passed, so no revocation data is embedded.
                MakeSignature.SignDetached(appearance, pks, chain1, null, null, tsaClient, 0, CryptoStandard.CADES);

            }
            catch (Exception e)
            {
                Utils.LOG("Signing", e.Message);
                if (e.Message.Contains("Destination end point 127.0.0.1:10060 refused") || e.Message.Contains("No connection could be made because the target machine actively refused it") || e.Message.Contains("Request failed"))
                {
                    return 11;
                }
                return 3;
            }
            return 1;
        }

        /// <summary>
        /// Builds the text layer of the default layout from three parts. The signer name is the
        /// certificate CN unless signer.Signer is set, and the time is now unless SigningTime is
        /// given. The description comes from the signer, and the text uses the chosen colour and
        /// size, with an optional image.
        /// </summary>
        private void SetS2S3Appearance(PdfSignatureAppearance sap, IList<Org.BouncyCastle.X509.X509Certificate> chain, PdfSigner signer)
        {
            sap.SignDate = DateTime.Now;
            string mySigner;
                        string description = "";
            mySigner = CertificateInfo.GetSubjectFields(chain[0]).GetField("CN");
            DateTime timeSign = sap.SignDate;

            if (signer != null)
            {
                if (signer.Signer != null)
                {
                    mySigner = signer.Signer;
                }

                if (signer.SigningTime != null)
                {
                    timeSign = convertTimeToDate(signer.SigningTime);
                }

                if (signer.Description != null)
                {
                    description = signer.Description;
                }
            }

            Utils.LOG("Sign", "Setting layer 2");
            if (signer != null && signer.SigTextSize > 0)
            {
                SigTextSize = signer.SigTextSize;
            }
            int R = SigColor_Red;
            int G = SigColor_Green;
            int B = SigColor_Blue;
            try
            {
                if (signer != null && !string.IsNullOrEmpty(signer.SigColorRGB))
                {
                    // Expects decimal "R,G,B", for example "255,0,0" for red. A string that does
                    // not split into exactly three parts keeps the default blue, and a non-numeric
                    // part is caught below and also resets to blue.
                    string[] colors = signer.SigColorRGB.Split(',');
                    if (colors.Length == 3)
                    {
                        R = int.Parse(colors[0]);
                        G = int.Parse(colors[1]);
                        B = int.Parse(colors[2]);
                    }
                }
            }
            catch (Exception e)
            {
                Utils.LOG("Sign", "Loi mau chu ky, dung mau mac dinh");
                Utils.LOG("Sign", e.Message);
                R = SigColor_Red;
                G = SigColor_Green;
                B = SigColor_Blue;
            }

            BaseColor color = new BaseColor(R, G, B);
            string fontPath = "Arial";
            // Loads Arial with IDENTITY_H encoding and embedding on, so non-Latin characters in
            // names can be drawn. Setting Subset to false embeds the whole font rather than only
            // the glyphs used.
            Font font = FontFactory.GetFont(fontPath, BaseFont.IDENTITY_H, true, SigTextSize, Font.NORMAL, color);
            font.Size = SigTextSize;
            BaseFont bf = font.BaseFont;
            bf.Subset = false;
            sap.Layer2Font = font;

            // OnlyDescription shows the description alone, and an empty CN drops the "Signed by"
            // line.
            if (signer != null && signer.OnlyDescription)
            {
                sap.Layer2Text = description;
            }
            else if (mySigner.Equals(""))
            {
                sap.Layer2Text = string.Format("Date: {0} \nDescription: {1}", timeSign, description);
            }
            else
            {
                sap.Layer2Text = string.Format("Signed by: {0} \nDate: {1} \nDescription: {2}", mySigner, timeSign, description);
            }
            Utils.LOG("Sign", "Appearance.Layer2Text = " + sap.Layer2Text);
            // With an image, the graphic is drawn beside the description. An image that fails
            // base64 decoding or loading falls back to text only.
            if (signer != null && signer.ImageBase64 != null)
            {
                sap.SignatureRenderingMode = PdfSignatureAppearance.RenderingMode.GRAPHIC_AND_DESCRIPTION;

                try
                {
                    iTextSharp.text.Image imgsig = iTextSharp.text.Image.GetInstance(Convert.FromBase64String(signer.ImageBase64));
                    sap.SignatureGraphic = imgsig;
                }
                catch (Exception e)
                {
                    Utils.LOG("Sign", e.Message);
					sap.SignatureRenderingMode = PdfSignatureAppearance.RenderingMode.DESCRIPTION;
                }
            }
            else
            {
                sap.SignatureRenderingMode = PdfSignatureAppearance.RenderingMode.DESCRIPTION;
            }

            // ValidationOption false sets Acro6Layers; true, or no signer at all, leaves it off.
            if (signer != null && signer.ValidationOption == false)
            {
                sap.Acro6Layers = true;
            }
            else
            {
                sap.Acro6Layers = false;
            }
        }

        /// <summary>
        /// The default box is 150 by 75 points on a five-column grid keyed by the existing
        /// signature count. With 7 signatures, llx=120*(7%5)=240 and lly=45*(7/5)=45, so the box
        /// runs from 240,45 to 390,120. A signer replaces all four corners and the page, so its
        /// coordinates must be set whenever a signer is passed.
        /// </summary>
        private void setVisibleSignature1(PdfSignatureAppearance appearance, int fieldNumber, IList<Org.BouncyCastle.X509.X509Certificate> chain, PdfSigner signer)
        {
            string subject = CertificateInfo.GetSubjectFields(chain[0]).GetField("CN");
            int characters = subject.Length;

            int grid = 5;

            float llx = 120 * (fieldNumber % grid);
            float lly = 45 * (fieldNumber / grid);

            float urx = llx + 150;
            float ury = lly + 75;

            int sigPage = SigPage;
            if (signer != null)
            {
                llx = signer.llx;
                lly = signer.lly;
                urx = signer.urx;
                ury = signer.ury;
                sigPage = signer.page;
            }

            try
            {
                appearance.SetVisibleSignature(new Rectangle(llx, lly, urx, ury), sigPage, null);
            }
            catch (Exception e)
            {
                Utils.LOG("Sign", e.Message);
                // Retries the same rectangle on SigPage. An exception here propagates to Sign's
                // catch and gives 3.
                appearance.SetVisibleSignature(new Rectangle(llx, lly, urx, ury), SigPage, null);
            }
        }
        
        /// <summary>
        /// Style-one layout, reached only with a non-null signer, whose box and page are taken
        /// directly from the signer. Without an image, only the rectangle is set and nothing is
        /// drawn here.
        /// </summary>
        private void SetVisibleStyle1(PdfSignatureAppearance appearance, IList<Org.BouncyCastle.X509.X509Certificate> chain, PdfSigner signer)
        {
            appearance.SetVisibleSignature(new Rectangle(signer.llx, signer.lly, signer.urx, signer.ury), signer.page, null);
            if (!string.IsNullOrEmpty(signer.ImageBase64))
            {
                string fontPath = "Arial";
                Font font = null;
                font = FontFactory.GetFont(fontPath, BaseFont.IDENTITY_H, true, SigTextSize, Font.BOLD, BaseColor.BLUE);
                if (signer.SigTextSize > 0)
                {
                    font.Size = signer.SigTextSize;
                }
                else
                {
                    font.Size = SigTextSize;
                }

                BaseFont bf = font.BaseFont;
                bf.Subset = false;
                appearance.Layer2Font = font;
                appearance.Acro6Layers = ((signer.ValidationOption == false) ? true : false);

                iTextSharp.text.Image img = iTextSharp.text.Image.GetInstance(Convert.FromBase64String(signer.ImageBase64));

                // Width comes from box height times the aspect ratio, and height from box width
                // times its inverse; ScaleToFit then keeps the image inside both. For a 200x100
                // image in a 150x75 box, imgW=75*2=150 and imgH=150*0.5=75, so it scales to
                // 150x75.
                var imgW = Do_Rong_Anh(img.Width, img.Height, signer.ury - signer.lly);
                var imgH = Do_Cao_Anh(img.Width, img.Height, (signer.urx - signer.llx));
                img.ScaleToFit(imgW, imgH);

                // Centres the image horizontally using imgW rather than the width after
                // ScaleToFit, and places it at SigRect_Bottom.
                var imgX = ((signer.urx - signer.llx - imgW) / 2);
                img.SetAbsolutePosition(imgX, SigRect_Bottom);
                appearance.GetLayer(2).AddImage(img);

                PdfContentByte cb = appearance.GetLayer(2);
                cb.BeginText();
                int R = SigColor_Red;
                int G = SigColor_Green;
                int B = SigColor_Blue;
                try
                {
                    if (!string.IsNullOrEmpty(signer.SigColorRGB))
                    {
                        string[] colors = signer.SigColorRGB.Split(',');
                        if (colors.Length == 3)
                        {
                            R = int.Parse(colors[0]);
                            G = int.Parse(colors[1]);
                            B = int.Parse(colors[2]);
                        }
                    }
                }
                catch (Exception e)
                {
                    Utils.LOG("Sign", "Loi mau chu ky, dung mau mac dinh");
                    Utils.LOG("Sign", e.Message);
                    R = SigColor_Red;
                    G = SigColor_Green;
                    B = SigColor_Blue;
                }

                cb.SetRGBColorFill(R, G, B);
                cb.SetFontAndSize(font.BaseFont, font.Size);

                string mySigner = CertificateInfo.GetSubjectFields(chain[0]).GetField("CN");
                DateTime timeSign = appearance.SignDate;
                if (signer != null)
                {
                    if (signer.Signer != null)
                    {
                        mySigner = signer.Signer;
                    }

                    if (signer.SigningTime != null)
                    {
                        timeSign = convertTimeToDate(signer.SigningTime);
                    }
                }
                // Draws two text lines at x=5: the name at two-thirds of the box height and the
                // date 20 points lower. A box 75 tall puts them at 50 and 30.
                cb.ShowTextAligned(Element.ALIGN_LEFT, "Signed by: " + mySigner, 5, (signer.ury - signer.lly) * 2 / 3, 0);

                cb.ShowTextAligned(Element.ALIGN_LEFT, string.Format("Date: {0}", timeSign), 5, (signer.ury - signer.lly) * 2 / 3 - 20, 0);
                cb.EndText();
            }
        }

        /// <summary>
        /// Encrypts with 128-bit strength, using the same string as user and owner password and
        /// allowing printing only. The output passes through a temp file that is deleted
        /// afterwards, and null is returned if encryption fails.
        /// </summary>
        public byte[] SetPassword(byte[] input, string passWord)
        {
            byte[] output = null;

            string TempPath = Path.GetTempFileName();
            try
            {
                using (Stream infile = new MemoryStream(input))
                using (Stream outfile = new FileStream(TempPath, FileMode.Create, FileAccess.Write, FileShare.None))
                {
                    PdfReader reader = new PdfReader(infile);
                    PdfEncryptor.Encrypt(reader, outfile, true, passWord, passWord, PdfWriter.ALLOW_PRINTING);
                }
                output = FileUtils.ReadFileToByte(TempPath);
            }
            catch(Exception e)
            {
                Utils.LOG("Encrypt", e.Message);
            }
            finally
            {
                if(File.Exists(TempPath))
                {
                    try
                    {
                        File.Delete(TempPath);
                    }
                    catch(Exception e)
                    {
                        Utils.LOG("Encrypt", e.Message);
                    }
                }
            }

            return output;
        }

        /// <summary>
        /// Returns box_height * width/height, the image width that matches the given height at the
        /// image's aspect ratio.
        /// </summary>
        private float Do_Rong_Anh(float width, float height, float box_height)
        {
            float rs = 0;
            float ty_le = 0;
            ty_le = width / height;
            rs = box_height * ty_le;
            return rs;
        }
        /// <summary>
        /// Returns box_width * height/width, the image height that matches the given width at the
        /// image's aspect ratio.
        /// </summary>
        private float Do_Cao_Anh(float width, float height, float box_width)
        {
            float rs = 0;
            float ty_le = 0;
            ty_le = height / width;
            rs = box_width * ty_le;
            return rs;
        }
        
        /// <summary>
        /// Parses "h:m:s d/mo/y", with the time first, then day, month and year after one space;
        /// tokens after the date are ignored. Too few parts, non-numeric parts or out-of-range
        /// values all end in the current time.
        /// </summary>
        private DateTime convertTimeToDate(string time)
        {
            try
            {
                string[] arr = time.Split(new char[] { ' ' });
                if (arr.Length > 1)
                {
                    string[] t1 = arr[0].Split(new char[] { ':' });
                    if (t1.Length > 2)
                    {
                        int h = int.Parse(t1[0]);
                        int m = int.Parse(t1[1]);
                        int s = int.Parse(t1[2]);

                        string[] d1 = arr[1].Split(new char[] { '/' });
                        if (d1.Length > 2)
                        {
                            int d = int.Parse(d1[0]);
                            int mo = int.Parse(d1[1]);
                            int y = int.Parse(d1[2]);
                            return new DateTime(y, mo, d, h, m, s);
                        }
                    }
                }
            }
            catch (Exception e)
            {
                Utils.LOG("Lỗi chuyển đổi thời gian", e.Message);
            }
            return DateTime.Now;
        }
    }
}
