Imports System.Security.Cryptography.X509Certificates
Imports PrivoRio.Signatures
Imports Xunit

Namespace Signatures
    ''' <summary>CertificateHandle's lookups over CurrentUser\My and its reading of the subject.</summary>
    <Collection("Signatures")>
    Public Class SignCertificateTests
        <Fact>
        Public Sub FindsTheCertificateBySerialInTheStore()
            Dim cert = MakeCertificate("CN=Bac Si A")
            Dim handle As New CertificateHandle()
            Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
            ' The real CurrentUser\My store is opened for writing, and the Finally block takes the
            ' certificate out again even when an assertion fails.
            store.Open(OpenFlags.ReadWrite)
            Try
                Assert.False(handle.CheckStoreContainCert(cert))
                store.Add(cert)
                Dim serial = cert.GetSerialNumberString()
                ' All three serial lookups must return the same certificate. The overload with a
                ' code sets it to 1 when it finds one.
                Assert.Equal(cert.Thumbprint, handle.GetCertificateBySerial(serial).Thumbprint)
                Assert.Equal(cert.Thumbprint, handle.GetCertificate(serial).Thumbprint)
                Dim code As Integer
                Assert.Equal(cert.Thumbprint, handle.GetCertificate(serial, code).Thumbprint)
                Assert.Equal(1, code)
                Assert.True(handle.CheckStoreContainCert(cert))
                Assert.Null(handle.GetCertificateBySerial("0badc0de"))
                Assert.Null(handle.GetCertificateBySerial(""))
                Assert.Null(handle.GetCertificate(New List(Of String), code, CertificateHandle.LANGUAGE_VI))
            Finally
                store.Remove(cert)
                store.Close()
            End Try
            ' After removal the store check is False again. ClearPINCache returns False for a
            ' certificate that is not in the store and for Nothing.
            Assert.False(handle.CheckStoreContainCert(cert))
            Assert.False(handle.ClearPINCache(cert))
            Assert.False(handle.ClearPINCache(CType(Nothing, X509Certificate2)))
        End Sub

        <Fact>
        Public Sub ReadsPersonalIdAndPassportFromTheSubject()
            Dim personalId As String = Nothing, taxNumber As String = Nothing, passport As String = Nothing
            Dim handle As New CertificateHandle()
            ' The digits after "CMND:" in the UID become personalId, and taxNumber is left
            ' Nothing.
            handle.GetPersonalID(MakeCertificate("CN=Nguyen Van A, UID=CMND:012345678"), personalId, taxNumber, passport)
            Assert.Equal("012345678", personalId)
            Assert.Null(taxNumber)
            ' The OU value after its prefix becomes passport. personalId comes back Nothing even
            ' though the previous call set it, so each call resets the outputs it does not find.
            handle.GetPersonalID(MakeCertificate("CN=Nguyen Van A, OU=TOI_TGKDMS_HC:B1234567"), personalId, taxNumber, passport)
            Assert.Equal("B1234567", passport)
            Assert.Null(personalId)
        End Sub

        <Fact>
        Public Sub CryptoOpensOnlyAnExistingKeyContainer()
            Dim handle As IntPtr = IntPtr.Zero
            ' With flags 0, opening a container that does not exist fails. It uses the same
            ' provider type as the CspParameters below.
            Assert.False(Crypto.CryptAcquireContext(handle, "LrSignTestMissing", Nothing, 1, 0))
            Dim key As New System.Security.Cryptography.RSACryptoServiceProvider(New System.Security.Cryptography.CspParameters(1, Nothing, "LrSignTest"))
            Try
                key.ExportParameters(False)   ' the container is written once its key exists
                Assert.True(Crypto.CryptAcquireContext(handle, "LrSignTest", Nothing, 1, 0))
                ' Setting the signature PIN to Nothing succeeds on a handle that was opened this
                ' way, and the handle must then be released.
                Assert.True(Crypto.CryptSetProvParam(handle, Crypto.CryptContextParameters.PP_SIGNATURE_PIN, Nothing, 0))
                Assert.True(Crypto.CryptReleaseContext(handle, 0))
            Finally
                ' Turning off persistence before Clear deletes the key container, so the next run
                ' finds "LrSignTest" missing again.
                key.PersistKeyInCsp = False
                key.Clear()
            End Try
        End Sub
    End Class
End Namespace
