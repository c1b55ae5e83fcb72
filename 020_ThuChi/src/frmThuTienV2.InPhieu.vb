' Drives the printing and grid events of the payment form: receipt and invoice printing, the cost
' sheet, clinical-order (CLS) slips, and the receipt list, detail and money-source grids. The
' receipt and invoice print handlers pick a data row for each print pass, taking it from
' _lstDortalorPhieu by pass number or from _rDortalorPhieu. They fill the template parameters from
' that row and add a VietQR transfer string and, when configured, a cashless-payment QR image.
' _flgViewPrtDoc switches receipt output between on-screen preview in docViewer and paper printing
' with a reprint warning. Grid handlers share _flgIgnore and the view-mode state: selecting a
' receipt reloads it through NapPhieu, and editing of money sources is gated by
' ChkNgTienCoTheThaoTac.
Imports LrComponents
Imports LrConnectData
Imports LrEnums
Imports LrHelperCore
Imports LrHelpersKySo
Imports LrKyVanTay
Imports LrQuyen
Imports LrSystemCore
Imports LrComponentsCore
Imports KhoaSo.clsKhoaSo
Imports LrPhieuKham
Imports System.Data.Common
Imports CommonPrint
Imports PrintSupport

Partial Public Class frmThuTienV2
    Inherits Form

