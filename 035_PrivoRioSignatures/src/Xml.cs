/*
 * Signs and verifies XML documents with enveloped RSA XML-DSig signatures, using certificates
 * obtained through CertificateHandle. Signing parses the bytes in data into an XmlDocument and
 * adds a Reference to the whole document or to one element found by tag name. It can attach a
 * signing-time object and adds KeyInfo, then computes the signature, appends it and returns the
 * document as UTF-8 bytes. The XmlSigner overloads resolve a certificate and pass it to the
 * certificate overload, which reports numeric status codes. Every signing entry point first checks
 * License.LicenseManager.LicenseStatus and throws when it is false.
 */
namespace PrivoRio.Signatures {
    using System;
    using System.Linq;
    using System.Text;
    using System.Security.Cryptography.X509Certificates;
    using System.IO;
    using System.Security.Cryptography.Xml;
    using System.Xml;
    using System.Security.Cryptography;
    using PrivoRio.Common;

    public partial class Xml : Data {
    public byte[] data { get; set; }
    public DateTime timeSigning { get; set; }
    public XML_SIGING_TYPE sigingType { get; set; }
        /// <summary>
        /// Holds the raw XML bytes that every Sign method parses; the array is stored as given.
        /// </summary>
        public Xml(byte[] data) {
            this.data = data;
        }

        public Xml() {

        }

		/// <summary>
		/// Minimal signing path: uses the store certificate from CertificateHandle, signs the whole
		/// document and embeds only the RSA public key. Failure is reported only as a null return,
		/// except for the license check, which throws.
		/// </summary>
		public override byte[] Sign()
		{
            if (!License.LicenseManager.LicenseStatus)
            {
                throw new Exception("Thấy rồi ý à nha");
            }
            try
            {
                // Empty or null data throws, but the outer catch turns that into a null return.
                if (this.data == null || this.data.Length == 0)
                {
                    throw new Exception("Invalid input.");
                }
                XmlDocument doc=null;
                try
                {
                    using (MemoryStream memStream = new MemoryStream(this.data))
                    {
                        doc = new XmlDocument();
                        // With no resolver, external DTDs and entities are not fetched while
                        // loading.
                        doc.XmlResolver = null;
                        // Whitespace-only text nodes are dropped on load, so the digest and the
                        // returned XML both use the compact form.
                        doc.PreserveWhitespace = false;
                        doc.Load(memStream);
                    }
                    if (doc == null)
                    {
                        Common.Utils.LOG("Error", "Failed to init XML document object");
                        return null;
                    }
                    SignedXml signedXml = new SignedXml(doc);

                    CertificateHandle ch = new CertificateHandle();
                    X509Certificate2 x509 = ch.LoadCertificateFromWindowsStore();
                    // A certificate without an RSA private key yields no usable key here, and
                    // ComputeSignature then throws into the inner catch, which logs and returns
                    // null.
                    signedXml.SigningKey = x509.GetRSAPrivateKey();

                    System.Security.Cryptography.Xml.Reference xmlReference = new System.Security.Cryptography.Xml.Reference();
                    // An empty Uri references the whole document; the enveloped transform removes
                    // the Signature element before digesting, so appending it later keeps the
                    // digest valid.
                    xmlReference.Uri = "";
                    XmlDsigEnvelopedSignatureTransform env = new XmlDsigEnvelopedSignatureTransform();
                    xmlReference.AddTransform(env);
                    signedXml.AddReference(xmlReference);
                    KeyInfo keyInfo = new KeyInfo();
                    keyInfo.AddClause(new RSAKeyValue((RSA)x509.PublicKey.Key));
                    signedXml.KeyInfo = keyInfo;
                    signedXml.ComputeSignature();
                    XmlElement xmlDigitalSignature = signedXml.GetXml();

                    // The signature must be imported into doc before it can become the root
                    // element's last child.
                    doc.DocumentElement.AppendChild(doc.ImportNode(xmlDigitalSignature, true));
                    Common.Utils.LOG("Error", "SIGN SUCCULL");
                    return Encoding.UTF8.GetBytes(doc.OuterXml);
                }
                catch (Exception ex)
                {
                    Common.Utils.LOG("Error", ex.Message);
                }
                return null;
            }
            catch (Exception)
            {
                return null;
            }
		}

