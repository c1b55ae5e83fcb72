Imports System.Security.Cryptography
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Text
Imports System.Xml
Imports PrivoRio.Signatures
Imports Xunit

Namespace Signatures
    ''' <summary>Verify of signed CMS and XML, on inputs the tests make.</summary>
    <Collection("Signatures")>
    Public Class SignVerifyTests
        <Fact>
        Public Sub CmsVerifyChecksSignatureAndCertificate()
            Dim cert = MakeCertificate("CN=Bac Si A")
            Dim signed = CmsSigned(cert)
            Assert.False(New Cms().Verify(signed, DateTime.Now))   ' self-signed, not trusted yet
            ' Verify returns True only while the certificate sits among the trusted roots.
            WhileTrusted(cert, Sub() Assert.True(New Cms().Verify(signed, DateTime.Now)))
            ' Nothing input throws instead of returning False.
            Assert.Throws(Of ArgumentNullException)(Function() New Cms().Verify(Nothing, DateTime.Now))
            ' This certificate expired 10 days ago, so its validity ran from now − 41 to now − 10
            ' days.
            Dim expired = MakeCertificate("CN=Bac Si B", DateTime.UtcNow.AddDays(-10))
            Dim signedBefore = CmsSigned(expired)
            WhileTrusted(expired, Sub()
                                      ' A check time 20 days back falls inside that window and
                                      ' passes. The same signature checked at the present time
                                      ' fails.
                                      Assert.True(New Cms().Verify(signedBefore, DateTime.Now.AddDays(-20)))
                                      Assert.False(New Cms().Verify(signedBefore, DateTime.Now))
                                  End Sub)
        End Sub

        Private Shared Function CmsSigned(cert As X509Certificate2) As Byte()
            ' With detached False, the content is stored inside the encoded CMS, and Verify reads
            ' it from there.
            Dim cms As New SignedCms(New ContentInfo(Encoding.UTF8.GetBytes("ket qua xet nghiem")), False)
            ' The signer is named by issuer and serial number, and the signing uses the private
            ' key that MakeCertificate loaded.
            cms.ComputeSignature(New CmsSigner(SubjectIdentifierType.IssuerAndSerialNumber, cert))
            Return cms.Encode()
        End Function

        Private Shared Function SignedXml(cert As X509Certificate2) As Byte()
            Dim doc As New XmlDocument()
            doc.LoadXml("<HoSo><MaBN>BN001</MaBN></HoSo>")
            ' The private key is available because the certificate came from a PKCS#12 that held
            ' its key.
            Dim signer As New SignedXml(doc) With {.SigningKey = cert.PrivateKey}
            Dim reference As New Reference("")
            reference.AddTransform(New XmlDsigEnvelopedSignatureTransform())
            signer.AddReference(reference)
            signer.KeyInfo = New KeyInfo()
            signer.KeyInfo.AddClause(New RSAKeyValue(CType(cert.PublicKey.Key, RSA)))
            signer.KeyInfo.AddClause(New KeyInfoX509Data(cert))
            signer.ComputeSignature()
            doc.DocumentElement.AppendChild(doc.ImportNode(signer.GetXml(), True))
            Return Encoding.UTF8.GetBytes(doc.OuterXml)
        End Function

        <Fact>
        Public Sub XmlVerifyTellsValidTamperedMissingAndNull()
            Dim cert = MakeCertificate("CN=Bac Si A")
            Dim signed = SignedXml(cert)
            ' One value is changed after signing, which leaves the signature in place but wrong.
            Dim tampered = Encoding.UTF8.GetBytes(Encoding.UTF8.GetString(signed).Replace("BN001", "BN002"))
            Assert.False(Xml.Verify(signed))   ' the signer's certificate is not trusted
            WhileTrusted(cert, Sub()
                                   Assert.True(Xml.Verify(signed))
                                   Assert.False(Xml.Verify(tampered))
                               End Sub)
            ' VerifySignature does not look at trust, so it returns 0 here while Verify is False.
            ' It returns 1 for tampered XML, 2 when there is no signature and 3 for Nothing.
            Assert.Equal(0, Xml.VerifySignature(signed))
            ' The instance Verify returns the same 0 code as VerifySignature.
            Assert.Equal(0, New Xml(signed).Verify())
            Assert.Equal(1, Xml.VerifySignature(tampered))
            Assert.Equal(2, Xml.VerifySignature(Encoding.UTF8.GetBytes("<HoSo/>")))
            Assert.Equal(3, Xml.VerifySignature(Nothing))
            Assert.False(Xml.Verify(Nothing))
        End Sub

        <Fact>
        Public Sub XmlGetCertificateReadsTheSigner()
            Dim cert = MakeCertificate("CN=Bac Si A")
            ' The thumbprint must match the certificate that signed the XML.
            Assert.Equal(cert.Thumbprint, Xml.GetCertificate(SignedXml(cert)).Thumbprint)
            ' Unsigned XML and Nothing both give Nothing.
            Assert.Null(Xml.GetCertificate(Encoding.UTF8.GetBytes("<HoSo/>")))
            Assert.Null(Xml.GetCertificate(Nothing))
        End Sub
    End Class
End Namespace
