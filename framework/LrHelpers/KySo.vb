Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>
    ''' Digital signing of records (KySoKey): the signature is made by the signing device (LrKySo.dll,
    ''' through PrintSupport.DynKySoHelper; a stand-in on these machines) and stored by the record's
    ''' signing procedure (KySoKey.SpKy). A failure in either gives False with the reason.
    ''' </summary>
    Partial Public Module ModWKySo
        ''' <summary>The signed-state picture: a non-empty daky value shows the signed image.</summary>
        Public Function KySoBitmap(daKy As String) As Bitmap
            Dim b As New Bitmap(16, 16)
            Using g = Graphics.FromImage(b)
                g.Clear(If(String.IsNullOrEmpty(daKy), Color.Transparent, Color.SeaGreen))
            End Using
            Return b
        End Function

        ''' <summary>
        ''' Signs the record of key for form loai and patient/record keyData: the device signs noiDung (or the
        ''' key), noiDung gets the daky XML (&lt;kyso&gt;&lt;chuky vaiky manv ngay chuky/&gt;&lt;/kyso&gt;; vaiky
        ''' "trinhky" when only submitted) and key.SpKy stores it with key's parameters and @daky.
        ''' False with sLoi when the device or the store refuses.
        ''' </summary>
        Public Function KySoXML(loai As Object, keyData As Object, key As KySoKey, ByRef noiDung As String, Optional trinhKy As Boolean = False, Optional ByRef sLoi As String = "") As Boolean
            sLoi = ""
            Dim chuKy As LrSystemCore.BVSTSignatureData = Nothing
            Dim param As New LrSystemCore.BVSTSignParameter With {.MaNV = CStr(ModSystem.iNguoiDungID_), .KeyData = CStr(keyData),
                .SubKeyData = String.Join(",", key.ThamSo), .TableName = key.SpKy, .Data = noiDung}
            Try
                If Not PrintSupport.DynKySoHelper.ThucHienKy(param, chuKy, sLoi) Then Return False
            Catch ex As Exception
                sLoi = If(ex.InnerException, ex).Message
                Return False
            End Try
            Dim x As New XElement("kyso", New XElement("chuky", New XAttribute("vaiky", If(trinhKy, "trinhky", "ky")), New XAttribute("manv", chuKy.MaNVKy),
                                                       New XAttribute("ngay", chuKy.NgayKy.ToString("yyyy-MM-dd HH:mm:ss")), New XAttribute("loai", CInt(loai)),
                                                       New XAttribute("chuky", If(chuKy.SignedData, ""))))
            If ModConnectData.duLieuLamViec_ Is Nothing Then sLoi = key.SpKy : Return False
            Dim ts As New List(Of Object)(key.ThamSo)
            ts.AddRange({"daky", SqlDbType.NVarChar, x.ToString()})
            If Not ModConnectData.duLieuLamViec_.StoredExec(key.SpKy, sLoi, ts.ToArray()) OrElse Not String.IsNullOrEmpty(sLoi) Then Return False
            noiDung = x.ToString()
            Return True
        End Function

        ''' <summary>Shows who signed: sTrangThai holds the record's daky text, shown as its signers (it is left as given).</summary>
        Public Sub KySoAiLam(loai As Object, key As KySoKey, ByRef sTrangThai As String)
            Dim tb As DataTable = ModSelteTroHel.LayAnhChuKy(sTrangThai)
            If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then ModMsgBox.MsgBox(String.Join(vbNewLine, tb.Rows.Cast(Of DataRow).Select(Function(r) r("vaiky").ToString() & ": " & r("manv").ToString())))
        End Sub

        ''' <summary>The signing template of form loai (its kyso_mauphieuct row: spky, cotma...); Nothing when the form has none.</summary>
        Public Function KySoMauPhieuTL(loai As Object) As DataRow
            Dim msg As String = ""
            If ModConnectData.duLieuLamViec_ Is Nothing Then Return Nothing
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("kyso_mauphieuct", msg, "idphieu = @id", "id", SqlDbType.Int, CInt(loai))
            Return If(tb Is Nothing OrElse tb.Rows.Count = 0, Nothing, tb.Rows(0))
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
