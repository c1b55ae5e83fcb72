Imports System.Text
Imports iTextSharp.text.pdf
Imports PrivoRio.Signatures
Imports Xunit

Namespace Signatures
    ''' <summary>The PDF paths that run without the licence: Sign(PdfReader, ...), Verify, SetPassword.</summary>
    <Collection("Signatures")>
    Public Class SignPdfTests
        ''' <summary>
        ''' Signs through the overload that takes a PdfReader, a one-certificate chain and the
        ''' certificate. It requires a return of 0 and gives back the bytes written to output.
        ''' </summary>
        Private Shared Function Signed(pdf As Byte(), signer As PdfSigner, subject As String) As Byte()
            Dim cert = MakeCertificate(subject)
            Dim output As Byte() = Nothing
            Assert.Equal(0, New Pdf().Sign(New PdfReader(pdf), signer, Chain(cert), cert, output))
            Return output
        End Function

        <Fact>
        Public Sub SignsWithoutVisibleBoxAndVerifies()
            ' SigVisible False signs without a visible box. Verify returns an Integer, so the
            ' expected enum value is converted with CInt.
            Dim output = Signed(MakePdf(), New PdfSigner() With {.SigVisible = False}, "CN=Bac Si A")
            Assert.Equal(CInt(VALIDATE_RESULT.verifySuccess), New Pdf(output).Verify())
        End Sub

        <Fact>
        Public Sub SignsASignedPdfAgainWithVisibleBoxAndBothVerify()
            Dim once = Signed(MakePdf(), New PdfSigner() With {.SigVisible = False}, "CN=Bac Si A")
            ' A Nothing signer signs the already signed bytes a second time.
            Dim twice = Signed(once, Nothing, "CN=Bac Si B")
            Using reader As New PdfReader(twice)
                ' Two signature names show that the first signature survived the second signing.
                Assert.Equal(2, reader.AcroFields.GetSignatureNames().Count)
            End Using
            Assert.Equal(CInt(VALIDATE_RESULT.verifySuccess), New Pdf(twice).Verify())
        End Sub

        <Fact>
        Public Sub VerifyTellsTamperedUnsignedAndBadInput()
            Dim output = Signed(MakePdf(), New PdfSigner() With {.SigVisible = False}, "CN=Bac Si A")
            output(7) = AscW("7"c)   ' the %PDF-1.x header lies inside the signed range
            ' Changing one byte inside the signed range must give verifyFailed, not an exception.
            Assert.Equal(CInt(VALIDATE_RESULT.verifyFailed), New Pdf(output).Verify())
            ' A PDF with no signature gives verifyNotFoundSig, while bytes that are not a PDF, or
            ' a Pdf built with no input, give verifyBadInput.
            Assert.Equal(CInt(VALIDATE_RESULT.verifyNotFoundSig), New Pdf(MakePdf()).Verify())
            Assert.Equal(CInt(VALIDATE_RESULT.verifyBadInput), New Pdf(New Byte() {1, 2, 3}).Verify())
            Assert.Equal(CInt(VALIDATE_RESULT.verifyBadInput), New Pdf().Verify())
        End Sub

        <Fact>
        Public Sub SetPasswordAsksForThePassword()
            Dim output = New Pdf().SetPassword(MakePdf(), "mk123")
            ' Without the password the encrypted output cannot be opened at all.
            Assert.ThrowsAny(Of Exception)(Function() New PdfReader(output))
            ' The same string, as ASCII bytes, opens it, and the single page of MakePdf is still
            ' there.
            Using reader As New PdfReader(output, Encoding.ASCII.GetBytes("mk123"))
                Assert.True(reader.IsEncrypted())
                Assert.Equal(1, reader.NumberOfPages)
            End Using
            ' Input that is not a PDF gives Nothing instead of an exception.
            Assert.Null(New Pdf().SetPassword(New Byte() {1, 2, 3}, "mk123"))
        End Sub
    End Class
End Namespace
