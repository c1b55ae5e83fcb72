using System;
using System.Collections.Generic;
using iTextSharp.text.pdf;
using PrivoRio.Common;

namespace PrivoRio.Signatures
{
    public partial class Pdf
    {
        /// <summary>
        /// Checks every signature of data; the answer is a VALIDATE_RESULT: verifySuccess when all
        /// hold, verifyFailed when one doesn't, verifyNotFoundSig when there is none, verifyBadInput
        /// when data is empty or not a PDF.
        /// </summary>
        public override int Verify()
        {
            if (data == null || data.Length == 0)
                return (int)VALIDATE_RESULT.verifyBadInput;
            PdfReader reader = null;
            try
            {
                reader = new PdfReader(data);
                AcroFields fields = reader.AcroFields;
                IList<string> names = fields.GetSignatureNames();
                if (names.Count == 0)
                    return (int)VALIDATE_RESULT.verifyNotFoundSig;
                foreach (string name in names)
                {
                    if (!fields.VerifySignature(name).Verify())
                    {
                        Utils.LOG("Verify", name);
                        return (int)VALIDATE_RESULT.verifyFailed;
                    }
                }
                return (int)VALIDATE_RESULT.verifySuccess;
            }
            catch (Exception e)
            {
                Utils.LOG("Verify", e.Message);
                return (int)VALIDATE_RESULT.verifyBadInput;
            }
            finally
            {
                if (reader != null)
                    reader.Close();
            }
        }
    }
}