    /**
     * output 0: success
     * output 1: invalid input
     */
    public int Sign(out byte[] output, XmlSigner xmlSigner) {
                
        if (!License.LicenseManager.LicenseStatus) {
            throw new Exception("Thấy rồi ý à nha");
        }
        // Whatever certificate LoadCertificateFromWindowsStore returns is passed on; a null one
        // gives code 2 from the certificate overload.
        CertificateHandle ch = new CertificateHandle();
        X509Certificate2 cert = ch.LoadCertificateFromWindowsStore();
        return Sign(out output, cert, xmlSigner);
    }
    public int Sign(out byte[] output, string serial, XmlSigner xmlSigner) {

        if (!License.LicenseManager.LicenseStatus) {
            throw new Exception("Thấy rồi ý à nha");
        }
        CertificateHandle ch = new CertificateHandle();
        // Selects the certificate by serial number; a null result also ends as code 2.
        X509Certificate2 cert = ch.GetCertificate(serial);
        return Sign(out output, cert, xmlSigner);
    }

    /// <summary>
    /// Main signing path. Returns 0 on success with output set, 1 for empty or unparsable data, 2
    /// for a null certificate and 4 when it lacks a private key. It returns 11 or 3 for exceptions
    /// and SIGNING_RESULT values for signer-specific failures; output stays null on every non-zero
    /// result.
    /// </summary>
    public int Sign(out byte[] output, X509Certificate2 cert, XmlSigner xmlSigner)
    {
        if (!License.LicenseManager.LicenseStatus) {
            throw new Exception("Thấy rồi ý à nha");
        }

        output = null;
        try
        {
            if (this.data == null || this.data.Length == 0)
            {
                Common.Utils.LOG("Error", "Invalid input data!");
                return 1; 
            }
            // Only a verifyFailed result stops signing; data with no Signature element
            // (verifyNotFoundSig) continues normally.
            if ((xmlSigner != null) && (xmlSigner.ValidateBefore))
            {
                if (VerifySignature(this.data) == (int)VALIDATE_RESULT.verifyFailed) {
                    return (int)SIGNING_RESULT.sigDataIncludeSigInvalid;
                }
            }

           

            XmlDocument doc=null;
            try
            {
                using (MemoryStream memStream = new MemoryStream(this.data))
                {
                    doc = new XmlDocument();
                    doc.XmlResolver = null;
                    doc.PreserveWhitespace = false;
                    doc.Load(memStream);
                }
                if (doc == null)
                {
                    Common.Utils.LOG("Error", "Failed to init XML document object");
                    return 1;
                }
            }
            catch (Exception ex)
            {
                Common.Utils.LOG("Error", ex.Message);
                return 1;
            }

            // The result container is added before signing so it is part of the digested content.
            // Only the signature later placed inside it is removed by the enveloped transform.
            if (xmlSigner != null && !string.IsNullOrEmpty(xmlSigner.TagSaveResult)) {
                XmlNodeList resultNodeList = doc.GetElementsByTagName(xmlSigner.TagSaveResult);
                if (resultNodeList != null && resultNodeList.Count == 0)
                {
                    XmlNode resultNode = doc.CreateNode(XmlNodeType.Element, xmlSigner.TagSaveResult, "");
                    doc.DocumentElement.AppendChild(resultNode);
                }
            }
            // The certificate checks come after parsing, so bad input reports 1 even when no
            // certificate is available.
            SignedXml signedXml = new SignedXml(doc);

            if (cert == null)
            {
                Common.Utils.LOG("Error", "Digital certificate is not found!");
                return 2;
            }

            if (!cert.HasPrivateKey)
            {
                Common.Utils.LOG("Error", "Digital certificate is not found private key!");
                return 4;
            }

            signedXml.SigningKey = cert.GetRSAPrivateKey();
            if (xmlSigner != null && xmlSigner.SignatureMethod!=null) {
                // Matching is case-insensitive; any other value leaves SignedXml's default
                // signature method unchanged.
                if (xmlSigner.SignatureMethod.ToLower().Equals("sha1")) {
                    signedXml.SignedInfo.SignatureMethod = SignedXml.XmlDsigRSASHA1Url;
                } else if (xmlSigner.SignatureMethod.ToLower().Equals("sha256")) {
                    // Sets the RSA-SHA256 signature algorithm identifier from the XML-DSig
                    // more-algorithms namespace.
                    signedXml.SignedInfo.SignatureMethod = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256";
                }
            }

            if (xmlSigner != null && !string.IsNullOrEmpty(xmlSigner.TagSigning))
            {
                // Tag matching uses the element's qualified name, prefix included.
                XmlNodeList listSignedNodes = doc.GetElementsByTagName(xmlSigner.TagSigning);
                if (listSignedNodes == null || listSignedNodes.Count == 0)
                {
                    return (int)SIGNING_RESULT.sigXmlNotFoundTagName;
                }
                XmlNode signedElement=null;
                if (!string.IsNullOrEmpty(xmlSigner.ParrentTagSigning))
                {
                    foreach (XmlNode xn in listSignedNodes)
                    {
                        // Picks the first element whose parent's qualified name matches exactly;
                        // if none matches, the first element with the tag is used anyway.
                        if (xn.ParentNode.Name.Equals(xmlSigner.ParrentTagSigning))
                        {
                            signedElement = xn;
                            break;
                        }
                    }
                    if (signedElement == null) {
                        signedElement = listSignedNodes[0];
                    }
                }
                else
                {
                    signedElement = listSignedNodes[0];
                }
                string idRef = null;
                // Attribute lookup by name is case-sensitive, so the spellings Id, ID, iD and id
                // are tried in that order. For example, an element carrying id="inv1" gives idRef
                // "inv1" and the reference URI "#inv1".
                idRef = (signedElement.Attributes["Id"]==null)?null:signedElement.Attributes["Id"].Value;
                if (string.IsNullOrEmpty(idRef))
                {
                    idRef = (signedElement.Attributes["ID"]==null)?null:signedElement.Attributes["ID"].Value;
                }
                if (string.IsNullOrEmpty(idRef))
                {
                    idRef = (signedElement.Attributes["iD"]==null)?null:signedElement.Attributes["iD"].Value;
                }
                if (string.IsNullOrEmpty(idRef))
                {
                    idRef = (signedElement.Attributes["id"]==null)?null:signedElement.Attributes["id"].Value;
                }
                if (string.IsNullOrEmpty(idRef))
                {
                    // With no id attribute present, one named Id is written into the document, so
                    // the signed output contains it. Its value is NodeToSign when set, otherwise
                    // "data".
                    if (string.IsNullOrEmpty(xmlSigner.NodeToSign))
                    {
                        ((XmlElement)signedElement).SetAttribute("Id", "data");
                    }
                    else
                    {
                        ((XmlElement)signedElement).SetAttribute("Id", xmlSigner.NodeToSign);
                    }
                    idRef = (signedElement.Attributes["Id"]==null)?null:signedElement.Attributes["Id"].Value;
                }
                if (string.IsNullOrEmpty(idRef))
                {
                    return (int)SIGNING_RESULT.sigXmlCantRefID;
                }
                System.Security.Cryptography.Xml.Reference xmlReference = new System.Security.Cryptography.Xml.Reference("#" + idRef);
                XmlDsigEnvelopedSignatureTransform env = new XmlDsigEnvelopedSignatureTransform();

                // The enveloped transform still matters here, because the signature may be
                // appended inside the referenced element.
                xmlReference.AddTransform(env);
                // Only "sha1" (any case) changes the digest algorithm; other values keep the
                // Reference default.
                if (xmlSigner != null && xmlSigner.DigestMethod != null && xmlSigner.DigestMethod.ToLower().Equals("sha1"))
                {
                    xmlReference.DigestMethod = SignedXml.XmlDsigSHA1Url;
                }   
                signedXml.AddReference(xmlReference);
            }
            else {
                System.Security.Cryptography.Xml.Reference xmlReference = new System.Security.Cryptography.Xml.Reference();
                xmlReference.Uri = "";
                XmlDsigEnvelopedSignatureTransform env = new XmlDsigEnvelopedSignatureTransform();
                xmlReference.AddTransform(env);

                if (xmlSigner != null && xmlSigner.DigestMethod != null && xmlSigner.DigestMethod.ToLower().Equals("sha1"))
                {
                    xmlReference.DigestMethod = SignedXml.XmlDsigSHA1Url;
                }
                signedXml.AddReference(xmlReference);
            }

            string signTimeXml  = null;
            // An unparsable SigningTime string silently falls back to the current time rather than
            // failing the signature.
            if (xmlSigner != null && xmlSigner.SigningTime != null) {
                signTimeXml = ParseSigningTime(xmlSigner.SigningTime);
                if (signTimeXml == null)
                {
                    signTimeXml = FormatUtcTime(DateTime.Now);
                }
            } else {
                signTimeXml = FormatUtcTime(DateTime.Now);
            }
            if (signTimeXml != null) {
                // Builds Object/QualifyingProperties(id="SigningTime")/SigningTime and adds it to
                // the signature as a DataObject; the xmlns value is set as a plain attribute on an
                // element created without a namespace.
                XmlElement objElig = doc.CreateElement("Object");
                XmlElement signingTimeB = doc.CreateElement("SigningTime");
                signingTimeB.InnerText = signTimeXml;
                if (signingTimeB != null) {
                    XmlElement qptB = doc.CreateElement("QualifyingProperties");
                    qptB.SetAttribute("id", "SigningTime");
                    qptB.SetAttribute("xmlns", "http://uri.etsi.org/01903/v1.3.2#");
                    qptB.AppendChild(signingTimeB);
                    objElig.AppendChild(qptB);
                    DataObject dataObject = new DataObject();
                    dataObject.Data = objElig.SelectNodes(".");
                    signedXml.AddObject(dataObject);
                }
            }

            KeyInfo keyInfo = new KeyInfo();
            // The cast throws for a non-RSA certificate; the outer catch then returns 3.
            keyInfo.AddClause(new RSAKeyValue((RSA)cert.PublicKey.Key));
            // Embedding the certificate lets Verify and GetCertificate recover it from the signed
            // XML.
            keyInfo.AddClause(new KeyInfoX509Data(cert));
            signedXml.KeyInfo = keyInfo;
            signedXml.ComputeSignature();
            XmlElement xmlDigitalSignature = signedXml.GetXml();
            if (xmlSigner != null && !string.IsNullOrEmpty(xmlSigner.TagSaveResult)) {
                XmlNodeList resultNodeList = doc.GetElementsByTagName(xmlSigner.TagSaveResult);
                // Because the container was created before signing when missing, this lookup
                // normally finds it, and the signature goes into the first matching element.
                if (resultNodeList != null && resultNodeList.Count == 0)
                {
                    doc.DocumentElement.AppendChild(doc.ImportNode(xmlDigitalSignature, true));
                }
                else {
                    resultNodeList[0].AppendChild(doc.ImportNode(xmlDigitalSignature, true));
                }
            } else {
                doc.DocumentElement.AppendChild(doc.ImportNode(xmlDigitalSignature, true));
            }
            Common.Utils.LOG("Error", "SIGN SUCCULL");
            output = Encoding.UTF8.GetBytes(doc.OuterXml);
            return 0;
            
        }
        catch (Exception ex)
        {
            Console.WriteLine(ex.Message);
            PrivoRio.Common.Utils.LOG("Error", ex.Message);
            // Exception text is matched by substring, so these two message fragments map to code
            // 11 and every other failure maps to 3.
            if (ex.Message.Contains("The contents of an XML message must include everything between and including the")
                || ex.Message.Contains("Invalid child element")) {
                return 11;
            }
            return 3;
        }
    }