#Region "In phiếu"

    ''' <summary>
    ''' After the row is chosen, parameters are filled from it, then the VietQR text, then the
    ''' cashless QR image, and the signature parameters last, on every print pass.
    ''' </summary>
    Private Sub btnInPhieu_PrintParamNeeded(ByVal sender As Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded

        ' LanIn counts print passes from 1. When the receipt was split, pass n prints the nth row
        ' of _lstDortalorPhieu (3 receipts, LanIn = 2 gives index 1). An empty list, or a pass beyond
        ' its end, falls back to _rDortalorPhieu.
        Dim row As DataRow =
            If(_lstDortalorPhieu.Count > 0 AndAlso _lstDortalorPhieu.Count > e.LanIn - 1,
                _lstDortalorPhieu(e.LanIn - 1),
                _rDortalorPhieu)

        BtnPrint.SetParams(e.Params, row, "")

        Dim txtVietQR As String = ""

        ' The VietQR text is built only when a bank identifier is configured and the row's tienmat
        ' flag, read through IsDBNull with False as fallback, is true; in every other case
        ' txtvietqr still gets set below, to an empty string, so the template always receives the
        ' parameter.
        If (Not String.IsNullOrEmpty(ModThietLap.chuoiDinhDanhNganHangVietQR)) And (row IsNot Nothing AndAlso Not CBool(IsDBNull(row("tienmat"), False))) Then

            ' tudongtachphieu is true only when the receipt was split into several rows in
            ' _lstDortalorPhieu.
            e.Params.TrySetValue("tudongtachphieu", (_lstDortalorPhieu IsNot Nothing AndAlso _lstDortalorPhieu.Count > 0), True)

            ' Transfer content is makcb, sophieu and the reason text joined by " - "; hyphens
            ' inside the converted reason become spaces, so the only hyphens left are the two
            ' separators, e.g. makcb 12 and sophieu PT5 give "12 - PT5 - " followed by the reason.
            Dim noidung = row("makcb").ToString() & " - " & row("sophieu").ToString() & " - " & modReport.chuyenthanhkhongdau(row("tenlydotc").ToString()).Replace("-", " ")
            ' CInt needs a non-null sotien within Integer range and rounds half to even, so 1500.5
            ' becomes 1500.
            txtVietQR = VietQRHelper.TaoQRVietQR(CInt(row("sotien")), noidung)

        End If

        e.Params.TrySetValue("txtvietqr", txtVietQR, True)

        'PRO-1534: Tạo QR thanh toán không tiền mặt trên báo cáo CP
        If ModThietLap.inThuChiSinhQRTtKhongTm = 1 AndAlso
           (MaLoaiTc = MaLoaiTCs.ThanhToan OrElse MaLoaiTc = MaLoaiTCs.ThanhToanTamUng) AndAlso
           row IsNot Nothing AndAlso Not CBool(IsDBNull(row("tienmat"), False)) Then

            ' transNo starts empty; any non-empty value it holds after the call or the catch block
            ' is treated as error text and reported below.
            Dim transNo As String = ""

            Dim qrImage As Image = Nothing

            Try
                ' For template design a plain white 300 by 300 bitmap gives the layout an image
                ' without calling DynQRPayHelper.
                If e.ForDesign Then
                    qrImage = New Bitmap(300, 300)
                    Using g As Graphics = Graphics.FromImage(qrImage)
                        g.Clear(Color.White)
                    End Using
                Else
                    qrImage = DynQRPayHelper.GetQRNamA(row("sophieu").ToString(), transNo, ModThietLap.maNganHangSinhQRTtKhongTm)
                End If

            Catch ex As Exception
                ' The exception text is kept in transNo so the failure goes through the same error
                ' message below and the print pass continues.
                transNo = ex.ToString()
            End Try

            If Not IsNullOrEmpty(transNo) Then
                transNo = "Lỗi khi sinh mã QR thanh toán không tiền mặt: " & transNo
                ErrorMessage(transNo, "", True, True)
            End If


            ' The image is added under QRTtKhongTm even after a failure, when qrImage may still be
            ' Nothing.
            e.Images.Add("QRTtKhongTm", qrImage)
        End If

        InitSignaturePredef(e)
    End Sub

    ''' <summary>
    ''' Picks the print template for a pass from the row's mauin column. With an empty list and
    ''' LanIn 1, Count 0 &gt; 0 is false, so _rDortalorPhieu is used.
    ''' </summary>
    Private Sub btnInPhieu_DefaultObjectNeeded(ByVal sender As Object, ByRef e As LrHelperCore.DefaultObjectNeededEventArgs) Handles btnInPhieu.DefaultObjectNeeded
        Dim row As DataRow = _
            If(_lstDortalorPhieu.Count > e.LanIn - 1, _
                _lstDortalorPhieu(e.LanIn - 1), _
                _rDortalorPhieu)

        ' When mauin is empty nothing is added to ObjectList.
        If Not IsNullOrEmpty(row("mauin")) Then
            Dim printObject As New PrintObject(row("mauin").ToString())
            e.ObjectList.Add(printObject)
        End If
    End Sub


    ''' <summary>
    ''' The reprint warning applies only to paper output; when _flgViewPrtDoc is set the result goes
    ''' to docViewer in ReportShowing instead.
    ''' </summary>
    Private Sub btnInPhieu_PrePrint(ByVal sender As Object, ByRef e As LrHelperCore.ObjPrePrintEventArgs) Handles btnInPhieu.PrePrint
        If _flgViewPrtDoc Then Return

        ' Asks only when the warning setting is on and the receipt was already printed on paper at
        ' least once, e.g. SoLanDaInGiay 2 shows the count 2 and the last paper print time; any
        ' answer other than Yes cancels the print.
        If bCanhBaoInLaiPhThuChi AndAlso e.SoLanDaInGiay > 0 Then
            Dim result As DialogResult = _
                MsgBox("Phiếu " & DisplayedText(MaLoaiTc) & " đã được in ra giấy " & e.SoLanDaInGiay & " trước đó (Lần cuối vào " & _
                       e.NgayInGiayCuoi.ToString("dd/MM/yyyy HH:mm") & ")." & vbCrLf & _
                       "Bạn có chắc chắn muốn tiếp tục in?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                       MessageBoxDefaultButton.Button1, Nothing, 0)
            If result <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' In preview mode only the first result is shown; its PrtDocument is used directly, or
    ''' converted from ClsPrint when absent, and cancel = True stops the button's normal display. An
    ''' empty result list clears the viewer.
    ''' </summary>
    Private Sub btnInPhieu_ReportShowing(ByVal sender As Object, ByRef lstClsPrint As LrHelperCore.PrintResultList, ByRef cancel As Boolean) Handles btnInPhieu.ReportShowing
        If _flgViewPrtDoc Then
            Dim prtDoc As PrtDocument
            If lstClsPrint.Count > 0 Then
                Dim result As PrintResult = lstClsPrint(0)

                prtDoc = result.PrtDocument

                If prtDoc Is Nothing AndAlso result.ClsPrint IsNot Nothing Then
                    prtDoc = PrtDocumentConverter.ClsPrintToPrintDocument(result.ClsPrint)
                End If

                docViewer.Document = prtDoc
            Else
                docViewer.Document = Nothing
            End If
            cancel = True

        Else
            ' Outside preview mode the results go through CheckCpInRaGiay.
            CheckCpInRaGiay(lstClsPrint)
        End If
    End Sub

    ''' <summary>
    ''' Fills invoice parameters the same way as the receipt handler, except that tudongtachphieu is
    ''' always set and the VietQR text depends only on the configured bank identifier, not on the
    ''' row's tienmat flag.
    ''' </summary>
    Private Sub btnInHoaDon_PrintParamNeeded(ByVal sender As Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInHoaDon.PrintParamNeeded

        Dim row As DataRow = _
            If(_lstDortalorPhieu.Count > 0 AndAlso _lstDortalorPhieu.Count > e.LanIn - 1, _
                _lstDortalorPhieu(e.LanIn - 1), _
                _rDortalorPhieu)

        BtnPrint.SetParams(e.Params, row, "")

        ''PRO-1171
        e.Params.TrySetValue("tudongtachphieu", (_lstDortalorPhieu IsNot Nothing AndAlso _lstDortalorPhieu.Count > 0), True)

        'sinh qr chuyển khoản
        Dim txtVietQR As String = ""
        ' neu chuoi dinh danh ngan hang vietqr khong rong thi sinh qr dong
        If Not String.IsNullOrEmpty(ModThietLap.chuoiDinhDanhNganHangVietQR) Then

            e.Params.TrySetValue("tudongtachphieu", (_lstDortalorPhieu IsNot Nothing AndAlso _lstDortalorPhieu.Count > 0), True)

            Dim noidung = row("makcb").ToString() & " - " & row("sophieu").ToString() & " - " & modReport.chuyenthanhkhongdau(row("tenlydotc").ToString()).Replace("-", " ")
            txtVietQR = VietQRHelper.TaoQRVietQR(CInt(row("sotien")), noidung)

        End If

        'PRO-437 — Bổ sung thạm số in ma QR tạm ứng để in
        e.Params.TrySetValue("txtvietqr", txtVietQR, True)

        ' As on the receipt button, a cash slip gets no cashless QR.
        If ModThietLap.inThuChiSinhQRTtKhongTm = 1 AndAlso (MaLoaiTc = MaLoaiTCs.ThanhToan OrElse MaLoaiTc = MaLoaiTCs.ThanhToanTamUng) AndAlso
           row IsNot Nothing AndAlso Not CBool(IsDBNull(row("tienmat"), False)) Then

            Dim transNo As String = ""

            Dim qrImage As Image = Nothing

            Try
                If e.ForDesign Then
                    qrImage = New Bitmap(300, 300)
                    Using g As Graphics = Graphics.FromImage(qrImage)
                        g.Clear(Color.White)
                    End Using
                Else
                    qrImage = DynQRPayHelper.GetQRNamA(row("sophieu").ToString(), transNo, ModThietLap.maNganHangSinhQRTtKhongTm)
                End If

            Catch ex As Exception
                transNo = ex.ToString()
            End Try

            If Not IsNullOrEmpty(transNo) Then
                transNo = "Lỗi khi sinh mã QR thanh toán không tiền mặt: " & transNo
                ErrorMessage(transNo, "", True, True)
            End If


            e.Images.Add("QRTtKhongTm", qrImage)
        End If

        InitSignaturePredef(e)
    End Sub

    Private Sub btnInHoaDon_ReportShowing(ByVal sender As Object, ByRef lstClsPrint As LrHelperCore.PrintResultList, ByRef cancel As Boolean) Handles btnInHoaDon.ReportShowing
        CheckCpInRaGiay(lstClsPrint)
    End Sub

    ''' <summary>
    ''' The cost sheet needs only the visit code.
    ''' </summary>
    Private Sub btnInChiPhi_PrintParamNeeded(ByVal sender As Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInChiPhi.PrintParamNeeded
        e.Params.TrySetValue("makcb", MaKCB, True)
    End Sub

    ''' <summary>
    ''' With sdInChiDinhCLSTrenCsThuTien = 2 the CLS order printing is handed to WInChiDinhCLS for
    ''' the current MaKCB and MaThuChi, and the button's own print is cancelled.
    ''' </summary>
    Private Sub btnInCLS_PrePrintAll(ByVal sender As Object, ByVal e As LrHelperCore.PrePrintAllEventArgs) Handles btnInCLS.PrePrintAll
        If ModThietLap.sdInChiDinhCLSTrenCsThuTien = 2 Then
            Dim wIn As New WInChiDinhCLS(MaKCB, MaThuChi)
            OpenNewFormWBase(wIn, "", "", True, Me, Windows.Forms.DialogResult.Cancel, False)
            e.Cancel = True
        Else
            Dim rThuChi As DataRow = Nothing
            If ThaoTacPhieu Then
                ' When working on a receipt the key becomes, e.g., "mathuchi: 57" for MaThuChi 57.
                btnInCLS.KeyData = "mathuchi: " & MaThuChi
            End If
        End If
    End Sub

    ''' <summary>
    ''' Parameters are set only while working on a receipt; otherwise the handler returns before
    ''' setting any. The detail fields come from the current row of dtgChiTiet, or DBNull when there
    ''' is none.
    ''' </summary>
    Private Sub btnInCLS_PrintParamNeeded(ByVal sender As Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInCLS.PrintParamNeeded
        Dim rChiDinh As DataRow = Nothing
        If ThaoTacPhieu Then
            rChiDinh = If(dtgChiTiet.CurrentRow Is Nothing, Nothing, CType(dtgChiTiet.CurrentRow.DataBoundItem, DataRowView).Row)
        Else
            Exit Sub
        End If

        e.Params.TrySetValue("makcb", MaKCB, True)
        ' Integer.MinValue marks "no receipt" (NapPhieu gets it when no list row is selected), so
        ' it is sent as DBNull.
        e.Params.TrySetValue("mathuchi", If(ThaoTacPhieu AndAlso MaThuChi <> Integer.MinValue, MaThuChi, DBNull.Value), True)
        e.Params.TrySetValue("mathanhtoanct", If(rChiDinh Is Nothing, DBNull.Value, rChiDinh("mathanhtoanct")), True)
        e.Params.TrySetValue("mathanhtoan", If(rChiDinh Is Nothing, DBNull.Value, rChiDinh("mathanhtoan")), True)
        e.Params.TrySetValue("mahh", If(rChiDinh Is Nothing, DBNull.Value, rChiDinh("mahh")), True)
        e.Params.TrySetValue("ladichvu", If(rChiDinh Is Nothing, DBNull.Value, rChiDinh("ladichvu")), True)
    End Sub

    ''' <summary>
    ''' When iBbThuKhiInCdCLSThanhToan is 1 and no receipt is selected, each non-empty result gets a
    ''' Msg saying a receipt must be chosen before printing the CLS order on paper.
    ''' </summary>
    Private Sub btnInCLS_ReportShowing(ByVal sender As Object, ByRef lstClsPrint As LrHelperCore.PrintResultList, ByRef cancel As Boolean) Handles btnInCLS.ReportShowing
        If ModThietLap.iBbThuKhiInCdCLSThanhToan = 1 AndAlso Not (ThaoTacPhieu AndAlso MaThuChi <> Integer.MinValue) Then
            For Each ret As PrintResult In lstClsPrint
                If ret Is Nothing OrElse ret.ClsPrint Is Nothing Then
                Else
                    ret.ClsPrint.Msg = "Thiết lập " & GetMemberName(Function() ModThietLap.iBbThuKhiInCdCLSThanhToan) _
                        & " bắt buộc bạn phải chọn phiếu thu mới cho phép in phiếu chỉ định CLS ra giấy"
                End If
            Next
        End If
    End Sub

#End Region

#Region "Xử lý datagrid Dsphieu, fill dữ liệu (nhúng bộ đếm)!"

    ''' <summary>
    ''' Loads the receipt behind the selected list row. Changes made while _flgIgnore is set, or
    ''' while the list is searching, collapsing or building groups, are ignored so those operations
    ''' do not trigger reloads.
    ''' </summary>
    Private Sub dtgDsPhieu_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDsPhieu.SelectionChanged

        If _flgIgnore OrElse grsTimPhieu.OnSearching OrElse grgDsPhieu.OnCollapseAll OrElse grgDsPhieu.OnBuildGroup() Then Return

        ' The grid index follows the DefaultView's sort and filter, so the row is looked up
        ' through the view, not the table.
        Dim row As DataRow = If(dtgDsPhieu.CurrentCell Is Nothing, Nothing, SrcDsPhieu.DefaultView(dtgDsPhieu.CurrentCell.RowIndex).Row)

        ' No current row reloads with Integer.MinValue, clearing the form; a group header or the
        ' already loaded mathuchi does nothing.
        If row Is Nothing OrElse (Not grgDsPhieu.IsGroupHeader(row) AndAlso row("mathuchi") <> MaThuChi) Then

            Dim strEx As String = ""
            NapPhieu(If(row Is Nothing, Nothing, row("makcb")), _
                     If(row Is Nothing, Integer.MinValue, row("mathuchi")), strEx)

            If Not IsNullOrEmpty(strEx) Then
                ErrorMessage(strEx, "", True, True)
            End If
        End If
    End Sub

    Private Sub dtgDsPhieu_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dtgDsPhieu.CellMouseDoubleClick
        ' Ctrl plus double-click on a data row copies that row's values to the clipboard as text.
        If Control.ModifierKeys = Keys.Control AndAlso e.RowIndex >= 0 Then
            Dim dr As DataRow = If(SrcDsPhieu Is Nothing, Nothing, SrcDsPhieu.DefaultView(e.RowIndex).Row)
            If dr IsNot Nothing Then
                Clipboard.SetText(ToValsString(dr, Nothing, False, False))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Columns are hidden as the list narrows: at width 210 dtcNoiTru is hidden and dtcNgayLap
    ''' stays visible; below 200 both are hidden. Visibility is only written when it changes.
    ''' </summary>
    Private Sub dtgDsPhieu_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDsPhieu.SizeChanged
        If dtgDsPhieu.Width < 225 AndAlso dtcNoiTru.Visible Then
            dtcNoiTru.Visible = False
        ElseIf 225 <= dtgDsPhieu.Width AndAlso Not dtcNoiTru.Visible Then
            dtcNoiTru.Visible = True
        End If


        If dtgDsPhieu.Width < 200 AndAlso dtcNgayLap.Visible Then
            dtcNgayLap.Visible = False
        ElseIf 200 <= dtgDsPhieu.Width AndAlso Not dtcNgayLap.Visible Then
            dtcNgayLap.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Rows whose dahuy flag is true get a black strike line across the row, drawn at mid-height,
    ''' e.g. top + 11 for a 22-pixel row.
    ''' </summary>
    Private Sub dtgDsPhieu_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles dtgDsPhieu.RowPostPaint
        If e.RowIndex >= 0 Then
            Dim row As DataRow = dtgDsPhieu.Rows(e.RowIndex).DataBoundItem.Row

            If IsDBNull(row("dahuy"), False) Then

                ' Get the bounds for the first visible cell in the row.
                Dim rectCurrentRow As Rectangle = Me.dtgDsPhieu.GetRowDisplayRectangle(e.RowIndex, False)

                If dtgDsPhieu.RowHeadersVisible Then
                    ' Math.Max keeps the width non-negative when the row headers are wider than
                    ' the displayed row; the width check below then skips drawing.
                    rectCurrentRow.Width = Math.Max(0, rectCurrentRow.Width - Me.dtgDsPhieu.RowHeadersWidth)
                    rectCurrentRow.X = rectCurrentRow.Left + Me.dtgDsPhieu.RowHeadersWidth
                End If

                If rectCurrentRow.Width > 0 Then
                    e.Graphics.DrawLine(Pens.Black, rectCurrentRow.Left, rectCurrentRow.Top + rectCurrentRow.Height \ 2, rectCurrentRow.Right, rectCurrentRow.Top + rectCurrentRow.Height \ 2)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cancelled receipts are shown in gray and others in black; the style is written only when the
    ''' color differs.
    ''' </summary>
    Private Sub dtgDsPhieu_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dtgDsPhieu.CellFormatting
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim row As DataRow = dtgDsPhieu.Rows(e.RowIndex).DataBoundItem.Row

            Dim isDaHuy As Boolean = IsDBNull(row("dahuy"), False)
            Dim cellStyle = dtgDsPhieu.Rows(e.RowIndex).Cells(e.ColumnIndex).Style

            If isDaHuy AndAlso (cellStyle.ForeColor <> Drawing.Color.Gray) Then
                cellStyle.ForeColor = Drawing.Color.Gray
            ElseIf Not isDaHuy AndAlso (cellStyle.ForeColor <> Drawing.Color.Black) Then
                cellStyle.ForeColor = Drawing.Color.Black
            End If
        End If
    End Sub
#End Region

#Region "DataGridMemberThuTien"

#Region "Bước tmdIThuPhieu"

    ''' <summary>
    ''' Six money columns show DocSo's text for a nonzero value as a tooltip; zero or null cells get
    ''' no tooltip.
    ''' </summary>
    Private Sub dtgChiTiet_CellToolTipTextNeeded(sender As Object, e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dtgChiTiet.CellToolTipTextNeeded
        If e.RowIndex < 0 Then Exit Sub

        If e.ColumnIndex = dtcTienBN.Index OrElse
            e.ColumnIndex = dtcTienCh.Index OrElse
            e.ColumnIndex = dtcTienDC.Index OrElse
            e.ColumnIndex = dtcTienChi.Index OrElse
            e.ColumnIndex = dtcTienDaThu.Index OrElse
            e.ColumnIndex = dtcTienDaChi.Index Then

            If IsDBNull(dtgChiTiet.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, 0) <> 0 Then
                e.ToolTipText = DocSo(dtgChiTiet.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString, True)
            End If

        End If
    End Sub

    Private Sub dtgChiTiet_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dtgChiTiet.CellFormatting
        'PRO-4345 [QLKB] – Chức năng thu tiền – Thu tiền chỉ định cận lâm sàng
        If e.RowIndex >= 0 Then
            ' Nếu là cột tiền bảo hiểm và đang ở chế độ tạo mới phiếu mới thì định dạng luôn về rỗng cho người dùng dễ nhập tiền
            If e.ColumnIndex = dtcTienBN.Index AndAlso _viewMode = ViewModes.LapPhieu Then
                Dim rThuChi As DataRow = CType(dtgChiTiet.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                ' While creating a receipt, a zero in the insurance column shows blank when
                ' iCpThuChiPhi0Dong is 0, or 2 with chkSauThanhToan unchecked, or for a missing
                ' row, a group header, or a row with dathubn set. With setting 1 on an ordinary
                ' row where dathubn is false, the zero stays visible.
                If (ModThietLap.iCpThuChiPhi0Dong = 0 OrElse
                    (ModThietLap.iCpThuChiPhi0Dong = 2 AndAlso Not DirectCast(chkSauThanhToan, CheckBox).Checked) OrElse
                    rThuChi Is Nothing OrElse
                    grgChiTiet.IsGroupHeader(rThuChi) OrElse rThuChi("dathubn")) AndAlso
                    IsDBNull(e.Value, 0) = 0 Then
                    e.Value = DBNull.Value
                End If

            ElseIf e.ColumnIndex = dtcTienBN.Index AndAlso _viewMode = ViewModes.XemPhieu Then

                Dim rThuChi As DataRow = CType(dtgChiTiet.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

                ' Same rule when viewing a receipt, but a missing dathubn column or a DBNull value
                ' counts as not collected.
                If (ModThietLap.iCpThuChiPhi0Dong = 0 OrElse
                    (ModThietLap.iCpThuChiPhi0Dong = 2 AndAlso Not DirectCast(chkSauThanhToan, CheckBox).Checked) OrElse
                    rThuChi Is Nothing OrElse
                    grgChiTiet.IsGroupHeader(rThuChi) OrElse
                    (rThuChi.Table.Columns.Contains("dathubn") AndAlso CBool(IsDBNull(rThuChi("dathubn"), False)))) AndAlso
                    IsDBNull(e.Value, 0) = 0 Then
                    e.Value = DBNull.Value
                End If

                'PRO-980 — Ẩn vùng nhập số tiền mà không được in phiếu
            ElseIf e.ColumnIndex = dtcTienCh.Index AndAlso IsDBNull(e.Value, 0) = 0 Then
                e.Value = DBNull.Value

                'PRO-1172 Hiển thị số tiền dc, phải thu, đã thu và còn phải thu dưới dạng rỗng nếu giá trị =0
            ElseIf e.ColumnIndex = dtcTienDC.Index Then
                Dim rThuChi As DataRow = CType(dtgChiTiet.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                ' A zero adjustment is blanked only when the row's cotiendc flag is true.
                If IsDBNull(e.Value, 0) = 0 AndAlso Not CBool(IsDBNull(rThuChi("cotiendc"), False)) Then
                    e.Value = DBNull.Value
                End If
            End If
        End If
    End Sub


    Private Sub dtgNguonTien_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dtgNguonTien.EditingControlShowing
        ' Keeps the active editor control in _ctEditting for other handlers of the form.
        _ctEditting = e.Control
    End Sub

    ''' <summary>
    ''' Edits are refused in view mode and for rows ChkNgTienCoTheThaoTac rejects; the same check
    ''' drives the read-only coloring in CellFormatting.
    ''' </summary>
    Private Sub dtgNguonTien_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgNguonTien.CellBeginEdit
        If IsViewMode Then
            e.Cancel = True
        Else
            Dim row As DataRow = DefViewNguonTien(e.RowIndex).Row
            e.Cancel = Not ChkNgTienCoTheThaoTac(row)
        End If
    End Sub

    Private Sub dtgNguonTien_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgNguonTien.CellFormatting
        ' Rows outside DefViewNguonTien's range are left unformatted.
        If e.RowIndex >= 0 AndAlso e.RowIndex < DefViewNguonTien.Count Then
            Dim dr As DataRow = DefViewNguonTien(e.RowIndex).Row
            Dim actived As Boolean = ChkNgTienCoTheThaoTac(dr)

            'Tô màu nền cả row
            If Not actived AndAlso dtgNguonTien.Rows(e.RowIndex).DefaultCellStyle.BackColor <> _GrReadOnlyBkColor Then
                dtgNguonTien.Rows(e.RowIndex).DefaultCellStyle.BackColor = _GrReadOnlyBkColor
                dtgNguonTien.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = _GrReadOnlySelColor
            ElseIf actived AndAlso e.ColumnIndex = dtcSotien.Index AndAlso
                e.RowIndex >= 0 AndAlso dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor <> _GrActivedBkColor Then
                dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = _GrActivedBkColor
                dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.SelectionBackColor = _GrActivedSelColor
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records whether the current money-source cell has uncommitted changes, skipped while
    ''' _flgIgnore is set or in view mode.
    ''' </summary>
    Private Sub dtgNguonTien_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dtgNguonTien.CellValidating
        If _flgIgnore OrElse IsViewMode Then Exit Sub

        _flgNgTienCellDurty = dtgNguonTien.IsCurrentCellDirty
    End Sub

    Private Sub dtgNguonTien_CellValidated(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgNguonTien.CellValidated
        If _flgIgnore OrElse IsViewMode Then Exit Sub

        Dim row As DataRow = CType(dtgNguonTien.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

        If ChkNgTienCoTheThaoTac(row) Then
        End If

    End Sub

#End Region

#End Region

#Region "Xử lý Grid nguồn tiền"

    ''' <summary>
    ''' The amount column shows DocSo's text for a nonzero value as a tooltip.
    ''' </summary>
    Private Sub dtgNguonTien_CellToolTipTextNeeded(sender As Object, e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dtgNguonTien.CellToolTipTextNeeded
        If e.RowIndex < 0 Then Exit Sub

        If e.ColumnIndex = dtcSotien.Index Then
            If IsDBNull(dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, 0) <> 0 Then
                e.ToolTipText = DocSo(dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString, True)
            End If
        End If
    End Sub

#End Region

End Class
