Imports CommonComponents.ContentHelper

Namespace CommonPrint
    ''' <summary>Styled text of HTML cells.</summary>
    Public Class PrtTextStyleHelper
        Private Sub New()
        End Sub

        ''' <summary>A TextStyleBox of the HTML text, starting with the font, colours (and Justify, when the style has it) of styleInfo.</summary>
        Public Shared Function HtmlToTextStyleBox(text As String, styleInfo As TextStyleInfo) As TextStyleBox
            Dim box As New TextStyleBox
            If styleInfo IsNot Nothing Then
                If styleInfo.Font IsNot Nothing Then box.Font = styleInfo.Font
                box.ForeColor = styleInfo.ForeColor : box.BackColor = styleInfo.BackColor
                Dim j = styleInfo.GetType().GetProperty("Justify")
                If j IsNot Nothing Then box.Justify = CBool(j.GetValue(styleInfo, Nothing))
            End If
            box.ParseHtmlText(text)
            Return box
        End Function
    End Class

    ''' <summary>QR code images (QRCoder).</summary>
    Public Class QRCodeHelper
        Private Sub New()
        End Sub

        ''' <summary>A QR code of text (error correction M, 10 pixels a module); Nothing for an empty text.</summary>
        Public Shared Function CreateQrCode(text As String) As Image
            If String.IsNullOrEmpty(text) Then Return Nothing
            Using gen As New QRCoder.QRCodeGenerator(), data = gen.CreateQrCode(text, QRCoder.QRCodeGenerator.ECCLevel.M)
                Dim png = New QRCoder.PngByteQRCode(data).GetGraphic(10)
                Using ms As New System.IO.MemoryStream(png)
                    Return New Bitmap(Image.FromStream(ms))
                End Using
            End Using
        End Function
    End Class
End Namespace