    /// <summary>
    /// Checks only the first element named Signature against the first certificate in its X509Data.
    /// Malformed XML is not caught, so LoadXml exceptions reach the caller.
    /// </summary>
    public static bool Verify(byte[] signedData) {
        if (signedData == null) {
            return false;
        }
        XmlDocument doc = new XmlDocument();
        doc.XmlResolver = null;
        doc.LoadXml(Encoding.UTF8.GetString(signedData));
        SignedXml signedXml = new SignedXml(doc);
        XmlNodeList signNode = doc.GetElementsByTagName("Signature");
        if (signNode == null || signNode.Count == 0) {
            return false;
        }
        signedXml.LoadXml((XmlElement)signNode[0]);
        return CheckWithCertificate(signedXml);
    }

    /// <summary>
    /// Passing false as verifySignatureOnly makes CheckSignature validate the certificate too, not
    /// only the signature value. A KeyInfo holding only an RSAKeyValue returns false.
    /// </summary>
    private static bool CheckWithCertificate(SignedXml signedXml) {
        if (signedXml.KeyInfo == null) {
            return false;
        }
        foreach (KeyInfoClause clause in signedXml.KeyInfo) {
            KeyInfoX509Data x509Data = clause as KeyInfoX509Data;
            if (x509Data != null && x509Data.Certificates != null && x509Data.Certificates.Count > 0) {
                return signedXml.CheckSignature(new X509Certificate2((X509Certificate)x509Data.Certificates[0]), false);
            }
        }
        return false;
    }

