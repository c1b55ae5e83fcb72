/*
 * Base contract for signers: Sign yields a byte array, Verify an int.
 */
namespace PrivoRio.Signatures
{
    public abstract partial class Data
    {
        public abstract byte[] Sign();

        public abstract int Verify();
    }
}
