' Event handlers for a patient monitoring sheet form: starting a new sheet or editing a selected
' one, deleting an action row, pulling vital signs from a picker, reloading, and paging the chart.
' Add and edit set the bThem_/bSua_ mode flags and the current key iMaTheoDoi_, then filter the
' detail tables oDtTD_ and oDtHD_ to that key. The vital-signs and delete handlers check those
' flags. Paging moves the start index iBatDau_ one page of columns at a time and redraws oBitmap_
' through VeBieuDo. Saving is left to Luu.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form



#Region "Sự kiện bổ sung"
    Private Sub ptbXoaHD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ptbXoaHD.Click
        ' Returns before the wait cursor is set, so these early exits need no cursor reset. While
        ' a detail row is being added or edited (bThemCT_/bSuaCT_), deletion is refused.
        If ucHC.LrMaKCB = "" Then Exit Sub
        If bThemCT_ OrElse bSuaCT_ Then Exit Sub
        If dgvHD.CurrentRow Is Nothing OrElse dgvHD.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim dr As DataRow
        dr = CType(dgvHD.CurrentRow.DataBoundItem, DataRowView).Row
        Me.Cursor = Cursors.WaitCursor

        ' Each failed check jumps to out, so the wait cursor is always restored. The permission
        ' check runs before the after-discharge check, and both run before the user is asked to
        ' confirm.
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.QuanLyNoiTru, sTenQuyen_, ChucNang.XoaChiTiet, "", True, sMaKK_, "", True) Then GoTo out
        If Not SuaToBenhAnSauRaVien(LrMaKcb, Date.MinValue, ValBoolean(ucHC.LrBN("daluutru")), Name, sMaKK_, {ChucNang.XoaChiTiet}) Then GoTo out

        ' The confirmation names the row as "makhaibaohd-tenkhaibaohd". iSoLanHoiKhiXoa_ is passed
        ' through to HienLap.
        If ThongBao.HienLap(53059, iSoLanHoiKhiXoa_, dr("makhaibaohd").ToString & "-" & dr("tenkhaibaohd").ToString) = MsgBoxResult.Cancel Then GoTo out

        ' A sheet still being added has nothing in the database yet, so only the in-memory row is
        ' removed and the removal is saved later with the rest of the sheet.
        If bThem_ Then
            ''Nếu thêm mới thì xoá dữ liệu (chưa lưu vào cơ sở dữ liệu)
            dr.Delete()
        Else
            Dim sErr As String = "", arrKQ As Object() = Nothing

            ' arrKQ holds the output parameters in the order they are listed. A nonzero thongbao1
            ' from this check procedure stops the delete and is shown as a message code.
            arrKQ = duLieuLamViec_.StoredExecReturn("spchkkysotheodoicns", sErr, {"thongbao1", "8"},
                                                    "matheodoi", SqlDbType.Int, iMaTheoDoi_,
                                                    "thongbao1", SqlDbType.Int, 0)

            If sErr <> "" Then ThongBao.Hien(53095, sErr) : GoTo out

            If arrKQ(0) <> 0 Then ThongBao.Hien(arrKQ(0)) : GoTo out

            ' The delete procedure targets one action row by sheet key and makhaibaohd. ValNull
            ' passes both values from the row as they stand.
            arrKQ = duLieuLamViec_.StoredExecReturn("spdeltheodoicnshanhdong", sErr, {"thongbao1", "8", "thongbao2", "4000"},
                                                    "matheodoi", SqlDbType.Int, ValNull(dr("matheodoi")),
                                                    "makhaibaohd", SqlDbType.Int, ValNull(dr("makhaibaohd")),
                                                    "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")

            If sErr <> "" Then ThongBao.Hien(53058, sErr) : GoTo out

            ' A nonzero first output is shown together with the second output as message text. In
            ' that case the grid row is left untouched.
            If arrKQ(0) <> 0 Then
                ThongBao.Hien(arrKQ(0), arrKQ(1))
            Else
                ' AcceptChanges right after Delete detaches the row. Without it, a later save
                ' would send a second delete for a row the procedure has already removed.
                dr.Delete() : dr.AcceptChanges()
            End If
        End If