    /**
     * 0: OK
     * 1: Invalid
     * 2: NOT FOUND
     * 3: INPUT NULL
     */
    public static int VerifySignature(byte[] signedData) {
        if (signedData == null) {
            return (int)VALIDATE_RESULT.verifyBadInput;
        }
        XmlDocument doc = new XmlDocument();
        doc.XmlResolver = null;
        doc.LoadXml(Encoding.UTF8.GetString(signedData));
        SignedXml signedXml = new SignedXml(doc);
        XmlNodeList signNode = doc.GetElementsByTagName("Signature");
        if (signNode == null || signNode.Count == 0) {
            return (int)VALIDATE_RESULT.verifyNotFoundSig;
        }
        signedXml.LoadXml((XmlElement)signNode[0]);
        if (signedXml.CheckSignature()) {
            return (int)VALIDATE_RESULT.verifySuccess;
        }
        return (int)VALIDATE_RESULT.verifyFailed;
    }

    /// <summary>
    /// Returns the embedded certificate only when exactly one X509Certificate element exists; zero
    /// or several elements, bad Base64 or parse errors all give null.
    /// </summary>
    public static X509Certificate2 GetCertificate(byte[] data)
    {
        if (data == null)
            return null;
        X509Certificate2 cert = null;
        var doc = new XmlDocument();
        doc.XmlResolver = null;
        try
        {
            // Bytes are decoded with Encoding.Default here, while Verify and VerifySignature
            // decode UTF-8.
            doc.LoadXml(Encoding.Default.GetString(data));
            var listCertificate = doc.GetElementsByTagName("X509Certificate");
            string d = null;
            if (listCertificate.Count == 1)
                d = listCertificate.Item(0).InnerXml;
            if (d != null)
                cert = new X509Certificate2(Convert.FromBase64String(d));
        }
        catch (Exception ex)
        {
            Common.Utils.LOG("Error", ex.Message);
        }
        return cert;
    }

