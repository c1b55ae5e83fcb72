' Loads, clears and lists accident and injury reports for the form, one report per patient code.
' NapBenhNhan fills the header control and records maKcbID, maKK, maKB and maDT, then calls
' findData, which either reads the saved report through the findtainan procedure or resets every
' field for a new one. btnThem_Click and btnSua_Click check the permission, the patient code and
' the diagnosis rows before calling loadThemSua. They then set IsBoolThemSuaXoa to 1 or 2 and
' enable the save button. loadDataKCB fills the list grid separately from the whole tainan table.
Imports LrHelperCore
Imports LrSystemCore
Imports LrHelperCore.ModSoldarenHel
Partial Public Class frmTaiNanThuongTich
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the patient's current condition; findData writes the tinhtranghiennay column into it,
    ''' or clears it for a new report.
    ''' </summary>
    Public WithEvents txtTinhTrangBenhNhan As LrSystemCore.uc_NhapNhieuDong

#Region "method"
    Private Sub findData(ByVal makcb As String)
        Dim err As String = ""
        ' Procedure parameters are passed as a flat array of name, SQL type and value, here the
        ' one makcb parameter.
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("findtainan", err, New Object() {"makcb", SqlDbType.NVarChar, makcb})

        ' With no saved report, the form is reset to an empty new report, and only the ID card
        ' fields are taken from the registration row.
        If dt.Rows.Count = 0 Then
            Dim err1 As String = ""
            ' Single quotes are doubled because makcb is pasted into the filter text, so a code
            ' O'Ha becomes 'O''Ha' and stays one literal.
            Dim dt1 As DataTable = duLieuLamViec_.LayBangTheoTen("dangky", err1, "makcb='" & Replace(makcb, "'", "''") & "'", False, True, "socmnd,ngaycapcmnd,noicapcmnd,makcb", "")
            txtTaiNan.Text = ""
            txtHoChieu.Text = ""
            txtNgayCap.Text = ""
            txtNoiCap.Text = ""
            txtDiaDiemTaiNan.Text = ""
            txtDieuTriBanDau.Text = ""
            txtEvrofenNhanTaiNan.Text = ""
            txtBoPhanThuongTich.Text = ""
            txtXuLySauTaiNan.Text = ""
            txtTinhTrangBenhNhan.Text = ""
            txtNoiXayRaTaiNan.Text = ""
            txtlydovv.Text = ""
            txttinhtrangravien.Text = ""
            txtdieutri.Text = ""
            cbxPhanLoaiTaiNan.SelectedValue = 0
            cbxDoiTuongTaiNan.SelectedValue = 0
            chkCoSuDungRuouBia.Checked = False
            chkDaXacNhanCoQuanCongAn.Checked = False
            chkMuBaoHien.Checked = False
            ' 0 marks a report that has no saved row; the other branch sets this to the row's id.
            taiNanThuongTichID = 0
            txttinhtrangvaovien.Text = ""
            txtsotn.Text = ""
            ' A new report defaults its doctor to the logged-in user.
            txtmabs.LrGiaTri = iNguoiDungID_
            picKySo.Image = KySoBitmap("")
            btnTrinhKy.Image = KySoBitmap("")
            chkcophauthuat.Checked = False
            If dt1 IsNot Nothing AndAlso dt1.Rows.Count > 0 Then
                txtHoChieu.Text = dt1.Rows(0)("socmnd").ToString()
                txtNgayCap.Text = dt1.Rows(0)("ngaycapcmnd").ToString()
                txtNoiCap.Text = dt1.Rows(0)("noicapcmnd").ToString()
            End If
        Else
            ' Only the first returned row is shown if the procedure yields several.
            Dim dr As DataRow = dt.Rows(0)
            txtHoChieu.Text = dr("socmnd").ToString()
            ' An empty issue date is kept as blank text, because CDate on an empty string would
            ' throw.
            If dr("ngaycap").ToString() <> "" Then
                txtNgayCap.Value = CDate(dr("ngaycap").ToString())
            Else
                txtNgayCap.Text = ""
            End If
            txtNoiCap.Text = dr("noicap").ToString()
            txtNgayGioTN.Value = CDate(dr("ngay").ToString())
            txtTaiNan.LrGiaTri = dr("matn").ToString()
            txtDiaDiemTaiNan.LrGiaTri = dr("maddtn").ToString()
            txtEvrofenNhanTaiNan.LrGiaTri = dr("mangn").ToString()
            txtDieuTriBanDau.LrGiaTri = dr("madtbd").ToString()
            txtBoPhanThuongTich.LrGiaTri = dr("mabpbt").ToString()
            txtXuLySauTaiNan.Text = dr("xulysautainan").ToString()
            txtTinhTrangBenhNhan.Text = dr("tinhtranghiennay").ToString()
            txtNoiXayRaTaiNan.Text = dr("noixayratn").ToString()
            txtlydovv.Text = dr("lydovv").ToString()
            ' An empty code selects 0, the same value the reset branch uses.
            cbxDoiTuongTaiNan.SelectedValue = If(dr("madoituongtn").ToString() = "", 0, dr("madoituongtn"))
            cbxPhanLoaiTaiNan.SelectedValue = If(dr("maphanloai").ToString() = "", 0, dr("maphanloai"))
            chkMuBaoHien.Checked = CBool(dr("comubaohiem").ToString())
            chkCoSuDungRuouBia.Checked = CBool(dr("cosdruoubia").ToString())
            chkDaXacNhanCoQuanCongAn.Checked = CBool(dr("coxacnhancuacongan").ToString())
            taiNanThuongTichID = CInt(dr("id").ToString())
            txtmaphuongtientainan.LrGiaTri = dr("maphuongtientainan").ToString()
            txttinhtrangvaovien.Text = dr("tinhtrangvaovien").ToString()
            txtsotn.Text = dr("sotn").ToString()
            strAiLam = dr("ailam").ToString()
            ' A null surgery flag becomes 0, so the box is unchecked; a null doctor code becomes
            ' -1.
            chkcophauthuat.Checked = CBool(If(ModPrirenorSys.IsDBNull(dr("cophauthuat")), 0, dr("cophauthuat")))
            txtmabs.LrGiaTri = If(ModPrirenorSys.IsDBNull(dr("mabs")), -1, dr("mabs"))
            txthuongxutri.SelectedValue = dr("mahuongxutri").ToString()
            txttinhtrangravien.Text = dr("tinhtrangravien").ToString()
            txtdieutri.Text = dr("dieutri").ToString()
            ' picKySo shows the signed state from the daky column. btnTrinhKy instead shows
            ' whether the form has been submitted for signing, which is checked separately by
            ' patient code.
            picKySo.Image = KySoBitmap(dr("daky").ToString())
            Dim daTrinh As Boolean = ModWKySo.DaTrinh(KySoPhieu.PHIEUTAINANTHUONGTICH, makcb)
            If daTrinh Then
                btnTrinhKy.Image = KySoBitmap("DAKY")
            Else
                btnTrinhKy.Image = KySoBitmap("")
            End If
        End If
    End Sub

    Private Sub btnThem_Click()
        ' On a failed permission check the click ends without any change to the form.
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.KhoaCls, Quyens.TaiNanThuongTich, ChucNang.ThemMoi, "", True, "", "", True) Then Exit Sub

        If Uc_HanhChinhTaiNanThuongTich.txtMaKCB.Text = "" Then
            FocusAndSelectAll(Uc_HanhChinhTaiNanThuongTich.txtMaKCB)
            Exit Sub
        End If

        ' A report needs at least one diagnosis row; otherwise the running error label asks for
        ' the examination first.
        If Uc_HanhChinhTaiNanThuongTich.LrChanBenh.Rows.Count = 0 Then
            LabelTBLoi.Text = ThongBao.NoiDung(ThongBao.TB.vuilongkhambenhtruoc)
            LabelTBLoi.Chay()
            Exit Sub
        End If

        ' Stops the error label once all checks pass.
        LabelTBLoi.Dung()

        loadThemSua()

        ' 1 marks add mode. The delete button stays disabled because nothing is saved yet.
        IsBoolThemSuaXoa = 1
        btnLuu.Enabled = True
        btnXoa.Enabled = False

        ' A new report's accident time starts at the current moment.
        txtNgayGioTN.Value = Now
        ActiveControl = txtTaiNan
        FocusAndSelectAll(txtTaiNan)
    End Sub
    Private Sub btnSua_Click()
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.KhoaCls, Quyens.TaiNanThuongTich, ChucNang.CapNhat, "", True, "", "", True) Then Exit Sub
        If Uc_HanhChinhTaiNanThuongTich.txtMaKCB.Text = "" Then
            FocusAndSelectAll(Uc_HanhChinhTaiNanThuongTich.txtMaKCB)
            Exit Sub
        End If
        If Uc_HanhChinhTaiNanThuongTich.LrChanBenh.Rows.Count = 0 Then
            LabelTBLoi.Text = ThongBao.NoiDung(ThongBao.TB.vuilongkhambenhtruoc)
            LabelTBLoi.Chay()
            Exit Sub
        End If

        LabelTBLoi.Dung()

        loadThemSua()

        ' 2 marks edit mode, in which delete is allowed.
        IsBoolThemSuaXoa = 2
        btnLuu.Enabled = True
        btnXoa.Enabled = True

        ActiveControl = txtTaiNan
        FocusAndSelectAll(txtTaiNan)
    End Sub
    ''' <summary>
    ''' With no return type declared, this returns a boxed Boolean as Object. It is False only for
    ''' empty text.
    ''' </summary>
    ''' <summary>The saved report of the patient being shown (findtainan), Nothing when it can't be read.</summary>
    Private Function LayThongTinTaiNan() As DataTable
        ' Reads by maKcbID, so it reflects the patient last loaded by NapBenhNhan.
        Return duLieuLamViec_.StoredToDatatable("findtainan", "", New Object() {"makcb", SqlDbType.NVarChar, maKcbID})
    End Function

    ''' <summary>Lists the reports of department iMaKK (0: all) dated tuNgay to denNgay in dtgKCB.</summary>
    Private Sub loadDataKCB(ByVal iMaKK As Integer, ByVal tuNgay As Date, ByVal denNgay As Date)
        ' The whole table is loaded and then filtered in memory.
        Dim dt As DataTable = duLieuLamViec_.LayBangTheoTen("tainan", "")
        If dt Is Nothing Then Exit Sub
        ' Select() returns a separate array, so rows can be removed from dt.Rows while looping. A
        ' denNgay at midnight drops rows from later that same day, for example 10:00 on denNgay.
        For Each r As DataRow In dt.Select()
            If IsDBNull(r("ngay")) OrElse CDate(r("ngay")) < tuNgay OrElse CDate(r("ngay")) > denNgay OrElse (iMaKK <> 0 AndAlso r("makk").ToString() <> iMaKK.ToString()) Then dt.Rows.Remove(r)
        Next
        ' Only the grid's designer columns are shown.
        dtgKCB.AutoGenerateColumns = False
        dtgKCB.DataSource = dt
    End Sub

    ''' <summary>Shows the patient makcb: header, the department record it was loaded with, and its report.</summary>
    Private Sub NapBenhNhan(ByVal makcb As String)
        ' If the header control can't load the patient, the earlier patient's state is left
        ' untouched.
        If Not Uc_HanhChinhTaiNanThuongTich.NapBenhNhan(makcb) Then Exit Sub
        maKcbID = Uc_HanhChinhTaiNanThuongTich.LrMaKCB
        Dim r As DataRow = Uc_HanhChinhTaiNanThuongTich.LrBanGhi
        ' maKK falls back to 0 when the record, the column or its value is missing; maKB and maDT
        ' fall back to empty text.
        maKK = If(r IsNot Nothing AndAlso r.Table.Columns.Contains("makk") AndAlso Not IsDBNull(r("makk")), CInt(r("makk")), 0)
        maKB = If(r IsNot Nothing AndAlso r.Table.Columns.Contains("makhambenh"), r("makhambenh").ToString(), "")
        maDT = If(r IsNot Nothing AndAlso r.Table.Columns.Contains("madieutri"), r("madieutri").ToString(), "")
        ' iBooleRow stays False while findData fills the controls and becomes True after.
        iBooleRow = False
        findData(maKcbID)
        iBooleRow = True
    End Sub

    Public Function checkTextBox(ByVal nameText As TextBox)
        If nameText.Text = "" Then Return False

        Return True
    End Function
#End Region
End Class
