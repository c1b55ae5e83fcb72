' Handles the receipt and payment form's cash-given and change boxes, its print buttons, and
' events raised by its child funding-source and package-selection forms. The change box is
' recomputed on every edit of the amount given and reformatted when that box is left. Printing
' runs through each print button's events in order: PrePrintAll checks rights and sets the number
' of print passes, PrintParamNeeded and DefaultObjectNeeded pick the row for each pass by its
' 1-based pass number, PrePrint confirms reprints, and ReportShowing runs last. The shared
' _flgIgnore flag silences these handlers while data is loaded or values are set from code.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Change is the amount given minus the amount due. For receipts in the "actual patient
    ''' payment" mode, the amount due is tongclpnop from the first row of _tbTienBN. When an
    ''' existing receipt is edited or viewed, this receipt's stored amount is added back. In every
    ''' other case the amount due is TienPhieu.
    ''' </summary>
    Private Sub txtTienBnDua_TextChanged(ByVal sender As System.Object,
                                         ByVal e As System.EventArgs) _
                                         Handles txtTienBnDua.TextChanged,
                                                 txtTienThieu.TextChanged
        ' Skips while data is loading, and also when no receipt row exists, because the code below
        ' reads that row.
        If _flgIgnore OrElse _rDortalorPhieu Is Nothing Then Exit Sub 'Quá trình đổ dữ liệu
        Dim oTienBnDua As Double = 0.0
        Dim oTienPhieu As Double = 0.0
        'Tự động tính lại tiền trả lại theo tiền thực tế BN phải nộp
        If MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso Me._eLoaiTienTraLai = LoaiTienTraLais.TinhTrenThucTeBnPhaiNop Then
            If _tbTienBN IsNot Nothing AndAlso _tbTienBN.Rows.Count > 0 Then
                oTienPhieu = CType(_tbTienBN.Rows(0)("tongclpnop"), Double)
                If AccessFlag = AccessFlags.Update OrElse AccessFlag = AccessFlags.View Then
                    ' DataRowVersion.Original reads sotien as loaded, so unsaved edits to the
                    ' amount do not shift the amount due.
                    oTienPhieu += _rDortalorPhieu("sotien", DataRowVersion.Original)
                End If
            Else
                oTienPhieu = 0.0
            End If
        Else
            oTienPhieu = TienPhieu
        End If

        ' Worked example: due 150000, given 200000 gives change 50000. Both tooltips then spell
        ' out the amounts in words followed by "đồng".
        If Double.TryParse(txtTienBnDua.Text, oTienBnDua) AndAlso oTienBnDua > oTienPhieu Then
            txtTienTraLai.Text = ModHieuSys.FormatNumber(oTienBnDua - oTienPhieu, 2, 0, _
                            iAnSo0VoNghiaTienTrenCacCs = 0)
            ToolTip.SetToolTip(txtTienBnDua, DocSo(oTienBnDua, True) & " đồng")
            ToolTip.SetToolTip(txtTienTraLai, DocSo(oTienBnDua - oTienPhieu, True) & " đồng")
        Else
            ' Covers text that does not parse, or an amount not above the amount due. An empty
            ' input gives empty change; anything else shows the "--,--" placeholder.
            txtTienTraLai.Text = If(LrSystemCore.ModGiapSys.IsNullOrEmpty(txtTienBnDua), "", "--,--")
        End If
    End Sub

    ''' <summary>
    ''' Runs when the box is left. Short entries are scaled up by powers of ten until they reach the
    ''' receipt amount, so a cashier can type an abbreviated figure.
    ''' </summary>
    Private Sub txtTienBnDua_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                                        Handles txtTienBnDua.Validating, txtTienThieu.Validating
        If _flgIgnore OrElse _rDortalorPhieu Is Nothing Then Exit Sub
        '**Format thành tiền ** 
        Dim dbl As Double = LrSystemCore.ModGiapSys.IsDBNull(_rDortalorPhieu("tienbndua"), 0)
        ' Worked example: TienPhieu 150000 and typed 15. The loop goes 15, 150, 1500, 15000,
        ' 150000 and stops once the value is no longer below 150000.
        If Decimal.TryParse(txtTienBnDua.Text, dbl) AndAlso dbl > 0 AndAlso dbl < TienPhieu Then
            Do While dbl < TienPhieu
                dbl *= 10
            Loop
            txtTienBnDua.Text = ModHieuSys.FormatNumber(dbl, 2, 0, _
                            iAnSo0VoNghiaTienTrenCacCs = 0)
        ElseIf dbl = 0 Then
            ' Zero or unparsable input blanks the change box as well, so no stale change remains.
            txtTienBnDua.Text = ""
            txtTienTraLai.Text = ""
        Else
            txtTienBnDua.Text = ModHieuSys.FormatNumber(dbl, 2, 0, _
                            iAnSo0VoNghiaTienTrenCacCs = 0)
        End If
    End Sub

