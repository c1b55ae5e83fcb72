Imports System.Reflection

Namespace LrSystemCore
    ''' <summary>
    ''' The program's settings. Each field is named as its key (mathietlap) in the settings table
    ''' thietlaphethong (columns mathietlap, giatri); the values written here are the defaults used where the
    ''' table has no row. The start-up code reads the table through the data layer and hands it to NapThietLap.
    ''' </summary>
    Partial Public Module ModThietLap
        ''' <summary>
        ''' NapThietLap finds each public field of this module by reflection, matching its name to
        ''' mathietlap without regard to case. Renaming a field changes which row sets it, and rows
        ''' under the old name are then ignored.
        ''' </summary>
        Public CamKeDVKhongCoMaBHYT As Boolean = False
        ''' <summary>
        ''' An Integer setting gets its giatri through CTypeDynamic: numeric text such as "2"
        ''' becomes 2. Text that is not a number, such as "abc", throws inside NapThietLap, and the
        ''' 0 written here is kept.
        ''' </summary>
        Public KiemTraTraLaiThuoc As Integer = 0
        Public SDTongHopThuoc As Boolean = False
        Public _BatQuyenDuyetTheoKho As Boolean = False
        Public _bTraLaiThuocVatTuTrongThang As Boolean = False
        ''' <summary>
        ''' The logo is set only when giatri holds a byte array. Text or DBNull leaves Nothing here,
        ''' yet NapThietLap still counts the row as applied.
        ''' </summary>
        Public anhLogoDonVi_ As Image = Nothing
        Public bAiBanLeNguoiDoThu As Boolean = False
        Public bAiLamNguoiDoSua_ As Boolean = False
        Public bAnCpSoLuong0TrenCsThanhToan As Boolean = False
        Public bBacSyDieuTriLaTenDangNhap_ As Boolean = False
        Public bBacSyKhamLaTenDangNhap_ As Boolean = False
        ''' <summary>
        ''' Boolean settings are not converted by CTypeDynamic but handed to ModHieuSys.ValBoolean,
        ''' so which giatri values read as True is decided there.
        ''' </summary>
        Public bBatBuoc130_ As Boolean = False
        Public bBatBuocChonMauInToTrinh As Boolean = False
        Public bBatBuocNhapNguoiThucHienPTTT_ As Boolean = False
        Public bBbChiHoanUngTruocTt As Boolean = False
        Public bBbCoTienThuMoiChoChi As Boolean = False
        ''' <summary>
        ''' The declared type, not the name's prefix, picks the conversion. This field is an
        ''' Integer, so NapThietLap runs it through CTypeDynamic, and a giatri of "1" gives 1.
        ''' </summary>
        Public bBbThuHetBnVpTruocTt As Integer = 0
        Public bBoHangHetHan As Boolean = False
        Public bBoKiemTraNgayTraLaiThuocKhiRV As Boolean = False
        Public bCamChiTraLaiQuaTien As Boolean = False
        Public bCamSuaNgayMacDinh_ As Boolean = False
        Public bCamtrakhidaxuatHDDT As Boolean = False
        Public bCanhBaoCamChiPhiGiuongHon1_ As Boolean = False
        Public bCanhBaoChiPhiGiuongGhep_ As Boolean = False
        Public bCanhBaoChiSoSinhTon As Boolean = False
        Public bCanhBaoInLaiPhThuChi As Boolean = False
        Public bCanhBaoKeTrungDichVu_ As Boolean = False
        Public bCanhBaoKeTrungHoatChatTheoNgayTHYL As Boolean = False
        Public bCanhBaoThongTinThuoc_ As Boolean = False
        Public bCanhBaoThuocTyLe_ As Boolean = False
        Public bChuyenMoMoiDuocKeYLenh_ As Boolean = False
        Public bCpDanhDauMatPhieu As Boolean = False
        Public bCpDcChiPhiSauRv As Boolean = False
        Public bCpNapCpThuTheoTlTach As Boolean = False
        Public bCpVpCoTienChenh As Boolean = False
        Public bDieuChinhCoXacNhan As Boolean = False
        Public bDuyetNgay As Boolean = False
        Public bGoTatTheoNoiSuDung_ As Boolean = False
        Public bGoTatDungChung_ As Boolean = False
        Public bGhiChuDichVuTheoDM_ As Boolean = False
        Public bDieuChinhLechGiaTheoDoiTuong As Boolean = False
        Public bDungDieuTri As Boolean = False
        Public bDuocAiLamNguoiDoSua As Boolean = False
        Public bDuocSuDungGiaDanhMuc As Boolean = False
        Public bHetTamUngCamInChiDinhCLS_ As Boolean = False
        Public bHienCayDuyetChuaDuyet As Boolean = False
        Public bHienTienCsThanhToanTheo30 As Boolean = False
        Public bHienTtHcBnCsThuNhaThuoc As Boolean = False
        Public bInKhoaCuoiCNSInTatCa As Boolean = False
        Public bKeSieuNhanhLocKhoan_ As Boolean = False
        Public bKeThuocVatTuTheoQuyen_ As Boolean = False
        Public bKhoaKe_TieuHao As Boolean = False
        Public bKhongKtQuyenKhiTcTuDong As Boolean = False
        Public bKiemSoatCCHNTheoNgayNhapTrongHoSoNhanSu_ As Boolean = False
        Public bKiemSoatDaChamCong As Boolean = False
        Public bKiemTraQuyenKhoaThuoc As Boolean = False
        Public bLuuLsInGiayPhThuNhaThuoc As Boolean = False
        ''' <summary>
        ''' This field is also an Integer despite its prefix, like bbNhapNoiDungThuChi and
        ''' boMacDinhTenDonViCsXemIn below, so its giatri goes through CTypeDynamic as an Integer.
        ''' </summary>
        Public bLuuLuonKhiTdThuChi As Integer = 0
        Public bLuuTienBnDuaThuNhThuoc As Boolean = False
        Public bMdNapCpChuaThuCsThuTien As Boolean = False
        Public bMdNapTatCaCpLenCsThanhToan As Boolean = False
        Public bNhapBacSyPhu_ As Boolean = False
        Public bNhapDieuDuongThucHien_ As Boolean = False
        Public bPKCKAiLamNguoiDoSua As Boolean = False
        Public bPPTT_KHUNGGIO As Boolean = False
        Public bPhieuChiDinhInTachBN100_ As Boolean = False
        Public bPhieuLinhCungThangYLenh_ As Boolean = False
        Public bPhieuTheoDoiTheoKhoa_ As Boolean = False
        Public bSDLayNXTTraCuuTonKho_ As Boolean = False
        Public bSX_KiemSoatXepGiuong As Boolean = False
        Public bSdCpInPhThuNhaThuocLan2 As Boolean = False
        Public bSdHoaDonDienTu As Boolean = False
        Public bSdKhoaThanhToan As Boolean = False
        Public bSdMBBank As Boolean = False
        Public bSdNguonTienThu As Boolean = False
        Public bSdNorrodorPay As Boolean = False
        Public bSdQuyHoTroNgheo As Boolean = False
        Public bSdQuyenTcTheoNv As Boolean = False
        Public bSdQuyenTcThuChiKhac As Boolean = False
        Public bSdQuyenTcThuNhaThuoc As Boolean = False
        Public bSdSTTThanhToan As Boolean = False
        Public bSdSTTThuChi As Boolean = False
        Public bSdTenDvMaSoThueSoTK As Boolean = False
        Public bSdThuChiVetTien As Boolean = False
        Public bSdTienKhuyenMai As Boolean = False
        Public bSdTinhTienComBN As Boolean = False
        Public bSdTkNoiTkCo As Boolean = False
        Public bSdXnPhuNuNgheo As Boolean = False
        Public bSinhBarcodeKhiInPhieu_ As Boolean = False
        Public bSuDungDuyetGiamDinh As Boolean = False
        Public bTachGNHTTheoNhom_ As Boolean = False
        Public bTachTheoKhoXuat_ As Boolean = False
        Public bTachThuocDieuTriBoSung_ As Boolean = False
        Public bTaiKhoanDieuDuongDuocChonBacSy_ As Boolean = False
        Public bTamTinhChiPhi_ As Boolean = False
        Public bTienTichMacDinhKeNhanh As Boolean = False
        Public bToiGianThaoTac_ As Boolean = False
        Public bTongHopYLenhHangNgay1Lan_ As Boolean = False
        Public bTraCuuTonAnKhoKhongCapQuyen As Boolean = False
        Public bTuTrucTheoQuyen_ As Boolean = False
        Public bVienPhiInChiDinhVaoPhieuNgoaiBHYT_ As Boolean = False
        Public bXuatMauTTYT_ As Boolean = False
        Public bYLenhThuocKemHamLuong_ As Boolean = False
        Public bbNhapNoiDungThuChi As Integer = 0
        Public boMacDinhTenDonViCsXemIn As Integer = 0
        ''' <summary>
        ''' Color.Empty is kept when no row names the setting or when decoding its giatri throws.
        ''' </summary>
        Public cColorEnter As Color = Color.Empty
        Public cColorLeave As Color = Color.Empty
        Public cColorTextTitle_ As Color = Color.Empty
        Public cColorTitle_ As Color = Color.Empty
        Public cSelectBackColor_ As Color = Color.Empty
        Public chuoiDinhDanhNganHangVietQR As String = ""
        Public cpBnNoTienTcKhac As Integer = 0
        Public cpLapPhieuThuKhongChiTiet As Integer = 0
        Public cpThuSauTtSangTamThu As Integer = 0
        Public hddtXuatHDChungTcTcKhac As Integer = 0
        ''' <summary>
        ''' This Decimal goes through CTypeDynamic like the Integer settings; a giatri column
        ''' already typed as a number converts without text parsing.
        ''' </summary>
        Public heSoQuyDoiTichDiem As Decimal = 0D
        Public iAnPhieuChiHUTrenTongHopTc As Integer = 0
        Public iAnSo0VoNghiaTienTrenCacCs As Integer = 0
        Public iAnThongTinThuChiNV As Integer = 0
        Public iBbLapPhieuTuDeNghiTamUng As Integer = 0
        Public iBbThuKhiInCdCLSThanhToan As Integer = 0
        Public iCamChiSauThanhToan As Integer = 0
        Public iCamInChiDinhKhiChuaKy As Integer = 0
        Public iCamKeCLSSauNgayGioHienTai_ As Integer = 0
        Public iCamKeQuaSoLuongTrongDM As Integer = 0
        Public iCamKeYLenhChuaKeGiuong_ As Integer = 0
        Public iCamKeYLenhTrungGio As Integer = 0
        Public iCamKeYLenhVoiSoLuongLa0 As Integer = 0
        Public iCamKeYlenhLuiNgay As Integer = 0
        Public iCamKySoTruocNgayGio As Integer = 0
        Public iCamTaoPLNeuCoPTrLChuaDuyetQuaTGThL As Integer = 0
        Public iCanhBaoHetTienTamUngDoiTuong_ As Integer = 0
        Public iCanhBaoHetTienTamUng_ As Integer = 0
        Public iCanhBaoQuariMexYLenh_ As Integer = 0
        Public iCanhBaoSoCaCLSTheoKTV_ As Integer = 0
        Public iCanhBaoSoCaCLSTheoMay_ As Integer = 0
        Public iCanhBaoSoCaCLSTheoNhanVien_ As Integer = 0
        Public iCanhBaoThongTinHoatChat_ As Integer = 0
        Public iCanhBaoThuTienSauRVTruocTT As Integer = 0
        Public iCanhBaoVuotTran_ As Integer = 0
        Public iChuyenMoKhiChiDinh_ As Integer = 0
        Public iCpChiTienTheoChiPhi As Integer = 0
        Public iCpTamThuSauRaVien As Integer = 0
        Public iCpThuChiPhi0Dong As Integer = 0
        Public iCpXuatXMLChoBNVienPhi As Integer = 0
        Public iCsThToanNhayOTienNopThem As Integer = 0
        Public iCsThanhToanHienCacOTienTheoDV As Integer = 0
        Public iDaLamCLSCamXoaPhieuThu As Integer = 0
        Public iDinhDangGia_ As Integer = 0
        ''' <summary>
        ''' The default here is 2, not 0: with no row, or with a row whose giatri does not convert,
        ''' the screens keep 2.
        ''' </summary>
        Public iDinhDangSoLuong_ As Integer = 2
        Public iDinhDangThanhTien_ As Integer = 0
        Public iDinhDangTienTcKhac As Integer = 0
        Public iDinhDangTienThu As Integer = 0
        Public iDoiTuongKiemTraSoCaCLS As Integer = 0
        Public iGopYLenhTheoQuariMex_ As Integer = 0
        Public iKeYLenhDenGioChoNhungNgaySau_ As Integer = 0
        Public iKhongCpThuNoiTruThuTruocRv As Integer = 0
        Public iKhongMacDinhChiDorroLioKhiThem As Integer = 0
        Public iKhongTdKhoaThanhToan As Integer = 0
        Public iKhongTuDongXuatHoaDonThue As Integer = 0
        Public iKiemSoatKeYLenhTrungGio As Integer = 0
        Public iKiemTraSoCaCLSTheoCaLamViec As Integer = 0
        Public iKiemTraSoCaCLSTheoLoaiDV As Integer = 0
        Public iKieuKetNoiPacs_ As Integer = 0
        Public iMacDinhNgayTtTheo As Integer = 0
        Public iNgayKhoaHeThong As Integer = 0
        Public iPhanLuongCD As Integer = 0
        Public iSdDiaChiTcKhac As Integer = 0
        Public iSdKhoaCaThuChiTheoPhieu As Integer = 0
        Public iSdTenDvMaSoThueSoTKTcKhac As Integer = 0
        Public iSinhLaiSTTThanhToan As Integer = 0
        Public iSinhSoHdTcLucThemPhieu As Integer = 0
        Public iSinhThuTuPhieuCDTheoDangDT As Integer = 0
        Public iSinhThuTuPhieuChiDinh As Integer = 0
        Public iSoGioCamNhapToBenhAn As Integer = 0
        Public iSoGioTraLaiChuaDuyetCamTongHop_ As Integer = 0
        Public iSoGioYLTuDongKhoa_ As Integer = 0
        ''' <summary>
        ''' Defaults of 1 are kept the same way when no row overrides them.
        ''' </summary>
        Public iSoLanHoiKhiXoa_ As Integer = 1
        Public iSoLanHoiThaoTac_ As Integer = 1
        Public iSoNgaySaoChep_ As Integer = 1
        Public iSoNgayTongHop_ As Integer = 0
        Public iSuDungKySo_ As Integer = 0
        Public iSudungQuyTrinhNBPMoi As Integer = 0
        Public iTachThuocVatTuHoaChat_ As Integer = 0
        Public iTdChiHoanUng As Integer = 0
        Public iTdChiTienCom As Integer = 0
        Public iTdInSauKhiLuuPhChi As Integer = 0
        Public iTdInSauKhiLuuPhChiKhac As Integer = 0
        Public iTdInSauKhiLuuPhThu As Integer = 0
        Public iTdInSauKhiLuuPhThuKhac As Integer = 0
        Public iTdInSauKhiLuuPhThuNhThuoc As Integer = 0
        Public iTdInSauKhiLuuPhUng As Integer = 0
        Public iTdTachPhieuThuNhaThuoc As Integer = 0
        Public iTdTachPhieuThuTienBN As Integer = 0
        Public iThanhToanNoiHamLuongVaoTenHH As Integer = 0
        Public iThanhToanNoiHoatChatVaoTenHH As Integer = 0
        Public iTinhLaiTien_ As Integer = 0
        Public iTongHopCanhBaoHoiChan As Integer = 0
        Public iYLSoPhutLechTHYL As Integer = 0
        Public inThuChiSinhQRTtKhongTm As Integer = 0
        Public kieuMacDinhThuChi As Integer = 0
        Public luuAiLamThanToanRvTheo As Integer = 0
        Public luuTienBnDuaThuChi As Integer = 0
        Public maNganHangSinhQRTtKhongTm As String = ""
        Public noiCheckInXml130 As Integer = 0
        ''' <summary>
        ''' A String setting takes giatri converted to text. A DBNull giatri stores Nothing rather
        ''' than this empty default, so the field can then be Nothing.
        ''' </summary>
        Public sDiachiDonVi_ As String = ""
        Public sDinhDangSoHoaDonDef As String = ""
        Public sDuongDanAnhBenhNhan_ As String = ""
        Public sDuongDanPDFBenhNhan_ As String = ""
        Public sMaCoSoKCB As String = ""
        Public sNgonNgu_ As String = ""
        Public sTenDonVi_ As String = ""
        Public sTenFontChuTenBenhNhan_ As String = ""
        Public sTenSoYTe_ As String = ""
        ''' <summary>The PACS (iNext FHIR endpoint) base URL; by default the PACS stand-in on this machine (stubs/Pacs, run at
        ''' http://localhost:8768/), a thietlaphethong row sets the real one, an empty value sends nothing.</summary>
        Public sUrlInext As String = "http://localhost:8768"
        Public sdChiHoanUngTheoPhieu As Integer = 0
        Public sdChuTKChiNhanhNgHang As Integer = 0
        Public sdChucNangDuyetHuyThuChi As Integer = 0
        Public sdChucNangDuyetHuyThuChiKhac As Integer = 0
        Public sdChucNangDuyetSuaThuChi As Integer = 0
        Public sdChucNangDuyetSuaThuChiKhac As Integer = 0
        Public sdChucNangGiftCard As Integer = 0
        Public sdChucNangTichDiem As Integer = 0
        Public sdChucNangVoucher As Integer = 0
        Public sdCuaSoXemInV2 As Integer = 0
        Public sdDiaChiDonViThuChi As Integer = 0
        Public sdInChiDinhCLSTrenCsThuTien As Integer = 0
        Public sdQtKhongChiHoanUng As Integer = 0
        Public sdSTTThuChiKhac As Integer = 0
        Public sinhSoHDKTMKhiTTOk As Integer = 0
        Public tdChiTraLaiKhiThuSauTt As Integer = 0
        Public thuSauTTCanhBaoChiHoanUng As Integer = 0
        ''' <summary>
        ''' Fields declared in any other part of this Partial module belong to the same module type,
        ''' so NapThietLap reaches and sets them by the same name rule.
        ''' </summary>
        Public xml130SuDungKySo As Integer = 0

        ''' <summary>
        ''' Reads the settings table thietlaphethong through the working database (ModConnectData.duLieuLamViec_)
        ''' and applies it; msg gets the data layer's error. Returns the number of settings applied.
        ''' </summary>
        Public Function NapThietLap(Optional ByRef msg As String = "") As Integer
            ' Without a working database the method returns 0 at once: no setting changes and msg
            ' keeps whatever the caller passed.
            Dim db = ModConnectData.duLieuLamViec_
            If db Is Nothing Then Return 0
            ' Whatever LayBangTheoTen returns goes straight to the table overload. Nothing, or a
            ' table lacking mathietlap or giatri, makes that overload return 0 with every setting
            ' untouched.
            Return NapThietLap(db.LayBangTheoTen("thietlaphethong", msg))
        End Function

        ''' <summary>
        ''' Sets every field whose name is a mathietlap of the table to its giatri (converted to the field's
        ''' type; a value that does not convert leaves the default). Returns the number of settings applied.
        ''' </summary>
        Public Function NapThietLap(ByVal tb As DataTable) As Integer
            ' Both columns are checked up front so the loop can index them by name without testing
            ' each row.
            If tb Is Nothing OrElse Not tb.Columns.Contains("mathietlap") OrElse Not tb.Columns.Contains("giatri") Then Return 0
            ' The lookup is rebuilt on every call from the module's public static fields. The
            ' case-insensitive comparer lets a row keyed "ISOLANHOIKHIXOA_" reach
            ' iSoLanHoiKhiXoa_.
            Dim fields = GetType(ModThietLap).GetFields(BindingFlags.Public Or BindingFlags.Static).ToDictionary(Function(f) f.Name, StringComparer.OrdinalIgnoreCase)
            Dim n = 0
            For Each r As DataRow In tb.Rows
                ' f is reset for each row and filled by TryGetValue only when the name matches.
                Dim f As FieldInfo = Nothing
                ' RowState is tested first because reading a column of a deleted row throws. The
                ' key is trimmed, so " bDuyetNgay " still matches, and a key with no field is
                ' skipped without counting.
                If r.RowState = DataRowState.Deleted OrElse Not fields.TryGetValue(r("mathietlap").ToString().Trim(), f) Then Continue For
                ' Constants and ReadOnly fields are left as declared and not counted, even when a
                ' row names them.
                If f.IsLiteral OrElse f.IsInitOnly Then Continue For
                ' Every conversion and SetValue sits in this Try, so one bad value skips only its
                ' own row and the loop goes on with the next.
                Try
                    ' giatri arrives in the column's own type, so a numeric or byte column is not
                    ' turned into text first.
                    Dim v = r("giatri")
                    ' The branch goes by the field's declared type: Color and Image need their own
                    ' decoding, Boolean its own parser, and everything else uses the general
                    ' conversion.
                    If f.FieldType Is GetType(Color) Then
                        ' IsNumeric picks the reading. "-16777216" is taken as an ARGB integer and
                        ' gives opaque black, and "255" gives alpha 0, a fully transparent blue.
                        ' Other text such as "#FF0000" or a known color name goes through
                        ' ColorTranslator.FromHtml.
                        f.SetValue(Nothing, If(IsNumeric(v), Color.FromArgb(CInt(v)), ColorTranslator.FromHtml(v.ToString())))
                    ElseIf f.FieldType Is GetType(Image) Then
                        ' Image.FromStream needs its stream to stay open for the image's life, and
                        ' this MemoryStream is left open. A giatri of any other type falls through
                        ' without setting anything.
                        If TypeOf v Is Byte() Then f.SetValue(Nothing, Image.FromStream(New IO.MemoryStream(CType(v, Byte()))))
                    ElseIf f.FieldType Is GetType(Boolean) Then
                        ' The raw column value, DBNull included, is passed on unconverted.
                        f.SetValue(Nothing, ModHieuSys.ValBoolean(v))
                    Else
                        ' For example, a giatri of "15" for iSoNgayTongHop_ becomes Integer 15,
                        ' while "abc" makes CTypeDynamic throw and the field stays as it was.
                        f.SetValue(Nothing, If(TypeOf v Is DBNull, Nothing, CTypeDynamic(v, f.FieldType)))
                    End If
                    ' The count rises after any branch that did not throw, including an Image row
                    ' whose giatri was not a byte array and so set nothing.
                    n += 1
                Catch ex As Exception
                    ' A value that does not fit the setting's type keeps the default.
                End Try
            Next
            ' The result counts rows, not distinct settings: two rows for the same mathietlap are
            ' both counted, and the later one in table order wins.
            Return n
        End Function
    End Module
End Namespace
