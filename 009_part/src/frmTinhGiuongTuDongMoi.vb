Imports LrSystemCore
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ModBatBuoc
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModKeyEvent
Imports LrSystemCore.F
Imports LrSystemCore.ModLocBien
Imports LrSystemCore.ThongBao
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModSystem
Imports LrSystemCore.Linh_ModPhanQuyen
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.ModHieuHel
Imports LrHelperCore.ModLinhHel
Imports LrHelperCore.ClsThanhToan
Imports LrHelperCore.TinhTienBNOptions
Imports LrSystemCore.ModDongBoLuoi
Imports LrHelperCore

''' <summary>
''' Loads one registration's bed/room assignment periods and the bed-charge lines already billed,
''' and generates the missing daily bed-charge lines for the selected period. NapTinhToan fills
''' three tables from one stored procedure and binds the period grid. Entering a period row sets rXP
''' and filters the charge grid to that period; entering a charge cell sets rCP. btnAuto builds new
''' header and detail rows in memory, writes headers first and details second, then recalculates the
''' patient's totals and reloads. Edits and deletions of charge lines pass through KiemTraDortalor
''' before anything is written.
''' </summary>
Public Class frmTinhGiuongTuDongMoi
    ''' <summary>The patient's state as ModHieuHel.TrangThai gives it: 0 while nothing is paid (still in hospital).</summary>
    Private Enum TrangThai
        NhapVien = 0
    End Enum
    ''' <summary>
    ''' rBN is row 0 of the patient table. rXP and rCP are the current period row and the current
    ''' charge row. NapTinhToan clears rXP and rCP and the grid events set them again, so the button
    ''' handlers exit while either is still Nothing.
    ''' </summary>
    Private rBN, rXP, rCP As DataRow
    ''' <summary>
    ''' Set by CurrentCellDirtyStateChanged and cleared in dgvCP_RowValidated, so a row is saved
    ''' only after one of its cells was actually edited.
    ''' </summary>
    Private DirtyStateChanged As Boolean
    Private tblBN, tblXP, tblCP As DataTable
    ''' <summary>
    ''' Column layout for the period grid. Entries are separated by ';', and each field name is
    ''' followed by '|'-separated options such as its header text. The decimal places of the number
    ''' formats are built by turning iDinhDangSoLuong_ or iDinhDangGia_ spaces into '#'; for
    ''' example, iDinhDangGia_ = 2 gives "###,###,###,##0.##". The same array is passed to
    ''' LayDinhDangLuoi, DinhDangLuoi and CapNhatDinhDang.
    ''' </summary>
    Dim sDinhDangXP_() As String = {";tungay|H=Từ ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|Z|A=32;denngay|H=Đến ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|Z|A=32;songay|H=SN|I=0|F=###,###,###,##0." + Space(iDinhDangSoLuong_).Replace(" ", "#") + "|R|W=45|Z|A=64|T=Số ngày;tenkk|H=Khoa|I=0|R|W=200|Z|A=0;tenphong|H=Phòng|I=0|R|W=120|A=0;sogiuong|H=Giường|I=0|R|W=80|A=0;tenhh|H=Dịch vụ tiền giường|I=0|R|W=320|A=0;dongia|H=Đơn giá|I=0|F=###,###,###,##0." + Space(iDinhDangGia_).Replace(" ", "#") + "|R|W=95|A=64;ngayvk|H=Ngày vào khoa|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=32;benhnhan|H=BN|I=0|R|W=30|A=32|T=Bệnh nhân hay thân nhân?;", "", "", ""}
    ''' <summary>
    ''' Charge grid layout. The first element lists the visible columns plus the hidden code columns
    ''' manv, makhoan and mahh. The second element holds lookup definitions for tennv, maview,
    ''' tenhh, tenkhoan and ghichu, separated by [$]: the source query, the controls filled and the
    ''' fields copied. The two service lookups run spgettienichdichvu with a {0} placeholder, and
    ''' dgvCP_CellEnter sets the parameter text and row filter for those cells.
    ''' </summary>
    Dim sDinhDangCP_() As String = {";sophieu|H=Số phiếu|I=0|R|W=90|A=0;ngay|H=Ngày YL|I=0|F=dd/MM/yyyy HH:mm|W=110|A=32;ngaythyl|H=Ngày CĐTH|I=0|F=dd/MM/yyyy HH:mm|W=110|A=32;tennv|H=Bác sĩ điều trị|I=7|W=200|A=0;maview|H=Mã dịch vụ|I=7|W=100|A=0|T=Mã dịch vụ;tenhh|H=Tên dịch vụ|I=7|W=300|A=0;tendonvitinh|H=ĐVT|I=0|R|W=50|A=32;soluong|H=SL|I=0|F=###,###,###,##0.##|W=45|A=64|T=Số lượng;dongia|H=Đơn giá|I=0|F=###,###,###,##0.##|R|W=90|A=64;tyle|H=TL|I=0|F=##0.##|B|W=35|A=64|T=Tỷ lệ;thanhtien|H=Thành tiền|I=0|F=###,###,###,##0.##|R|W=95|A=64;tenkhoan|H=Khoản thanh toán|I=7|W=150|A=0;ghichu|H=Ghi chú|I=7|W=155|A=0;" _
                                            + "manv|H=dgvcmanv|I=0|V=0|R|W=5|A=0;" _
                                            + "makhoan|H=dgvcmakhoan|I=0|V=0|R|W=5|A=0;" _
                                            + "mahh|H=dgvcmahh|I=0|V=0|R|W=5|A=0;", "tennv[@][|]LrCauLenhNguon[:]select manv,tennv from dmnhanvien where machuyenmon=1[|]LrCotGiaTri[:]manv[|]LrCotHienThi[:]tennv[|]LrCotTimKiem[:]manv,tennv[|]LrDinhDangTieuDe[:]manv|H=Tên|W=50;tennv|H=Tên|W=250[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmnhanvien[|]LrTenDieuKhien[:]dgvcmanv,dgvctennv[|]LrTenTruongDuLieu[:]manv,tennv[$]" _
                                            + "maview[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}[|]LrCotTimKiem[:]maview[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên dịch vụ|W=FILL;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=###,###,###,##0.##;tienchenh|H=Chênh|W=100|A=64|F=###,###,###,##0.##;tenloaipttt|H=Loại PTTT|W=120;[|]LrHienTieuDe[:]1[|]LrKichThuocLuoi[:]{Width=900, Height=133}[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmdichvu,dmdonvitinh,tienchenhdichvu[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,tenhh,tendonvitinh," _
                                            + "dongia,noithuchien,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu[|]LrTenTruongDungLai[:]ghichu[|]LrTenTruongBatDau[:]maview[|]LrTuDinhKichThuoc[:]0[$]" _
                                            + "tenhh[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}[|]LrCotTimKiem[:]tenhh[|]LrCotTimKiemEn[:]tenhh[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên dịch vụ|W=FILL;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=###,###,###,##0.##;tienchenh|H=Chênh|W=100|A=64|F=###,###,###,##0.##;tenloaipttt|H=Loại PTTT|W=120;[|]LrHienTieuDe[:]1[|]LrKichThuocLuoi[:]{Width=900, Height=133}[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmdichvu,dmdonvitinh,tienchenhdichvu[|]LrTenDieu" _
                                            + "Khien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,tenhh,tendonvitinh,dongia,noithuchien,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu[|]LrTenTruongDungLai[:]ghichu[|]LrTenTruongBatDau[:]maview[|]LrTuDinhKichThuoc[:]0[$]" _
                                            + "tenkhoan[@][|]LrCauLenhNguon[:]select makhoan,tenkhoan,maloaik from dmkhoan b1 where exists(select top 1 1 from dmkhoannhom s1 where s1.makhoan=b1.makhoan and exists(select top 1 1 from dmloaidichvu where maloaidichvu=s1.maloaidichvu and matldv=7))[|]LrCotGiaTri[:]makhoan[|]LrCotHienThi[:]tenkhoan[|]LrCotTimKiem[:]makhoan,tenkhoan[|]LrDinhDangTieuDe[:]makhoan|H=Tên|W=40;tenkhoan|H=Tên|W=250[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmkhoan[|]LrTenDieuKhien[:]dgvcmakhoan,dgvctenkhoan,dgvcmaloaik" _
                                            + "[|]LrTenTruongDuLieu[:]makhoan,tenkhoan,maloaik[$]" _
                                            + "ghichu[@][|]LrBatBuoc[:]0[|]LrCauLenhNguon[:]spgetdmghichudv @danhmuc = '0,2'[|]LrCotGiaTri[:]tendaydu[|]LrCotHienThi[:]tendaydu[|]LrCotTimKiem[:]tengotat,tendaydu[|]LrCotTimKiemEn[:]tengotat,tendaydu[|]LrDinhDangTieuDe[:]tengotat|H=Mã|W=50;tendaydu|H=Tên|W=FILL;[|]LrKhoaBoSung[:]02[|]LrKichThuocLuoi[:]{Width=350, Height=133}[|]LrNhapTuDo[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmgotat,dmghichudichvu[|]LrTenDieu" _
                                            + "Khien[:]dgvcghichu[|]LrTenTruongDuLieu[:]ghichu[|]LrTenTruongGoc[:]tendaydu[|]LrTenTruongBatDau[:]ghichu[|]LrTuDinhKichThuoc[:]0[|]LrTimDungTruoc[:]1[$]", "", ""}

    ''' <summary>
    ''' The code is kept in both Text and Tag. Tag holds the last confirmed code, and Text is reset
    ''' to it on Validated or when an Enter lookup finds nothing. Data is first loaded in the Shown
    ''' handler, not here.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String)
        InitializeComponent()
        txtmakcb.Text = sMaKcb
        txtmakcb.Tag = sMaKcb
    End Sub
    Private Sub NapTinhToan()
        Cursor = Cursors.WaitCursor
        ' The old current rows belong to tables that are about to be replaced, so they are cleared
        ' until the grid events pick rows from the new tables.
        rXP = Nothing : rCP = Nothing
        ' Cell positions are remembered before rebinding, because a new DataSource resets the
        ' selection; they are restored at the end.
        Dim iRowXP As Integer = -1
        Dim iColXP As Integer = -1
        If Not IsNothing(dgvXP.CurrentCell) Then
            iRowXP = dgvXP.CurrentCell.RowIndex : iColXP = dgvXP.CurrentCell.ColumnIndex
        End If
        Dim iRowCP As Integer = -1
        Dim iColCP As Integer = -1
        If Not IsNothing(dgvCP.CurrentCell) Then
            iRowCP = dgvCP.CurrentCell.RowIndex : iColCP = dgvCP.CurrentCell.ColumnIndex
        End If
        '
        Dim sLenh As String = ""
        ' The procedure returns table 0 for assignment periods, table 1 for charge lines and table
        ' 2 for the patient. Table 2 needs at least one row, or Rows(0) throws.
        Dim tblAll As DataSet = duLieuLamViec_.StoredToDataset("getallxepphonggiuong", sLenh, "makcb", SqlDbType.NVarChar, txtmakcb.Text)
        tblBN = tblAll.Tables(2)
        rBN = tblBN.Rows(0)
        txthoten.Text = rBN.Item("hoten").ToString.Trim
        txttenphai.Text = rBN.Item("tenphai").ToString.Trim
        '
        tblXP = tblAll.Tables(0)
        tblCP = tblAll.Tables(1)
        DinhDangLuoi(dgvXP, tblXP, sDinhDangXP_)
        ' dgvCP is not rebound here; it gets the filtered view of the new tblCP in dgvXP_RowEnter
        ' when the period grid enters a row.
        dgvXP.DataSource = tblXP
        '
        If iRowXP <> -1 AndAlso iRowXP >= dgvXP.RowCount Then iRowXP = dgvXP.RowCount - 1
        If iRowXP <> -1 AndAlso iRowXP < dgvXP.RowCount Then dgvXP.CurrentCell = dgvXP.Item(iColXP, iRowXP)
        ' dgvCP's row count reflects the filter set for the restored period row.
        If iRowCP <> -1 AndAlso iRowCP >= dgvCP.RowCount Then iRowCP = dgvCP.RowCount - 1
        If iRowCP <> -1 AndAlso iRowCP < dgvCP.RowCount Then dgvCP.CurrentCell = dgvCP.Item(iColCP, iRowCP)
        Cursor = Cursors.Default
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.F4 : btnEdit.PerformClick() : Return True
            Case Keys.F6 : btnAuto.PerformClick() : Return True
            Case Keys.F8 : btnDelete.PerformClick() : Return True
            Case Keys.Escape : btnClose.PerformClick() : Return True
            ' Enter turns a partial registration code into a full one by checking candidate codes
            ' against dangky.
            Case Keys.Enter
                Dim sWHERE As String = "", tblTEMX As DataTable
                ' A code of 8 characters or fewer is treated as digits only. It is combined, after
                ' LocBien formatting, with the two-digit prefix of each of the last three years.
                ' Lengths 9 and above 10 keep the typed two-character prefix as one candidate and
                ' also try the three year prefixes on the rest. Exactly 10 characters is used as
                ' typed.
                If txtmakcb.Text.Length <= 8 Then
                    For iNam As Integer = Now.Year - 2 To Now.Year
                        If sWHERE.Length > 0 Then sWHERE &= " Union All "
                        sWHERE &= "Select N'" & iNam.ToString.Substring(2) & LocBien(txtmakcb.Text, Kieu.So, "", "00000000") & "' makcb"
                    Next
                ElseIf txtmakcb.Text.Length <> 10 Then
                    sWHERE = "Select N'" & txtmakcb.Text.Substring(0, 2).Replace("'", "''") & LocBien(txtmakcb.Text.Substring(2), Kieu.So, "", "00000000") & "' makcb"
                    For iNam As Integer = Now.Year - 2 To Now.Year
                        sWHERE &= " Union All Select N'" & iNam.ToString.Substring(2) & LocBien(txtmakcb.Text.Substring(2), Kieu.So, "", "00000000") & "' makcb"
                    Next
                Else
                    sWHERE = "Select N'" & txtmakcb.Text.Replace("'", "''") & "' makcb"
                End If
                ' Of all candidates, the one with the latest ngaydk wins. On success it becomes
                ' the new Tag and Text and the form reloads; otherwise the typed text is
                ' discarded.
                tblTEMX = duLieuLamViec_.LayBangDL("Select Top 1 makcb From dangky Where makcb=Any(" & sWHERE & ") Order By ngaydk Desc")
                If Not IsNothing(tblTEMX) AndAlso tblTEMX.Rows.Count > 0 Then
                    txtmakcb.Tag = tblTEMX.Rows(0).Item("makcb").ToString
                    txtmakcb.Text = txtmakcb.Tag
                    NapTinhToan()
                Else
                    txtmakcb.Text = txtmakcb.Tag
                End If
                Return True
            ' Ctrl+F12 edits the layout of whichever grid holds the active control. It is saved
            ' under form name + "_" + grid name, the same key the Shown handler reads.
            Case Keys.Control Or Keys.F12
                If LayDieuKhienLuoi(ActiveControl) Is dgvXP Then
                    CapNhatDinhDang(dgvXP, tblXP, Me.Name & "_" & dgvXP.Name, sDinhDangXP_)
                ElseIf LayDieuKhienLuoi(ActiveControl) Is dgvCP Then
                    CapNhatDinhDang(dgvCP, tblCP, Me.Name & "_" & dgvCP.Name, sDinhDangCP_)
                End If
                Return True
            Case Else
                ' Other keys go to NhapNgayGio for the two charge date columns, which returns True
                ' when it handled the key.
                If NhapNgayGio(keyData, ActiveControl, , "dgvcngay", "dgvcngaythyl") Then Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    ''' <summary>
    ''' Runs every check a charge line must pass before it is changed (bXoa False) or deleted (bXoa
    ''' True). The patient must be in state 0 (this fails silently), the line must be unsigned (daky
    ''' empty), and the operator rule must pass. After those come the procedure checks. For each
    ''' StoredExecReturn call, a non-empty sMsg is an execution error shown with 51002. Element 0 of
    ''' the result is the first listed output, used as a message number; nonzero refuses.
    ''' </summary>
    Private Function KiemTraDortalor(ByVal r As DataRow, ByVal bXoa As Boolean) As Boolean
        Dim sMaKcb As String = rBN("makcb").ToString, iMaDT As Integer = CInt(rBN("madoituong").ToString)
        Dim iTrangThai As TrangThai = ModHieuHel.TrangThai(sMaKcb, iMaDT)
        If iTrangThai <> TrangThai.NhapVien Then Return False
        '
        If r.Item("daky").ToString <> "" Then
            Hien(53093)
            Return False
        End If
        ' maailam is the line's recorded operator, passed with the slip number to DuocPhepLam.
        Dim iMaNV As Integer = ValNothing(r.Item("maailam")), sSoPhieu As String = r.Item("sophieu").ToString
        If Not DuocPhepLam(iMaNV, sSoPhieu) Then Return False
        '
        Dim sMsg As String = ""
        Dim sREVXD() As Object
        sREVXD = duLieuLamViec_.StoredExecReturn("spchkdakhoaylenh", sMsg, New String() {"thongbao1", "4", "thongbao2", "4000", "thongbao3", "4"}, _
                                                "mathanhtoan", SqlDbType.BigInt, r.Item("mathanhtoan"), "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "", "thongbao3", SqlDbType.Int, 0)
        If sMsg <> "" Then
            Hien(51002, sMsg)
            Return False
        ElseIf sREVXD(0) <> 0 Then
            Hien(sREVXD(0), sREVXD(1), sREVXD(2))
            Return False
        End If
        '
        If bXoa Then
            sREVXD = duLieuLamViec_.StoredExecReturn("spchkdahoichanylenh", sMsg, New String() {"thongbao1", "8"}, _
                "makcb", SqlDbType.NVarChar, r.Item("makcb"), "mathanhtoan", SqlDbType.BigInt, r.Item("mathanhtoan"), "thongbao1", SqlDbType.Int, 0)
            If sMsg <> "" Then
                Hien(51002, sMsg)
                Return False
            ElseIf sREVXD(0) <> 0 Then
                Hien(sREVXD(0))
                Return False
            End If
        End If
        '
        sREVXD = duLieuLamViec_.StoredExecReturn("spchkttchitiet", sMsg, New String() {"thongbao1", "8", "thongbao2", "4000", "thongbao3", "4000", "thongbao4", "4000", "thongbao5", "8"}, _
                                         "thaotac", SqlDbType.Int, 2, "thuoc", SqlDbType.Int, KieuKe.TuChon, "makcb", SqlDbType.NVarChar, r.Item("makcb"), _
                                         "mathanhtoan", SqlDbType.Int, r.Item("mathanhtoan"), _
                                         "mathanhtoanct", SqlDbType.BigInt, r.Item("mathanhtoanct"), _
                                         "mahh", SqlDbType.Int, r.Item("mahh"), _
                                         "soluong", SqlDbType.Decimal, r.Item("soluong"), _
                                         "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "", "thongbao3", SqlDbType.NVarChar, "", "thongbao4", SqlDbType.NVarChar, "", "thongbao5", SqlDbType.Int, 0)
        Cursor = Cursors.Default
        If sMsg <> "" Then
            Hien(51002, sMsg)
            Return False
        ElseIf sREVXD(0) <> 0 Then
            ' For the detail check, a nonzero message is only a warning: the change is blocked
            ' only if the user answers Cancel.
            Return Hien(sREVXD(0), sREVXD(1), sREVXD(2), sREVXD(3)) <> DialogResult.Cancel
        End If
        '
        Return True
    End Function
    ''' <summary>
    ''' Anyone may act when neither digital signing (iSuDungKySo_ = 1) nor bAiLamNguoiDoSua_ is on,
    ''' when the line has no recorded operator (0), or when the operator is the current user.
    ''' Otherwise message 52216 with the slip number is shown, or only returned in sMsg when
    ''' bThongBao is False.
    ''' </summary>
    Private Function DuocPhepLam(ByVal iMaNV As Integer, ByVal sSoPhieu As String, Optional ByVal bThongBao As Boolean = True, Optional ByRef sMsg As String = "") As Boolean
        If Not (iSuDungKySo_ = 1 OrElse bAiLamNguoiDoSua_) OrElse iMaNV = 0 OrElse iMaNV = iNguoiDungID_ Then Return True
        If bThongBao Then
            Hien(52216, sSoPhieu)
        Else
            sMsg = NoiDung(52216, sSoPhieu)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Deletes one charge line and appends its trail text to sLuuVet only on success. Order: the
    ''' checks, delete permission on the current period's ward (rXP, also in Ctrl bulk mode),
    ''' removal of related data, then spdelthanhtoanct.
    ''' </summary>
    Private Function XoaCT(ByVal r As DataRow, ByRef sLuuVet As String) As Boolean
        If Not KiemTraDortalor(r, True) Then Return False
        If Not CheckQuyen(LoaiQuyen.ToDieuTri, "ToDieuTri", ChucNang.Xoa, , , rXP.Item("makk"), , , rXP.Item("madonnguyen").ToString) Then Return False
        ' Xóa dữ liệu liên quan
        Dim sError As String = ""
        If Not ClsThanhToan.XoaDuLieuLienQuanCt(r.Item("makcb"), r.Item("mathanhtoanct"), sError) Then
            Hien(51002, sError)
            Return False
        End If
        '
        Dim sMsg As String = ""
        Dim sREV() As Object
        sREV = duLieuLamViec_.StoredExecReturn("spdelthanhtoanct", sMsg, New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                               "makcb", SqlDbType.NVarChar, r.Item("makcb"), "mathanhtoan", SqlDbType.Int, r.Item("mathanhtoan"), _
                                                "mathanhtoanct", SqlDbType.Int, r.Item("mathanhtoanct"), "mahh", SqlDbType.Int, r.Item("mahh"), _
                                                "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")
        If sMsg <> "" Then
            Hien(51002, sMsg)
            Return False
        ElseIf sREV(0) <> 0 Then
            Hien(sREV(0), sREV(1))
            Return False
        End If
        ' The trail text is taken while the row is in the Deleted state, before AcceptChanges
        ' removes it from tblCP.
        r.Delete()
        sLuuVet &= IIf(sLuuVet.Length > 0, vbCrLf, "") & LayDuLieuLuuVet(r, "tiền giường")
        r.AcceptChanges()
        Return True
    End Function
    ''' <summary>
    ''' Returns how many wards share the given day, used as the divisor of that day's bed quantity.
    ''' It counts distinct makk among treatment records dated ngay. If earlier records exist and the
    ''' latest earlier ward (highest gio) is not among that day's wards, it adds one. For example,
    ''' the day in wards A and B with ward C before gives 3, so quantity 1/3 → 0.33; with A before
    ''' it gives 2. With no records that day the loop never runs, so any earlier record yields 1.
    ''' The result is never below 1.
    ''' </summary>
    Private Function TinhTheoKhoa(ByVal tblC As DataTable, ByVal ngay As String) As Integer
        Dim iSoLuong As Integer = 0
        Dim rCurrent() As DataRow = tblC.Select("ngay='" & ngay & "'", "gio Asc")
        If rCurrent.Length > 0 Then
            Dim tblCurrent As DataTable = rCurrent.CopyToDataTable
            iSoLuong = tblCurrent.DefaultView.ToTable(True, "makk").Rows.Count
        End If
        '
        Dim rPrevious() As DataRow = tblC.Select("ngay<'" & ngay & "'", "gio Desc")
        If rPrevious.Length > 0 Then
            Dim bCungKhoa As Boolean = True
            For Each r As DataRow In rCurrent
                If r.Item("makk").ToString = rPrevious(0).Item("makk").ToString Then
                    bCungKhoa = False
                    Exit For
                End If
            Next
            If bCungKhoa Then iSoLuong += 1
        End If
        Return IIf(iSoLuong <= 0, 1, iSoLuong)
    End Function
    ''' <summary>
    ''' Saved layouts for both grids are read under the keys Ctrl+F12 saves to, before the first
    ''' load formats the grids.
    ''' </summary>
    Private Sub frmTinhGiuongTuDongMoi_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        LayDinhDangLuoi(Me.Name & "_" & dgvXP.Name, sDinhDangXP_)
        LayDinhDangLuoi(Me.Name & "_" & dgvCP.Name, sDinhDangCP_)
        NapTinhToan()
    End Sub
    ''' <summary>
    ''' Generates daily bed-charge lines for the current period up to its estimated day count.
    ''' Nothing happens unless the patient is in state 0, add permission exists on the period's
    ''' ward, the period has a bed service (mahh), songay is above 0, and, when a charge line is
    ''' selected, fewer days are billed than estimated. Every early exit jumps to L2 so the cursor
    ''' is restored.
    ''' </summary>
    Private Sub btnAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuto.Click
        If IsNothing(rBN) OrElse IsNothing(rXP) Then Exit Sub
        Cursor = Cursors.WaitCursor
        Dim iTrangThai As TrangThai = ModHieuHel.TrangThai(rBN("makcb").ToString, CInt(rBN("madoituong").ToString))
        If iTrangThai <> TrangThai.NhapVien Then GoTo L2
        If Not CheckQuyen(LoaiQuyen.ToDieuTri, "ToDieuTri", ChucNang.Them, , , rXP.Item("makk"), , , rXP.Item("madonnguyen").ToString) Then GoTo L2
        If IsDBNull(rXP.Item("mahh")) Then MsgBox("Chưa xác định dịch vụ tiền giường trong xếp phòng giường. Mời bạn vui lòng xác định dịch vụ tiền giường trước khi thực hiện tính năng này!", MsgBoxStyle.Exclamation, "Thông báo") : GoTo L2
        If rXP.Item("songay") = 0 Then MsgBox("Khoảng xếp phòng giường này chưa có số ngày ước tính nào để phải tính!", MsgBoxStyle.Exclamation, "Thông báo") : GoTo L2
        ' The sum covers only this period's lines (the view is filtered by maxep) and is floored.
        ' For example, lines of 1, 0.5 and 0.5 give 2, so with songay 5 the remaining count is 3.
        ' With no charge line selected the comparison is skipped, and a remaining count of 0 or
        ' less makes the loop below run zero times.
        Dim iSoNgayDaKe As Integer = Math.Floor(LocBien(tblCP.DefaultView.ToTable.Compute("Sum(soluong)", "1=1"), Kieu.So))
        If Not IsNothing(rCP) AndAlso rXP.Item("songay") <= iSoNgayDaKe Then MsgBox("Số ngày kê ở chi tiết đã bằng hoặc lớn hơn số ngày ước tính ở khoảng xếp phòng giường này rồi!", MsgBoxStyle.Exclamation, "Thông báo") : GoTo L2
        '
        Dim iSoNgayConKe As Integer = rXP.Item("songay") - iSoNgayDaKe
        ' Existing bed-charge headers and details of this patient (service group matldv = 7). New
        ' rows are added to these same tables. tblNP is also searched to find calendar days that
        ' already have a line.
        Dim tblNP As DataTable = duLieuLamViec_.LayBangDL("Select b2.ct,b2.ailam,b2.mathanhtoan,b2.makcb,b2.sophieu,b2.madieutri,b2.madieutridn,b2.makk,b2.maphong,b2.manv,b2.ngay,b2.ngaythyl From thanhtoanct b1(NoLock) Inner Join thanhtoan b2(NoLock) On b2.makcb=N'" & rBN("makcb").ToString & "' And b1.mathanhtoan=b2.mathanhtoan Inner Join dmdichvu b3(NoLock) On b1.mahh=b3.mahh Inner Join dmloaidichvu b4(NoLock) On b3.maloaidichvu=b4.maloaidichvu And b4.matldv=7 Group By b2.ct,b2.ailam,b2.mathanhtoan,b2.makcb,b2.sophieu,b2.madieutri,b2.madieutridn,b2.makk,b2.maphong,b2.manv,b2.ngay,b2.ngaythyl")
        Dim tblNPCT As DataTable = duLieuLamViec_.LayBangDL("Select b1.ct,b1.ailam,b1.mathanhtoan,b1.mathanhtoanct,b1.mahh,b1.soluong,b1.dongia,b1.thanhtien,b1.makhoan,b1.tyle,b1.ladichvu,b1.stt From thanhtoanct b1(NoLock) Inner Join thanhtoan b2(NoLock) On b2.makcb=N'" & rBN("makcb").ToString & "' And b1.mathanhtoan=b2.mathanhtoan Inner Join dmdichvu b3(NoLock) On b1.mahh=b3.mahh Inner Join dmloaidichvu b4(NoLock) On b3.maloaidichvu=b4.maloaidichvu And b4.matldv=7")
        '
        Dim iMaTT As Integer = duLieuLamViec_.LayBangDL("Declare @mathanhtoan As nVarchar(50)=N''" & vbLf & "Exec spsinhmagop @TableName = 'thanhtoan', @ColumnName = 'mathanhtoan', @Ext = '',@Where = '', @Format = '', @Ext1 = '', @Step = " & iSoNgayConKe & ", @GiaTri = @mathanhtoan OUTPUT;" & vbLf & "Select @mathanhtoan").Rows(0).Item(0)
        ' The slip number is "YD" plus the two-digit year and six digits. The numeric part after
        ' the prefix is parsed, for example "YD24000123" → 123, and reformatted per line as
        ' "YD24000124" and so on.
        Dim sExt As String = "YD" & Now.ToString("yy")
        Dim sSoPhieu As String = duLieuLamViec_.LayBangDL("Declare @sophieu As nVarchar(50)=N''" & vbLf & "Exec spsinhmagop @TableName = 'thanhtoan', @ColumnName = 'sophieu', @Ext = '" & sExt & "',@Where = '', @Format = '000000', @Ext1 = '', @Step = " & iSoNgayConKe & ", @GiaTri = @sophieu OUTPUT;" & vbLf & "Select @sophieu").Rows(0).Item(0)
        Dim iSoPhieu As Integer = sSoPhieu.Substring(sExt.Length)
        Dim iMaTTCT As Integer = duLieuLamViec_.LayBangDL("Declare @mathanhtoanct As nVarchar(50)=N''" & vbLf & "Exec spsinhmagop @TableName = 'thanhtoanct', @ColumnName = 'mathanhtoanct', @Ext = '',@Where = '', @Format = '', @Ext1 = '', @Step = " & iSoNgayConKe & ", @GiaTri = @mathanhtoanct OUTPUT;" & vbLf & "Select @mathanhtoanct").Rows(0).Item(0)
        ' Payment accounts linked to the bed service's service type. maloaik 3 is preferred, then
        ' 2, 1 and 4, and the first row of the chosen kind is used for every line.
        Dim tblKY As DataTable = duLieuLamViec_.LayBangDL("select makhoan,tenkhoan,maloaik from dmkhoan b1 where exists(select top 1 1 from dmkhoannhom s1 where s1.makhoan=b1.makhoan and exists(select top 1 1 from dmloaidichvu where maloaidichvu=s1.maloaidichvu and matldv=7 And maloaidichvu=(Select maloaidichvu From dmdichvu Where mahh=" & rXP.Item("mahh") & ")))")
        Dim rKy() As DataRow = tblKY.Select("maloaik=3")
        If rKy.Length = 0 Then rKy = tblKY.Select("maloaik=2")
        If rKy.Length = 0 Then rKy = tblKY.Select("maloaik=1")
        If rKy.Length = 0 Then rKy = tblKY.Select("maloaik=4")
        If rKy.Length = 0 Then MsgBox("Chưa thiết lập khoản thanh toán cho dịch vụ tiền giường!", MsgBoxStyle.Exclamation, "Thông báo") : GoTo L2
        '
        Dim iSoLuongCuaNgay As Integer = iSoNgayConKe, oNgayCuaNgay As Object
        Dim rNP, rNPCT As DataRow, tblTEMP As DataTable
        Dim sLuuVet As String
        ' Treatment records with reason 0, carrying a date-only ngay and the full timestamp as
        ' gio, in the shape TinhTheoKhoa expects.
        Dim tblDieuTri As DataTable = duLieuLamViec_.LayBangDL(String.Format("Set Dateformat dmy" & _
                                                                   vbLf & "Select b1.makk,Convert(Datetime,Convert(nVarChar(10),b1.ngay,103))ngay,b1.ngay gio" & _
                                                                   vbLf & "From dieutri b1" & _
                                                                   vbLf & "Where b1.makcb=N'{0}' And b1.malydo=0" & _
                                                                   vbLf & "Order By b1.ngay", rBN("makcb").ToString))
        '
        For i As Integer = 1 To iSoNgayConKe
            rNP = tblNP.NewRow()
            rNP.Item("mathanhtoan") = iMaTT
            rNP.Item("makcb") = rBN.Item("makcb")
            rNP.Item("ct") = rBN.Item("ct")
            rNP.Item("ailam") = ModHieuHel.AiLam()
            rNP.Item("sophieu") = sExt & iSoPhieu.ToString("000000")
            rNP.Item("madieutri") = rXP.Item("madieutri")
            rNP.Item("madieutridn") = rXP.Item("madieutridn")
            rNP.Item("makk") = rXP.Item("makk")
            rNP.Item("maphong") = rXP.Item("maphong")
            rNP.Item("manv") = rXP.Item("manv")
            oNgayCuaNgay = Nothing
            ' The end of the search is the period's denngay, or one minute before now while the
            ' period is still open.
            Dim dTuNgay As Date = rXP.Item("tungay"), dDenNgay As Date = Now.AddMinutes(-1)
            If Not IsDBNull(rXP.Item("denngay")) Then dDenNgay = rXP.Item("denngay")
            ' The first calendar day from tungay (keeping tungay's time) with no header in tblNP
            ' is chosen. Rows added earlier in this loop are in tblNP too, so each pass takes the
            ' next free day.
            For j As Integer = 0 To CInt(DateDiff(DateInterval.Day, dTuNgay, dDenNgay))
                dTuNgay = CDate(CDate(rXP.Item("tungay")).AddDays(j))
                If tblNP.Select("ngay>='" & dTuNgay.ToString("dd/MM/yyyy") & " 00:00:00.000' And ngay<='" & dTuNgay.ToString("dd/MM/yyyy") & " 23:59:59.998'").Length = 0 Then oNgayCuaNgay = dTuNgay : Exit For
            Next
            ' When no free day is left, or the free day is not before the end day, this becomes
            ' the last line. Its time is clamped to the end, iSoNgayConKe = -1 ends the loop, and
            ' the line takes the whole remaining quantity. For example, 3 days remaining with the
            ' end reached on the second pass gives a second line of quantity 2.
            If IsNothing(oNgayCuaNgay) OrElse Not CDate(CDate(oNgayCuaNgay).ToString("dd/MM/yyyy")) < CDate(dDenNgay.ToString("dd/MM/yyyy")) Then
                If IsNothing(oNgayCuaNgay) OrElse CDate(oNgayCuaNgay) > dDenNgay Then oNgayCuaNgay = dDenNgay
                iSoNgayConKe = -1
            End If
            rNP.Item("ngay") = oNgayCuaNgay
            rNP.Item("ngaythyl") = oNgayCuaNgay
            ' Kiểm tra y lệnh trùng giờ => cảnh báo trước khi lưu
            If iKiemSoatKeYLenhTrungGio = 2 OrElse iKiemSoatKeYLenhTrungGio = 3 Then
                tblTEMP = duLieuLamViec_.LayBangDL("Set Dateformat dmy Exec spchkkedichvutrunggio @makcb=N'" & rNP.Item("makcb").ToString & "',@ngay=N'" & CDate(oNgayCuaNgay).ToString("dd/MM/yyyy HH:mm") & "',@manv=" & rNP.Item("manv"))
                If Not IsNothing(tblTEMP) AndAlso tblTEMP.Rows.Count > 0 AndAlso tblTEMP.Rows(0).Item("msg").ToString.Length > 0 Then
                    MsgBox(tblTEMP.Rows(0).Item("msg").ToString, MsgBoxStyle.Exclamation, "Thông báo")
                    If iCamKeYLenhTrungGio = 2 OrElse iCamKeYLenhTrungGio = 3 Then GoTo L2
                End If
            End If
            tblNP.Rows.Add(rNP)
            '
            rNPCT = tblNPCT.NewRow()
            rNPCT.Item("mathanhtoan") = iMaTT
            rNPCT.Item("mathanhtoanct") = iMaTTCT
            rNPCT.Item("ct") = rBN.Item("ct")
            rNPCT.Item("ailam") = ModHieuHel.AiLam()
            rNPCT.Item("mahh") = rXP.Item("mahh")
            ' The last line carries the leftover count. A normal day gets 1 divided by the ward
            ' count, rounded to 2 decimals. For example, 2 wards and a price of 200000 give 0.5
            ' and 100000. The amount uses iDinhDangThanhTien_ decimals.
            If iSoNgayConKe = -1 Then
                rNPCT.Item("soluong") = iSoLuongCuaNgay
                rNPCT.Item("dongia") = FormatNumber(rXP.Item("dongia"), iDinhDangGia_, 0)
                rNPCT.Item("thanhtien") = FormatNumber(iSoLuongCuaNgay * LocBien(rXP.Item("dongia"), Kieu.So), iDinhDangThanhTien_, 0)
            Else
                rNPCT.Item("soluong") = Decimal.Round(CDec(1 / TinhTheoKhoa(tblDieuTri, CDate(oNgayCuaNgay).ToString("dd/MM/yyyy"))), 2)
                rNPCT.Item("dongia") = FormatNumber(rXP.Item("dongia"), iDinhDangGia_, 0)
                rNPCT.Item("thanhtien") = FormatNumber(CDec(rNPCT.Item("soluong")) * LocBien(rXP.Item("dongia"), Kieu.So), iDinhDangThanhTien_, 0)
            End If
            ' Every generated line uses the chosen account, rate 100, the service flag 1 and the
            ' next entry order from LayThuTuKe.
            rNPCT.Item("makhoan") = rKy(0).Item("makhoan")
            rNPCT.Item("tyle") = 100
            rNPCT.Item("ladichvu") = 1
            rNPCT.Item("stt") = LayThuTuKe()
            tblNPCT.Rows.Add(rNPCT)
            '
            iMaTTCT += 1 : iMaTT += 1 : iSoPhieu += 1 : iSoLuongCuaNgay -= 1
            If iSoNgayConKe = -1 Then Exit For
        Next
        '
        sLuuVet = ""
        ' Headers are saved before details, so the mathanhtoan values the detail rows carry are
        ' already written when the details go in.
        If duLieuLamViec_.CNDLServer(tblNP, "Select b1.ct,b1.ailam,b1.mathanhtoan,b1.makcb,b1.sophieu,b1.madieutri,b1.madieutridn,b1.makk,b1.maphong,b1.manv,b1.ngay,b1.ngaythyl From thanhtoan b1 Where (1=0)", sLuuVet) Then
            If duLieuLamViec_.CNDLServer(tblNPCT, "Select b1.ct,b1.ailam,b1.mathanhtoan,b1.mathanhtoanct,b1.mahh,b1.soluong,b1.dongia,b1.thanhtien,b1.makhoan,b1.tyle,b1.ladichvu,b1.stt From thanhtoanct b1 Where (1=0)", sLuuVet) Then
                ' This loops over every row in tblNPCT, the preloaded existing bed lines as well
                ' as the new ones. Then the patient's totals are recalculated and the form
                ' reloads.
                For Each r As DataRow In tblNPCT.Rows
                    TuDongDieuChinh(r("mathanhtoanct"))
                Next
                TinhTienBN(rBN("makcb"), OptThanhToanCT)
                NapTinhToan()
            Else
                ' A failed save discards the in-memory rows of that table via RejectChanges.
                tblNPCT.RejectChanges()
            End If
        Else
            tblNP.RejectChanges()
        End If
        ' The charge grid is unlocked and reformatted whether or not the saves succeeded.
        dgvCP.ReadOnly = False
        DinhDangLuoi(dgvCP, tblCP, sDinhDangCP_)
L2:     Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Needs a patient, a period and a charge line, plus edit permission on the line's ward.
    ''' Unlocking the grid is all it does; changes are written per row in dgvCP_RowValidated.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Not (Not IsNothing(rBN) AndAlso Not IsNothing(rXP)) OrElse IsNothing(rCP) Then Exit Sub
        Cursor = Cursors.WaitCursor
        If Not CheckQuyen(LoaiQuyen.ToDieuTri, "ToDieuTri", ChucNang.Sua, , , rCP.Item("makk"), , , rXP.Item("madonnguyen").ToString) Then GoTo L2
        dgvCP.ReadOnly = False
        DinhDangLuoi(dgvCP, tblCP, sDinhDangCP_)
L2:     Cursor = Cursors.Default
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' With Ctrl held, a charge line need not be selected.
        If Not (Not IsNothing(rBN) AndAlso Not IsNothing(rXP)) OrElse (IsNothing(rCP) AndAlso Not My.Computer.Keyboard.CtrlKeyDown) Then Exit Sub
        Cursor = Cursors.WaitCursor
        Dim rCT() As DataRow = {rCP}
        ' With Ctrl, every line in the current filtered view (this period) is taken. The rows are
        ' copied to an array first because XoaCT removes them from the table behind the view.
        If My.Computer.Keyboard.CtrlKeyDown Then rCT = tblCP.DefaultView.Cast(Of DataRowView).Select(Function(r) r.Row).ToArray
        '
        Dim sErr As String = ""
        For Each rCPCT As DataRow In rCT
            ' The confirmation lists each line as "slip (dd/MM/yyyy HH:mm)". HienLap asks up to
            ' iSoLanHoiKhiXoa_ times, and Cancel aborts all.
            sErr &= IIf(sErr.Length > 0, vbCrLf, "") & rCPCT.Item("sophieu") & " (" & CDate(rCPCT.Item("ngay")).ToString("dd/MM/yyyy HH:mm") & ")"
        Next
        If HienLap(52204, iSoLanHoiKhiXoa_, sErr) = MsgBoxResult.Cancel Then GoTo L2
        '
        sErr = ""
        For Each rCPCT As DataRow In rCT
            XoaCT(rCPCT, sErr)
        Next
        ' sErr is non-empty only when at least one XoaCT succeeded, since failures append nothing.
        ' Only then is the trail written and the form reloaded.
        If sErr.Length > 0 Then ModQuavoVia.LuuVetNguoiDung(DuLieuLV.Xoa, sErr, Me.Name) : NapTinhToan()
L2:     Cursor = Cursors.Default
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub txtmakcb_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmakcb.Validated
        ' Text typed but not confirmed with Enter is dropped; only a successful Enter lookup
        ' changes Tag.
        txtmakcb.Text = txtmakcb.Tag
    End Sub
    ''' <summary>
    ''' Sets rXP and limits the charge grid to lines of this assignment (maxep), rebinding dgvCP to
    ''' the filtered view.
    ''' </summary>
    Private Sub dgvXP_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvXP.RowEnter
        rXP = GetCurrentRow(dgvXP, e.RowIndex)
        tblCP.DefaultView.RowFilter = "maxep='" & rXP.Item("maxep") & "'"
        DinhDangLuoi(dgvCP, tblCP, sDinhDangCP_)
        dgvCP.DataSource = tblCP.DefaultView
    End Sub
    ''' <summary>
    ''' Sets rCP and configures the lookup filters of the entered cell from the current line and
    ''' patient.
    ''' </summary>
    Private Sub dgvCP_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCP.CellEnter
        rCP = GetCurrentRow(dgvCP, e.RowIndex)
        '
        If dgvCP.Item(e.ColumnIndex, e.RowIndex) IsNot Nothing AndAlso TypeOf (dgvCP.Item(e.ColumnIndex, e.RowIndex)) Is DataGridViewLrTextBoxCell Then
            Dim dgvcText As DataGridViewLrTextBoxCell = DirectCast(dgvCP.Item(e.ColumnIndex, e.RowIndex), DataGridViewLrTextBoxCell)
            Select Case dgvcText.OwningColumn.Name
                Case "dgvcghichu"
                    Dim sDK As String = ""
                    ' In catalog mode, notes are filtered by the line's service. Otherwise a
                    ' non-admin sees only their own entries, limited to the KBBKKB and KBBCLS
                    ' places when bGoTatTheoNoiSuDung_ is set, plus shared ones when
                    ' bGoTatDungChung_ is set. An admin outside catalog mode gets no filter.
                    If bGhiChuDichVuTheoDM_ Then
                        sDK = IIf(rCP("mahh").ToString = "", "", "mahh = " & rCP("mahh").ToString)
                    Else
                        If Not ModSystem.IsAdmin Then
                            sDK = "(manv = " & iNguoiDungID_
                            If bGoTatTheoNoiSuDung_ Then
                                sDK &= " AND manoisudung IN (" & NoiSuDung.KBBKKB & "," & NoiSuDung.KBBCLS & "))"
                            Else
                                sDK &= ")"
                            End If
                            If bGoTatDungChung_ Then
                                sDK &= IIf(sDK = "", "", " OR ") & "dungchung = 1"
                            End If
                        End If
                    End If
                    ' CInt(True) is -1 in VB, so the key becomes "021" in catalog mode and "020"
                    ' otherwise.
                    dgvcText.LrKhoaBoSung = "02" & -1 * CInt(bGhiChuDichVuTheoDM_)
                    dgvcText.LrDieuKienLoc = sDK
                Case "dgvcmaview", "dgvctenhh"
                    Dim sDK As String = ""
                    Dim sThamSo As String = ""
                    ' The parameter text for spgettienichdichvu has four parts: the line's price
                    ' subject, the registration route (or NULL when empty), the registration date,
                    ' and the order date.
                    sThamSo = vbLf & "                    @madoituong = " & rCP.Item("madoituonggia").ToString _
                            & "," & vbLf & "                    @matuyendangky = " & IIf(rBN.Item("matuyendangky").ToString = "", "NULL", rBN.Item("matuyendangky").ToString) _
                            & "," & vbLf & "                    @ngaydk = '" & CDate(rBN.Item("ngaydk")).ToString("dd/MM/yyyy") _
                            & "'," & vbLf & "                    @ngaylp = '" & CDate(rCP.Item("ngay")).ToString("dd/MM/yyyy") & "'"
                    ' The service list is limited to services allowed for the line's account, ward
                    ' and room and for its service type. It excludes services flagged with setting
                    ' 1.
                    sDK &= "(khoansudung IS NULL OR khoansudung LIKE '%/" & rCP.Item("makhoan").ToString & "/%')"
                    sDK &= " AND (dichvutheokhoa = '' OR dichvutheokhoa LIKE '%/" & rCP.Item("makk") & "/%')"
                    sDK &= " AND (dichvutheophong = '' OR dichvutheophong LIKE '%/" & rCP.Item("maphong") & "/%')"
                    ' An empty maloaidichvu puts -999 in the IN list instead of leaving the list
                    ' empty.
                    sDK &= " AND maloaidichvu IN (" & IIf(rCP.Item("maloaidichvu").ToString = "", -999, rCP.Item("maloaidichvu").ToString) & ")"
                    sDK &= " AND (thietlapdichvu = '' OR thietlapdichvu NOT LIKE '%/" & 1 & "/%')"
                    ' Zero-price services are hidden unless the patient allows them (kegia0).
                    If Not rBN.Item("kegia0") Then sDK &= " AND dongia <> 0"
                    ' Account kind 2 shows only services with bn100 = 1. Otherwise, when cothe is
                    ' set, services with chibn100 = 1 are hidden.
                    If rCP.Item("maloaik") = 2 Then sDK &= " AND bn100 = 1" Else If ValBoolean(rBN.Item("cothe")) Then sDK &= " AND chibn100 = 0"
                    dgvcText.LrDieuKienLoc = sDK
                    dgvcText.LrKhoaBoSung = rCP.Item("madoituonggia").ToString & rBN.Item("matuyendangky").ToString
                    dgvcText.LrCauLenhThamSo = sThamSo
            End Select
        End If
    End Sub
    Private Sub dgvCP_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCP.CurrentCellDirtyStateChanged
        DirtyStateChanged = True
    End Sub
    ''' <summary>
    ''' An edited order date must parse as a date and fall between the period's tungay and its
    ''' denngay (or now while open); otherwise the edit is cancelled.
    ''' </summary>
    Private Sub dgvCP_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvCP.CellValidating
        Select Case True
            Case (Not IsNothing(dgvCP.Columns("dgvcngay")) AndAlso e.ColumnIndex = dgvCP.Columns("dgvcngay").Index)
                If Not IsDate(dgvCP.Item(e.ColumnIndex, e.RowIndex).EditedFormattedValue) Then
                    e.Cancel = True
                    Hien(51027)
                    Exit Sub
                End If
                Dim dNgayLap As Date = CDate(dgvCP.Item(e.ColumnIndex, e.RowIndex).EditedFormattedValue)
                Dim dTuNgay As Date = rXP.Item("tungay")
                Dim dDenNgay As Date = Now
                If Not IsDBNull(rXP.Item("denngay")) Then dDenNgay = rXP.Item("denngay")
                If dNgayLap < dTuNgay OrElse dNgayLap > dDenNgay Then
                    e.Cancel = True
                    Hien("Ngày lập phải nằm trong khoảng từ <" & dTuNgay.ToString("dd/MM/yyyy HH:mm") & "> đến <" & dDenNgay.ToString("dd/MM/yyyy HH:mm") & ">")
                    Exit Sub
                End If
        End Select
    End Sub
    Private Sub dgvCP_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles dgvCP.ValueChanged
        ' Deleted rows and tables without soluong are ignored.
        If e.BanGhi.RowState = DataRowState.Deleted OrElse IsNothing(e.BanGhi.Table.Columns("soluong")) Then Exit Sub
        ' The amount is recomputed as soluong × dongia for a row that is not Modified, or for a
        ' Modified row whose soluong or dongia differs from its original value.
        If e.BanGhi.RowState <> DataRowState.Modified OrElse (e.BanGhi.RowState = DataRowState.Modified AndAlso e.BanGhi.Item("soluong") <> e.BanGhi.Item("soluong", DataRowVersion.Original) OrElse e.BanGhi.Item("dongia") <> e.BanGhi.Item("dongia", DataRowVersion.Original)) Then
            dgvCP.CurrentRow.Cells("dgvcthanhtien").Value = LocBien(e.BanGhi.Item("soluong"), Kieu.So) * LocBien(e.BanGhi.Item("dongia"), Kieu.So)
        End If
    End Sub
    ''' <summary>
    ''' Writes an edited charge row when the user leaves it. Header fields (ngay, ngaythyl, doctor)
    ''' go to thanhtoan without KiemTraDortalor. Detail fields go to thanhtoanct only after
    ''' KiemTraDortalor(rCP, False), followed by a totals recalculation. A failed write restores the
    ''' row with RejectChanges.
    ''' </summary>
    Private Sub dgvCP_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCP.RowValidated
        If Not DirtyStateChanged Then Exit Sub
        DirtyStateChanged = False
        If IsNothing(rCP) Then Exit Sub
        If rCP.Item("ngay").ToString <> rCP.Item("ngay", DataRowVersion.Original).ToString OrElse _
            rCP.Item("ngaythyl").ToString <> rCP.Item("ngaythyl", DataRowVersion.Original).ToString OrElse rCP.Item("tennv").ToString <> rCP.Item("tennv", DataRowVersion.Original).ToString Then
            Dim sERR As String = ""
            ' If the header update fails, the detail part is skipped.
            If Not duLieuLamViec_.ThucThiSQL("Set Dateformat dmy Update thanhtoan Set manv=N'" & rCP.Item("manv").ToString & "',ngay=N'" & CDate(rCP.Item("ngay")).ToString("dd/MM/yyyy HH:mm") & "',ngaythyl=N'" & CDate(rCP.Item("ngaythyl")).ToString("dd/MM/yyyy HH:mm") _
                                           & "' Where mathanhtoan=" & rCP.Item("mathanhtoan").ToString, sERR) Then Hien(51002, sERR) : rCP.RejectChanges() : Exit Sub
        End If
        If rCP.Item("maview").ToString <> rCP.Item("maview", DataRowVersion.Original).ToString OrElse rCP.Item("tenhh").ToString <> rCP.Item("tenhh", DataRowVersion.Original).ToString _
        OrElse rCP.Item("tenkhoan").ToString <> rCP.Item("tenkhoan", DataRowVersion.Original).ToString _
        OrElse rCP.Item("ghichu").ToString <> rCP.Item("ghichu", DataRowVersion.Original).ToString _
        OrElse rCP.Item("soluong").ToString <> rCP.Item("soluong", DataRowVersion.Original).ToString _
        OrElse rCP.Item("tyle").ToString <> rCP.Item("tyle", DataRowVersion.Original).ToString Then
            If Not KiemTraDortalor(rCP, False) Then Exit Sub
            Dim sERR As String = ""
            ' Numbers are turned into SQL literals by removing '.' and changing ',' to '.', so a
            ' value rendered as 1.234,5 becomes 1234.5. The amount is computed in SQL as dongia ×
            ' soluong converted to Decimal(18, iDinhDangThanhTien_).
            If duLieuLamViec_.ThucThiSQL("Update thanhtoanct Set ghichu=N'" & rCP.Item("ghichu").ToString.Replace("'", "''") & "',makhoan=N'" & rCP.Item("makhoan").ToString & "',mahh=N'" & rCP.Item("mahh").ToString & "',tyle=" & rCP.Item("tyle").ToString.Replace(".", "").Replace(",", ".") _
                      & ",soluong=" & rCP.Item("soluong").ToString.Replace(".", "").Replace(",", ".") _
                      & ",dongia=" & rCP.Item("dongia").ToString.Replace(".", "").Replace(",", ".") _
                      & ",thanhtien=Convert(Decimal(18," & iDinhDangThanhTien_ & ")," & rCP.Item("dongia").ToString.Replace(".", "").Replace(",", ".") & "*" & rCP.Item("soluong").ToString.Replace(".", "").Replace(",", ".") & ") Where mathanhtoanct=" & rCP.Item("mathanhtoanct").ToString, sERR) Then
                TinhTienBN(rBN("makcb"), OptThanhToanCT)
            Else
                Hien(51002, sERR)
                rCP.RejectChanges()
            End If
        End If
    End Sub
End Class