#Region " Buttons Print Handles "

    ''' <summary>
    ''' Runs once before all print passes of the receipt and invoice buttons. Unless
    ''' _flgKhongKtQuyen is set, both the view right and the print right for ThuChi are required.
    ''' Otherwise the whole print is cancelled.
    ''' </summary>
    Private Sub btnPrint_PrePrintAll(ByVal sender As System.Object, _
                                  ByVal e As LrHelperCore.PrePrintAllEventArgs) _
                                  Handles btnInPhieu.PrePrintAll, _
                                          btnInHoaDon.PrePrintAll
        If Not _flgKhongKtQuyen Then
            If (Not LrSystemCore.Linh_ModPhanQuyen.CheckQuyen(LrSystemCore.LoaiQuyen.ThuChi, QuyenCs, LrSystemCore.ChucNang.Xem, "", True, "", "", True) _
                OrElse Not LrSystemCore.Linh_ModPhanQuyen.CheckQuyen(LrSystemCore.LoaiQuyen.ThuChi, QuyenCs, LrSystemCore.ChucNang.In, "", True, "", "", True)) Then
                e.Cancel = True
                Return
            ElseIf New HashSet(Of String)({"01939"}).Contains(LrSystemCore.ModThietLap.sMaCoSoKCB) AndAlso
                LrSystemCore.ModSystem.iNguoiDungID_ <> LrSystemCore.ModGiapSys.IsDBNull(_rDortalorPhieu("manv"), 0) AndAlso
                (Not LrSystemCore.Linh_ModPhanQuyen.CheckQuyen(LrSystemCore.LoaiQuyen.ThuChi,
                        LrSystemCore.Quyens.SuaPhThuChiNgKhacLap, LrSystemCore.ChucNang.Xem, "", True, "", "", True)) Then
                ' For facility code 01939, a user who is not the receipt's creator (manv) also
                ' needs the right to view receipts made by others.
                e.Cancel = True : Return
            ElseIf LrSystemCore.ModThietLap.sMaCoSoKCB = "17001" AndAlso sender IsNot btnInChiPhi AndAlso Not _rDortalorPhieu("manv").Equals(LrSystemCore.ModSystem.iNguoiDungID_) AndAlso _
               Not LrSystemCore.Linh_ModPhanQuyen.CheckQuyen(LrSystemCore.LoaiQuyen.ThuChi, LrSystemCore.Quyens.InPhieuThuChiNVKhac, LrSystemCore.ChucNang.Xem, "", True, "", "", True) Then
                ' For facility code 17001, printing another user's receipt needs the
                ' InPhieuThuChiNVKhac right. The cost button is exempt. Unlike the branches above,
                ' this one does not return, so SoLanIn below is still set.
                e.Cancel = True
            End If
        End If

        ' There is one print pass per row of _lstDortalorPhieu, or a single pass when the list is
        ' Nothing or empty. Each pass later arrives with LanIn from 1 to SoLanIn.
        e.SoLanIn = If(_lstDortalorPhieu Is Nothing OrElse _lstDortalorPhieu.Count = 0, 1, _lstDortalorPhieu.Count)

        'Bổ xung việc đọc CKS cho dataview tại đây
        If LrSystemCore.ModThietLap.iSuDungKySo_ <> 0 Then CType(sender, LrHelperCore.BtnPrint).LenhNapKySo = "SELECT daky FROM thuchi WITH (NOLOCK) WHERE mathuchi = {mathuchi}"
        'Check in phiếu thu (TT KTM qr thành công hoặc ck hay ko)
        If LrSystemCore.ModThietLap.sMaCoSoKCB = "01939" AndAlso sender Is btnInPhieu AndAlso MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso
            Not Me.TienMat AndAlso Not DaThanhToanKTM Then
            ' The payment status is reloaded before failing, so a non-cash payment completed after
            ' the form loaded is seen. The test is then repeated on the fresh values.
            ReLoad(Datas.TrangThaiPhieu)
            If Not Me.TienMat AndAlso Not DaThanhToanKTM Then
                ErrorMessage("Bạn chỉ có thể in phiếu khi đã thanh toán KTM thành công.", "", True, True) : e.Cancel = True
            End If
        End If
        ' The same reload-then-recheck pattern applies here. For facility code 01939 the receipt
        ' must already have been sent as an e-invoice.
        If LrSystemCore.ModThietLap.sMaCoSoKCB = "01939" AndAlso sender Is btnInPhieu AndAlso MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso Not DaGuiLenThue Then
            ReLoad(Datas.TrangThaiPhieu)
            If Not DaGuiLenThue Then
                ErrorMessage("Phiếu chưa được xuất HDDT, bạn không thể in phiếu.", "", True, True) : e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Supplies the report parameters for one pass of the receipt print. This includes the row's
    ''' columns, an optional VietQR string, an optional non-cash QR image and signature
    ''' placeholders.
    ''' </summary>
    Private Sub btnInPhieu_PrintParamNeeded(ByVal sender As System.Object,
                                            ByVal e As LrHelperCore.PrintParamNeededEventArgs) _
                                            Handles btnInPhieu.PrintParamNeeded
        ' Pass LanIn maps to list index LanIn - 1. For example, with 3 rows, pass 2 prints row
        ' index 1. An empty or shorter list falls back to _rDortalorPhieu.
        Dim r As DataRow = If((_lstDortalorPhieu.Count > 0 AndAlso _lstDortalorPhieu.Count > e.LanIn - 1), _lstDortalorPhieu(e.LanIn - 1), _rDortalorPhieu)
        LrHelperCore.BtnPrint.SetParams(e.Params, r, "")
        If ModThietLap.sMaCoSoKCB = "01939" Then
            ReLoad(Datas.TrangThaiPhieu)
            ' Design mode is exempt, so the template can be edited without a completed payment.
            If Not e.ForDesign AndAlso (MaLoaiTc = MaLoaiTCs.PhieuThu OrElse MaLoaiTc = MaLoaiTCs.PhieuThuCh) AndAlso Not TienMat AndAlso Not DaThanhToanKTM Then
                ErrorMessage("Phiếu chưa thanh toán không tiền mặt thành công, bạn không thể in.", "", True, True)
                e.Cancel = True : Return
            End If
        End If
        Dim vietQR = ""
        ' A VietQR string is built only when a bank identifier is configured and the row's tienmat
        ' flag is set, with DBNull counted as False. Its content is makcb, sophieu and the reason
        ' without diacritics. Hyphens in the reason become spaces, leaving " - " as the only
        ' separators.
        If Not String.IsNullOrEmpty(LrSystemCore.ModThietLap.chuoiDinhDanhNganHangVietQR) And (r IsNot Nothing AndAlso Not CBool(LrSystemCore.ModGiapSys.IsDBNull(r("tienmat"), False))) Then
            e.Params.TrySetValue("tudongtachphieu", If(_lstDortalorPhieu IsNot Nothing AndAlso _lstDortalorPhieu.Count > 0, True, False), True)
            Dim nd_qr As String = r("makcb").ToString() & " - " & r("sophieu").ToString() & " - " & LrSystemCore.modReport.chuyenthanhkhongdau(r("tenlydotc").ToString()).Replace("-", " ")
            vietQR = LrSystemCore.VietQRHelper.TaoQRVietQR(CType(r("sotien"), Integer), nd_qr)
        End If
        ' txtvietqr is set on every pass, empty when no QR was built, so templates that reference
        ' it always find the parameter.
        e.Params.TrySetValue("txtvietqr", vietQR, True)
        If LrSystemCore.ModThietLap.inThuChiSinhQRTtKhongTm = 1 AndAlso
                (MaLoaiTc = MaLoaiTCs.PhieuThu OrElse MaLoaiTc = MaLoaiTCs.PhieuThuCh) AndAlso
                (r IsNot Nothing AndAlso Not CBool(LrSystemCore.ModGiapSys.IsDBNull(r("tienmat"), False))) Then
            Dim errMsg As String = ""
            Dim imgQr As Image = Nothing
            Try
                ' In design mode a blank white 300x300 bitmap stands in for the QR, so no QR
                ' service is called.
                If e.ForDesign Then
                    imgQr = New Bitmap(300, 300)
                    Using g As Graphics = Graphics.FromImage(imgQr)
                        g.Clear(Color.White)
                    End Using
                Else
                    imgQr = DynQRPayHelper.GetQRNamA(r("sophieu").ToString(), errMsg, LrSystemCore.ModThietLap.maNganHangSinhQRTtKhongTm)
                End If
            Catch ex As Exception
                ' Exceptions are folded into errMsg and reported like provider errors. Whatever
                ' image resulted is still added under QRTtKhongTm, so the template's image key
                ' exists.
                errMsg = ex.ToString
            End Try
            If Not LrSystemCore.ModGiapSys.IsNullOrEmpty(errMsg) Then
                errMsg = "Lỗi khi sinh mã QR thanh toán không tiền mặt: " & errMsg
                ErrorMessage(errMsg, "", True, True)
            End If
            e.Images.Add("QRTtKhongTm", imgQr)
        End If

        ' Adds the predefined signature entries after all other parameters are set.
        InitSignaturePredef(e)
    End Sub

    Private Sub btnInPhieu_DefaultObjectNeeded(ByVal sender As System.Object, _
                                               ByRef e As LrHelperCore.DefaultObjectNeededEventArgs) _
                                               Handles btnInPhieu.DefaultObjectNeeded
        ' Picks the row with the same 1-based pass mapping as PrintParamNeeded.
        Dim r As DataRow = If((_lstDortalorPhieu.Count > e.LanIn - 1), _lstDortalorPhieu(e.LanIn - 1), _rDortalorPhieu)

        ' The row's mauin column names its print template. A row without one adds no default
        ' object.
        If Not LrSystemCore.ModGiapSys.IsNullOrEmpty(r("mauin")) Then
            Dim obj As New LrHelperCore.PrintObject(r("mauin").ToString())
            e.ObjectList.Add(obj)
        End If
    End Sub

    ''' <summary>
    ''' When the reprint warning setting is on and the receipt has already been printed on paper,
    ''' the user is asked to confirm. Any answer other than Yes cancels this print.
    ''' </summary>
    Private Sub btnInPhieu_PrePrint(ByVal sender As System.Object, _
                                    ByRef e As LrHelperCore.ObjPrePrintEventArgs) Handles btnInPhieu.PrePrint
        If LrSystemCore.ModThietLap.bCanhBaoInLaiPhThuChi AndAlso e.SoLanDaInGiay > 0 Then
            Dim res As DialogResult = ModMsgBox.MsgBox("Phiếu " & CStr(ModEnumUlt.DisplayedText(MaLoaiTc)) & " đã được in ra giấy " &
                                               e.SoLanDaInGiay & " trước đó (Lần cuối vào " & e.NgayInGiayCuoi.ToString("dd/MM/yyyy HH:mm") & ")." & vbCrLf &
                                               "Bạn có chắc chắn muốn tiếp tục in?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                               MessageBoxDefaultButton.Button1, Nothing, 0)
            If res <> DialogResult.Yes Then e.Cancel = True
        End If
    End Sub

    Private Sub btnInPhieu_ReportShowing(ByVal sender As System.Object, _
                                          ByRef lstClsPrint As LrHelperCore.PrintResultList, _
                                          ByRef cancel As Boolean) _
                                          Handles btnInPhieu.ReportShowing
        ' After the paper-print check, and for facility code 01939 only, an unpaid non-cash
        ' receipt not yet sent as an e-invoice is re-checked against reloaded status. If still
        ' unsent, it is issued through XuatHoaDonPK.
        CheckCpInRaGiay(lstClsPrint)
        If LrSystemCore.ModThietLap.sMaCoSoKCB = "01939" AndAlso (sender Is btnInPhieu) AndAlso MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso Not Me.TienMat AndAlso
            Not DaGuiLenThue Then
            ReLoad(Datas.TrangThaiPhieu)
            If Not Me.TienMat AndAlso Not DaGuiLenThue Then
                XuatHoaDonPK()
            End If
        End If
    End Sub

    Private Sub btnInHoaDon_PrintParamNeeded(ByVal sender As System.Object, _
                                              ByVal e As LrHelperCore.PrintParamNeededEventArgs) _
                                              Handles btnInHoaDon.PrintParamNeeded
        ' Uses the same row selection and parameters as the receipt print. The VietQR condition
        ' here depends only on the bank identifier, not on tienmat.
        Dim r As DataRow = If((_lstDortalorPhieu.Count > 0 AndAlso _lstDortalorPhieu.Count > e.LanIn - 1), _lstDortalorPhieu(e.LanIn - 1), _rDortalorPhieu)
        LrHelperCore.BtnPrint.SetParams(e.Params, r, "")
        e.Params.TrySetValue("tudongtachphieu", If(_lstDortalorPhieu IsNot Nothing AndAlso _lstDortalorPhieu.Count > 0, True, False), True)
        Dim vietQR = ""
        If Not String.IsNullOrEmpty(LrSystemCore.ModThietLap.chuoiDinhDanhNganHangVietQR) Then
            e.Params.TrySetValue("tudongtachphieu", If(_lstDortalorPhieu IsNot Nothing AndAlso _lstDortalorPhieu.Count > 0, True, False), True)
            Dim nd_qr As String = r("makcb").ToString() & " - " & r("sophieu").ToString() & " - " & LrSystemCore.modReport.chuyenthanhkhongdau(r("tenlydotc").ToString()).Replace("-", " ")
            vietQR = LrSystemCore.VietQRHelper.TaoQRVietQR(CType(r("sotien"), Integer), nd_qr)
        End If
        e.Params.TrySetValue("txtvietqr", vietQR, True)
        If LrSystemCore.ModThietLap.inThuChiSinhQRTtKhongTm = 1 AndAlso
               (MaLoaiTc = MaLoaiTCs.PhieuThu OrElse MaLoaiTc = MaLoaiTCs.PhieuThuCh) AndAlso
               (r IsNot Nothing AndAlso Not CBool(LrSystemCore.ModGiapSys.IsDBNull(r("tienmat"), False))) Then
            Dim errMsg As String = ""
            Dim imgQr As Image = Nothing
            Try
                If e.ForDesign Then
                    imgQr = New Bitmap(300, 300)
                    Using g As Graphics = Graphics.FromImage(imgQr)
                        g.Clear(Color.White)
                    End Using
                Else
                    imgQr = DynQRPayHelper.GetQRNamA(r("sophieu").ToString(), errMsg, LrSystemCore.ModThietLap.maNganHangSinhQRTtKhongTm)
                End If
            Catch ex As Exception
                errMsg = ex.ToString
            End Try
            If Not LrSystemCore.ModGiapSys.IsNullOrEmpty(errMsg) Then
                errMsg = "Lỗi khi sinh mã QR thanh toán không tiền mặt: " & errMsg
                ErrorMessage(errMsg, "", True, True)
            End If
            e.Images.Add("QRTtKhongTm", imgQr)
        End If

        InitSignaturePredef(e)
    End Sub

    Private Sub btnInHoaDon_ReportShowing(ByVal sender As System.Object, _
                                          ByRef lstClsPrint As LrHelperCore.PrintResultList, _
                                          ByRef cancel As Boolean) _
                                          Handles btnInHoaDon.ReportShowing
        ' The invoice print shares only the paper-print check; it has no e-invoice step.
        CheckCpInRaGiay(lstClsPrint)
    End Sub

    Private Sub btnInChiPhi_PrintParamNeeded(ByVal sender As System.Object, _
                                             ByVal e As LrHelperCore.PrintParamNeededEventArgs) _
                                             Handles btnInChiPhi.PrintParamNeeded
        ' The cost printout is keyed only by the visit code MaKCB.
        e.Params.TrySetValue("makcb", MaKCB, True)
        PrintSupport.BtnPrintHelper.InitSignaturePredefInPhoi(e)
    End Sub

    Private Sub btnInCLS_PrePrintAll(ByVal sender As System.Object, _
                                     ByVal e As LrHelperCore.PrePrintAllEventArgs) _
                                     Handles btnInCLS.PrePrintAll
        ' With setting value 2, the dedicated CLS order dialog is shown instead, and the button's
        ' own print is cancelled.
        If ModThietLap.sdInChiDinhCLSTrenCsThuTien = 2 Then
            'a) Bổ xung thông tin: 1 thiết lập in phiếu Chỉ định CLS thông thường và 1 thiết lập in phiếu có dấu sao y
            'Khi Q.lý BN ở lĩnh vực riêng -> vẫn in phiếu có dấu sao y như trên QLBN cs. Còn lĩnh vực thu tiền -> chỉ có 1 phiếu in CD CLS thường
            Dim frm As New LrSystemCore.WInChiDinhCLS(Me.MaKCB, Me.MaThuChi)
            LrSystemCore.ModOpenForm.OpenNewFormWBase(frm, "", "", True, Me, DialogResult.Cancel, False)
            e.Cancel = True
        Else
            Dim r As DataRow = Nothing
            If Me.ThaoTacPhieu Then
                ' When working on a receipt, the print key is the receipt id. Otherwise it is the
                ' mathanhtoan of the current unpaid-cost row, or DBNull when no row is selected.
                btnInCLS.KeyData = "mathuchi: " & Me.MaThuChi
            Else
                r = If(dtgCpChuaThu.CurrentRow Is Nothing, Nothing, DirectCast(dtgCpChuaThu.CurrentRow.DataBoundItem, DataRowView).Row)
                btnInCLS.KeyData = "mathanhtoan: " & If(r Is Nothing, DBNull.Value, r("mathanhtoan"))
            End If
        End If
    End Sub

    Private Sub btnInCLS_PrintParamNeeded(ByVal sender As System.Object, _
                                          ByVal e As LrHelperCore.PrintParamNeededEventArgs) _
                                          Handles btnInCLS.PrintParamNeeded
        ' The source grid follows the same ThaoTacPhieu split as PrePrintAll: receipt details when
        ' working on a receipt, unpaid costs otherwise.
        Dim r As DataRow = Nothing
        If Me.ThaoTacPhieu Then
            r = If(dtgChiTiet.CurrentRow Is Nothing, Nothing, DirectCast(dtgChiTiet.CurrentRow.DataBoundItem, DataRowView).Row)
        Else
            r = If(dtgCpChuaThu.CurrentRow Is Nothing, Nothing, DirectCast(dtgCpChuaThu.CurrentRow.DataBoundItem, DataRowView).Row)
        End If

        e.Params.TrySetValue("makcb", MaKCB, True)
        ' Integer.MinValue marks "no receipt", so it is sent as DBNull rather than as a number.
        e.Params.TrySetValue("mathuchi", If(Me.ThaoTacPhieu AndAlso _
                            Me.MaThuChi <> Integer.MinValue, CObj(Me.MaThuChi), DBNull.Value), True)
        'Các tham số khác (=null nếu ko cần)
        e.Params.TrySetValue("mathanhtoanct", If(r Is Nothing, DBNull.Value, r("mathanhtoanct")), True)
        e.Params.TrySetValue("mathanhtoan", If(r Is Nothing, DBNull.Value, r("mathanhtoan")), True)
        e.Params.TrySetValue("mahh", If(r Is Nothing, DBNull.Value, r("mahh")), True)
        e.Params.TrySetValue("ladichvu", If(r Is Nothing, DBNull.Value, r("ladichvu")), True)
    End Sub

    Private Sub btnInCLS_ReportShowing(ByVal sender As System.Object, _
                                       ByRef lstClsPrint As LrHelperCore.PrintResultList, _
                                       ByRef cancel As Boolean) _
                                       Handles btnInCLS.ReportShowing
        ' When the setting requires a receipt and none is selected, each print result gets a
        ' message built from the setting's own name. This explains why paper printing of the CLS
        ' order is not allowed.
        If ModThietLap.iBbThuKhiInCdCLSThanhToan = 1 AndAlso _
        Not (Me.ThaoTacPhieu AndAlso Me.MaThuChi <> Integer.MinValue) Then 'Thu tiền in phiếu chỉ định lâm sàng
            For Each clsPrint As LrHelperCore.PrintResult In lstClsPrint
                If clsPrint Is Nothing OrElse clsPrint.ClsPrint Is Nothing Then Continue For
                clsPrint.ClsPrint.Msg = "Thiết lập " & GetMemberName(Function() ModThietLap.iBbThuKhiInCdCLSThanhToan) & _
                                   " bắt buộc bạn phải chọn phiếu thu mới cho phép in phiếu chỉ định CLS ra giấy"
            Next
        End If
    End Sub

#End Region

    Private Sub _frmNguonTien_FormClosed(sender As Object, e As FormClosedEventArgs) Handles _frmNguonTien.FormClosed
        ' Dropping the reference and the moved flag lets later code treat the funding-source
        ' window as closed.
        _frmNguonTien = Nothing
        _frmNguonTienLocationChange = False
    End Sub

    Private Sub _frmNguonTien_Shown(sender As Object, e As System.EventArgs) _
        Handles _frmNguonTien.Shown
        Dim msg As String = ""
        ' For a new receipt, the child form is reset to no receipt (id -1, empty number) and bound
        ' to this visit.
        If Me.AccessFlag = AccessFlags.Create Then
            _frmNguonTien.MaThuChi = -1
            _frmNguonTien.SoPhieu = ""
            _frmNguonTien.MaKCB = Me.MaKCB
            _frmNguonTien._KeyLuuVet = ""
            ' _flgIgnore is raised only if it was clear, and restored afterwards. The
            ' TienPhieuChanged raised by the assignment is then ignored here, while an outer
            ' suppression stays in force.
            Dim flgBkIgnore As Boolean = _flgIgnore
            If Not flgBkIgnore Then _flgIgnore = True
            _frmNguonTien.TienPhieu = TienPhieu
            If Not flgBkIgnore Then _flgIgnore = False
        End If
        ' Puts the child form into edit mode. Any message it returns is shown after the cursor is
        ' reset.
        _frmNguonTien.Sua(msg, False)
        LrSystemCore.ModGiapSys.SetCursor(Nothing)
        If Not LrSystemCore.ModGiapSys.IsNullOrEmpty(msg) Then ErrorMessage(msg, "", True, True)
    End Sub

    Private Sub _frmNguonTien_SuaThietLap(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles _frmNguonTien.SuaThietLap
        Dim msg As String = ""
        ' The child may enter edit mode only when this receipt passes KiemTraTrangThaiSuaPhieu. A
        ' "$$$$" message is not shown.
        e.Cancel = Not Me.KiemTraTrangThaiSuaPhieu(msg)
        If Not e.Cancel Then
            Dim flgBkIgnore As Boolean = _flgIgnore
            If Not flgBkIgnore Then _flgIgnore = True
            ' Pushes the current amount to the child under the same flag guard used when it is
            ' shown.
            _frmNguonTien.TienPhieu = Me.TienPhieu
            If Not flgBkIgnore Then _flgIgnore = False
        End If
        If Not LrSystemCore.ModGiapSys.IsNullOrEmpty(msg) AndAlso msg <> "$$$$" Then
            ErrorMessage(msg, "", True, True)
        End If
    End Sub

    Private Sub _frmNguonTien_LuuThietLap(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles _frmNguonTien.LuuThietLap
        ' Outside view mode, saving goes through this form's own Save button, and the child's
        ' separate save is cancelled.
        If Not Me.IsViewMode Then
            btnLuu.PerformClick()
            e.Cancel = True
        Else
            Dim msg As String = ""
            e.Cancel = Not Me.KiemTraTrangThaiLuuPhieu(msg)
            If Not LrSystemCore.ModGiapSys.IsNullOrEmpty(msg) AndAlso msg <> "$$$$" Then ErrorMessage(msg, "", True, True)
        End If
    End Sub

    Private Sub _frmNguonTien_LocationChanged(sender As Object, e As System.EventArgs) _
        Handles _frmNguonTien.LocationChanged
        ' Only moves of a normal-state window away from its default bounds count as user moves.
        ' Moves made while _flgIgnore is set are also ignored.
        If Me._flgIgnore OrElse _frmNguonTien.WindowState <> FormWindowState.Normal OrElse _
            _frmNguonTien.Bounds = _frmNguonTienDefRect Then Exit Sub
        _frmNguonTienLocationChange = True
    End Sub
    Private Sub _frmNguonTien_TienPhieuChanged(sender As Object, e As System.EventArgs) Handles _frmNguonTien.TienPhieuChanged
        If Me._flgIgnore Then Exit Sub
        ' For receipts with sdQtKhongChiHoanUng = 1 being edited, the child's amount becomes this
        ' receipt's amount and its figure display.
        If Me.MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso ModThietLap.sdQtKhongChiHoanUng = 1 AndAlso Not Me.IsViewMode Then
            Me._TienPhieu = _frmNguonTien.TienPhieu
            SetTienBangSo(CType(_frmNguonTien.TienPhieu, Double))
        End If
    End Sub
    Private Sub _frmNguonTien_DataChanged(sender As Object, e As System.EventArgs) Handles _frmNguonTien.DataChanged
        If Me._flgIgnore Then Exit Sub

        ' In view mode the child's changes are already stored, so the receipt row is reloaded to
        ' reflect them.
        If Me.MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso Me.IsViewMode AndAlso ModThietLap.sdQtKhongChiHoanUng = 1 Then
            Me.ReLoad(Datas.DortalorPhieu)
        End If
    End Sub

    Private Sub _frmNguonTien_Enter(sender As Object, e As System.EventArgs) _
        Handles _frmNguonTien.Enter
    End Sub

    Private Sub _frmNguonTien_Leave(sender As Object, e As System.EventArgs) _
        Handles _frmNguonTien.Leave
    End Sub
    Private Sub _frmChonGoiDeThu_Shown(sender As Object, e As EventArgs) Handles _frmChonGoiDeThu.Shown
        ' Keeps the package-selection form on the same visit as this form each time it is shown.
        If _frmChonGoiDeThu.MaKCB <> MaKCB Then _frmChonGoiDeThu.MaKCB = Me.MaKCB
    End Sub

End Class
