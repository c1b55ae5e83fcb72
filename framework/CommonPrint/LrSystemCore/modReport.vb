Imports System.Xml.Linq

Namespace LrSystemCore
    ''' <summary>Session values and data calls of the legacy reports, and the signatures (ListCK) the next print shows.</summary>
    Partial Public Module modReport
        ''' <summary>The database a call names; the program has one connection, the working database, which serves them all.</summary>
        Public Enum DL
            DuLieuLamViec = 0
            LamViec = 0
            SQL = 1
            Thuoc = 2
            DUOCKHAI = 3
            DONGY = 4
        End Enum

        ''' <summary>Signatures of the print being prepared, by signature cell name.</summary>
        Public ListCK As Dictionary(Of String, Dictionary(Of String, Object))
        Public TenDangNhap As String = Environment.UserName
        Public idNguoiDung As Integer
        Public TenMayCon As String = Environment.MachineName

        ''' <summary>Reads a "daky" value: ';'-separated XML pieces, each one signature; its attributes and child elements
        ''' are the values, its key is the attribute/element "cotky" (else "key", else the element name).</summary>
        Public Function AddSignInfo(daky As Object) As Dictionary(Of String, Dictionary(Of String, Object))
            Dim res As New Dictionary(Of String, Dictionary(Of String, Object))
            For Each piece In If(daky, "").ToString().Split(";"c).Select(Function(s) s.Trim()).Where(Function(s) s.StartsWith("<"))
                Dim x As XElement
                Try
                    x = XElement.Parse(piece)
                Catch ex As Xml.XmlException
                    Continue For
                End Try
                Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                For Each a In x.Attributes() : d(a.Name.LocalName) = a.Value : Next
                For Each e In x.Elements() : d(e.Name.LocalName) = e.Value : Next
                Dim key = If(d.ContainsKey("cotky"), CStr(d("cotky")), If(d.ContainsKey("key"), CStr(d("key")), x.Name.LocalName))
                res(key) = d
            Next
            Return res
        End Function

        ''' <summary>The signature image of a ListCK entry ("anhky": base64 image), Nothing when absent.</summary>
        Public Function InforSignImage(ck As Dictionary(Of String, Object)) As Bitmap
            Dim v As Object = Nothing
            If ck Is Nothing OrElse Not ck.TryGetValue("anhky", v) OrElse String.IsNullOrEmpty(CStr(v)) Then Return Nothing
            Try
                Using ms As New IO.MemoryStream(Convert.FromBase64String(CStr(v)))
                    Return New Bitmap(Image.FromStream(ms))
                End Using
            Catch ex As FormatException
                Return Nothing
            End Try
        End Function

        ''' <summary>Vietnamese text without accents ("Đơn giá" → "Don gia").</summary>
        Public Function chuyenthanhkhongdau(s As String) As String
            If s Is Nothing Then Return ""
            Dim n = s.Replace("đ", "d").Replace("Đ", "D").Normalize(Text.NormalizationForm.FormD)
            Return New String(n.Where(Function(c) Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> Globalization.UnicodeCategory.NonSpacingMark).ToArray()).Normalize(Text.NormalizationForm.FormC)
        End Function

        ''' <summary>
        ''' Writes the changes of tbl (rows added, edited, deleted) back to the table that sql selects from, on the
        ''' working database; sLoi gets the error text. False on error.
        ''' </summary>
        Public Function CnDLServer(ByRef tbl As DataTable, ByVal sql As String, Optional ByVal kieu As DL = DL.DuLieuLamViec, Optional ByVal sKhoa As String = "",
                                   Optional ByRef sLoi As String = "", Optional ByVal acceptChanges As Boolean = True) As Boolean
            If ModConnectData.duLieuLamViec_ Is Nothing OrElse tbl Is Nothing Then Return False
            Return ModConnectData.duLieuLamViec_.CNDLServer(tbl, sql, sLoi, acceptChanges) AndAlso String.IsNullOrEmpty(sLoi)
        End Function

        ''' <summary>The rows of sql on the working database (Nothing with msg on error).</summary>
        Public Function LayBangDL(sql As String, kieu As DL, ByRef msg As String) As DataTable
            If ModConnectData.duLieuLamViec_ Is Nothing Then msg = "duLieuLamViec_ Nothing." : Return Nothing
            Return ModConnectData.duLieuLamViec_.LayBangDL(sql, msg)
        End Function

        Public Function ThucThiSQL(sql As String, Optional kieu As DL = DL.DuLieuLamViec, Optional ByRef msg As String = "") As Boolean
            If ModConnectData.duLieuLamViec_ Is Nothing Then msg = "duLieuLamViec_ Nothing." : Return False
            Return ModConnectData.duLieuLamViec_.ThucThiSQL(sql, msg)
        End Function

        ''' <summary>Writes the print's text cells as JSON to JsonPrint\&lt;name&gt;.json beside the program.</summary>
        Public Sub ExportJsonPrint(obj As clsPrint)
            If obj Is Nothing Then Return
            Dim dir = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "JsonPrint")
            IO.Directory.CreateDirectory(dir)
            Dim rows = obj.P.SelectMany(Function(p) p.P).SelectMany(Function(pp) pp.TDT.Concat(pp.TDB0).Concat(pp.ND0).Concat(pp.TDD)).
                Select(Function(r) If(r.C, {}).Select(Function(c) If(c.ND, "")).ToArray()).ToArray()
            Dim json = New Web.Script.Serialization.JavaScriptSerializer With {.MaxJsonLength = Integer.MaxValue}.Serialize(New With {.name = obj.Name, .text = obj.Text, .makcb = obj.signCA.maKCB, .rows = rows})
            IO.File.WriteAllText(IO.Path.Combine(dir, obj.Name & ".json"), json)
        End Sub
    End Module

    ''' <summary>Signing information attached to a print.</summary>
    Public Class SignCAInfo
        Public maKCB As String = ""
    End Class

    Partial Public Class clsPrint
        Public signCA As New SignCAInfo
    End Class

    ''' <summary>The legacy preview of a clsPrint (its Tag); shows it through Converter (set by the print layer).</summary>
    Public Class frmXemIn
        Inherits CommonPrint.frmPrintPreview
        ''' <summary>Turns a clsPrint into a document to show (PrintSupport sets it to PrtDocumentConverter.ClsPrintToPrintDocument).</summary>
        Public Shared Property Converter As Func(Of clsPrint, CommonPrint.PrtDocument)

        Public Sub New()
            AddHandler Load, AddressOf frmXemIn_Load
        End Sub

        Protected Sub frmXemIn_Load(sender As Object, e As EventArgs)
            Dim rpt = TryCast(Tag, clsPrint)
            If rpt IsNot Nothing AndAlso Converter IsNot Nothing AndAlso sender IsNot Nothing Then Document = Converter(rpt)
        End Sub
    End Class

    ''' <summary>A signature done on a device or service (LrKySo).</summary>
    Public Interface IBVSTSignatureData
        Property MaNVKy As String
        Property TenNhanVienKy As String
        Property NgayKy As DateTime
        ''' <summary>Who did what (audit text shown by LrHelpers' ModJalnolioHel).</summary>
        Property AiLam As String
        Property SignImage As Image
    End Interface

    ''' <summary>A fingerprint signature of a patient (LrKyVanTay).</summary>
    Public Interface IBVSTFingerprintData
        Property MaNVKy As String
        Property TenNhanVienKy As String
        Property NguoiKy As String
        Property TenNgonTay As String
        Property NgayKy As DateTime
        Property AiLam As String
        Property FingerprintImage As Image
    End Interface

    Public Class BVSTSignatureData
        Implements IBVSTSignatureData
        Public Property MaNVKy As String = "" Implements IBVSTSignatureData.MaNVKy
        Public Property TenNhanVienKy As String = "" Implements IBVSTSignatureData.TenNhanVienKy
        Public Property NgayKy As DateTime Implements IBVSTSignatureData.NgayKy
        Public Property AiLam As String = "" Implements IBVSTSignatureData.AiLam
        Public Property SignImage As Image Implements IBVSTSignatureData.SignImage
        Public Property SerialNumber As String = ""
        ''' <summary>The signed data (base64).</summary>
        Public Property SignedData As String = ""
    End Class

    ''' <summary>What is to be signed.</summary>
    Public Class BVSTSignParameter
        Public Property MaNV As String = ""
        Public Property KeyData As String = ""
        Public Property SubKeyData As String = ""
        Public Property TableName As String = ""
        Public Property Data As String = ""
    End Class

    Public Class BVSTUnsignParameter
        Public Property MaNV As String = ""
        Public Property KeyData As String = ""
        Public Property SubKeyData As String = ""
        Public Property TableName As String = ""
    End Class
End Namespace
