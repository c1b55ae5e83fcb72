' Holds nested helper classes and enums for the thu chi khac form. Each helper class carries its
' inputs in public fields so that one of its methods can be passed as a delegate: LaDongCuaGoi and
' CungDonViTinh as DataRow predicates, LaDongCuaPhieu as a grid-row predicate and HandleEvent as
' an event handler. Those fields must be set before the delegate runs. GoiThaiSanLoader drives the
' form to open a maternity package for payment, and the Datas flags pick which data sections a
' reload covers.
Imports LrSystemCore

Partial Public Class frmThuChiKhac
    Inherits Form

    Partial Friend Class GoiThaiSanLoader
        ''' <summary>
        ''' Set by NapGoi only when the package row is not found in the detail list.
        ''' </summary>
        Public thongBaoLoi As String
        Public frm As frmThuChiKhac
        Public maGoi As String
        Public rowGoi As DataRow

        ''' <summary>
        ''' Nạp gói thai sản đã đăng ký theo mẹ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NapGoi()
            Dim dr As DataRow

            ' Requires frm, rowGoi and maGoi to be set, with rowGoi holding ngaytao and madangky.
            ' The date range becomes the whole day of the package's creation date. Only then does
            ' the form start a new slip, receive the package code and reload its detail list for
            ' searching.
            frm._defTuNgay = BeginOfDay(CDate(rowGoi("ngaytao")), False)
            frm._defDenNgay = EndOfDay(CDate(rowGoi("ngaytao")), False)

            frm.btnThem.PerformClick()

            frm.txtMaGoi.Text = rowGoi("madangky").ToString

            'Nạp thông tin gói
            frm.ReLoad(Datas.ChiTietPhieu, True)


            ' Hides editing controls and the detail view, then shrinks the form to the slip panel
            ' plus the money and footer panels.
            SetPropertySameValue("Visible", False, frm.btnThem, frm.btnSua, frm.btnXoa)
            SetPropertySameValue("Visible", False, frm.mtvChiTiet, frm.pnlLine1Header, frm.pnlSubLine)

            frm.txtTienBangSo.ReadOnly = False
            frm.ClientSize = New Size(frm.pnlDortalorPhieu.Width, frm.pnlTien.Bottom + frm.pnlFooter.Height)

            frm.MaximizeBox = False
            frm.CenterToScreen()

            ' Opacity is set to 1 on every path below, including the error exit, so the form
            ' becomes visible whether or not the package is found.
            If frm.IsViewMode Then
                frm.Opacity = 1
            Else
                ' FirstOrDefault takes the first row matching maGoi, so a duplicated code uses the
                ' first row and a missing code gives Nothing.
                dr = frm.SrcChiTiet.AsEnumerable.Where(AddressOf LaDongCuaGoi).FirstOrDefault

                If dr IsNot Nothing Then
                    dr("chon") = True
                    frm.expCheck.UpdateCheckState(frm.dtcChon)
                    frm.UpdateTongTien()

                    'Cập nhật lại cường phiếu
                    frm.UpdateDortalorPhieu()

                    frm.Opacity = 1
                Else
                    thongBaoLoi = "Không thể nạp gói thai sản [" & rowGoi("madangky") & "] lên danh sách để chi."
                    frm.ErrorMessage(thongBaoLoi, "", True, True)
                    frm.Opacity = 1
                    Exit Sub
                End If

                ' Reached only when the row was found and checked. Totals and the slip are
                ' refreshed again after the package selection is applied.
                frm.UpdateChonGoiThaiSan(dr, True)

                'Cập nhật lại cường phiếu
                frm.UpdateDortalorPhieu()

                frm.UpdateTongTien()

            End If

        End Sub

        Public Function LaDongCuaGoi(ByVal r As DataRow) As Boolean
            Return IsDBNull(r("madangky"), "") = maGoi
        End Function
    End Class

    Friend Class DonViTinhMatcher
        Public dr As DataRow

        ''' <summary>
        ''' Object.Equals compares the boxed values, so values of different types, such as a string
        ''' and a number, never match.
        ''' </summary>
        Public Function CungDonViTinh(ByVal r As DataRow) As Boolean
            Return r("tendonvitinh").Equals(dr("donvitinh"))
        End Function
    End Class

    Friend Class HoaDonChiTienLoader
        Public frmDMB As frmDieuChinhHoaDon
        Public frmTCK As frmThuChiKhac

        ''' <summary>
        ''' Has the EventHandler signature so it can be attached to an event. Its sender and e
        ''' arguments are ignored.
        ''' </summary>
        Public Sub HandleEvent(ByVal sender As Object, ByVal e As EventArgs)
            NapHoaDon()
        End Sub

        Public Sub NapHoaDon()
            frmDMB.NapHoaDonChiTien(frmTCK.MaThuChi, False)
            SetCursor(Nothing)
        End Sub
    End Class


    Friend Class DongPhieuMatcher
        Public dr As DataRow
        Public frm As frmThuChiKhac

        Public Function LaDongCuaPhieu(ByVal r As DataGridViewRow) As Boolean
            ' AndAlso short-circuits, so the index is checked against the row count before
            ' DefaultView is indexed. Mapping through DefaultView follows the view's sorted or
            ' filtered order, and Is matches only the same DataRow object.
            Return frm.grgDsPhieu.IsContentRow(r) AndAlso r.Index < frm.SrcDsPhieu.Rows.Count AndAlso frm.SrcDsPhieu.DefaultView(r.Index).Row Is dr
        End Function
    End Class

    ''' <summary>
    ''' The composite values are sums of bits: TatCaLapPhieu 412 = 256+128+16+8+4, TatCaXemPhieu 414
    ''' adds DanhSachPhieu 2, TatCaXemPhieuChuaThu 448 = 256+128+64, and TatCa 511 sets all nine
    ''' bits.
    ''' </summary>
    <Flags()> Protected Enum Datas As Integer
        Chua = 0
        DanhMuc = 1
        DanhSachPhieu = 2
        DortalorPhieu = 4
        NguonTien = 8
        ChiTietPhieu = 16
        TrangThaiPhieu = 32
        BanLeChuaThu = 64
        ThongTinThuChi = 128
        ThongTinHC = 256
        TatCaLapPhieu = 412
        TatCaXemPhieu = 414
        TatCaXemPhieuChuaThu = 448
        TatCa = 511
        All = TatCa
        ' Names the callers use for the sections above.
        DsPhieu = DanhSachPhieu
        NhomTt = DanhMuc
        DanhMucTks = DanhMuc
        SearchKind = DanhMuc
        ChuyenTien = NguonTien
        ''' <summary>
        ''' 4 Or 32 gives 36.
        ''' </summary>
        ThongTinChung = DortalorPhieu Or TrangThaiPhieu
        DortalorPhieuVaChiTiet = DortalorPhieu Or ChiTietPhieu
    End Enum

    ''' <summary>State of a maternity package (trangthai).</summary>
    Protected Enum TrangThaiGoiThaiSan As Integer
        DangThucHien = 0
        RatKet = 1
        Ngung = 2
    End Enum

    ''' <summary>
    ''' The values are powers of two, but the enum has no Flags attribute.
    ''' </summary>
    Protected Enum Views As Integer
        LapPhieu = 1
        XemPhieu = 2
        XemCpChuaThu = 4
    End Enum

End Class
