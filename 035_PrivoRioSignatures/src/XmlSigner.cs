namespace PrivoRio.Signatures
{
    /// <summary>
    /// Options of Xml.Sign: which element is signed (TagSigning, under ParrentTagSigning; its Id,
    /// or NodeToSign / "data" when it has none), where the Signature goes (TagSaveResult, else the
    /// root), the algorithms ("sha1" / "sha256"), the signing time ("dd/MM/yyyy HH:mm:ss") and
    /// whether a signature already in the data that doesn't hold stops signing (ValidateBefore).
    /// </summary>
    public class XmlSigner
    {
        public bool ValidateBefore { get; set; }
        public string TagSaveResult { get; set; }
        public string SignatureMethod { get; set; }
        public string DigestMethod { get; set; }
        public string TagSigning { get; set; }
        public string ParrentTagSigning { get; set; }
        public string NodeToSign { get; set; }
        public string SigningTime { get; set; }
    }
}
