Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO

Namespace CommonComponents
    ''' <summary>Image helpers of the print layer: copies, file formats and rotation.</summary>
    Public NotInheritable Class ImageUlt
        Private Sub New()
        End Sub

        ''' <summary>An independent copy of the image (same format).</summary>
        Public Shared Function CloneImage(ByVal img As Image) As Image
            If img Is Nothing Then Return Nothing
            Return CType(img.Clone(), Image)
        End Function

        ''' <summary>
        ''' A window icon made from the bitmap. The icon holds its own copy, so the handle GetHicon makes is freed here
        ''' (through Windows' DestroyIcon, which Mono lacks).
        ''' </summary>
        Public Shared Function IconFromBitmap(ByVal bmp As Bitmap) As Icon
            Dim hIcon As IntPtr = bmp.GetHicon()
            Try
                Using tmp = Icon.FromHandle(hIcon)
                    Return CType(tmp.Clone(), Icon)
                End Using
            Finally
                If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcon)
            End Try
        End Function
        Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

        ''' <summary>The file format of the image; an image made in memory counts as Bmp.</summary>
        Public Shared Function GetImageFormat(ByVal img As Image) As ImageFormat
            If img Is Nothing Then Return ImageFormat.Bmp
            Dim g = img.RawFormat.Guid
            For Each f In {ImageFormat.Png, ImageFormat.Jpeg, ImageFormat.Gif, ImageFormat.Tiff, ImageFormat.Icon, ImageFormat.Emf, ImageFormat.Wmf, ImageFormat.Exif}
                If f.Guid = g Then Return f
            Next
            Return ImageFormat.Bmp
        End Function

        ''' <summary>The image re-encoded in the given format; the image itself when no encoder exists for it.</summary>
        Public Shared Function ChangeImageFormat(ByVal img As Image, ByVal format As ImageFormat) As Image
            If img Is Nothing OrElse format Is Nothing OrElse img.RawFormat.Guid = format.Guid Then Return img
            If Not ImageCodecInfo.GetImageEncoders().Any(Function(c) c.FormatID = format.Guid) Then Return img
            Dim ms As New MemoryStream()
            img.Save(ms, format)
            ms.Position = 0
            ' The stream stays open: GDI+ reads the image from it.
            Return Image.FromStream(ms)
        End Function

        ''' <summary>
        ''' The image turned by angle degrees (clockwise) about its centre. With fitCanvas the canvas grows to hold
        ''' the whole turned image, otherwise it keeps the image's size and the corners are cut.
        ''' </summary>
        Public Shared Function RotateImage(ByVal img As Image, ByVal angle As Single, ByVal fitCanvas As Boolean) As Image
            If img Is Nothing OrElse angle Mod 360 = 0 Then Return img
            Dim w As Single = img.Width, h As Single = img.Height
            If fitCanvas Then
                Dim rad = angle * Math.PI / 180
                Dim c = Math.Abs(Math.Cos(rad)), s = Math.Abs(Math.Sin(rad))
                w = CSng(img.Width * c + img.Height * s)
                h = CSng(img.Width * s + img.Height * c)
            End If
            Dim result As New Bitmap(Math.Max(1, CInt(Math.Ceiling(w))), Math.Max(1, CInt(Math.Ceiling(h))))
            Using g = Graphics.FromImage(result)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.TranslateTransform(result.Width / 2.0F, result.Height / 2.0F)
                g.RotateTransform(angle)
                g.DrawImage(img, -img.Width / 2.0F, -img.Height / 2.0F, img.Width, img.Height)
            End Using
            Return result
        End Function
    End Class

    Partial Public NotInheritable Class ComUlt
        Private Sub New()
        End Sub

        ''' <summary>A copy of the image drawn with the given opacity (0 = transparent, 1 = opaque).</summary>
        Public Shared Function SetImageOpacity(ByVal img As Image, ByVal opacity As Single) As Image
            If img Is Nothing Then Return Nothing
            Dim result As New Bitmap(img.Width, img.Height)
            Using g = Graphics.FromImage(result), attr As New ImageAttributes()
                attr.SetColorMatrix(New ColorMatrix() With {.Matrix33 = opacity})
                g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, attr)
            End Using
            Return result
        End Function
    End Class

    Public NotInheritable Class JsonHelper
        Private Sub New()
        End Sub

        ''' <summary>The text escaped for use inside a JSON string literal (without the quotes).</summary>
        Public Shared Function Escape(ByVal text As String) As String
            Dim quoted = Newtonsoft.Json.JsonConvert.ToString(If(text, ""))
            Return quoted.Substring(1, quoted.Length - 2)
        End Function
    End Class
End Namespace
