namespace PrivoRio.Signatures
{
    public partial class Xml
    {
        /// <summary>Checks the signature of data: 0 valid, 1 invalid, 2 none found, 3 no data.</summary>
        public override int Verify()
        {
            return VerifySignature(data);
        }
    }
}