    /// <summary>
    /// Wraps content in the same QualifyingProperties element that the signing path builds inline.
    /// content must belong to doc, otherwise AppendChild throws.
    /// </summary>
    public void AddProperty(XmlElement signaturePropertiesRoot, XmlElement content, XmlDocument doc)
    {
        if (content == null)
            throw new ArgumentNullException("Content can't be null.");
        XmlElement signatureProperty = doc.CreateElement("QualifyingProperties");
        signatureProperty.SetAttribute("id", "SigningTime");
        signatureProperty.SetAttribute("xmlns", "http://uri.etsi.org/01903/v1.3.2#");
        signatureProperty.AppendChild(content);
        signaturePropertiesRoot.AppendChild(signatureProperty);
    }

    /// <summary>
    /// Expects "day/month/year hour:minute:second" separated by one space, slashes and colons, and
    /// reads it as local time. For example, 14:30:00 on a UTC+7 machine becomes 07:30:00.000Z with
    /// the date moved as needed. Any other shape or an invalid value returns null.
    /// </summary>
    private static string ParseSigningTime(string strInaDate) {
        try {
            string[] sDateTime = strInaDate.Split(' ');
            if (sDateTime.Length == 2) {
                string[] sDate = sDateTime[0].Split('/');
                string[] sTime = sDateTime[1].Split(':');
                if (sDate.Length == 3 && sTime.Length == 3) {
                    int day = int.Parse(sDate[0]);
                    int month = int.Parse(sDate[1]);
                    int year = int.Parse(sDate[2]);
                    int hour = int.Parse(sTime[0]);
                    int minute = int.Parse(sTime[1]);
                    int second = int.Parse(sTime[2]);
                    DateTime dt = new DateTime(year, month, day, hour, minute, second, DateTimeKind.Local);                    
                    DateTime dtUTC = dt.ToUniversalTime();
                    return dtUTC.ToString("yyyy-MM-ddTHH:mm:ss.fffZ", System.Globalization.CultureInfo.InvariantCulture);
                }
            }
        }
        catch (Exception ex) {
            Common.Utils.LOG("ParseSigningTime", ex.Message);
        }
        return null;
    }

    /// <summary>
    /// Converts to UTC using the machine's time zone and formats with millisecond precision and a
    /// trailing Z; errors are logged under the ParseSigningTime label and give null.
    /// </summary>
    private static string FormatUtcTime(DateTime dt) {
        try
        {
            DateTime dtUTC = dt.ToUniversalTime();
            return dtUTC.ToString("yyyy-MM-ddTHH:mm:ss.fffZ", System.Globalization.CultureInfo.InvariantCulture);
        }
        catch (Exception ex) {
            Common.Utils.LOG("ParseSigningTime", ex.Message);
        }
        return null;
    }

}
}
