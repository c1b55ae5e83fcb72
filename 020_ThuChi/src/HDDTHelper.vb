' The e-invoice (HDDT) helper the cashier's invoice forms use (frmXuatHoaDon, frmDieuChinhHoaDon; 021 uses them too).
' The invoice service itself is outside: its address is the setting [HDDT] Url of LrSystem30.ini
' (on this machine the stand-in stubs/Hddt, which answers each invoice with a number).
Imports System.Net
Imports System.Text
Imports LrSystemCore

Namespace Global.HDDTHelper

    ''' <summary>The screen the invoice form is opened from.</summary>
    Public Enum NoiSuDungs
        NULL = 0
        ThuChi = 1
        ThuChiKhac = 2
        ChoThanhToan = 3
    End Enum

    ''' <summary>The kind of slip the invoice is issued for.</summary>
    Public Enum NoiGoiCSHDs
        ChiPhi = 0
        UongThuoc = 1
        ThuChi = 2
        ThuNhaThuoc = 3
        ThuKhac = 4
    End Enum

    Public Module ModHDDT
        ''' <summary>Sends one invoice (its slip row as XML) to the e-invoice service; the number it answers, "" with msg on failure.
        ''' loai: "" to issue, "dieuchinh" / "thaythe" for an adjustment / replacement.</summary>
        Public Function GuiHoaDon(ByVal phieu As DataRow, ByVal loai As String, ByRef msg As String) As String
            msg = ""
            Dim url = mIni_.ReadString("Url", "", "HDDT")
            If String.IsNullOrEmpty(url) Then
                msg = "Chưa thiết lập địa chỉ dịch vụ hóa đơn điện tử ([HDDT] Url)."
                Return ""
            End If
            Dim tb = phieu.Table.Clone()
            tb.ImportRow(phieu)
            If String.IsNullOrEmpty(tb.TableName) Then tb.TableName = "hoadon"
            Dim xml As New IO.StringWriter()
            tb.WriteXml(xml)
            Try
                Using wc As New WebClient With {.Encoding = Encoding.UTF8}
                    wc.Headers(HttpRequestHeader.ContentType) = "application/xml; charset=utf-8"
                    Dim ans = wc.UploadString(If(String.IsNullOrEmpty(loai), url, url & If(url.Contains("?"), "&", "?") & "loai=" & loai), xml.ToString())
                    Dim m = RegularExpressions.Regex.Match(ans, """sohoadon""\s*:\s*""([^""]*)""")
                    If m.Success Then Return m.Groups(1).Value
                    msg = "Dịch vụ hóa đơn điện tử trả lời không có số hóa đơn: " & ans
                End Using
            Catch ex As Exception
                msg = ex.Message
            End Try
            Return ""
        End Function

        ''' <summary>Issues (or adjusts / replaces) the invoice of the slip mathuchi of table tbName and writes its number back
        ''' to the slip (sohdthue, ngayhdthue, guilenthue, manvthue). False with msg when the slip is missing, already sent
        ''' (for a first issue) or the service refuses.</summary>
        Public Function XuatHoaDon(ByVal db As ConnectData, ByVal tbName As String, ByVal maThuChi As Integer, ByVal loai As String, ByRef msg As String) As Boolean
            Dim tb = db.LayBangThamSo("SELECT * FROM " & tbName & " WHERE mathuchi = @mathuchi", msg, "mathuchi", SqlDbType.Int, maThuChi)
            If Not String.IsNullOrEmpty(msg) Then Return False
            If tb Is Nothing OrElse tb.Rows.Count = 0 Then
                msg = "Không tìm thấy phiếu " & maThuChi & "."
                Return False
            End If
            Dim r = tb.Rows(0)
            Dim daGui = tb.Columns.Contains("guilenthue") AndAlso CBool(ModGiapSys.IsDBNull(r("guilenthue"), False))
            If String.IsNullOrEmpty(loai) AndAlso daGui Then Return True
            If Not String.IsNullOrEmpty(loai) AndAlso Not daGui Then
                msg = "Phiếu chưa xuất hóa đơn điện tử."
                Return False
            End If
            Dim so = GuiHoaDon(r, loai, msg)
            If String.IsNullOrEmpty(so) Then Return False
            For Each kv In {New KeyValuePair(Of String, Object)("sohdthue", so), New KeyValuePair(Of String, Object)("ngayhdthue", Date.Now),
                            New KeyValuePair(Of String, Object)("guilenthue", True), New KeyValuePair(Of String, Object)("manvthue", iNguoiDungID_)}
                If tb.Columns.Contains(kv.Key) Then r(kv.Key) = kv.Value
            Next
            tb.TableName = tbName
            Return db.CNDatatable(tb, tbName, msg)
        End Function
    End Module

End Namespace
