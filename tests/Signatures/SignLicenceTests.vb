Imports PrivoRio.Signatures
Imports Xunit

Namespace Signatures
    ''' <summary>The licence server's stand-in always refuses: every signing entry stops at its check.</summary>
    <Collection("Signatures")>
    Public Class SignLicenceTests
        ''' <summary>
        ''' Assert.Throws(Of Exception) matches the exact type, so an entry that throws a subclass
        ''' of Exception fails here, as does any message that differs.
        ''' </summary>
        Private Shared Sub Refused(message As String, ParamArray entries As Action())
            For Each entry In entries
                Dim e = Assert.Throws(Of Exception)(entry)
                Assert.Equal(message, e.Message)
            Next
        End Sub

        <Fact>
        Public Sub PdfSigningIsRefused()
            Dim cert = MakeCertificate("CN=Bac Si A")
            ' The Pdf gets a well-formed one-page PDF from MakePdf.
            Dim pdf As New Pdf(MakePdf())
            Dim output As Byte() = Nothing
            ' Every Sign overload stops with Data.MissingLicense, including the one given a
            ' certificate and a PdfSigner.
            Refused(Data.MissingLicense,
                    Sub() pdf.Sign(),
                    Sub() pdf.Sign(output),
                    Sub() pdf.Sign(output, "01"),
                    Sub() pdf.Sign(output, cert, New PdfSigner()))
        End Sub

        <Fact>
        Public Sub PdfSignMultiplePagesReportsTheRefusalAsFailure()
            Dim pdf As New Pdf(MakePdf())
            Dim output As Byte() = Nothing
            ' SignMultiplePages reports the refusal as a return code instead of throwing: 5 with a
            ' certificate and a page list, 6 with a Nothing certificate.
            Assert.Equal(5, pdf.SignMultiplePages(output, MakeCertificate("CN=Bac Si A"), New PdfSigner() With {.PagesArray = {1}}))
            Assert.Equal(6, pdf.SignMultiplePages(output, Nothing, New PdfSigner()))
        End Sub

        <Fact>
        Public Sub CmsSigningIsRefused()
            Dim cert = MakeCertificate("CN=Bac Si A")
            Dim cms As New Cms(New Byte() {1, 2, 3})
            Dim output As Byte() = Nothing
            ' The Cms overloads, including SignHash and SignData, all fail with the same message.
            Refused("SE_000",
                    Sub() cms.Sign(),
                    Sub() cms.Sign(output),
                    Sub() cms.Sign(output, "01"),
                    Sub() cms.Sign(output, cert),
                    Sub() cms.SignHash(output, cert),
                    Sub() cms.SignData(output, cert))
        End Sub

        <Fact>
        Public Sub XmlSigningIsRefused()
            Dim cert = MakeCertificate("CN=Bac Si A")
            Dim xml As New Xml(Text.Encoding.UTF8.GetBytes("<HoSo><Id>1</Id></HoSo>"))
            Dim output As Byte() = Nothing
            ' The Xml entries carry their own refusal text, and it is matched exactly.
            Refused("Thấy rồi ý à nha",
                    Sub() xml.Sign(),
                    Sub() xml.Sign(output, New XmlSigner()),
                    Sub() xml.Sign(output, "01", New XmlSigner()),
                    Sub() xml.Sign(output, cert, New XmlSigner()))
        End Sub

        <Fact>
        Public Sub OfficeSigningIsRefused()
            Dim cert = MakeCertificate("CN=Bac Si A")
            Dim office As New Office(New Byte() {1, 2, 3})
            Dim output As Byte() = Nothing
            ' Office uses the same message as Cms.
            Refused("SE_000",
                    Sub() office.Sign(),
                    Sub() office.Sign(output),
                    Sub() office.Sign(output, "01"),
                    Sub() office.Sign(output, cert))
        End Sub
    End Class
End Namespace
