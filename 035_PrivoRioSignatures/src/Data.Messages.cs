namespace PrivoRio.Signatures
{
    /// <summary>Messages of the signing calls. Their texts are unknown: each holds its own name.</summary>
    public abstract partial class Data
    {
        public const string MissingLicense = "MissingLicense";
        public const string ArgumentIsNull = "ArgumentIsNull";
        public const string CertificateNull = "CertificateNull";
        public const string CertificateKeyNull = "CertificateKeyNull";
    }
}
