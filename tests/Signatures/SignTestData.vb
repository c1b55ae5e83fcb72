Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.X509

Namespace Signatures
    ''' <summary>Inputs the signing tests make: a self-signed certificate with its key, a one-page PDF.</summary>
    Friend Module SignTestData
        Friend Function MakeCertificate(subject As String, Optional notAfter As Date = Nothing) As X509Certificate2
            ' An omitted notAfter arrives as the default Date, and in that case the certificate is
            ' made valid until 30 days from now.
            If notAfter = Nothing Then notAfter = DateTime.UtcNow.AddDays(30)
            Dim generator As New RsaKeyPairGenerator()
            ' A fresh 1024-bit RSA key pair is made on each call.
            generator.Init(New KeyGenerationParameters(New SecureRandom(), 1024))
            Dim keys = generator.GenerateKeyPair()
            Dim builder As New X509V3CertificateGenerator()
            Dim name As New X509Name(subject)
            ' The serial is taken from the clock's ticks, so certificates made at different
            ' moments get different serials, and the lookups by serial depend on this.
            builder.SetSerialNumber(Org.BouncyCastle.Math.BigInteger.ValueOf(DateTime.Now.Ticks))
            ' Issuer and subject are the same name, so the certificate is self-signed, and chain
            ' checks pass only while WhileTrusted has it among the roots.
            builder.SetIssuerDN(name)
            builder.SetSubjectDN(name)
            ' The validity window is the 31 days that end at notAfter. By default notAfter is now
            ' + 30, so the window starts one day ago. With notAfter = now − 10 the window runs
            ' from now − 41 to now − 10.
            builder.SetNotBefore(notAfter.AddDays(-31))
            builder.SetNotAfter(notAfter)
            builder.SetPublicKey(keys.Public)
            Dim certificate = builder.Generate(New Asn1SignatureFactory("SHA256WITHRSA", keys.Private))
            ' Packing the certificate and its private key into a PKCS#12 with the password "test"
            ' makes the loaded X509Certificate2 carry its private key. Exportable leaves that key
            ' readable.
            Dim store = New Pkcs12StoreBuilder().Build()
            store.SetKeyEntry("key", New AsymmetricKeyEntry(keys.Private), {New X509CertificateEntry(certificate)})
            Using stream As New MemoryStream()
                store.Save(stream, "test".ToCharArray(), New SecureRandom())
                Return New X509Certificate2(stream.ToArray(), "test", X509KeyStorageFlags.Exportable)
            End Using
        End Function

        ''' <summary>Runs check while cert stands among the user's trusted roots.</summary>
        Friend Sub WhileTrusted(cert As X509Certificate2, check As Action)
            Dim store As New X509Store(StoreName.Root, StoreLocation.CurrentUser)
            store.Open(OpenFlags.ReadWrite)
            Try
                ' A copy is built from RawData alone, so only the public certificate goes into the
                ' root store, never the key.
                store.Add(New X509Certificate2(cert.RawData))
                check()
            Finally
                ' Removal in Finally uses a copy from the same bytes, so the root store is
                ' restored even when check fails.
                store.Remove(New X509Certificate2(cert.RawData))
                store.Close()
            End Try
        End Sub

        Friend Function MakePdf() As Byte()
            Using stream As New MemoryStream()
                Dim document As New iTextSharp.text.Document()
                ' The writer is bound to the stream before Open, and Close finishes the PDF. The
                ' bytes are read only after that.
                iTextSharp.text.pdf.PdfWriter.GetInstance(document, stream)
                document.Open()
                document.Add(New iTextSharp.text.Paragraph("Phieu kham benh"))
                document.Close()
                Return stream.ToArray()
            End Using
        End Function

        Friend Function Chain(certificate As X509Certificate2) As Org.BouncyCastle.X509.X509Certificate()
            ' Converts the certificate to a one-element BouncyCastle array, which is the chain
            ' argument Pdf.Sign takes.
            Return {New X509CertificateParser().ReadCertificate(certificate.RawData)}
        End Function
    End Module
End Namespace
