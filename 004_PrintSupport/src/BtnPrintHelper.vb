' Shared helpers that fill a print request's argument object before a document is rendered, and
' that tag a finished document with message texts. PreparePrintParamNeededEventArgs adds default
' parameter values and the unit logo from module-level session values, but never overwrites what
' the caller already put there. InitSignaturePredefInPhoi registers the discharge and payment
' digital-signature definitions. When the argument type also has a public FingerprintPredef
' property, it hands off to MacDinhChuKyVanTayInPhoi for the fingerprint definitions. The event
' arguments are untyped parameters, so every member access on them is late-bound and resolved only
' at run time.
Imports CommonPrint
Imports CommonComponents
Imports LrSystemCore
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModThietLap
Imports System.ComponentModel
Imports LrConnectData.ModConnectData
Imports LrConnectData.ModConnectData.ModDT

Public Class BtnPrintHelper
    ''' <summary>
    ''' The argument must expose Params, Images and SignaturePredef at run time, because it is
    ''' late-bound. A Nothing argument returns without doing anything, but the code does not check
    ''' Params or Images themselves for Nothing.
    ''' </summary>
    Public Shared Sub PreparePrintParamNeededEventArgs(ByVal e)
        If e Is Nothing Then
            Exit Sub
        End If

        Dim Params As Dictionary(Of String, Object) = e.Params
        Dim Images As Dictionary(Of String, Image) = e.Images
        Dim predef As Dictionary(Of String, BVSTSignaturePredef) = e.SignaturePredef

        ' Each key is added only when missing, so a caller that set a value before this runs keeps
        ' its own value. Call this after the caller's own parameters have been filled.
        If Not Params.ContainsKey("manvdn") Then Params.Add("manvdn", iNguoiDungID_)
        If Not Params.ContainsKey("taikhoan") Then Params.Add("taikhoan", sTenDangNhap_)
        If Not Params.ContainsKey("tennvdn") Then Params.Add("tennvdn", sHoTenNguoiDung_)
        ' ToUpper uses the current culture and would throw if the user's full name were Nothing.
        If Not Params.ContainsKey("tennvdnupper") Then Params.Add("tennvdnupper", sHoTenNguoiDung_.ToUpper)
        If Not Params.ContainsKey("dinhdanggia") Then Params.Add("dinhdanggia", iDinhDangGia_)
        If Not Params.ContainsKey("dinhdangsoluong") Then Params.Add("dinhdangsoluong", iDinhDangSoLuong_)
        If Not Params.ContainsKey("dinhdangtien") Then Params.Add("dinhdangtien", iDinhDangThanhTien_)
        ' Now is taken when the parameters are prepared, not when the page actually prints.
        If Not Params.ContainsKey("ngayhientai") Then Params.Add("ngayhientai", Now)
        If Not Params.ContainsKey("tenmaycon") Then Params.Add("tenmaycon", System.Windows.Forms.SystemInformation.ComputerName)
        If Not Params.ContainsKey("soyte") Then Params.Add("soyte", sTenSoYTe_)
        If Not Params.ContainsKey("tendonvi") Then Params.Add("tendonvi", sTenDonVi_)
        If Not Params.ContainsKey("diachidonvi") Then Params.Add("diachidonvi", sDiachiDonVi_)

        ' These defaults make sure a report that references keyinput, idform or idphieu still
        ' finds a key. The value is an empty string or -999 whenever the caller supplied none.
        If Not Params.ContainsKey("keyinput") Then Params.Add("keyinput", "")
        If Not Params.ContainsKey("idform") Then Params.Add("idform", -999)
        If Not Params.ContainsKey("idphieu") Then Params.Add("idphieu", -999)

        ' The logo goes into the image dictionary, not Params, and is added only if the caller has
        ' not supplied its own "logodonvi" image.
        If Not e.Images.ContainsKey("logodonvi") Then
            If Not e.Images.ContainsKey("logodonvi") Then
                e.Images.Add("logodonvi", anhLogoDonVi_)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds nine signature definitions to e.SignaturePredef, then the fingerprint definitions if e
    ''' supports them. In design mode it first loads the signing configuration, so that definitions
    ''' not configured there carry a warning. If SignaturePredef is a Dictionary, as it is in
    ''' PreparePrintParamNeededEventArgs, a second call on the same e fails on the duplicate keys.
    ''' </summary>
    Public Shared Sub InitSignaturePredefInPhoi(e)
        Dim fp As BVSTFingerprintPredef = Nothing
        Dim sign As BVSTSignaturePredef = Nothing
        ' The configuration table is read only in design mode, so normal printing does no database
        ' query here.
        Dim BoTroPhatTrienPhoiInGiay As Boolean = e.ForDesign
        Dim mapSigns As New HashSet(Of String)
        Dim dtb As DataTable = Nothing

        If BoTroPhatTrienPhoiInGiay Then
            Dim sql As String = ""
            ' The sql variable comes back holding text after the call, and the code treats any
            ' non-empty value as an error description and logs it. The table is still used
            ' afterwards if it came back non-Nothing.
            dtb = DboAgent.GetTableByName("kyso_mauphieuct", "idphieu = 14", sql)
            If IsNullOrEmpty(sql) Then

            Else
                Logs.SaveLog("Lỗi khi nạp thiết lập chữ kí ra viện: " & sql)
            End If

            ' Collects the distinct, non-empty cotky column names configured for idphieu 14. Blank
            ' cells are skipped, so they never count as configured.
            If dtb IsNot Nothing AndAlso dtb.Rows.Count > 0 Then
                Dim colky As String = ""
                For Each dtr As DataRow In dtb.Rows
                    colky = dtr("cotky").ToString
                    If IsNullOrEmpty(colky) Then Continue For
                    If Not mapSigns.Contains(colky) Then
                        mapSigns.Add(colky)
                    End If
                Next
            End If
        End If

        ' Every block follows the same pattern. The {makcb} token appears in KeyData and in the
        ' quoted SQLWhere, so keep both in step if the key column changes. TableName plus
        ' ColumnMaNV name the signer column, and ColumnDaKy names the signed flag.
        sign = New BVSTSignaturePredef
        sign.SignatureKey = "Ravien_MaNV"
        sign.SignatureName = "Người lập bảng kê (manv)"
        sign.Description = "Chữ ký của người lập bảng kê trên cửa sổ đăng kí ra viện (manv)"
        sign.KeyData = "{makcb}" ' dangkyravien.makcb
        sign.SubKeyData = ""
        sign.TableName = "dangkyravien"
        sign.ColumnMaNV = "manv" ' người kí
        sign.ColumnDaKy = "daky"
        sign.SQLWhere = "makcb = '{makcb}'"
        sign.ProcNapDuLieuKy = "spgetkysoravienXML"
        sign.DuLieuKy = BVSTSignaturePredef.DuLieuKys.NapTuProcNapDuLieuKy
        sign.AiDuocKy = BVSTSignaturePredef.AiDuocKys.ChiNvLapPhieu
        ' A warning is set only in design mode, and only when the table was loaded but lacks this
        ' column. For example, with configured rows "manv" and "mabs", only manvkybangke below
        ' gets a warning. A loaded but empty table warns for all three. If the table failed to
        ' load (dtb is Nothing), none of them warn.
        If BoTroPhatTrienPhoiInGiay AndAlso dtb IsNot Nothing AndAlso Not mapSigns.Contains("manv") Then
            sign.ObsoleteMsg = "Chữ kí của manv không được khai báo trong thiết lập kí số của mẫu phiếu RaVien." & vbNewLine & "(Ở ra viện kí bằng chữ kí nào thì mới dùng chữ kí đó)"
        End If
        ' The dictionary key is the display label, and it differs from SignatureKey.
        e.SignaturePredef.Add("NguoiLapBangKe (Ravien - manv)", sign)

        sign = New BVSTSignaturePredef
        sign.SignatureKey = "Ravien_MaBS"
        sign.SignatureName = "BS cho ra viện (mabs)"
        sign.Description = "Chữ ký của bác sĩ cho ra viện (mabs)"
        sign.KeyData = "{makcb}" ' dangkyravien.makcb
        sign.SubKeyData = ""
        sign.TableName = "dangkyravien"
        sign.ColumnMaNV = "mabs" ' người kí
        sign.ColumnDaKy = "daky"
        sign.SQLWhere = "makcb = '{makcb}'"
        sign.ProcNapDuLieuKy = "spgetkysoravienXML"
        sign.DuLieuKy = BVSTSignaturePredef.DuLieuKys.NapTuProcNapDuLieuKy
        sign.AiDuocKy = BVSTSignaturePredef.AiDuocKys.ChiNvLapPhieu
        If BoTroPhatTrienPhoiInGiay AndAlso dtb IsNot Nothing AndAlso Not mapSigns.Contains("mabs") Then
            sign.ObsoleteMsg = "Chữ kí của mabs không được khai báo trong thiết lập kí số của mẫu phiếu RaVien." & vbNewLine & "(Ở ra viện kí bằng chữ kí nào thì mới dùng chữ kí đó)"
        End If
        e.SignaturePredef.Add("BacSyChoRaVien (Ravien - mabs)", sign)

        sign = New BVSTSignaturePredef
        sign.SignatureKey = "Ravien_MaNVKyBangKe"
        sign.SignatureName = "Người kí bảng kê (manvkybangke)"
        sign.Description = "Chữ ký của người kí bảng kê (manvkybangke)"
        sign.KeyData = "{makcb}" ' dangkyravien.makcb
        sign.SubKeyData = ""
        sign.TableName = "dangkyravien"
        sign.ColumnMaNV = "manvkybangke" ' người kí
        sign.ColumnDaKy = "daky"
        sign.SQLWhere = "makcb = '{makcb}'"
        sign.ProcNapDuLieuKy = "spgetkysoravienXML"
        sign.DuLieuKy = BVSTSignaturePredef.DuLieuKys.NapTuProcNapDuLieuKy
        sign.AiDuocKy = BVSTSignaturePredef.AiDuocKys.ChiNvLapPhieu
        If BoTroPhatTrienPhoiInGiay AndAlso dtb IsNot Nothing AndAlso Not mapSigns.Contains("manvkybangke") Then
            sign.ObsoleteMsg = "Chữ kí của manvkybangke không được khai báo trong thiết lập kí số của mẫu phiếu RaVien." & vbNewLine & "(Ở ra viện kí bằng chữ kí nào thì mới dùng chữ kí đó)"
        End If
        e.SignaturePredef.Add("NguoiKyBangKe (Ravien - manvkybangke)", sign)

        ' Unlike the three definitions above, thutruong and truongkhoa are never checked against
        ' the configuration, so they never carry a warning.
        sign = New BVSTSignaturePredef
        sign.SignatureKey = "Ravien_ThuTruong"
        sign.SignatureName = "Thủ trưởng (thutruong)"
        sign.Description = "Chữ ký của thủ trưởng (thutruong) kí trên cửa sổ Đăng ký ra viện"
        sign.KeyData = "{makcb}" ' dangkyravien.makcb
        sign.SubKeyData = ""
        sign.TableName = "dangkyravien"
        sign.ColumnMaNV = "thutruong" ' người kí
        sign.ColumnDaKy = "daky"
        sign.SQLWhere = "makcb = '{makcb}'"
        sign.ProcNapDuLieuKy = "spgetkysoravienXML"
        sign.DuLieuKy = BVSTSignaturePredef.DuLieuKys.NapTuProcNapDuLieuKy
        sign.AiDuocKy = BVSTSignaturePredef.AiDuocKys.ChiNvLapPhieu
        e.SignaturePredef.Add("ThuTruong (Ravien - thutruong)", sign)

        sign = New BVSTSignaturePredef
        sign.SignatureKey = "Ravien_TruongKhoa"
        sign.SignatureName = "Trưởng khoa (truongkhoa)"
        sign.Description = "Chữ ký của trưởng khoa (truongkhoa) kí trên cửa sổ Đăng ký ra viện"
        sign.KeyData = "{makcb}" ' dangkyravien.makcb
        sign.SubKeyData = ""
        sign.TableName = "dangkyravien"
        sign.ColumnMaNV = "truongkhoa" ' người kí
        sign.ColumnDaKy = "daky"
        sign.SQLWhere = "makcb = '{makcb}'"
        sign.ProcNapDuLieuKy = "spgetkysoravienXML"
        sign.DuLieuKy = BVSTSignaturePredef.DuLieuKys.NapTuProcNapDuLieuKy
        sign.AiDuocKy = BVSTSignaturePredef.AiDuocKys.ChiNvLapPhieu
        e.SignaturePredef.Add("TruongKhoa (Ravien - truongkhoa)", sign)

        ' Reads the signer from the khoaravien table through its own loading procedure, while
        ' keeping the same makcb key.
        sign = New BVSTSignaturePredef
        sign.SignatureKey = "KhoaRaVien"
        sign.SignatureName = "Khóa ra viện"
        sign.Description = "Người khóa ra viện trên cửa sổ Thanh toán ra viện"
        sign.KeyData = "{makcb}" ' dangkyravien.makcb
        sign.SubKeyData = ""
        sign.TableName = "khoaravien"
        sign.ColumnMaNV = "manv" ' người kí
        sign.ColumnDaKy = "daky"
        sign.SQLWhere = "makcb = '{makcb}'"
        sign.ProcNapDuLieuKy = "spgetkysokhoaravienXML"
        sign.DuLieuKy = BVSTSignaturePredef.DuLieuKys.NapTuProcNapDuLieuKy
        sign.AiDuocKy = BVSTSignaturePredef.AiDuocKys.ChiNvLapPhieu
        e.SignaturePredef.Add("NguoiKhoaRaVien (KhoaRaVien - manv)", sign)

        ' Uses the thanhtoanrv table and its own loading procedure for the accountant's signature.
        sign = New BVSTSignaturePredef
        sign.SignatureKey = "ThanhToanRV"
        sign.SignatureName = "Kế toán"
        sign.Description = "Chữ ký của kế toán ký trên cửa sổ Thanh toán ra viện"
        sign.KeyData = "{makcb}" ' dangkyravien.makcb
        sign.SubKeyData = ""
        sign.TableName = "thanhtoanrv"
        sign.ColumnMaNV = "manv" ' người kí
        sign.ColumnDaKy = "daky"
        sign.SQLWhere = "makcb = '{makcb}'"
        sign.ProcNapDuLieuKy = "spgetkysothanhtoanrvXML"
        sign.DuLieuKy = BVSTSignaturePredef.DuLieuKys.NapTuProcNapDuLieuKy
        sign.AiDuocKy = BVSTSignaturePredef.AiDuocKys.ChiNvLapPhieu
        e.SignaturePredef.Add("ChuKyKeToan (ThanhToanRV)", sign)

        ' This and the next definition are templates. Their ColumnMaNV is the literal
        ' "_TrinhKy_xxx", signing is disallowed, and IsPredefined is False. They set no
        ' ProcNapDuLieuKy or DuLieuKy, so those keep the class defaults.
        sign = New BVSTSignaturePredef
        sign.SignatureKey = "ChuKyTrinhKyRV"
        sign.SignatureName = "Mẫu chữ ký trình ký ra viện"
        sign.Description = "Chữ ký trình ký ở cửa sổ đăng ký ra viện (tự sửa lại SignatureKey, SignatureName, Description và ColumnMaNV theo trường hợp tương ứng)"
        sign.KeyData = "{makcb}" ' dangkyravien.makcb
        sign.SubKeyData = ""
        sign.TableName = "dangkyravien"
        sign.ColumnMaNV = "_TrinhKy_xxx" ' người kí
        sign.ColumnDaKy = "daky"
        sign.SQLWhere = "makcb = '{makcb}'"
        sign.AiDuocKy = BVSTSignaturePredef.AiDuocKys.KhongChoPhepKy
        sign.IsPredefined = False
        e.SignaturePredef.Add("ChuKyTrinhKyRV (Mẫu chữ kí trình kí ở ra viện)", sign)

        sign = New BVSTSignaturePredef
        sign.SignatureKey = "ChuKyTrinhKyTT"
        sign.SignatureName = "Mẫu chữ ký trình ký thanh toán"
        sign.Description = "Chữ ký trình ký ở cửa sổ thanh toán ra viện (tự sửa lại SignatureKey, SignatureName, Description và ColumnMaNV theo trường hợp tương ứng)"
        sign.KeyData = "{makcb}" ' dangkyravien.makcb
        sign.SubKeyData = ""
        sign.TableName = "thanhtoanrv"
        sign.ColumnMaNV = "_TrinhKy_xxx" ' người kí
        sign.ColumnDaKy = "daky"
        sign.SQLWhere = "makcb = '{makcb}'"
        sign.AiDuocKy = BVSTSignaturePredef.AiDuocKys.KhongChoPhepKy
        sign.IsPredefined = False
        e.SignaturePredef.Add("ChuKyTrinhKyTT (Mẫu chữ kí trình kí ở thanh toán)", sign)

        ' Reflection checks for a public instance FingerprintPredef property first. Argument types
        ' without it are skipped, because the late-bound e.FingerprintPredef calls would otherwise
        ' fail at run time.
        If e.GetType.GetProperty("FingerprintPredef", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public) IsNot Nothing Then
            MacDinhChuKyVanTayInPhoi(e)
        End If
    End Sub

    ''' <summary>
    ''' Throws when doc is Nothing. Only the first message is stored, so later calls on the same
    ''' document are ignored rather than replacing it.
    ''' </summary>
    Public Shared Sub SetDocMsgText(ByVal doc As CommonPrint.PrtDocument, ByVal txtMsg As String)
        If doc Is Nothing Then
            Throw New Exception("PrtDocument Nothing.")
        End If
        If Not doc.ExtendedProperties.ContainsKey(PrtDocExProperties.Msg) Then
            doc.ExtendedProperties.Add(PrtDocExProperties.Msg, txtMsg)
        End If
    End Sub

    ''' <summary>
    ''' Same first-value-wins rule as SetDocMsgText, applied to the Alert extended property.
    ''' </summary>
    Public Shared Sub SetDocAlertText(ByVal doc As CommonPrint.PrtDocument, ByVal txtAlert As String)
        If doc Is Nothing Then
            Throw New Exception("PrtDocument Nothing.")
        End If
        If Not doc.ExtendedProperties.ContainsKey(PrtDocExProperties.Alert) Then
            doc.ExtendedProperties.Add(PrtDocExProperties.Alert, txtAlert)
        End If
    End Sub

    ''' <summary>
    ''' Called only through InitSignaturePredefInPhoi, after the FingerprintPredef check has passed.
    ''' </summary>
    Private Shared Sub MacDinhChuKyVanTayInPhoi(ByVal e)
        Dim fp As BVSTFingerprintPredef = Nothing

        ' SignKey "14" matches the idphieu filter used for the signing configuration above.
        ' RepSignKey pairs it with the "Ravien" name.
        fp = New BVSTFingerprintPredef
        fp.SignKey = "14"
        fp.RepSignKey = "Ravien"
        fp.SignName = "Vân tay ra viện"
        fp.Description = "Chữ kí vân tay của bệnh nhân kí trên cửa sổ Đăng kí ra viện"
        fp.KeyData = "{makcb}" ' dangkyravien.makcb
        fp.SubKeyData = ""
        fp.AiDuocKy = BVSTSignaturePredef.AiDuocKys.KhongChoPhepKy
        fp.IsPredefined = True
        e.FingerprintPredef.Add("VanTayRaVien (Vân tay của bệnh nhân kí trên cửa sổ Đăng kí ra viện)", fp)

        fp = New BVSTFingerprintPredef
        fp.SignKey = "77"
        fp.RepSignKey = "ThanhToanRV"
        fp.SignName = "Vân tay thanh toán"
        fp.Description = "Chữ kí vân tay của bệnh nhân kí trên cửa sổ Thanh toán"
        fp.KeyData = "{makcb}" ' dangkyravien.makcb
        fp.SubKeyData = ""
        fp.AiDuocKy = BVSTSignaturePredef.AiDuocKys.KhongChoPhepKy
        fp.IsPredefined = True
        e.FingerprintPredef.Add("VanTayThanhToan (Vân tay của bệnh nhân kí trên cửa sổ Thanh toán)", fp)

        ' The combined definition has an empty SignKey and lists both pairs in RepSignKey as one
        ' comma-separated string. A single fingerprint entry therefore covers either the discharge
        ' window or the payment window.
        fp = New BVSTFingerprintPredef
        fp.SignKey = ""
        fp.RepSignKey = "14, Ravien, 77, ThanhToanRV"
        fp.SignName = "Vân tay ra viện / thanh toán"
        fp.Description = "Chữ kí vân tay của bệnh nhân kí trên cửa sổ Ra viện / cửa sổ Thanh toán"
        fp.KeyData = "{makcb}" ' dangkyravien.makcb
        fp.SubKeyData = ""
        fp.AiDuocKy = BVSTSignaturePredef.AiDuocKys.KhongChoPhepKy
        fp.IsPredefined = True
        e.FingerprintPredef.Add("VanTayRVTT (Vân tay của bệnh nhân kí trên cửa sổ Ra viện / Thanh toán)", fp)
    End Sub


    ''' <summary>
    ''' A private constructor prevents instances, so the class is used only through its shared
    ''' members.
    ''' </summary>
    Private Sub New()
    End Sub

End Class
