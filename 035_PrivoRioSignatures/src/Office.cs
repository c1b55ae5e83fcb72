/*
 * Signs Office Open XML packages held as bytes through System.IO.Packaging and checks their
 * signatures. A signing call copies data into a MemoryStream, opens it as a Package and hands it
 * to SignPackage. SignPackage uses the recursive LoadPackagePart to collect every part and
 * relationship reachable from the package's officeDocument relationship. It signs them and closes
 * the package so the signature lands in the stream. The signed bytes are then reopened by Verify,
 * which requires valid signatures and signer certificates. Sign(out byte[], X509Certificate2)
 * returns 0 success, 13 empty data, 1 unopenable package, 2 no certificate, 4 no private key, 3
 * failed self-check, 11 cancellation and 5 other errors.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Packaging;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;
using System.Xml;
using PrivoRio.Common;
using PrivoRio.License;

namespace PrivoRio.Signatures
{
    /// <summary>
    /// Create a signature of Office file.
    /// </summary>
    public class Office : Data
    {
        /// <summary>
        /// Data signature, include Main content or stream data
        /// </summary>
        public byte[] data { get; set; }
        public DateTime timeSigning { get; set; }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public Office()
        { }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public Office(byte[] data)
        {
            this.data = data;
        }

        /// <summary>
        /// Create a signature of Office package.
        /// </summary>
        /// <param name="package">Office package getting Package.Open.</param>
        /// <param name="certificate">A X509Certificate</param>
        private void SignPackage(Package package, X509Certificate2 certificate)
        {
            //Get the data objects
            List<Uri> partsToSign = new List<Uri>();
            // Selectors name relationships by their Id, so the relationship entries themselves are
            // covered by the signature.
            List<PackageRelationshipSelector> relsToSign = new List<PackageRelationshipSelector>();
            // Only package-level relationships of the officeDocument type seed the walk, so parts
            // reached solely through other root relationships are left unsigned.
            foreach (PackageRelationship rel in package.GetRelationshipsByType("http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"))
            {
                LoadPackagePart(rel, partsToSign, relsToSign);
            }

            // Load the data objects to sign.
            PackageDigitalSignatureManager dsm = new PackageDigitalSignatureManager(package);
            // Embeds the certificate in the signature part, which lets IsPackageSigned read each
            // signer's certificate back from the package.
            dsm.CertificateOption = CertificateEmbeddingOption.InSignaturePart;

            // Signing the data objects of the document.
            DataObject dataObject = LoadDataObject("idPackageObject", "http://schemas.openxmlformats.org/package/2006/digital-signature");
            Reference reference = new Reference("/[Content_Types].xml");

            // Close is needed after this, because it writes the signature parts into the
            // underlying stream, and callers read that stream only afterwards.
            dsm.Sign(partsToSign, certificate, relsToSign, "idPackageObject", new DataObject[] { dataObject }, new Reference[] { reference });

            // Close the package.
            package.Close();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void LoadPackagePart(PackageRelationship rel, ICollection<Uri> partsToSign, ICollection<PackageRelationshipSelector> relsToSign)
        {
            // A selector is added for every relationship visited, external ones included, before
            // deciding whether to descend.
            PackageRelationshipSelector relSelector = new PackageRelationshipSelector(rel.SourceUri, PackageRelationshipSelectorType.Id, rel.Id);
            relsToSign.Add(relSelector);

            // External targets such as web links have no part in the package, so there is nothing
            // further to sign.
            if (rel.TargetMode != TargetMode.Internal)
                return;
            Uri partUri = PackUriHelper.ResolvePartUri(rel.SourceUri, rel.TargetUri);
            PackagePart parttoSign = rel.Package.GetPart(partUri);

            // Stops the recursion on cycles and lists a shared part once; since a part's
            // relationships are walked only on its first visit, each is added once.
            if (partsToSign.Contains(parttoSign.Uri))
                return;

            partsToSign.Add(parttoSign.Uri);

            foreach (PackageRelationship item in parttoSign.GetRelationships())
            {
                LoadPackagePart(item, partsToSign, relsToSign);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static DataObject LoadDataObject(string id, string schema)
        {
            XmlDocument xd = new XmlDocument();
            // id and schema are substituted into the template's format placeholders by
            // string.Format, so any literal braces in the template must be doubled.
            xd.LoadXml(string.Format(Properties.Resources.SignatureObjectTemplate, id, schema));
            DataObject dataObj = new DataObject();
            dataObj.LoadXml(xd.DocumentElement);
            // Set after LoadXml, so the object's Id is the given id whatever the template
            // contains.
            dataObj.Id = id;

            return dataObj;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public override byte[] Sign()
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            // This override reports empty input and every failure by logging and returning null,
            // rather than by throwing.
            if (data == null || data.Length == 0)
            {
                Utils.LOG("OfficeSign", Properties.Resources.DATA_NULL_Content);
                return null;
            }

            try
            {
                using (MemoryStream ms = new MemoryStream())
                {
                    ms.Write(data, 0, data.Length);
                    Package signedPackage = Package.Open(ms, FileMode.OpenOrCreate);
                    CertificateHandle Handle = new CertificateHandle();
                    // The certificate goes to SignPackage without a null or private-key check; any
                    // exception from signing lands in the catch below and yields null.
                    X509Certificate2 signatureCertificate = Handle.LoadCertificateFromWindowsStore();
                    SignPackage(signedPackage, signatureCertificate);
                    // The self-check result is only logged; the signed bytes are returned either
                    // way.
                    if (Verify(ms.ToArray()))
                    {
                        Utils.LOG("OfficeSign", Properties.Resources.OFFICE_VALID);
                    }
                    else
                    {
                        Utils.LOG("OfficeSign", Properties.Resources.OFFICE_INVALID);
                    }
                    return ms.ToArray();
                }

            }
            catch (Exception exc)
            {
                Utils.LOG("OfficeSign", exc.Message);
            }
            return null;

        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public int Sign(out byte[] output)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            CertificateHandle Handle = new CertificateHandle();

            X509Certificate2 signatureCertificate = Handle.LoadCertificateFromWindowsStore();

            return Sign(out output, signatureCertificate);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public int Sign(out byte[] output, string serial)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            CertificateHandle Handle = new CertificateHandle();

            X509Certificate2 signatureCertificate = Handle.GetCertificate(serial);

            return Sign(out output, signatureCertificate);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public int Sign(out byte[] output, X509Certificate2 cert)
        {
            if (!LicenseManager.LicenseStatus)
            {
                throw new Exception(Properties.Resources.SE_000);
            }
            output = null;

            // Empty input returns 13 here, whereas Cms uses 1 for empty data; in this method 1
            // means the bytes could not be opened as a package.
            if (data == null || data.Length == 0)
            {
                Utils.LOG("OfficeSign", Properties.Resources.DATA_NULL_Content);
                return 13;
            }


            try
            {
                using (MemoryStream ms = new MemoryStream())
                {
                    Package signedPackage = null;
                    // This inner try separates an unopenable package (code 1) from later signing
                    // failures (3, 5 or 11).
                    try
                    {
                        ms.Write(data, 0, data.Length);
                        signedPackage = Package.Open(ms, FileMode.OpenOrCreate);
                    }
                    catch (Exception ex)
                    {
                        Utils.LOG("OfficeSign", "File truyền vào ko hợp lệ");
                        Utils.LOG("OfficeSign", ex.Message);
                        return 1;
                    }
                    // The certificate is checked only after the package opens, so invalid bytes
                    // together with no certificate return 1, not 2.
                    if (cert == null)
                    {
                        Utils.LOG("OfficeSign", Properties.Resources.CERTIFICATE_REQUIREMENT_Content);

                        return 2;
                    }
                    if (cert.PrivateKey == null)
                    {
                        Utils.LOG("OfficeSign", Properties.Resources.CERTIFICATE_PRIVATEKEY_FAB);
                        return 4;
                    }
                    SignPackage(signedPackage, cert);
                    // output is set before verification, so it still holds the signed bytes when
                    // the method returns 3.
                    output = ms.ToArray();
                    if (Verify(output))
                    {

                        Utils.LOG("OfficeSign", Properties.Resources.OFFICE_VALID);
                        return 0;
                    }
                    else
                    {
                        Utils.LOG("OfficeSign", Properties.Resources.OFFICE_INVALID);
                        return 3;
                    }
                }

            }
            catch (Exception exc)
            {
                Utils.LOG("OfficeSign", exc.Message);
                // Errors from SignPackage and from reopening for verification both arrive here; a
                // cancellation message gives 11, anything else falls through to 5.
                if (exc.Message.Contains("cancelled") || exc.Message.Contains("<unreadable>"))
                {
                    return 11;
                }

            }
            return 5;

        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public override int Verify()
        {
            throw new NotSupportedException();
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        private static bool IsPackageSigned(Package package)
        {
            if (package == null)
                throw new ArgumentException(Properties.Resources.SIGNCONTENT_NULL_Content, Properties.Resources.DATA_NULL_Content);


            //Load Package and verify the signature
            PackageDigitalSignatureManager dsm = new PackageDigitalSignatureManager(package);

            //Check if document is signed
            if (!dsm.IsSigned)
                return false;

            // Passing false checks every signature instead of stopping at the first failure; any
            // result other than Success means not signed.
            VerifyResult result = dsm.VerifySignatures(false);
            if (result != VerifyResult.Success)
                return false;
            foreach (PackageDigitalSignature signature in dsm.Signatures)
            {
                // Each signer's certificate must also verify with no chain status flags at all, so
                // an expired or untrusted certificate makes the whole package count as unsigned.
                if (PackageDigitalSignatureManager.VerifyCertificate(signature.Signer) != X509ChainStatusFlags.NoError)
                    return false;
            }
            return true;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]

        public bool Verify(byte[] data)
        {
            // Unlike Sign, empty input throws here instead of being reported as a value.
            if (data == null || data.Length == 0)
            {
                throw new ArgumentException(Properties.Resources.SIGNCONTENT_NULL_Content, Properties.Resources.DATA_NULL_Content);
            }
            else
            {
                using (MemoryStream ms = new MemoryStream())
                {
                    ms.Write(data, 0, data.Length);

                    // Bytes that are not a valid package make Package.Open throw, so the caller
                    // gets an exception rather than false.
                    Package package = Package.Open(ms, FileMode.OpenOrCreate);
                    return IsPackageSigned(package);
                }
            }


        }

    }
}
