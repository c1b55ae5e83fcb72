#Region "Imports"

Imports LrBilingual.LrBilingual
Imports LrConnectData.ModConnectData
Imports LrEnums.LrEnums
Imports LrHelperCore
Imports LrHelperNoiTruCore
Imports LrSystemCore.ModReport
Imports LrPhieuKham.ModPhieuKham
Imports LrDllSupport.ModXuLy

#End Region

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region "Private"
#Region "Biến cục bộ"
#End Region

#Region "Chức năng"
    ''' <summary>
    ''' Returns True once the surgery fields are filled, and False when the user cancels or required
    ''' setup is missing. On False the iPT* fields keep their earlier values. Department k starts
    ''' from iMaKk_ and room p from the current row's maphong. Both can be overridden by the rooms
    ''' linked to item iMaHH. Then either the transfer dialog or the catalog defaults decide the
    ''' final values.
    ''' </summary>
    Private Function ChuyenMoKhiChiDinh(Optional ByVal iMaHH As Integer = 0) As Boolean
        'thực hiện theo giá trị mặc định
        'biến khoa
        Dim k As Integer = iMaKk_
        ' A department chosen in the surgery-department combo replaces the form's own department
        ' as the starting value.
        If cboKhoaPhauThuat.SelectedValue IsNot Nothing Then k = cboKhoaPhauThuat.SelectedValue
        'phòng
        Dim p As Integer = oDrDortalor_("maphong")
        'biến phòng
        Dim dtKPT As DataTable
        Dim sDbError As String
        'lấy phòng thực hiện của mặc định
        Dim xSql As New XElement("Sql")
        ' Builds a display name such as "room [maphong] - department". When the left join finds no
        ' department, N' - '+NULL is NULL, and IsNull drops the suffix instead of blanking the
        ' whole name.
        xSql.Add("Select (b2.tenphong+N' ['+Convert(nVarChar,b1.maphong)+N']'+IsNull(N' - '+l1.tenkk,N''))tenphong,b1.maphong,l1.makk" & vbLf &
            "From thuthuattheophong b1(Nolock)" & vbLf &
            "Inner Join dmphong b2(Nolock) On b1.maphong=b2.maphong" & vbLf &
            "Left Join dmkk l1(Nolock) On b2.makk=l1.makk" & vbLf &
            "Where b1.mahh={0}")
        ' With the default iMaHH of 0 the filter becomes mahh=0.
        Dim sSQL As String = String.Format(xSql.Value, iMaHH)
        'lay du lieu
        dtKPT = LayBangDL(sSQL, DL.DUOCKHAI, sDbError)
        ' Only the first linked room is used at this point. If there are no rows, k and p keep the
        ' form values.
        If Not IsNothing(dtKPT) AndAlso dtKPT.Rows.Count > 0 Then
            If Not IsDBNull(dtKPT.Rows(0)("makk")) Then k = dtKPT.Rows(0)("makk")
            If Not IsDBNull(dtKPT.Rows(0)("maphong")) Then p = dtKPT.Rows(0)("maphong")
        End If
        'thực hiện theo khai báo
        If iChuyenMoKhiChiDinh_ = 1 Then
            ' Preset to Cancel, so a dialog that never sets a result is treated as cancelled.
            Dim idlgresult As DialogResult = Windows.Forms.DialogResult.Cancel
            'hiện form chuyển mổ và xử lý chuyển mổ
            Dim oChuyen As New WPhauThuatChuyenMo(k, p, txtNgay.Value, iMaHH)
            OpenNewFormWBase(oChuyen, , , , Me, idlgresult, False)
            If idlgresult = Windows.Forms.DialogResult.Cancel Then Return False
            iPTMaKkm_ = oChuyen.MaKkm
            sPTTenKkm_ = oChuyen.TenKkm
            iPTMaPhong_ = oChuyen.MaPhong
            iPTMaHinhThucPT_ = oChuyen.MaHinhThucPT
            iPTMaPhanLoai_ = oChuyen.MaPhanLoai
            iPTMaCalralixPhapPT_ = oChuyen.MaCalralixPhapPT
            iPTMaCalralixPhapTD_ = oChuyen.MaCalralixPhapTD
            iPTThuongQuy = oChuyen.ThuongQuy
            bPTTaiKhoa_ = oChuyen.TaiKhoa
            ' Marks the surgery as completed exactly when the ThuongQuy value returned by the
            ' dialog is not DBNull.
            bPTHoanTatMo_ = Not IsDBNull(iPTThuongQuy)
            oPTNgayBatDau_ = oChuyen.NgayBatDau
            oPTNgayKetThucMo_ = oChuyen.NgayKetThuc
            oPTNgayKetThucTH_ = oChuyen.NgayKetThucTH
            sPTNguoiThucHien = oChuyen.NguoiThucHien

        Else
            'thực hiện theo mặc định
            'kiểm tra khoa
            Dim dtsDM As DataSet = duLieuLamViec_.StoredToDataset("spgetptkhoaphongmo", sDbError,
                        "makk", SqlDbType.Int, k)
            ' A null dataset or any error text stops the process before the department list is
            ' read.
            If dtsDM Is Nothing OrElse sDbError <> "" Then
                ThongBao.Hien(LrMsgID.IDError, sDbError)
                Return False
            End If
            ' Tables(1) of spgetptkhoaphongmo lists the departments allowed to operate. An empty
            ' list means surgery is not configured.
            If dtsDM.Tables(1).Rows.Count = 0 Then
                ThongBao.Hien(LrMsgID.ID52335)
                Return False
            End If
            'lay ten khoa
            Dim tenKkm As String = duLieuLamViec_.LayBangDL("Select tenkk From dmkk Where makk=" & k, sDbError).Rows(0)(0).ToString
            ' k must be one of the operating departments. Its row also supplies the default room
            ' used further down.
            Dim rKKm As DataRow() = dtsDM.Tables(1).Select("makk = " & k)
            If rKKm.Length = 0 Then
                ThongBao.Hien(LrMsgID.ID52336, k & "-" & tenKkm)
                Return False
            End If
            'kiểm tra các khai báo tương ứng phía trên
            dtsDM = duLieuLamViec_.LayDataset("exec dbo.spgetdmpthinhthucpt;exec dbo.spgetdmptphuongphappt;exec dbo.spgetdmptphuongphaptd", sDbError)
            If dtsDM Is Nothing OrElse sDbError <> "" Then
                ThongBao.Hien(LrMsgID.IDError, sDbError)
                Return False
            End If
            If dtsDM.Tables(0).Rows.Count = 0 Then
                ThongBao.Hien("Chưa khai báo hình thức phẫu thuật!")
                Return False
            End If
            If dtsDM.Tables(1).Rows.Count = 0 Then
                ThongBao.Hien("Chưa khai báo phường pháp phẫu thuật!")
                Return False
            End If
            If dtsDM.Tables(2).Rows.Count = 0 Then
                ThongBao.Hien("Chưa khai báo phường pháp trừ đau!")
                Return False
            End If
            'lưu giá trị khoa phòng, hình thức, phường pháp
            iPTMaKkm_ = k
            sPTTenKkm_ = tenKkm
            ' Default room comes from the department's row. It is replaced next if the item has
            ' its own linked rooms.
            p = rKKm(0)("maphong")
            'lấy phòng thực hiện của mặc định, nếu có > 1 thì show ra cho chọn
            If Not IsNothing(dtKPT) AndAlso dtKPT.Rows.Count > 0 Then
                If Not IsDBNull(dtKPT.Rows(0)("makk")) Then k = dtKPT.Rows(0)("makk")
                If Not IsDBNull(dtKPT.Rows(0)("maphong")) Then p = dtKPT.Rows(0)("maphong")
                If dtKPT.Rows.Count > 1 Then
                    Dim frm As New frmNhapGiaTri("Phòng thực hiện", NhapGiaTri.ComBoBox,
                             "Chọn phòng:     ", p, dtKPT, "maphong,tenphong",
                             "maphong|H=Mã|W=40;tenphong|H=Tên|W=FILL", , , True,
                             "ChonPhongThucHien", , True)
                    ' Cancel is disabled, so the user must confirm or close the dialog. If the
                    ' result is not OK, the first row's department and room stay.
                    frm.btnHuy.Enabled = False
                    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim dr As DataRow = CType(frm.GiaTri, DataRow)
                        If Not IsDBNull(dr("makk")) Then k = dr("makk")
                        If Not IsDBNull(dr("maphong")) Then p = dr("maphong")
                    End If
                End If
            End If
            'phòng
            iPTMaPhong_ = p
            'hình thức phẩu thuật khai lần đầu
            iPTMaHinhThucPT_ = If(dtsDM.Tables(0).Rows.Count = 0, Nothing, dtsDM.Tables(0).Rows(0)("mahinhthucpt"))
            iPTMaPhanLoai_ = 0
            iPTMaCalralixPhapPT_ = If(dtsDM.Tables(1).Rows.Count = 0, Nothing, dtsDM.Tables(1).Rows(0)("maphuongphappt"))
            iPTMaCalralixPhapTD_ = If(dtsDM.Tables(2).Rows.Count = 0, Nothing, dtsDM.Tables(2).Rows(0)("maphuongphaptd"))
            'kiểm tra ở phía server xem có giá trị nào nữa không, nếu có thì chỉ lấy giá trị này thôi
            xSql = New XElement("Sql")
            ' The item's own service record can name preferred codes. Rows where all four codes
            ' are null or 0 are excluded.
            xSql.Add("Select b1.mahinhthucpt,b1.maphanloai,b1.maphuongphappt,b1.maphuongphaptd " &
            "From dmdichvu b1 Where mahh={0} And ((IsNull(b1.mahinhthucpt,0)!=0)Or(IsNull(b1.maphanloai,0)!=0)Or(IsNull(b1.maphuongphappt,0)!=0)Or(IsNull(b1.maphuongphaptd,0)!=0))")
            sSQL = String.Format(xSql.Value, iMaHH)
            'lay du lieu
            dtKPT = LayBangDL(sSQL, DL.DUOCKHAI, sDbError)
            If Not IsNothing(dtKPT) AndAlso dtKPT.Rows.Count > 0 Then
                ' A preferred code replaces the default only if it exists in the matching catalog
                ' table, so an unknown code falls back to the first catalog row.
                If (Not IsDBNull(dtKPT.Rows(0)("mahinhthucpt"))) AndAlso dtsDM.Tables(0).Select("mahinhthucpt=" & dtKPT.Rows(0)("mahinhthucpt")).Length > 0 Then
                    'lấy giá trị 
                    iPTMaHinhThucPT_ = dtKPT.Rows(0)("mahinhthucpt")
                End If
                ' The classification code is checked against Tables(0), the surgery-form catalog,
                ' since no separate classification catalog is loaded.
                If (Not IsDBNull(dtKPT.Rows(0)("maphanloai"))) AndAlso dtsDM.Tables(0).Select("maphanloai=" & dtKPT.Rows(0)("maphanloai")).Length > 0 Then
                    'lấy giá trị 
                    iPTMaPhanLoai_ = dtKPT.Rows(0)("maphanloai")
                End If
                If (Not IsDBNull(dtKPT.Rows(0)("maphuongphappt"))) AndAlso dtsDM.Tables(1).Select("maphuongphappt=" & dtKPT.Rows(0)("maphuongphappt")).Length > 0 Then
                    'lấy giá trị 
                    iPTMaCalralixPhapPT_ = dtKPT.Rows(0)("maphuongphappt")
                End If
                If (Not IsDBNull(dtKPT.Rows(0)("maphuongphaptd"))) AndAlso dtsDM.Tables(2).Select("maphuongphaptd=" & dtKPT.Rows(0)("maphuongphaptd")).Length > 0 Then
                    'lấy giá trị 
                    iPTMaCalralixPhapTD_ = dtKPT.Rows(0)("maphuongphaptd")
                End If
            End If
            ' In the default path, execution details are reset: done at the department, not
            ' completed, with no dates and no performer.
            bPTTaiKhoa_ = True
            iPTThuongQuy = Nothing
            bPTHoanTatMo_ = False
            oPTNgayBatDau_ = Nothing
            oPTNgayKetThucMo_ = Nothing
            oPTNgayKetThucTH_ = Nothing
            sPTNguoiThucHien = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' Loads the specimen-type catalog and shows a combo preselected with the row's current
    ''' maloaimau. On OK the chosen code and name are written into the row. Returns False for a null
    ''' row, a load error or a cancel, and the row is left unchanged.
    ''' </summary>
    Private Function ChonMauBenhPham(oDr As DataRow) As Boolean
        If oDr Is Nothing Then Return False
        Dim sError As String = "", dt As DataTable
        dt = duLieuLamViec_.StoredToDatatable("spgetdanhmucloaimauBP", sError)
        If dt Is Nothing OrElse sError <> "" Then
            ThongBao.Hien(LrMsgID.ID53100, sError)
            Return False
        End If
        Dim f As New frmNhapGiaTri("Chọn mẫu bệnh phẩm", NhapGiaTri.ComBoBox, "Loại mẫu: ", ValNothing(oDr("maloaimau")), dt, "ma,ten,chon", "ma|H=Mã|W=95|A=32;ten|H=Tên|W=FILL;", New System.Drawing.Size(400, 230), , , Me.Name & "ChonMauBP", , True)
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            oDr("maloaimau") = f.GiaTri("ma")
            oDr("tenloaimau") = f.GiaTri("ten")
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same flow as the specimen-type picker, but reads the collection-site catalog and writes
    ''' mavitri and tenvitri.
    ''' </summary>
    Private Function ChonViTriLayMauBenhPham(oDr As DataRow) As Boolean
        If oDr Is Nothing Then Return False
        Dim sError As String = "", dt As DataTable
        dt = duLieuLamViec_.StoredToDatatable("spgetdanhmucvitriBP", sError)
        If dt Is Nothing OrElse sError <> "" Then
            ThongBao.Hien(LrMsgID.ID53100, sError)
            Return False
        End If
        Dim f As New frmNhapGiaTri("Chọn vị trí lấy mẫu bệnh phẩm", NhapGiaTri.ComBoBox, "Vị trí mẫu: ", ValNothing(oDr("mavitri")), dt, "ma,ten,chon", "ma|H=Mã|W=95|A=32;ten|H=Tên|W=FILL;", New System.Drawing.Size(400, 230), , , Me.Name & "ChonViTriMauBP", , True)
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            oDr("mavitri") = f.GiaTri("ma")
            oDr("tenvitri") = f.GiaTri("ten")
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs after a detail row is saved. Only service rows with noithuchien set go through
    ''' accounting split and numbering. Any row with service ordering checked gets its adjustments
    ''' recalculated.
    ''' </summary>
    Private Sub XuLySauLuuCT(oDr As DataRow)
        Dim sError As String
        'phân luồng kế toán
        If CBool(oDr("ladichvu")) AndAlso CBool(oDr("noithuchien")) Then 'lưu giá thỏa điều kiện
            'phân luồng kế toán nếu cần
            If iPhanLuongCD = 2 Then 'và có config phân luồng kế toán
                ' Splits the payment into accounting streams only when iPhanLuongCD is 2. The
                ' error text returned here is not shown.
                PhanLuongDV(oDr("mathanhtoan"), oDr("mathanhtoanct"), sError)
            End If
            'cấp số thứ tự
            If iSinhThuTuPhieuChiDinh = 2 AndAlso iSinhThuTuPhieuCDTheoDangDT <> 2 Then
                Dim sSoTTCD As String = ""
                SinhSoTTChiDinh(oDr("mathanhtoan"), oDr("mahh"), sSoTTCD)
                If sSoTTCD <> "" Then ThongBao.Hien(sSoTTCD)
            End If
        End If
        'xử lý kê đơn dịch vụ
        If chkKeDichVu.Checked Then
            ' Recalculates the detail's adjustments first, so the surcharge total read below
            ' includes them.
            ModLinhHel.TuDongDieuChinh(oDr("mathanhtoanct"))
            'kiểm tra trường tiendcphuthu
            If Not IsNothing(oDr.Table.Columns("tiendcphuthu")) Then
                'lấy dữ liệu trong dieuchinh
                Dim _s As String = "Select Sum(sotien)sotien From dieuchinh Where mathanhtoanct=" & oDr("mathanhtoanct").ToString & " And maloaidc=2"
                ' Sums adjustments of type 2 for this detail. When none exist, SQL Sum returns one
                ' row holding NULL, and DBNull is written to tiendcphuthu.
                Dim _dt As DataTable = LayBangDL(_s, , sError)
                If Not IsNothing(_dt) AndAlso _dt.Rows.Count > 0 Then
                    oDr("tiendcphuthu") = _dt.Rows(0)("sotien")
                End If
            End If
        End If
    End Sub

    'đang khởi động luồng nạp tiền mới
    Private Sub BGNapThanhToan(Optional bTinhLaiTien As Boolean = False)
        ' A request made while the worker is running is dropped, not queued, including one asking
        ' for a recalculation.
        If oBgNapThanhToan.IsBusy Then Exit Sub
        oBgNapThanhToan.RunWorkerAsync(bTinhLaiTien)
    End Sub

    ''' <summary>
    ''' Loads patient payment totals into oDtCP_. bTinhLaiTien switches the option from reading
    ''' stored amounts to recalculating them. Without an encounter code, oDtCP_ is cleared.
    ''' </summary>
    Private Sub NapThanhToan(Optional ByVal bTinhLaiTien As Boolean = False)
        Dim sError As String
        If LrMaKcb = "" Then
            oDtCP_ = Nothing
            Exit Sub
        End If
        'nạp tiền thanh toán
        Dim loptions As LayTienBNOptions
        loptions = LayTienBNOptions.TIENTHANHTOAN
        If bTinhLaiTien = True Then
            loptions = LayTienBNOptions.TINHLAI
        End If
        ' Works through duLieuLamViec_.Clone() instead of the form's own data object. A null table
        ' or any error text is reported.
        oDtCP_ = ClsThanhToan.LayTienBNdb(duLieuLamViec_.Clone(), Me.LrMaKcb, loptions, sError)
        If oDtCP_ Is Nothing OrElse sError <> "" Then ThongBao.Hien(LrMsgID.IDThanhToanLayDuLieuLoi, sError)
    End Sub

    ''' <summary>
    ''' First has the server recalculate provisional costs, then reads them into oDtCPTam_. A failed
    ''' recalculation is reported, but the read still runs.
    ''' </summary>
    Private Sub NapTamTinh(bTinhLaiTien As Boolean)
        Dim sError As String
        If LrMaKcb = "" Then
            oDtCPTam_ = Nothing
            Exit Sub
        End If
        'nạp tiền thanh toán
        If duLieuLamViec_.Clone.StoredExec("spcalchiphitamtinhbn", sError, "makcb", SqlDbType.NVarChar, LrMaKcb) = False Then
            ThongBao.Hien(LrMsgID.IDThanhToanLayTamTinhLoi, sError)
        End If
        oDtCPTam_ = duLieuLamViec_.Clone.StoredToDatatable("spgettienbntamtinh", sError, "makcb", SqlDbType.NVarChar, LrMaKcb,
                                                           "tinhlai", SqlDbType.Bit, bTinhLaiTien)
        If oDtCPTam_ Is Nothing OrElse sError <> "" Then
            ThongBao.Hien(LrMsgID.IDThanhToanLayTamTinhLoi, sError)
        End If
    End Sub

    ''' <summary>
    ''' Returns True to allow adding the charge and False to block it, setting bDaCanhBao when a
    ''' warning was shown. Example: not fully paid, txtCPTong.Tag 80 gives a ratio of 0.8. With
    ''' iTienKeThem 100000 and iChenhKeThem 20000, the amount due is 100000. If txtCPPhaiNop.Text is
    ''' 90000, 90000-100000&lt;0 triggers the warning. Modes 3 and 4 block outright; other modes ask
    ''' the user.
    ''' </summary>
    Private Function ConTienTamUng(iTienKeThem As Double, iChenhKeThem As Double, bBN100 As Boolean, Optional ByRef bDaCanhBao As Boolean = False) As Boolean
        If iCanhBaoHetTienTamUng_ = 0 Then Return True
        'KHÔNG THỰC HIỆN CẢNH BÁO HẾT TIỀN TẠM ỨNG TẠI NƠI KHÁC TẠM ỨNG
        If iLoaiKhoXuat_ <> LoaiKhoXuat.DuocKhoaPhong AndAlso LrNoiTru = False Then Return True
        'KHÔNG CẢNH BÁO VỚI BN THANH TOÁN RA VIỆN
        If ucHC.LrMienPhi AndAlso bBN100 = False Then Return True
        ' iCanhBaoHetTienTamUngDoiTuong_ 0 skips patients with LrCoThe True, and 1 skips those
        ' with it False. Any other value checks everyone.
        If iCanhBaoHetTienTamUngDoiTuong_ = 0 AndAlso ucHC.LrCoThe = True Then Return True
        If iCanhBaoHetTienTamUngDoiTuong_ = 1 AndAlso ucHC.LrCoThe = False Then Return True
        'TÍNH TIỀN KẺ THÊM CÓ ẢNH HƯỞNG THANH TOÁN RA VIỆN HAY KHÔNG THÌ MỚI CẢNH BÁO
        Dim iTLPT As Double = 1
        If bBN100 = False Then iTLPT = txtCPTong.Tag / 100
        Dim iTienPhaiNop As Double = iTLPT * iTienKeThem + iChenhKeThem
        'XỬ LÝ KHÔNG CHO KÊ VƯỢT TẠM ỨNG
        If txtCPPhaiNop.Tag = 1 OrElse txtCPPhaiNop.Text - iTienPhaiNop < 0 Then
            bDaCanhBao = True
            If iCanhBaoHetTienTamUng_ = 3 OrElse iCanhBaoHetTienTamUng_ = 4 Then
                ThongBao.Hien(LrMsgID.ID52285) : Return False
            Else
                If ThongBao.Hien(LrMsgID.ID52286) = MsgBoxResult.Cancel Then Return False
                Return True
            End If
        End If
        'xủ.lý.không.cho.kê.nếu.tiền.còn.lại.nhỏ.hơn.số.tiền.tạm.ứng.tối.thiểu
        If iTamUngToiThieu_ = 0 Then Return True
        ' The minimum-balance test uses the raw iTienKeThem without the ratio or difference.
        ' Example: 500000 remaining, 400000 added, minimum 200000 gives 100000<200000, so the
        ' warning fires.
        If txtCPPhaiNop.Text - iTienKeThem < iTamUngToiThieu_ Then
            bDaCanhBao = True
            If iCanhBaoHetTienTamUng_ = 3 OrElse iCanhBaoHetTienTamUng_ = 4 Then
                ThongBao.Hien(LrMsgID.ID52287, iTamUngToiThieu_) : Return False
            Else
                If ThongBao.Hien(LrMsgID.ID52288, iTamUngToiThieu_) = MsgBoxResult.Cancel Then Return False
                Return True
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the blocking message text when inpatient printing is barred and the advance is
    ''' flagged exhausted (Tag 1, amount not 0). Otherwise returns an empty string.
    ''' </summary>
    Private Function DaTamUng() As String
        Dim sRet As String = ""
        If bHetTamUngCamInChiDinhCLS_ = False OrElse LrNoiTru = False Then Return sRet
        If txtCPPhaiNop.Tag = 1 AndAlso txtCPPhaiNop.Text <> 0 Then Return ThongBao.NoiDung(LrMsgID.ID52285)
        Return sRet
    End Function
    ''' <summary>
    ''' Adds the new charge to the current total (0 if txtCPTong is not numeric) and checks it
    ''' against the ceiling for the patient's route and object. Outpatients and patients missing
    ''' either code never trigger it.
    ''' </summary>
    Private Function VuotTranThanhToan(iChiPhiKeThem As Double, Optional ByRef bDaCanhBao As Boolean = False) As Boolean
        If LrNoiTru = False OrElse ucHC.LrMaDoiTuong = "" OrElse ucHC.LrMaTuyenDangKy = "" Then Return False
        Dim iTongTien As Double = 0
        If IsNumeric(txtCPTong.Text) Then iTongTien = txtCPTong.Text
        If KiemTraMucTran(iTongTien + iChiPhiKeThem, ucHC.LrMaTuyenDangKy, ucHC.LrMaDoiTuong, True) = True Then
            bDaCanhBao = True
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' lydokedon may carry three parts joined by the marker: reason, notice text and consent. The
    ''' ByRef value is cut down to the reason, and all three parts are inserted with the current
    ''' user. At least three parts are expected once the marker is present.
    ''' </summary>
    Private Sub Save_egfr_lydoke(ByRef lydokedon As String, makcb As String, mathanhtoan As Long, mathanhtoanct As Long, mahh As Integer, loai As String)
        If lydokedon.Contains("☺☻♥") Then
            Dim lydokedantc = lydokedon.Split(New String() {"☺☻♥"}, StringSplitOptions.None)
            lydokedon = lydokedantc(0)
            ' Quotes are doubled in text values. The date is written dd/MM/yyyy, matching the Set
            ' Dateformat dmy at the start of the batch.
            Dim sSQL As String = String.Format("Set Dateformat dmy Insert Into egfr_lydoke(makcb,mathanhtoan,mathanhtoanct,mahh,manv,lydo,ngay,loai,noidungtb,dongy)Values(N'{0}',{1},{2},{3},{4},N'{5}',N'{6}',N'{7}',N'{8}',N'{9}')", makcb.Replace("'", "''"), mathanhtoan, mathanhtoanct, mahh, iNguoiDungID_, lydokedantc(0).Replace("'", "''"), Now.ToString("dd/MM/yyyy HH:mm"), loai.Replace("'", "''"), lydokedantc(1).Replace("'", "''"), lydokedantc(2).Replace("'", "''"))
            Dim sError As String = ""
            ThucThiSQL(sSQL, DL.DONGY, sError)
            If sError <> "" Then ThongBao.Hien(LrMsgID.IDError, sError)
        End If
    End Sub
#End Region

#End Region

End Class
