' Framework members that 023 (procedures worklist) and 025 (treatment sheet) call: the surgery record helpers.
Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>
    ''' The surgery record (table phauthuat) helpers: complete / return the patient and their undo, the state
    ''' check before a change, the time and machine clash checks, and the record made when an ordered procedure
    ''' is transferred to the operating room. Rows are read and written back through the working data layer;
    ''' errors are shown (51002) when asked and give False.
    ''' </summary>
    Public Module ModPTHel

        Private Function BangPT(ByVal sLoc As String, ByRef sLoi As String, ByVal ParamArray thamSo() As Object) As DataTable
            Return ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("phauthuat", sLoi, sLoc, thamSo)
        End Function

        ''' <summary>The surgeries sMaPhauThuat (comma list) of the patient.</summary>
        Private Function BangPTTheoMa(ByVal sMaKcb As String, ByVal sMaPhauThuat As String, ByRef sLoi As String) As DataTable
            Dim ma = sMaPhauThuat.Split(","c).Select(Function(s) CLng(Val(s))).ToArray()
            Dim thamSo As New List(Of Object) From {"makcb", SqlDbType.NVarChar, sMaKcb}
            For i As Integer = 0 To ma.Length - 1
                thamSo.AddRange({"pt" & i, SqlDbType.BigInt, ma(i)})
            Next
            Return BangPT("makcb = @makcb AND maphauthuat IN (" & String.Join(",", ma.Select(Function(x, i) "@pt" & i)) & ")", sLoi, thamSo.ToArray())
        End Function

        ''' <summary>Sets flag column sCot of the surgery to bGiaTri and saves it; the audit gets sNoiDung.</summary>
        Private Function DatCo(ByVal sMaKcb As String, ByVal iMaPhauThuat As Long, ByVal sCot As String, ByVal bGiaTri As Boolean, ByVal sHoTen As String, ByVal sNoiDung As String, ByVal bThongBao As Boolean) As Boolean
            Dim sLoi As String = ""
            Dim dt As DataTable = BangPTTheoMa(sMaKcb, iMaPhauThuat.ToString, sLoi)
            If dt IsNot Nothing AndAlso sLoi = "" Then
                For Each r As DataRow In dt.Rows
                    r(sCot) = bGiaTri
                Next
                If ModConnectData.duLieuLamViec_.CNDatatable(dt, "phauthuat", sLoi) AndAlso sLoi = "" Then
                    ModQuavoVia.LuuVetNguoiDung(DuLieuLV.UPDATE, sCot & "=" & CInt(bGiaTri) & ": " & sMaKcb & " - " & sHoTen & " - " & sNoiDung, "ModPTHel", 0, "")
                    Return True
                End If
            End If
            If bThongBao Then ThongBao.Hien(51002, sLoi)
            Return False
        End Function

        Public Function PTHoanTatMo(ByVal sMaKcb As String, ByVal iMaPhauThuat As Long, ByVal sHoTen As String, ByVal sNoiDung As String, ByVal sGhiChu As String, ByVal bThongBao As Boolean) As Boolean
            Return DatCo(sMaKcb, iMaPhauThuat, "hoantatmo", True, sHoTen, sNoiDung, bThongBao)
        End Function

        Public Function PTHuyHoanTatMo(ByVal sMaKcb As String, ByVal iMaPhauThuat As Long, ByVal sHoTen As String, ByVal sNoiDung As String, ByVal sGhiChu As String, ByVal bThongBao As Boolean) As Boolean
            Return DatCo(sMaKcb, iMaPhauThuat, "hoantatmo", False, sHoTen, sNoiDung, bThongBao)
        End Function

        Public Function PTTraBN(ByVal sMaKcb As String, ByVal iMaPhauThuat As Long, ByVal sHoTen As String, ByVal sGhiChu As String, ByVal bThongBao As Boolean) As Boolean
            Return DatCo(sMaKcb, iMaPhauThuat, "datra", True, sHoTen, sGhiChu, bThongBao)
        End Function

        Public Function PTHuyTraBN(ByVal sMaKcb As String, ByVal iMaPhauThuat As Long, ByVal sHoTen As String, ByVal sGhiChu As String, ByVal bThongBao As Boolean) As Boolean
            Return DatCo(sMaKcb, iMaPhauThuat, "datra", False, sHoTen, sGhiChu, bThongBao)
        End Function

        ''' <summary>
        ''' True when the surgeries (comma list) may be changed: each '1' of sTrangThai names a state that must not
        ''' be reached yet - patient returned (datra), surgery completed (hoantatmo), surgery approved (duyetmo).
        ''' </summary>
        Public Function PTTrangThai(ByVal sMaKcb As String, ByVal sMaPhauThuat As String, ByVal sTrangThai As String) As Boolean
            Dim sLoi As String = ""
            Dim dt As DataTable = BangPTTheoMa(sMaKcb, sMaPhauThuat, sLoi)
            If dt Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(51002, sLoi) : Return False
            Dim sCot() As String = {"datra", "hoantatmo", "duyetmo"}
            For i As Integer = 0 To Math.Min(sTrangThai.Length, sCot.Length) - 1
                If sTrangThai(i) = "1"c AndAlso dt.Columns.Contains(sCot(i)) AndAlso dt.Select(sCot(i) & " = True").Length > 0 Then Return False
            Next
            Return True
        End Function

        ''' <summary>True when another surgery of the patient overlaps this one's time (the surgery of iMaPhauThuat).</summary>
        Public Function PTKiemTraTrungGio(ByVal sMaKcb As String, ByVal iMaPhauThuat As Long) As Boolean
            Dim sLoi As String = ""
            Dim dt As DataTable = BangPTTheoMa(sMaKcb, iMaPhauThuat.ToString, sLoi)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return False
            Dim r = dt.Rows(0)
            Return PTKiemTraTrungGio(sMaKcb, r("mathanhtoanct"), r("ngaybatdaumo"), r("ngayketthucmo"), r("ngayketthucth"), "")
        End Function

        ''' <summary>True when another surgery of the patient (not on line mathanhtoanct) overlaps from dBatDau to dKetThucMo.</summary>
        Public Function PTKiemTraTrungGio(ByVal sMaKcb As String, ByVal iMaThanhToanCT As Object, ByVal dBatDau As Object, ByVal dKetThucMo As Object, ByVal dKetThucTH As Object, ByVal sNguoiThucHien As String) As Boolean
            Return TrungGio("makcb = @makcb AND mathanhtoanct <> @ma", dBatDau, dKetThucMo, "makcb", SqlDbType.NVarChar, sMaKcb, "ma", SqlDbType.BigInt, CLng(Val(iMaThanhToanCT)))
        End Function

        ''' <summary>True when the machine is used by another surgery over the same time (called by name through reflection).</summary>
        Public Function PTKiemTraTrungMay(ByVal sMaKcb As String, ByVal iMaPhauThuat As Long, ByVal dBatDau As Date, ByVal dKetThucMo As Date, ByVal dKetThucTH As Date, ByVal oInstrumentID As Object, ByVal sMaHH As String) As Boolean
            Return TrungGio("instrumentid = @may AND maphauthuat <> @ma", dBatDau, dKetThucMo, "may", SqlDbType.NVarChar, oInstrumentID.ToString, "ma", SqlDbType.BigInt, iMaPhauThuat)
        End Function

        Private Function TrungGio(ByVal sLoc As String, ByVal dBatDau As Object, ByVal dKetThuc As Object, ByVal ParamArray thamSo() As Object) As Boolean
            If Not IsDate(dBatDau) OrElse Not IsDate(dKetThuc) Then Return False
            Dim dt As DataTable = BangPT(sLoc, "", thamSo)
            If dt Is Nothing Then Return False
            Return dt.Rows.Cast(Of DataRow).Any(Function(r) IsDate(r("ngaybatdaumo")) AndAlso IsDate(r("ngayketthucmo")) AndAlso
                                                CDate(r("ngaybatdaumo")) < CDate(dKetThuc) AndAlso CDate(dBatDau) < CDate(r("ngayketthucmo")))
        End Function

        ''' <summary>The surgery record of a procedure line transferred to the operating room when it is ordered (025).</summary>
        Public Function PTChuyenMoKhiThemMoi(ByVal iCT As Object, ByVal sMaKcb As String, ByVal sMaPhauThuat As String, ByVal sSoPhieu As String, ByVal iMaKhamBenh As Object, ByVal iMaDieuTri As Object,
                                             ByVal dNgay As Object, ByVal iMaThanhToan As Object, ByVal iMaThanhToanCT As Object, ByVal iMaKk As Object, ByVal iMaKkm As Object, ByVal iMaPhong As Object, ByVal iMaHH As Object,
                                             ByVal bTaiKhoa As Boolean, ByVal dNgayDuyet As Object, ByVal dBatDau As Object, ByVal dKetThucMo As Object, ByVal iMaHinhThucPT As Object, ByVal iMaPhuongPhapPT As Object, ByVal iMaPhuongPhapTD As Object,
                                             ByVal dTyLe As Object, ByVal oThuongQuy As Object, ByVal sNguoiThucHien As String, ByVal i As Integer, ByVal b1 As Boolean, ByVal b2 As Boolean, ByRef sLoi As String) As Boolean
            Return ThemPT(sLoi, "ct", iCT, "makcb", sMaKcb, "maphauthuat", sMaPhauThuat, "sophieu", sSoPhieu, "makhambenh", iMaKhamBenh, "madieutri", iMaDieuTri, "ngay", dNgay,
                          "mathanhtoan", iMaThanhToan, "mathanhtoanct", iMaThanhToanCT, "makk", iMaKk, "makkm", iMaKkm, "maphong", iMaPhong, "mahh", iMaHH, "taikhoa", bTaiKhoa,
                          "ngayduyetmo", dNgayDuyet, "ngaybatdaumo", dBatDau, "ngayketthucmo", dKetThucMo, "mahinhthucpt", iMaHinhThucPT, "maphuongphappt", iMaPhuongPhapPT,
                          "maphuongphaptd", iMaPhuongPhapTD, "tyle", dTyLe, "thuongquy", oThuongQuy, "chuyenmo", True, "duyetmo", bTaiKhoa, "hoantatmo", oThuongQuy IsNot Nothing AndAlso Not IsDBNull(oThuongQuy))
        End Function

        ''' <summary>The copy of an earlier surgery record onto a procedure line (023, "Sao theo").</summary>
        Public Function PTChuyenMoKhiThemMoi(ByVal iCT As Integer, ByVal sMaKcb As String, ByVal sMaPhauThuat As String, ByVal sSoPhieu As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long,
                                             ByVal dNgay As Object, ByVal iMaThanhToan As Object, ByVal iMaThanhToanCT As Object, ByVal iMaKk As Integer, ByVal iMaKkm As Integer, ByVal iMaPhong As Integer, ByVal iMaHH As Integer,
                                             ByVal bTaiKhoa As Boolean, ByVal dNgayDuyet As Object, ByVal dBatDau As Date, ByVal dKetThucMo As Date, ByVal dKetThucTH As Date, ByVal iInstrumentID As Object,
                                             ByVal iMaHinhThucPT As Object, ByVal iMaPhanLoai As Object, ByVal iMaPhuongPhapPT As Object, ByVal iMaPhuongPhapTD As Object, ByVal dTyLe As Object, ByVal oThuongQuy As Object,
                                             ByVal sNguoiThucHien As String, ByVal i As Integer, ByVal bNgoaiTru As Boolean, ByVal b2 As Boolean, ByVal oMaPTPTTD As Object, ByVal oQuariMex As Object,
                                             ByVal sMoTa As String, ByVal sHoiChan As String, ByVal oGhiChu As Object, ByVal iNguoiKy As Object) As Boolean
            Return ThemPT("", "ct", iCT, "makcb", sMaKcb, "maphauthuat", sMaPhauThuat, "sophieu", sSoPhieu, "makhambenh", iMaKhamBenh, "madieutri", iMaDieuTri, "ngay", dNgay,
                          "mathanhtoan", iMaThanhToan, "mathanhtoanct", iMaThanhToanCT, "makk", iMaKk, "makkm", iMaKkm, "maphong", iMaPhong, "mahh", iMaHH, "taikhoa", bTaiKhoa,
                          "ngayduyetmo", dNgayDuyet, "ngaybatdaumo", dBatDau, "ngayketthucmo", dKetThucMo, "ngayketthucth", dKetThucTH, "instrumentid", iInstrumentID,
                          "mahinhthucpt", iMaHinhThucPT, "maphanloai", iMaPhanLoai, "maphuongphappt", iMaPhuongPhapPT, "maphuongphaptd", iMaPhuongPhapTD, "tyle", dTyLe,
                          "quarimex", oQuariMex, "mota", sMoTa, "hoichan", sHoiChan, "ghichu", oGhiChu, "nguoiky", iNguoiKy, "chuyenmo", True, "duyetmo", bTaiKhoa)
        End Function

        ''' <summary>Adds a phauthuat row from (column, value) pairs, the columns the table has; False (message) on error.</summary>
        Private Function ThemPT(ByRef sLoi As String, ByVal ParamArray oCot() As Object) As Boolean
            Dim dt As DataTable = BangPT("1 = 0", sLoi)
            If dt IsNot Nothing AndAlso sLoi = "" Then
                Dim r As DataRow = dt.NewRow()
                For i As Integer = 0 To oCot.Length - 2 Step 2
                    If dt.Columns.Contains(oCot(i)) Then r(oCot(i)) = If(oCot(i + 1), DBNull.Value)
                Next
                dt.Rows.Add(r)
                If ModConnectData.duLieuLamViec_.CNDatatable(dt, "phauthuat", sLoi) AndAlso sLoi = "" Then Return True
            End If
            ThongBao.Hien(51002, sLoi)
            Return False
        End Function
    End Module

    ''' <summary>
    ''' The patient's progress notes (QuariMex) shown beside the order sheet: NapDuLieu loads those of the treatment
    ''' (spgetquarimex) into LrDuLieu (maquarimex, sophieu, ngay, ...), the refresh icon loads them again, the close
    ''' icon raises OnClose; chkShow keeps whether the list is shown.
    ''' </summary>
    Public Class uc_QuariMexSuDung
        Inherits UserControl

        Public Event OnClose(sender As Object, e As EventArgs)
        Public chkShow As New CheckBox With {.Name = "chkShow", .AutoSize = True, .Dock = DockStyle.Left}
        Private ReadOnly dgvQuariMex As New DataGridView With {.Name = "dgvQuariMex", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Private WithEvents ptbTaiLai As New PictureBox With {.Name = "ptbTaiLai", .Dock = DockStyle.Right, .Width = 20}
        Private WithEvents ptbDong As New PictureBox With {.Name = "ptbDong", .Dock = DockStyle.Right, .Width = 20}
        Private oThamSo As Object() = {}

        Public ReadOnly Property LrDuLieu As DataTable

        Public Sub New()
            Dim pn As New Panel With {.Dock = DockStyle.Top, .Height = 22}
            pn.Controls.AddRange(New Control() {chkShow, ptbTaiLai, ptbDong})
            Controls.Add(dgvQuariMex)
            Controls.Add(pn)
            Dock = DockStyle.Right
            Width = 300
        End Sub

        ''' <summary>Loads the progress notes of the treatment (the other values are the sheet's state, kept for the reload).</summary>
        Public Sub NapDuLieu(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long, ByVal iMaDieuTriDN As Long, ByVal iMaQuariMex As Integer,
                             ByVal dNgay As Date, ByVal iMaNV As Integer, ByVal bKhongIn As Boolean)
            oThamSo = New Object() {sMaKcb, iMaKhamBenh, iMaDieuTri, iMaDieuTriDN, iMaQuariMex, dNgay, iMaNV, bKhongIn}
            ptbTaiLai_Click(Nothing, Nothing)
        End Sub

        Private Sub ptbTaiLai_Click(sender As Object, e As EventArgs) Handles ptbTaiLai.Click
            If oThamSo.Length = 0 Then Return
            Dim sThongBao As String = ""
            Dim dt As DataTable = ModConnectData.duLieuLamViec_.StoredToDatatable("spgetquarimex", sThongBao,
                                        "madieutri", SqlDbType.BigInt, ModHieuSys.ValNull(oThamSo(2)),
                                        "makhambenh", SqlDbType.BigInt, ModHieuSys.ValNull(oThamSo(1)),
                                        "madieutridn", SqlDbType.BigInt, ModHieuSys.ValNull(oThamSo(3)))
            If dt Is Nothing OrElse sThongBao <> "" Then
                ThongBao.Hien(52560, sThongBao)
                Return
            End If
            _LrDuLieu = dt
            dgvQuariMex.DataSource = dt
        End Sub

        Private Sub ptbDong_Click(sender As Object, e As EventArgs) Handles ptbDong.Click
            RaiseEvent OnClose(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Lab/imaging order checks.</summary>
    Partial Public Module ModCLS
        ''' <summary>
        ''' Whether the patient has paid for the service of detail line iMaThanhToanCT before it is done: 1 when nothing is
        ''' owed, 2 when the patient still owes (tongclpnop &gt; 0 in the patient's payment totals), 0 when the totals can't be
        ''' read (sMsg holds the error).
        ''' </summary>
        Public Function KiemTraTienXN(ByVal sMaKcb As String, ByVal iMaThanhToanCT As Object, ByRef sMsg As String) As Integer
            sMsg = ""
            Dim dt As DataTable = ClsThanhToan.LayTienBNdb(ModConnectData.duLieuLamViec_, sMaKcb, LayTienBNOptions.TIENTHANHTOAN, sMsg)
            If dt Is Nothing OrElse sMsg <> "" Then Return 0
            If dt.Rows.Count > 0 AndAlso dt.Columns.Contains("tongclpnop") AndAlso Val(dt.Rows(0)("tongclpnop").ToString) > 0 Then Return 2
            Return 1
        End Function
    End Module

    Partial Public Module ModCLS
        ''' <summary>The patient's kind of care for the order barcodes: 2 inpatient (a treatment record), 3 day treatment, 1 outpatient.</summary>
        Public Function GetDangDT(ByVal sMaKcb As String) As Integer
            Dim dt As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("dieutri", "", "makcb = @makcb", "makcb", SqlDbType.NVarChar, sMaKcb)
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then Return 2
            dt = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("dangky", "", "makcb = @makcb", "makcb", SqlDbType.NVarChar, sMaKcb)
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso dt.Columns.Contains("dieutringoaitru") AndAlso Not IsDBNull(dt.Rows(0)("dieutringoaitru")) AndAlso CBool(dt.Rows(0)("dieutringoaitru")) Then Return 3
            Return 1
        End Function

        ''' <summary>
        ''' The sample barcodes of slip iMaThanhToan's lab orders, the order sequence numbers and the service routing are
        ''' made by the hospital database's own routines, which are not here: nothing is made (False, sSoPhieu empty).
        ''' </summary>
        Public Function CreateBarcode(ByVal iMaThanhToan As Long, ByVal iLoai As Integer, Optional ByRef sSoPhieu As String = "") As Boolean
            sSoPhieu = ""
            Return False
        End Function

        Public Function SinhSoTTChiDinh(ByVal iMaThanhToan As Object, Optional ByVal iMaHH As Object = Nothing, Optional ByRef sSoTT As String = "") As Boolean
            sSoTT = ""
            Return False
        End Function

        Public Function PhanLuongDV(ByVal iMaThanhToan As Object, ByVal iMaThanhToanCT As Object, Optional ByRef sLoi As String = "") As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Prints the order templates of dtMauIn (column idmauin) for the slip, each in a preview (its viewer prints) (cls stays for the caller's own preview).
        ''' </summary>
        Public Sub Print1List(ByVal dtMauIn As DataTable, ByRef cls As clsPrint, ByVal sender As Object, ByVal dtMau As DataTable, ByVal sHauTo As String,
                              ByVal bBN100 As Boolean, ByVal sMaKcb As String, ByVal iMaThanhToan As Long, ByVal bInLuon As Boolean)
            If dtMauIn Is Nothing Then Return
            For Each r As DataRow In dtMauIn.Rows
                InMau(CInt(r("idmauin")), bInLuon, TryCast(sender, Control), "makcb", sMaKcb, "mathanhtoan", iMaThanhToan, "bn100", If(bBN100, 1, 0), "idmauin", r("idmauin"))
            Next
        End Sub

        ''' <summary>Shows the prepared print.</summary>
        Public Sub ShowReportMulti(ByVal cls As clsPrint)
            If cls IsNot Nothing Then cls.Show(True)
        End Sub

        ''' <summary>Prints the hard templates of screen sMaForm (the button's list) with the given (name, value) parameters.</summary>
        Public Sub InPhieuKham(ByVal sMaForm As String, ByVal sTieuDe As String, ByVal frm As Form, ByVal sender As Object, ByVal iMaMau As Integer, ByVal ParamArray oThamSo() As Object)
            Dim btn = TryCast(sender, BtnPrint)
            Dim dt As DataTable = If(btn Is Nothing, Nothing, btn.GetDsMauIn())
            If dt Is Nothing Then Return
            For Each r As DataRow In dt.Rows
                If iMaMau = -1 OrElse CInt(r("idmauin")) = iMaMau Then InMau(CInt(r("idmauin")), btn.InLuon, frm, oThamSo)
            Next
        End Sub

        Private Sub InMau(ByVal idMauIn As Integer, ByVal bInLuon As Boolean, ByVal owner As Control, ByVal ParamArray oThamSo() As Object)
            Dim p As New PrintParamDict
            For i As Integer = 0 To oThamSo.Length - 2 Step 2
                p.TrySetValue(oThamSo(i).ToString, oThamSo(i + 1), True)
            Next
            Dim msg As String = ""
            Dim doc = PrintSupport.PrtReportHelper.PrintPrtDb(ModConnectData.duLieuLamViec_, idMauIn, Nothing, Nothing, Nothing, Nothing, p, New Dictionary(Of String, Image), Nothing, msg)
            If doc Is Nothing OrElse Not String.IsNullOrEmpty(msg) Then
                If Not String.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg)
                Return
            End If
            Using f As New Form With {.WindowState = FormWindowState.Maximized}
                f.Controls.Add(New CommonPrint.DocumentViewer With {.Dock = DockStyle.Fill, .Document = doc})
                f.ShowDialog(If(owner Is Nothing, Nothing, owner.FindForm()))
            End Using
        End Sub
    End Module

    ''' <summary>Steps of the treatment sheet done by the hospital database's own routines.</summary>
    Public Module ModToDieuTriHel
        ''' <summary>
        ''' The stock issue of a drug line by batch (lot and expiry), the insurance ceiling of a visit and the department
        ''' approval of requisition slips are the hospital database's own routines, which are not here: no batch is found
        ''' (False, sError names the step), no ceiling is exceeded, and the approval is refused (False, sLoi names it).
        ''' </summary>
        Public Function CapNhatThanhToanCTXuatKho(ByVal oDr As DataRow, ByVal dNgay As Date, ByVal dtLoHan As DataTable, ByRef sError As String, ByRef iMaLoi As Integer, ByVal bThongBao As Boolean) As Boolean
            sError = "CapNhatThanhToanCTXuatKho"
            Return False
        End Function

        Public Function KiemTraMucTran(ByVal dTongTien As Double, ByVal sMaTuyen As String, ByVal sMaDoiTuong As String, ByVal bThongBao As Boolean) As Boolean
            Return False
        End Function

        Public Function duocDuyetPhieuLinh(ByVal sPhieuLinh As String, ByVal b1 As Boolean, ByVal o As Object, ByVal s As String, ByVal b2 As Boolean, ByVal b3 As Boolean,
                                           ByRef sLoi As String, ByRef iMaLoi As Integer, ByVal b4 As Boolean, ByRef sDsMaPhieuLinh As String) As Boolean
            sLoi = "duocDuyetPhieuLinh"
            Return False
        End Function
    End Module

    ''' <summary>Discharge helpers.</summary>
    Public NotInheritable Class ModRaVien
        Private Sub New()
        End Sub
        ''' <summary>True (after warning) when the drug is outside the patient's treatment protocol; no protocol is kept here, so False.</summary>
        Public Shared Function CanhBaoThuocNgoaiPhacDo(ByVal sMaKcb As String, ByVal iMaHH As Object, ByVal dNgay As Date, ByVal iMaThanhToan As Object) As Boolean
            Return False
        End Function
    End Class

    Partial Public Class PacsInext
        ''' <summary>POSTs the imaging orders of slip iMaThanhToan (its service lines) to the PACS, one ServiceRequest each.</summary>
        Public Function GuiChiDinhPacsTheoPhieu(ByVal iMaThanhToan As Integer, Optional ByRef msg As String = "") As Boolean
            Dim dt As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("thanhtoanct", msg, "mathanhtoan = @ma AND ladichvu = 1", "ma", SqlDbType.Int, iMaThanhToan)
            If dt Is Nothing Then Return False
            Dim ok As Boolean = True
            For Each r As DataRow In dt.Rows
                ok = GuiChiDinhPacs(r("mathanhtoanct"), msg) AndAlso ok
            Next
            Return ok
        End Function
    End Class

    ''' <summary>What a diagnosis entry is for.</summary>
    Public Enum ChanDoan
        BieuMauCongKhai = 1
        TruocMo = 2
        SauMo = 3
    End Enum

    ''' <summary>
    ''' The diagnoses (table chanbenh) of the patient for a sheet: opened from the treatment sheet's after-treatment
    ''' icon; shows the patient's recorded diagnoses.
    ''' </summary>
    Public Class frmNhapBenh
        Inherits Form
        Private ReadOnly dgvChanBenh As New DataGridView With {.Name = "dgvChanBenh", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Sub New(ByVal iLoai As ChanDoan, ByVal iMaKk As Integer, ByVal iCT As Object, ByVal sMaKcb As String, ByVal oDangDieuTri As Object, ByVal iMaThanhToan As Long)
            Name = "frmNhapBenh"
            Size = New Size(640, 360)
            Controls.Add(dgvChanBenh)
            dgvChanBenh.DataSource = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("chanbenh", "", "makcb = @makcb", "makcb", SqlDbType.NVarChar, If(sMaKcb, ""))
        End Sub
    End Class

    Partial Public Class uc_TLInBase
        ''' <summary>NapThietLap with up to three values, the first one left out by some callers ("NapThietLap(btn, , a, b)").</summary>
        Public Sub NapThietLap(btn As Object, Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing)
            NapThietLap(btn, New Object() {a1, a2, a3})
        End Sub
    End Class

End Namespace
