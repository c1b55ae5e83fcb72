' Turns the rows ticked in the form's tables (chon = 1) into one text in sNoiDung_ and colours
' result cells in the dgvCT grid. LayQuariMex and LayYLenh send the ticked codes to a stored
' procedure through duLieuLamViec_ and build the text from its rows. LayKetQuaCLS builds the text
' from the ticked rows of oDtCT_ without a database call. The ticked rows of oDtCT_ are found
' through their parent's mathanhtoan in oDtPH_. Each of the three methods sets DialogResult to OK
' only when sNoiDung_ ends up non-empty, and otherwise shows message 52459. The CellPainting
' handler styles each dgvcketluan cell by the limits stored for its macs and the patient's maphai.
Imports LrSystemCore

Partial Public Class frmPhieuDieuTriChon
    Inherits System.Windows.Forms.Form

#Region "Private_Variable"

#End Region

#Region "Private_Function"

    ''' <summary>
    ''' Joins maquarimex of the ticked rows in stt order into a comma list, so codes 5 and 9 give
    ''' "5,9". It then appends one block per returned row, and may also set sChamSoc_.
    ''' </summary>
    Private Sub LayQuariMex()
        Dim sMaQuariMex As String = ""
        For Each r As DataRow In oDtPH_.Select("chon = 1", "stt")
            sMaQuariMex &= r("maquarimex") & ","
        Next
        ' Removes the trailing comma. With nothing ticked the list stays empty and is still passed
        ' to the procedure.
        If sMaQuariMex <> "" Then sMaQuariMex = sMaQuariMex.Substring(0, sMaQuariMex.Length - 1)

        Dim sql = ""
        Me.Cursor = Cursors.WaitCursor
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetquarimexnoidung", sql, "maquarimex", SqlDbType.NVarChar, sMaQuariMex)
        Me.Cursor = Cursors.Default
        ' A non-empty sql after the call is treated as failure, the same as a Nothing table, and
        ' is shown with message 52457.
        If dt Is Nothing OrElse sql <> "" Then
            ThongBao.Hien(52457, sql)
            Exit Sub
        End If

        sNoiDung_ = ""
        Dim sCSSH As String = ""
        Dim sx As String
        ' When the box is ticked, each "; " is followed by a line break, so every value sits on
        ' its own line.
        If chkChiSoSTXuongDong.Checked = True Then
            sx = vbCrLf
        Else
            sx = ""
        End If
        ' When True, the value block just appended still has its last line open, so the next
        ' ketluantk or loidan joins that line instead of starting a new one. The flag is not reset
        ' per row, so a True left by one row carries into the next.
        Dim bTuongTrinhBenhTruoc As Boolean = False
        For Each r As DataRow In dt.Rows
            sCSSH = ""
            ' quarimex is appended with no separator, so a row's text follows directly after the
            ' previous row's last item.
            sNoiDung_ &= r("quarimex").ToString()

            ' Each value sits between its label textbox and its unit textbox. For example, label
            ' "A", value "80" and unit "B" give "A80B; ". Empty values are skipped.
            If r("mach").ToString() <> "" Then sCSSH &= txtMach.Text & r("mach").ToString() & txtMachDV.Text & "; " & sx
            If r("nhietdo").ToString() <> "" Then sCSSH &= txtNhietDo.Text & r("nhietdo").ToString() & txtNhietDoDV.Text & "; " & sx
            If r("huyetap").ToString() <> "" Then sCSSH &= txtHuyetAp.Text & r("huyetap").ToString() & txtHuyetApDV.Text & "; " & sx
            If r("chieucao").ToString() <> "" Then sCSSH &= txtChieuCao.Text & r("chieucao").ToString() & txtChieuCaoDV.Text & "; " & sx
            If r("cannang").ToString() <> "" Then sCSSH &= txtCanNang.Text & r("cannang").ToString() & txtCanNangDV.Text & "; " & sx
            If r("nhiptho").ToString() <> "" Then sCSSH &= txtNhipTho.Text & r("nhiptho").ToString() & txtNhipThoDV.Text & "; " & sx
            If r("spo2").ToString() <> "" Then sCSSH &= "SpO2: " & r("spo2").ToString() & "%; " & sx
            If sCSSH <> "" Then
                sNoiDung_ &= vbCrLf & sCSSH
                bTuongTrinhBenhTruoc = True
            End If

            'Thêm kết luận trạng thái người bệnh vào cuối chỉ số sinh tồn và thêm xuống dòng
            If r("ketluantk").ToString() <> "" Then
                sNoiDung_ &= If(bTuongTrinhBenhTruoc, "", vbCrLf) & r("ketluantk").ToString()
                bTuongTrinhBenhTruoc = False
            End If
            'Thêm lời dặn vào nội dung nếu có và thêm xuống dòng
            If r("loidan").ToString() <> "" Then
                sNoiDung_ &= If(bTuongTrinhBenhTruoc, "", vbCrLf) & r("loidan").ToString()
                bTuongTrinhBenhTruoc = False
            End If
            ' tienluong is used only when chkTienLuongDB is ticked, and it always starts a new
            ' line prefixed by _TIENLUONG_.
            If chkTienLuongDB.Checked = True Then
                'Thêm tiến triển bệnh lý vào nội dung nếu có và thêm xuống dòng
                If r("tienluong").ToString() <> "" Then
                    sNoiDung_ &= vbCrLf & _TIENLUONG_ & r("tienluong").ToString()
                End If
            End If
            'Nối chăm sóc với dinh dưỡng thành một hàng duy nhất
            If sChamSoc_ = "" Then
                Dim sNoiChamSoc As String = ""
                If r("chamsoc").ToString() <> "" AndAlso r("dinhduong").ToString() <> "" Then
                    sNoiChamSoc = " - "
                End If
                sChamSoc_ = r("chamsoc").ToString() & sNoiChamSoc & r("dinhduong").ToString()
            End If
        Next

        If sNoiDung_ = "" Then
            ThongBao.Hien(52459)
        Else
            ' Setting DialogResult closes the form when it was shown with ShowDialog, so the
            ' caller can then read sNoiDung_.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub LayYLenh()
        ' At least one of the five sDM lists must be set. Otherwise message 52455 is shown, and an
        ' admin is sent straight to the settings button.
        If sDMTanDuoc_ = "" AndAlso sDMThuocThang_ = "" AndAlso sDMChePham_ = "" AndAlso sDMThuThuat_ = "" AndAlso sDMDichVu_ = "" Then
            ThongBao.Hien(52455)
            If IsAdmin() = True Then btnThietLap.PerformClick()
            Exit Sub
        End If

        Dim sMaTT = "" : Dim sMaTTCT = ""
        For Each r As DataRow In oDtPH_.Select("chon = 1", "stt")
            ' Each entry is "mathanhtoan|flag", where the flag is 1 when the parent's ngoaivien is
            ' true. Detail rows take their parent's flag. For example, parent 12 marked ngoaivien
            ' with ticked details 30 and 31 gives sMaTT "12|1" and sMaTTCT "30|1,31|1".
            sMaTT &= "," & r("mathanhtoan") & "|" & If(ValBoolean(r("ngoaivien")) = True, 1, 0)
            ' mathanhtoan is placed unquoted in the filter expression, so it is compared as a
            ' number.
            For Each rr As DataRow In oDtCT_.Select("chon = 1 AND mathanhtoan = " & r("mathanhtoan"))
                sMaTTCT &= "," & rr("mathanhtoanct") & "|" & If(ValBoolean(r("ngoaivien")) = True, 1, 0)
            Next
        Next
        ' Each entry was added with a leading comma, so only the first character is removed.
        If sMaTT <> "" Then sMaTT = sMaTT.Substring(1)
        If sMaTTCT <> "" Then sMaTTCT = sMaTTCT.Substring(1)
        Dim sql = ""
        Me.Cursor = Cursors.WaitCursor
        ' Besides the codes and the sDM lists, the form's checkboxes are passed as bit options and
        ' two textbox texts as free content.
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetylenhnoidung", sql, _
                                          "makcb", SqlDbType.NVarChar, sMaKcb_, _
                                          "mathanhtoan", SqlDbType.NVarChar, sMaTT, _
                                          "mathanhtoanct", SqlDbType.NVarChar, sMaTTCT, _
                                          "dmtanduoc", SqlDbType.NVarChar, sDMTanDuoc_, _
                                          "dmthuocthang", SqlDbType.NVarChar, sDMThuocThang_, _
                                          "dmchepham", SqlDbType.NVarChar, sDMChePham_, _
                                          "dmthuthuat", SqlDbType.NVarChar, sDMThuThuat_, _
                                          "dmdichvu", SqlDbType.NVarChar, sDMDichVu_, _
                                          "dinhdangluong", SqlDbType.Int, iDinhDangSoLuong_, _
                                          "inhamluong", SqlDbType.Bit, Me.chkInHamLuong.Checked, _
                                          "intienluong", SqlDbType.Bit, Me.chkTienLuongYL.Checked, _
                                          "goptheokhoan", SqlDbType.Bit, Me.chkGopTheoKhoan.Checked, _
                                          "noidung1", SqlDbType.NVarChar, Me.txtYLenhTu.Text, _
                                          "noidung2", SqlDbType.NVarChar, Me.txtSoThangDongY.Text)
        Me.Cursor = Cursors.Default

        If dt Is Nothing OrElse sql <> "" Then
            ThongBao.Hien(52456, sql)
            Exit Sub
        End If

        ' The whole text comes back in the first column of the first returned row.
        sNoiDung_ = dt.Rows(0)(0).ToString()
        If sNoiDung_ = "" Then
            ThongBao.Hien(52459)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Walks the ticked parents in stt order and, under each one, their ticked detail rows. Each
    ''' entry becomes " + name:" followed by its result.
    ''' </summary>
    Private Sub LayKetQuaCLS()
        sNoiDung_ = ""
        For Each r As DataRow In oDtPH_.Select("chon = 1", "stt")
            For Each rr As DataRow In oDtCT_.Select("chon = 1 AND mathanhtoan = " & r("mathanhtoan"))
                ' Rows with tieude set always start a new line with "- ", which gives "-  +
                ' name:". Other rows start a new line only when chkChiSoXNXuongDong is ticked, and
                ' otherwise continue the same line.
                If CBool(rr("tieude")) = True Then
                    sNoiDung_ &= vbCrLf & "- "
                ElseIf chkChiSoXNXuongDong.Checked = True Then
                    sNoiDung_ &= vbCrLf
                End If
                sNoiDung_ &= " + " _
                                & rr("tenchiso").ToString() _
                                & If(CBool(rr("tieude")) AndAlso chkLayThoiGianLam.Checked = True, rr("thoigianlam").ToString(), "") _
                                & ":"
                ' An entry with an empty ketluan ends at ":" with no trailing ";".
                If rr("ketluan").ToString() <> "" Then
                    sNoiDung_ &= " " & rr("ketluan").ToString()
                    ' The unit in brackets is added only when chkChiSoXNDonVi is ticked and macs
                    ' is not "0".
                    If chkChiSoXNDonVi.Checked = True AndAlso rr("macs").ToString() <> "0" Then
                        sNoiDung_ &= " (" & rr("dvt").ToString() & ")"
                    End If
                    sNoiDung_ &= ";"
                End If
            Next
        Next

        If sNoiDung_ = "" Then
            ThongBao.Hien(52459)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

