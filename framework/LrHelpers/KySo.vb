Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>
    ''' Digital signing of records (KySoKey). The signing device is not on these machines: a signing
    ''' call returns False with the reason in its error text, and nothing is written.
    ''' </summary>
    Partial Public Module ModWKySo
        Public Const ThietBiKySoKhongCo As String = "Không có thiết bị ký số."

        ''' <summary>The signed-state picture: a non-empty daky value shows the signed image.</summary>
        Public Function KySoBitmap(daKy As String) As Bitmap
            Dim b As New Bitmap(16, 16)
            Using g = Graphics.FromImage(b)
                g.Clear(If(String.IsNullOrEmpty(daKy), Color.Transparent, Color.SeaGreen))
            End Using
            Return b
        End Function

        ''' <summary>Signs the record of key (template loai, patient/record keyData) as XML; False with sLoi when not signed.</summary>
        Public Function KySoXML(loai As Object, keyData As Object, key As KySoKey, ByRef noiDung As String, Optional trinhKy As Boolean = False, Optional ByRef sLoi As String = "") As Boolean
            sLoi = ThietBiKySoKhongCo
            Return False
        End Function

        ''' <summary>Who signed the record of key: sTrangThai gets the daky text ("" when unsigned).</summary>
        Public Sub KySoAiLam(loai As Object, key As KySoKey, ByRef sTrangThai As String)
            sTrangThai = ""
        End Sub

        ''' <summary>The signing template (kyso_mauphieuct rows) of form loai.</summary>
        Public Function KySoMauPhieuTL(loai As Object) As DataTable
            Dim msg As String = ""
            Return ModConnectData.duLieuLamViec_.LayBangTheoTen("kyso_mauphieuct", msg, "idphieu = " & CInt(loai))
        End Function

        ''' <summary>True when the record keyData of form loai has been submitted for signing.</summary>
        Public Function DaTrinh(loai As Object, keyData As String) As Boolean
            Return False
        End Function

        ''' <summary>The (name, SqlDbType, value) triples of the key columns cotMa ("a,b") of row; Nothing when one is missing.</summary>
        Public Function KySoKhoiTaoThamSo(row As DataRow, cotMa As String) As Object()
            If row Is Nothing Then Return Nothing
            Dim lst As New List(Of Object)
            For Each c In cotMa.Split({","c, ";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) x.Trim())
                If Not row.Table.Columns.Contains(c) Then Return Nothing
                Dim t As SqlDbType = If(row.Table.Columns(c).DataType Is GetType(String), SqlDbType.NVarChar, If(row.Table.Columns(c).DataType Is GetType(Long), SqlDbType.BigInt, SqlDbType.Int))
                lst.AddRange({c, t, row(c)})
            Next
            Return lst.ToArray()
        End Function

        ''' <summary>Adds the signed-state column "daky_img" (KySoBitmap of daky) to tb.</summary>
        Public Sub KySoTrangThai(tb As DataTable, loai As Object, Optional hienThongBao As Boolean = False)
            If tb Is Nothing OrElse Not tb.Columns.Contains("daky") Then Return
            If Not tb.Columns.Contains("daky_img") Then tb.Columns.Add("daky_img", GetType(Image))
            For Each r As DataRow In tb.Rows
                r("daky_img") = KySoBitmap(r("daky").ToString())
            Next
        End Sub

        ''' <summary>The signed marks of daKy that belong to the prefix ("dutru|..." entries).</summary>
        Public Function DinhDanhChuoiDaKy(daKy As String, tienTo As String) As String
            If String.IsNullOrEmpty(daKy) Then Return ""
            Return String.Join(";", daKy.Split(";"c).Where(Function(s) s.StartsWith(tienTo & "|")))
        End Function

        ''' <summary>Only the author (iMaNV) may change a record; otherwise False, telling the user when asked.</summary>
        Public Function DuocPhepLam(iMaNV As Object, sSoPhieu As String, Optional bThongBao As Boolean = True, Optional ByRef sMsg As String = "") As Boolean
            If iMaNV Is Nothing OrElse IsDBNull(iMaNV) OrElse CInt(iMaNV) = ModSystem.iNguoiDungID_ Then Return True
            sMsg = sSoPhieu
            Return False
        End Function
    End Module

End Namespace