out:
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnLayChiSo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLayChiSo.Click
        ' Only meaningful while the form is in add or edit mode. Otherwise the target fields are
        ' read-only content.
        If Not bThem_ AndAlso Not bSua_ Then Exit Sub
        Dim dlgKQ As Windows.Forms.DialogResult = Windows.Forms.DialogResult.Cancel

        ' The picker is seeded with the patient code and the sheet's current date.
        Dim oChiSoSinhTon As New WChiSoSinhTonChon(LrMaKcb, NoiLayCSST.ChiSoSinhTon, txtNgay.Value)

        OpenNewFormWBase(oChiSoSinhTon, "", "", True, Me, dlgKQ, False)
        If dlgKQ = Windows.Forms.DialogResult.OK Then
            ' Date and staff are overwritten only when the picker reports TLLayCaNgayLap. The
            ' measurement fields below are always copied on OK.
            If oChiSoSinhTon.TLLayCaNgayLap Then
                txtNgay.Text = oChiSoSinhTon.Ngay
                txtMaNV.LrGiaTri(False) = oChiSoSinhTon.MaNV
            End If
            txtHuyetAp.Text = oChiSoSinhTon.HuyetAp
            txtMach.Text = oChiSoSinhTon.Mach
            txtNhietDo.Text = oChiSoSinhTon.NhietDo
            txtNhipTho.Text = oChiSoSinhTon.NhipTho

            txtCanNang.Text = oChiSoSinhTon.CanNang
            txtChieuCao.Text = oChiSoSinhTon.ChieuCao
            txtSPO2.Text = oChiSoSinhTon.SPO2

            ' Extra indicators live in paired controls on tpChiSo. Each uc_DauNhac label's text is
            ' stripped of spaces and colons, passed through chuyenthanhkhongdau and lowercased,
            ' then matched against "chieucao", "bmi" and "spo2". For example, a label lblX3 whose
            ' text normalizes to "bmi" receives the BMI in the control txtX3.
            For Each ctr As Object In tpChiSo.Controls
                If TypeOf ctr Is uc_DauNhac Then
                    If chuyenthanhkhongdau(ctr.Text.ToString.Replace(" ", "").Replace(":", "")).ToLower = "chieucao" Then
                        Dim txt As TextBox = CType(tpChiSo.Controls(ctr.Name.ToString.Replace("lbl", "txt")), TextBox)
                        txt.Text = oChiSoSinhTon.ChieuCao
                    End If
                    If chuyenthanhkhongdau(ctr.Text.ToString.Replace(" ", "").Replace(":", "")).ToLower = "bmi" Then
                        Dim txt As TextBox = CType(tpChiSo.Controls(ctr.Name.ToString.Replace("lbl", "txt")), TextBox)
                        txt.Text = oChiSoSinhTon.BMI
                    End If
                    If chuyenthanhkhongdau(ctr.Text.ToString.Replace(" ", "").Replace(":", "")).ToLower = "spo2" Then
                        Dim txt As TextBox = CType(tpChiSo.Controls(ctr.Name.ToString.Replace("lbl", "txt")), TextBox)
                        txt.Text = oChiSoSinhTon.SPO2
                    End If
                End If
            Next

        End If
    End Sub
    Private Sub btnChiSoVVRV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiSoVVRV.Click
        Me.Cursor = Cursors.WaitCursor
        OpenNewForm(New frmPhieuTheoDoiCNSVaoRa(ucHC.LrMaKCB), Nothing, True, Me, , False, False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnTaiLai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaiLai.Click
        ' Ignored while bDangNap_ is set, so a reload cannot overlap loading. After reloading, the
        ' chart is redrawn from the first column.
        If bDangNap_ Then Exit Sub
        LayTheoDoi()
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub
    Private Sub btnTruoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTruoc.Click
        ' iSocot is the number of columns per chart page for the selected print template.
        Dim iSocot As Integer = GetSoCot(cboTLMauIn.SelectedValue)
        ' With fewer rows than one page there is nothing to page through, so the label is blanked
        ' and both counters reset.
        If dgvDS.RowCount < iSocot Then
            lblTrang.Text = "" : iTrang_ = 0 : iBatDau_ = 0
            Exit Sub
        End If
        ' Clamps at the first page. With iSocot = 7, a start of 14 becomes 7, and a start of 5
        ' becomes 7 then 0. The label shows iBatDau_ \ iSocot + 1 over iTrang_ + 1, so a start of
        ' 7 reads "2/…".
        If iBatDau_ <= iSocot Then iBatDau_ = iSocot
        iBatDau_ -= iSocot
        oBitmap_ = VeBieuDo(iBatDau_, oDtDS_, oDtTD_, True)
        lblTrang.Text = (iBatDau_ \ iSocot + 1).ToString & "/" & (iTrang_ + 1).ToString
    End Sub
    Private Sub btnSau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSau.Click
        Dim iSocot As Integer = GetSoCot(cboTLMauIn.SelectedValue)
        If dgvDS.RowCount < iSocot Then
            lblTrang.Text = "" : iTrang_ = 0 : iBatDau_ = 0
            Exit Sub
        End If
        ' Advances only if the next page would still start inside the data. With 20 rows and 7 per
        ' page, the start goes 0, 7, 14 and then stays at 14, because 21 is not below 20. The
        ' label then reads page 3.
        If iBatDau_ + iSocot < dgvDS.DataSource.Rows.Count Then
            iBatDau_ += iSocot
        End If
        oBitmap_ = VeBieuDo(iBatDau_, oDtDS_, oDtTD_, True)
        lblTrang.Text = (iBatDau_ \ iSocot + 1).ToString & "/" & (iTrang_ + 1).ToString
    End Sub

    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThem.Click
        If ucHC.LrMaKCB = "" Then Exit Sub

        ' In per-department mode, a sheet must be tied to either an exam visit (LrMaKhamBenh) or a
        ' treatment (LrMaDieuTri). When neither is known, the candidates in department sMaKK_ are
        ' looked up first.
        If bPhieuTheoDoiTheoKhoa_ Then
            If ValNull(LrMaKhamBenh).ToString = "" AndAlso ValNull(LrMaDieuTri).ToString = "" Then
                If sMaKK_ = "" Then
                    ModMsgBox.MsgBox("Không xác định được khoa đang thao tác. Vui lòng thoát cửa sổ vào lại!", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                    Exit Sub
                End If

                ' The query is assembled as text nodes inside an XElement, and its Value joins
                ' them in order. The patient and department codes have single quotes doubled
                ' because they are embedded inside quoted SQL literals.
                Dim clsTruyVan As New System.Xml.Linq.XElement("sql")
                clsTruyVan.Add(<![CDATA[
                                        DECLARE @tab AS TABLE (ma INT IDENTITY, tenkk NVARCHAR(500), makhambenh BIGINT, madieutri BIGINT )

                                        INSERT INTO @tab(tenkk, makhambenh, madieutri)
                                        SELECT '['+ FORMAT(b1.ngay, 'dd/MM/yyyy HH:mm') +'] - ' + b2.tenphong, b1.makhambenh, NULL
                                        FROM dbo.khambenh b1 (NOLOCK) 
	                                        JOIN dbo.dmphong b2 ON b2.maphong = b1.maphong
                                        WHERE b1.makcb = ']]>.Value)
                clsTruyVan.Add(Replace(LrMaKcb, "'", "''"))
                clsTruyVan.Add(<![CDATA['
	                                        AND b1.chuakham = 0
	                                        AND b1.makk = ']]>.Value)
                clsTruyVan.Add(Replace(sMaKK_, "'", "''"))
                clsTruyVan.Add(<![CDATA['

                                        INSERT INTO @tab(tenkk, makhambenh, madieutri)
                                        SELECT '['+ FORMAT(b1.ngay, 'dd/MM/yyyy HH:mm') +'] - ' + b2.tenkk, NULL, b1.madieutri
                                        FROM dbo.dieutri b1 (NOLOCK) 
	                                        JOIN dbo.dmkk b2 ON b2.makk = b1.makk
                                        WHERE b1.makcb = ']]>.Value)
                clsTruyVan.Add(Replace(LrMaKcb, "'", "''"))
                clsTruyVan.Add(<![CDATA['
	                                        AND b1.makk = ']]>.Value)
                clsTruyVan.Add(Replace(sMaKK_, "'", "''"))
                clsTruyVan.Add(<![CDATA['
                                        Select * from @tab
                                    ]]>.Value)

                ' The result lists unfinished exam visits and treatments in this department, each
                ' labelled "[date time] - room or department". Only one of makhambenh and
                ' madieutri is filled per row, and the identity column ma gives each row a unique
                ' value for the combo.
                Dim sSQL As String = clsTruyVan.Value
                Dim sErr As String = ""
                Dim dt As DataTable = duLieuLamViec_.LayBangDL(sSQL, sErr, False)

                If sErr <> "" Then ModMsgBox.MsgBox(sErr, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0) : Exit Sub
                ' No candidate aborts the add. Exactly one is used without asking. Several open a
                ' picker.
                If dt.Rows.Count = 0 Then
                    ModMsgBox.MsgBox("Lỗi nạp thông tin điều trị của bệnh nhân. Vui lòng thoát cửa sổ vào lại!", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                    Exit Sub
                ElseIf dt.Rows.Count = 1 Then
                    LrMaKhamBenh = ValNothing(dt.Rows(0)("makhambenh"))
                    LrMaDieuTri = ValNothing(dt.Rows(0)("madieutri"))
                Else
                    Dim oDialog As New CommonComponents.frmInputExTextComboBox()

                    oDialog.Title = "Chọn khoa đang làm việc"
                    oDialog.Prompt = "Khoa "

                    oDialog.ExTextComboBox.DropDownStyle = CommonComponents.ExTextComboBox.DropDownStyles.DropDownList
                    oDialog.ExTextComboBox.DisplayMember = "tenkk"
                    oDialog.ExTextComboBox.ValueMember = "ma"
                    oDialog.ExTextComboBox.DataSource = dt
                    oDialog.ExTextComboBox.ReadOnly = False
                    oDialog.ExTextComboBox.DropDownWidth = 500

                    oDialog.ExTextComboBox.SelectFirstValue()

                    If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If oDialog.ExTextComboBox.SelectedValue Is Nothing Then
                            ModMsgBox.MsgBox("Bạn chưa chọn khoa làm việc. Vui lòng kiểm tra lại!", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                            Exit Sub
                        End If

                        ' The chosen row sets one key and leaves the other Nothing, because its
                        ' column is NULL.
                        LrMaKhamBenh = ValNothing(oDialog.ExTextComboBox.SelectedRow("makhambenh"))
                        LrMaDieuTri = ValNothing(oDialog.ExTextComboBox.SelectedRow("madieutri"))
                    Else
                        ModMsgBox.MsgBox("Bạn chưa chọn khoa làm việc. Vui lòng kiểm tra lại!", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                        Exit Sub
                    End If
                End If
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.QuanLyNoiTru, sTenQuyen_, ChucNang.Them, "", True, sMaKK_, "", True) Then GoTo out
        If Not SuaToBenhAnSauRaVien(LrMaKcb, Date.MinValue, ValBoolean(ucHC.LrBN("daluutru")), Name, sMaKK_, {ChucNang.Them}) Then GoTo out
        ' A sheet cannot be started once the patient has been moved to another department.
        If ucHC.DaChuyenKhoa(True, True, , True) Then GoTo out

        cboThuongQuy.SelectedIndex(LrComboBoxChangedType.Code) = -1

        bThem_ = True : bSua_ = False
        TrangThaiDieuKhien(False)
        ' With chkTLLayGiaTriCu checked, the previous entry's values stay on screen as a starting
        ' point.
        If Not chkTLLayGiaTriCu.Checked Then HienThongTin(Nothing)
        tabNhapLieu.SelectedIndex = 0

        txtMaNV.LrGiaTri(False) = iNguoiDungID_
        lblTrangThai.Text = _THEM_ : lblTrangThai.Chay()
        NutBam("2221224")

        txtNgay.Value = ModLinhHel.Now(Nothing)
        Me.ActiveControl = txtMaNV
        txtMaNV.SelectAll()

        ' A new sheet key is generated up front. Setting it as the column default makes every
        ' detail row added to oDtTD_ carry it automatically, and the row filter hides rows of
        ' other sheets.
        iMaTheoDoi_ = fSinhMa("theodoicns", "matheodoi", "", "", "", False, False, , "")

        oDtTD_.Columns("matheodoi").DefaultValue = iMaTheoDoi_
        oDtTD_.DefaultView.RowFilter = "matheodoi = " & iMaTheoDoi_
out:
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSua.Click
        If ucHC.LrMaKCB = "" Then Exit Sub
        If dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor

        Dim dr As DataRow
        dr = CType(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
        ' A sheet with a non-empty daky cannot be edited. DuocPhepLam then checks maailam before
        ' the permission checks.
        If dr("daky").ToString <> "" Then ThongBao.Hien(53093, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : GoTo out
        If Not DuocPhepLam(ValNothing(dr("maailam")), "", True) Then GoTo out

        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.QuanLyNoiTru, sTenQuyen_, ChucNang.Sua, "", True, sMaKK_, "", True) Then GoTo out
        If Not SuaToBenhAnSauRaVien(LrMaKcb, Date.MinValue, ValBoolean(ucHC.LrBN("daluutru")), Name, sMaKK_, {ChucNang.Sua}) Then GoTo out
        If ucHC.DaChuyenKhoa(True, True, , True) Then GoTo out

        bThem_ = False : bSua_ = True
        TrangThaiDieuKhien(False)

        lblTrangThai.Text = _SUA_ : lblTrangThai.Chay()
        NutBam("2221224")

        Me.ActiveControl = txtNgay
        txtNgay.SelectAll()


        ' Both detail tables are filtered and defaulted by iMaTheoDoi_ as it stands; the key is
        ' not read from dr here. So iMaTheoDoi_ must already hold the selected sheet's key.
        oDtTD_.Columns("matheodoi").DefaultValue = iMaTheoDoi_
        oDtTD_.DefaultView.RowFilter = "matheodoi = " & iMaTheoDoi_

        oDtHD_.Columns("matheodoi").DefaultValue = iMaTheoDoi_
        oDtHD_.DefaultView.RowFilter = "matheodoi = " & iMaTheoDoi_
out:
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        ' Saving, and leaving add or edit mode, is done entirely by Luu.
        Luu()
    End Sub
#End Region

End Class
