namespace PrivoRio.Signatures
{
    public abstract class Data
    {
        public abstract byte[] Sign();

        public abstract int Verify();
    }
}