#End Region

#Region "Grid"
    ''' <summary>
    ''' Runs for every painted cell but acts only on dgvcketluan cells whose row has a non-zero
    ''' macs. Each such paint runs a database query and resets the cell's tooltip and style.
    ''' </summary>
    Private Sub dgvCT_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvCT.CellPainting
        ' Header cells have index -1 and are skipped, as are indexes outside the grid.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= sender.Rows.Count OrElse e.ColumnIndex >= sender.Columns.Count Then Exit Sub
        If IsNothing(dgvCT.Columns("dgvcketluan")) Then Exit Sub
        If e.ColumnIndex <> dgvCT.Columns("dgvcketluan").Index Then Exit Sub
        Dim dRow As DataRow = GetCurrentRow(dgvCT, e.RowIndex)
        If Not IsNothing(dRow) AndAlso dRow("macs").ToString.Trim.Length <> 0 AndAlso dRow("macs") <> 0 Then
            Dim Row As DataGridViewRow = dgvCT.Rows.Item(e.RowIndex)
            Dim val = dRow("ketluan")
            ' In one query, reads the patient's maphai from dangky through makcb, with single
            ' quotes doubled, and the limits and styles of the dmchiso row for macs. The first
            ' returned row is used.
            Dim sqlChiso As String = "Select (Select maphai From dangky Where makcb=N'" & Replace(sMaKcb_, "'", "''") & "')maphai,ghmaxnam,ghminnam,ghmaxnu,ghminnu,ColorMax,ColorMin,ColorNomal,MarginMax,MarginMin,MarginNomal,Fontmax,fontmin,FontNomal,daigiatri From dmchiso Where machiso=" & dRow("macs")
            Dim dtrGioiHan As DataRow = duLieuLamViec_.LayBangDL(sqlChiso).Rows(0)
            Dim ghmaxnam As Object = dtrGioiHan("ghmaxnam")
            Dim ghminnam As Object = dtrGioiHan("ghminnam")
            Dim ghmaxnu As Object = dtrGioiHan("ghmaxnu")
            Dim ghminnu As Object = dtrGioiHan("ghminnu")
            Dim maphai As Object = dtrGioiHan("maphai")
            Dim ColorMax As Object = dtrGioiHan("ColorMax")
            Dim ColorMin As Object = dtrGioiHan("ColorMin")
            Dim ColorNomal As Object = dtrGioiHan("ColorNomal")
            Dim MarginMax As Object = dtrGioiHan("MarginMax")
            Dim MarginMin As Object = dtrGioiHan("MarginMin")
            Dim MarginNomal As Object = dtrGioiHan("MarginNomal")
            Dim Fontmax As Object = dtrGioiHan("Fontmax")
            Dim fontmin As Object = dtrGioiHan("fontmin")
            Dim FontNomal As Object = dtrGioiHan("FontNomal")
            Row.Cells("dgvcketluan").ToolTipText = dtrGioiHan("daigiatri").ToString
            Dim Libs As New LrHelperCore.LibsCLS
            ' A non-numeric ketluan always gets the normal style. When maphai is 1, the nam limits
            ' are used. Any other maphai uses the nu limits.
            If IsNumeric(val.ToString) Then
                If maphai = 1 Then
                    If IsNumeric(ghmaxnam.ToString) AndAlso Convert.ToDouble(Libs.ReplaceDNum(val.ToString, True)) > Convert.ToDouble(Libs.ReplaceDNum(ghmaxnam.ToString, True)) Then
                        If Libs.CheckNullandspace(MarginMax.ToString) Then Row.Cells("dgvcketluan").Style.Alignment = Libs.TexttoMargin(MarginMax.ToString)
                        If Libs.CheckNullandspace(ColorMax.ToString) Then Row.Cells("dgvcketluan").Style.ForeColor = Libs.TextToColor(ColorMax.ToString)
                        If Libs.CheckNullandspace(Fontmax.ToString) Then Row.Cells("dgvcketluan").Style.Font = Libs.TextToFont(Fontmax.ToString)
                    ElseIf IsNumeric(ghminnam.ToString) AndAlso Convert.ToDouble(Libs.ReplaceDNum(val.ToString, True)) < Convert.ToDouble(Libs.ReplaceDNum(ghminnam.ToString, True)) Then
                        If Libs.CheckNullandspace(MarginMin.ToString) Then Row.Cells("dgvcketluan").Style.Alignment = Libs.TexttoMargin(MarginMin.ToString)
                        If Libs.CheckNullandspace(ColorMin.ToString) Then Row.Cells("dgvc" & "ketluan".ToString).Style.ForeColor = Libs.TextToColor(ColorMin.ToString)
                        If Libs.CheckNullandspace(fontmin.ToString) Then Row.Cells("dgvcketluan").Style.Font = Libs.TextToFont(fontmin.ToString)
                    Else
                        ' Empty normal settings fall back to the defaults written here, so the
                        ' normal branch always sets all three of alignment, colour and font.
                        If IsNullOrEmpty(MarginNomal.ToString) Then MarginNomal = "N"
                        If IsNullOrEmpty(ColorNomal.ToString) Then ColorNomal = "[0][0][0]"
                        If IsNullOrEmpty(FontNomal.ToString) Then FontNomal = "[Microsoft Sans Serif][9,75][Regular]"
                        Row.Cells("dgvcketluan").Style.Alignment = Libs.TexttoMargin(MarginNomal.ToString)
                        Row.Cells("dgvcketluan").Style.ForeColor = Libs.TextToColor(ColorNomal.ToString)
                        Row.Cells("dgvcketluan").Style.Font = Libs.TextToFont(FontNomal.ToString)
                    End If
                Else
                    ' Same checks as the branch above, using the nu limits.
                    If IsNumeric(ghmaxnu.ToString) AndAlso Convert.ToDouble(Libs.ReplaceDNum(val.ToString, True)) > Convert.ToDouble(Libs.ReplaceDNum(ghmaxnu.ToString, True)) Then
                        If Libs.CheckNullandspace(MarginMax.ToString) Then Row.Cells("dgvcketluan").Style.Alignment = Libs.TexttoMargin(MarginMax.ToString)
                        If Libs.CheckNullandspace(ColorMax.ToString) Then Row.Cells("dgvcketluan").Style.ForeColor = Libs.TextToColor(ColorMax.ToString)
                        If Libs.CheckNullandspace(Fontmax.ToString) Then Row.Cells("dgvcketluan").Style.Font = Libs.TextToFont(Fontmax.ToString)
                    ElseIf IsNumeric(ghminnu.ToString) AndAlso Convert.ToDouble(Libs.ReplaceDNum(val.ToString, True)) < Convert.ToDouble(Libs.ReplaceDNum(ghminnu.ToString, True)) Then
                        If Libs.CheckNullandspace(MarginMin.ToString) Then Row.Cells("dgvcketluan").Style.Alignment = Libs.TexttoMargin(MarginMin.ToString)
                        If Libs.CheckNullandspace(ColorMin.ToString) Then Row.Cells("dgvcketluan").Style.ForeColor = Libs.TextToColor(ColorMin.ToString)
                        If Libs.CheckNullandspace(fontmin.ToString) Then Row.Cells("dgvcketluan").Style.Font = Libs.TextToFont(fontmin.ToString)
                    Else
                        If IsNullOrEmpty(MarginNomal.ToString) Then MarginNomal = "N"
                        If IsNullOrEmpty(ColorNomal.ToString) Then ColorNomal = "[0][0][0]"
                        If IsNullOrEmpty(FontNomal.ToString) Then FontNomal = "[Microsoft Sans Serif][9,75][Regular]"
                        Row.Cells("dgvcketluan").Style.Alignment = Libs.TexttoMargin(MarginNomal.ToString)
                        Row.Cells("dgvcketluan").Style.ForeColor = Libs.TextToColor(ColorNomal.ToString)
                        Row.Cells("dgvcketluan").Style.Font = Libs.TextToFont(FontNomal.ToString)
                    End If
                End If
            Else
                ' Non-numeric results get the normal style with the same fallback defaults.
                If IsNullOrEmpty(MarginNomal.ToString) Then MarginNomal = "N"
                If IsNullOrEmpty(ColorNomal.ToString) Then ColorNomal = "[0][0][0]"
                If IsNullOrEmpty(FontNomal.ToString) Then FontNomal = "[Microsoft Sans Serif][9,75][Regular]"
                Row.Cells("dgvcketluan").Style.Alignment = Libs.TexttoMargin(MarginNomal.ToString)
                Row.Cells("dgvcketluan").Style.ForeColor = Libs.TextToColor(ColorNomal.ToString)
                Row.Cells("dgvcketluan").Style.Font = Libs.TextToFont(FontNomal.ToString)
            End If

        End If
    End Sub
#End Region

End Class
