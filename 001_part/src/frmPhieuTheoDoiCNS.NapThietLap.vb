' Restores the form's settings tab from stored values and then applies some of those settings to
' the rest of the form. It first fills four colour drop-downs with the named colours of
' System.Drawing.Color. It then fetches the stored rows for the form's section once and reads each
' text box, combo index and check box back by control name. After that it builds the
' print-template list minus the hidden codes, adjusts input controls and labels, and drops tab
' pages. Order matters: the colour items must exist before saved indexes are assigned, and
' txtTLAnMau, chkTLSDDMPhanCap, chkTLBatBuocNhapChiSo and the tab check boxes must be loaded
' before the steps that read them.
Imports LrSystemCore
Imports LrSystemCore.ModSystem

Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form

    ''' <summary>
    ''' Each setting is read with GetRegedit(rows, key, current value), where the key is the
    ''' control's Name, so renaming a control in the designer changes the key its value is stored
    ''' and read under.
    ''' </summary>
    Private Sub NapThietLap()
        '----- Khai bao cac control, Load combo mau
        cboTLMauMach.Items.Clear()
        ' With OwnerDrawFixed the combo does not paint its item text itself; items show only
        ' through a DrawItem handler. ItemHeight 20 inside DropDownHeight 161 gives eight visible
        ' rows (161 / 20 = 8.05). Only cboTLMauMach gets these settings here; the other three
        ' colour combos keep their designer settings.
        cboTLMauMach.DrawMode = DrawMode.OwnerDrawFixed
        cboTLMauMach.DropDownStyle = ComboBoxStyle.DropDownList
        cboTLMauMach.DropDownHeight = 161
        cboTLMauMach.ItemHeight = 20
        ' All four lists are cleared before filling, so calling this method again does not
        ' duplicate the colour names.
        cboTLMauHA.Items.Clear()
        cboTLMauNhietDo.Items.Clear()
        cboTLMauSPO2.Items.Clear()

        ' Load mau
        Dim vColorType As Type = GetType(System.Drawing.Color)
        ' GetProperties also returns instance properties of Color such as R, A and Name; the type
        ' test keeps only properties whose type is Color, which are the static named colours such
        ' as Red, Blue and Transparent. All four lists receive the same names in the same order,
        ' so a stored index picks the same colour name in each list.
        Dim vProps() As System.Reflection.PropertyInfo = vColorType.GetProperties()
        Dim vPropInfo As System.Reflection.PropertyInfo
        For Each vPropInfo In vProps
            If (vPropInfo.PropertyType Is GetType(System.Drawing.Color)) Then
                cboTLMauMach.Items.Add(vPropInfo.Name)
                cboTLMauHA.Items.Add(vPropInfo.Name)
                cboTLMauNhietDo.Items.Add(vPropInfo.Name)
                cboTLMauSPO2.Items.Add(vPropInfo.Name)
            End If
        Next

        ' Setting Text on a combo selects the item with that exact name, so these become the
        ' default SelectedIndex values passed to GetRegedit below when nothing is stored.
        cboTLMauMach.Text = "Red"
        cboTLMauHA.Text = "Red"
        cboTLMauNhietDo.Text = "Blue"
        cboTLMauSPO2.Text = "Green"

        ' The stored rows for section sSection_ are fetched in one query, and every later call
        ' receives this result instead of querying again. The section value is placed directly
        ' inside the WHERE text.
        Dim bRegedit = ModRegedit.GetRegedit("WHERE [section] = '" & sSection_ & "'")
        txtTLSoCot.Text = ModRegedit.GetRegedit(bRegedit, txtTLSoCot.Name, txtTLSoCot.Text)
        txtTLSoCotA3.Text = ModRegedit.GetRegedit(bRegedit, txtTLSoCotA3.Name, txtTLSoCotA3.Text)
        txtTLSoCotMau23.Text = ModRegedit.GetRegedit(bRegedit, txtTLSoCotMau23.Name, txtTLSoCotMau23.Text)

        txtTLMach.Text = ModRegedit.GetRegedit(bRegedit, txtTLMach.Name, txtTLMach.Text)
        txtTLNhietDo.Text = ModRegedit.GetRegedit(bRegedit, txtTLNhietDo.Name, txtTLNhietDo.Text)
        ' When the font-size box holds 0, the value 1 is passed instead; for example, an unset box
        ' with LrGiaTri = 0 sends 1, while 9 sends 9.
        txtTLCoChu.Text = ModRegedit.GetRegedit(bRegedit, txtTLCoChu.Name, If(txtTLCoChu.LrGiaTri = 0, 1, txtTLCoChu.LrGiaTri))
        txtTLCaoDong.Text = ModRegedit.GetRegedit(bRegedit, txtTLCaoDong.Name, txtTLCaoDong.Text)
        txtTLCachTren.Text = ModRegedit.GetRegedit(bRegedit, txtTLCachTren.Name, txtTLCachTren.Text)
        ' The stored index must fit the colour list built above: assigning a SelectedIndex below
        ' -1 or at or above Items.Count raises ArgumentOutOfRangeException, and CInt fails on
        ' non-numeric stored text.
        cboTLMauMach.SelectedIndex = CInt(ModRegedit.GetRegedit(bRegedit, cboTLMauMach.Name, cboTLMauMach.SelectedIndex))
        cboTLMauHA.SelectedIndex = CInt(ModRegedit.GetRegedit(bRegedit, cboTLMauHA.Name, cboTLMauHA.SelectedIndex))
        cboTLMauNhietDo.SelectedIndex = CInt(ModRegedit.GetRegedit(bRegedit, cboTLMauNhietDo.Name, cboTLMauNhietDo.SelectedIndex))
        cboTLMauSPO2.SelectedIndex = CInt(ModRegedit.GetRegedit(bRegedit, cboTLMauSPO2.Name, cboTLMauSPO2.SelectedIndex))

        ' CheckedNumber carries the check state as an integer, so each check box is stored and
        ' restored as a number through CInt.
        chkTLBatBuocNhapChiSo.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLBatBuocNhapChiSo.Name, chkTLBatBuocNhapChiSo.CheckedNumber))
        chkTLCanDuoi.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLCanDuoi.Name, chkTLCanDuoi.CheckedNumber))
        chkTLNgatMach.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLNgatMach.Name, chkTLNgatMach.CheckedNumber))
        chkTLInTenDieuDuong.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLInTenDieuDuong.Name, chkTLInTenDieuDuong.CheckedNumber))
        chkTLLocDung.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLLocDung.Name, chkTLLocDung.CheckedNumber))
        chkTLDinhDangSo.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLDinhDangSo.Name, chkTLDinhDangSo.CheckedNumber))
        chkTLInDamDuoi37.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLInDamDuoi37.Name, chkTLInDamDuoi37.CheckedNumber))
        chkTLBoInGC.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLBoInGC.Name, chkTLBoInGC.CheckedNumber))
        chkTLHienNgayCDDD.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLHienNgayCDDD.Name, chkTLHienNgayCDDD.CheckedNumber))
        chkTLHienNgayHTMT.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLHienNgayHTMT.Name, chkTLHienNgayHTMT.CheckedNumber))
        chkTLInDamCS1.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLInDamCS1.Name, chkTLInDamCS1.CheckedNumber))
        ' txtTLAnMau is loaded before the template filter below, which splits this text into the
        ' codes to hide.
        txtTLAnMau.Text = ModRegedit.GetRegedit(bRegedit, txtTLAnMau.Name, txtTLAnMau.Text)
        chkTLAn3in1.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLAn3in1.Name, chkTLAn3in1.CheckedNumber))
        chkTLInTheoMauIn.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLInTheoMauIn.Name, chkTLInTheoMauIn.CheckedNumber))
        ' This flag must be restored before the txtPhanCap adjustment further down reads
        ' chkTLSDDMPhanCap.Checked.
        chkTLSDDMPhanCap.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLSDDMPhanCap.Name, chkTLSDDMPhanCap.CheckedNumber))
        ' These tab flags are read at the end of the method to decide which tab pages to remove.
        chkTLAnTabHanhDong.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLAnTabHanhDong.Name, chkTLAnTabHanhDong.CheckedNumber))
        chkTLAnTabQuyUoc.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLAnTabQuyUoc.Name, chkTLAnTabQuyUoc.CheckedNumber))
        chkTLAnTabKBGC.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLAnTabKBGC.Name, chkTLAnTabKBGC.CheckedNumber))
        chkTLAnQuyUoc.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLAnQuyUoc.Name, chkTLAnQuyUoc.CheckedNumber))
        chkTLAnMaQuyUoc.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLAnMaQuyUoc.Name, chkTLAnMaQuyUoc.CheckedNumber))
        chkTLInCDTrangIn.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLInCDTrangIn.Name, chkTLInCDTrangIn.CheckedNumber))
        chkHienHoTenDD.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkHienHoTenDD.Name, chkHienHoTenDD.CheckedNumber))
        chkTLHienCanThiepDDCS1.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLHienCanThiepDDCS1.Name, chkTLHienCanThiepDDCS1.CheckedNumber))
        chkTLHienNhomBGCS1.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLHienNhomBGCS1.Name, chkTLHienNhomBGCS1.CheckedNumber))
        txtTLSoDongThem.Text = ModRegedit.GetRegedit(bRegedit, txtTLSoDongThem.Name, txtTLSoDongThem.Text)
        ' nhung tham so them
        txtTLRongCDDDCS23.Text = ModRegedit.GetRegedit(bRegedit, txtTLRongCDDDCS23.Name, txtTLRongCDDDCS23.Text)
        txtTLCaoDongCD.Text = ModRegedit.GetRegedit(bRegedit, txtTLCaoDongCD.Name, txtTLCaoDongCD.Text)

        txtTLRongGCCS23.Text = ModRegedit.GetRegedit(bRegedit, txtTLRongGCCS23.Name, txtTLRongGCCS23.Text)

        txtTLTenThucHienCD.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenThucHienCD.Name, txtTLTenThucHienCD.Text)
        txtTLTenThucHienCLS.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenThucHienCLS.Name, txtTLTenThucHienCLS.Text)
        txtTLTenThucHienCS.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenThucHienCS.Name, txtTLTenThucHienCS.Text)
        txtTLTenThucHienTV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenThucHienTV.Name, txtTLTenThucHienTV.Text)
        txtTLTenCDMoRong1.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenCDMoRong1.Name, txtTLTenCDMoRong1.Text)
        txtTLTenCDMoRong2.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenCDMoRong2.Name, txtTLTenCDMoRong2.Text)
        chkTLDDMoRong1.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLDDMoRong1.Name, chkTLDDMoRong1.CheckedNumber))
        chkTLDDMoRong2.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLDDMoRong2.Name, chkTLDDMoRong2.CheckedNumber))

        chkHienNhapTruXuat.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkHienNhapTruXuat.Name, chkHienNhapTruXuat.CheckedNumber))
        chkTLMauCS1CSDangBang.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLMauCS1CSDangBang.Name, chkTLMauCS1CSDangBang.CheckedNumber))
        ' The flags chkTLTenC4 to chkTLTenC19 pair with the txtTLTenCn and txtTLTenCnDV boxes
        ' loaded below; each column number from 4 to 19 has one flag and two text boxes.
        chkTLTenC4.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC4.Name, chkTLTenC4.CheckedNumber))
        chkTLTenC5.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC5.Name, chkTLTenC5.CheckedNumber))
        chkTLTenC6.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC6.Name, chkTLTenC6.CheckedNumber))
        chkTLTenC7.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC7.Name, chkTLTenC7.CheckedNumber))
        chkTLTenC8.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC8.Name, chkTLTenC8.CheckedNumber))
        chkTLTenC9.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC9.Name, chkTLTenC9.CheckedNumber))
        chkTLTenC10.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC10.Name, chkTLTenC10.CheckedNumber))
        chkTLTenC11.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC11.Name, chkTLTenC11.CheckedNumber))
        chkTLTenC12.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC12.Name, chkTLTenC12.CheckedNumber))
        chkTLTenC13.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC13.Name, chkTLTenC13.CheckedNumber))
        chkTLTenC14.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC14.Name, chkTLTenC14.CheckedNumber))
        chkTLTenC15.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC15.Name, chkTLTenC15.CheckedNumber))
        chkTLTenC16.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC16.Name, chkTLTenC16.CheckedNumber))
        chkTLTenC17.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC17.Name, chkTLTenC17.CheckedNumber))
        chkTLTenC18.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC18.Name, chkTLTenC18.CheckedNumber))
        chkTLTenC19.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLTenC19.Name, chkTLTenC19.CheckedNumber))

        txtTLTenC4.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC4.Name, txtTLTenC4.Text)
        txtTLTenC4DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC4DV.Name, txtTLTenC4DV.Text)
        txtTLTenC5.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC5.Name, txtTLTenC5.Text)
        txtTLTenC5DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC5DV.Name, txtTLTenC5DV.Text)
        txtTLTenC6.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC6.Name, txtTLTenC6.Text)
        txtTLTenC6DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC6DV.Name, txtTLTenC6DV.Text)
        txtTLTenC7.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC7.Name, txtTLTenC7.Text)
        txtTLTenC7DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC7DV.Name, txtTLTenC7DV.Text)
        txtTLTenC8.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC8.Name, txtTLTenC8.Text)
        txtTLTenC8DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC8DV.Name, txtTLTenC8DV.Text)
        txtTLTenC9.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC9.Name, txtTLTenC9.Text)
        txtTLTenC9DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC9DV.Name, txtTLTenC9DV.Text)
        txtTLTenC10.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC10.Name, txtTLTenC10.Text)
        txtTLTenC10DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC10DV.Name, txtTLTenC10DV.Text)
        txtTLTenC11.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC11.Name, txtTLTenC11.Text)
        txtTLTenC11DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC11DV.Name, txtTLTenC11DV.Text)
        txtTLTenC12.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC12.Name, txtTLTenC12.Text)
        txtTLTenC12DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC12DV.Name, txtTLTenC12DV.Text)
        txtTLTenC13.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC13.Name, txtTLTenC13.Text)
        txtTLTenC13DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC13DV.Name, txtTLTenC13DV.Text)
        txtTLTenC14.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC14.Name, txtTLTenC14.Text)
        txtTLTenC14DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC14DV.Name, txtTLTenC14DV.Text)
        txtTLTenC15.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC15.Name, txtTLTenC15.Text)
        txtTLTenC15DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC15DV.Name, txtTLTenC15DV.Text)
        txtTLTenC16.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC16.Name, txtTLTenC16.Text)
        txtTLTenC16DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC16DV.Name, txtTLTenC16DV.Text)
        txtTLTenC17.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC17.Name, txtTLTenC17.Text)
        txtTLTenC17DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC17DV.Name, txtTLTenC17DV.Text)
        txtTLTenC18.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC18.Name, txtTLTenC18.Text)
        txtTLTenC18DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC18DV.Name, txtTLTenC18DV.Text)
        txtTLTenC19.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC19.Name, txtTLTenC19.Text)
        txtTLTenC19DV.Text = ModRegedit.GetRegedit(bRegedit, txtTLTenC19DV.Name, txtTLTenC19DV.Text)

        ' These two flags are restored here and are not read anywhere else in this method.
        chkTLHienGhiChu.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLHienGhiChu.Name, chkTLHienGhiChu.CheckedNumber))
        chkTLLayGiaTriCu.CheckedNumber = CInt(ModRegedit.GetRegedit(bRegedit, chkTLLayGiaTriCu.Name, chkTLLayGiaTriCu.CheckedNumber))

        '------------------------------------------------------------------------------------------
        Dim sTrueValue = "1,Mẫu 1,2,Mẫu 2,3,Mẫu 3,4,Mẫu 4,5,Mẫu CS1 TT32,6,Mẫu CS2-3 TT32,7,Mẫu CS1 TT32 (nhóm động),8,Mẫu CS2-3 TT32 (nhóm động)"
        ' The numeric codes of the comma-separated text go into a NOT IN filter; other entries are skipped.
        ' For example "5,6" hides "Mẫu CS1 TT32" and "Mẫu CS2-3 TT32".
        Dim sBoQua As String = ""
        ' Integer.TryParse accepts surrounding spaces and rejects other text, so "5, 6" yields 5
        ' and 6 while "x" or an empty entry is dropped. Rebuilding each entry from iMa.ToString
        ' means only digits and commas reach the filter text.
        For Each sMa As String In txtTLAnMau.Text.Split(","c)
            Dim iMa As Integer
            If Integer.TryParse(sMa, iMa) Then sBoQua &= If(sBoQua = "", "", ",") & iMa.ToString
        Next
        ' An empty list would produce "ma NOT IN ()", which DataTable.Select rejects. -1 matches
        ' none of the codes 1 to 8, so all eight templates stay listed.
        If sBoQua.Trim = "" Then sBoQua = "-1"
        ' DisplayMember and ValueMember are set before DataSource, so the combo binds to the ten
        ' and ma columns as soon as the table is attached.
        cboTLMauIn.DisplayMember = "ten"
        cboTLMauIn.ValueMember = "ma"
        ' CopyToDataTable throws when no rows remain, so an empty copy of the table is used then.
        Dim bMauIn = ModHieuSys.TaoBangNguon(sTrueValue, "chon,ma,ten", ",", False, False)
        ' Select returns the rows whose ma is not among the hidden codes; for example, "1,2,3,4"
        ' leaves codes 5 to 8.
        Dim vMauIn = bMauIn.Select("ma NOT IN (" & sBoQua & ")")
        ' Clone copies the columns without rows, so an empty list still has the ma and ten columns
        ' the combo binds to.
        cboTLMauIn.DataSource = If(vMauIn.Length = 0, bMauIn.Clone(), vMauIn.CopyToDataTable)
        ' When the hierarchical-list flag is off, txtPhanCap is switched to free input and made
        ' optional. When the flag is on, this method leaves the box's current settings unchanged.
        If Not chkTLSDDMPhanCap.Checked Then
            txtPhanCap.LrNhapTuDo = True
            txtPhanCap.LrBatBuoc = False
            txtPhanCap.LrXoDeChon = False
        End If
        ' The three vital-sign labels follow the mandatory-entry flag; the same boolean is
        ' assigned to each label.
        lblHuyetAp.LrHienDauNhac = chkTLBatBuocNhapChiSo.Checked
        lblMach.LrHienDauNhac = chkTLBatBuocNhapChiSo.Checked
        lblNhietDo.LrHienDauNhac = chkTLBatBuocNhapChiSo.Checked
        ' Every row of dmcnsquyuoc becomes the data source of txtquyuoc, with no filter applied.
        txtquyuoc.DataSource = ModConnectData.duLieuLamViec_.LayBangDL("Select * from dmcnsquyuoc", "", False)
        ' This call runs after cboTLMauIn already holds the filtered template list, so it works on
        ' that list.
        ModChung.GetDefChecked(cboTLMauIn)

        ' The key is built from the form's Name plus "sQuyUocMacDinh", so renaming the form
        ' changes which stored value is read; "" is passed as the default.
        sQuyUocMacDinh = mIni_.ReadString(Me.Name & "sQuyUocMacDinh", "", "Establish Connection", Nothing)
        ' This method only removes tab pages and never adds them back, so a page removed here
        ' stays off tabNhapLieu for the rest of this form instance unless other code re-adds it.
        If chkTLAn3in1.Checked Then
            tabNhapLieu.TabPages.Remove(tp3in1)
        End If
        ' One flag hides two pages, tpHanhDong and tpKhaiBaoHD, together.
        If chkTLAnTabHanhDong.Checked Then
            tabNhapLieu.TabPages.Remove(tpHanhDong)
            tabNhapLieu.TabPages.Remove(tpKhaiBaoHD)
        End If
        If chkTLAnTabQuyUoc.Checked Then
            tabNhapLieu.TabPages.Remove(tpQuyUoc)
        End If

        ' The tpGhiChu page is removed by its own flag, chkTLAnTabKBGC, independently of the other
        ' tab flags.
        If chkTLAnTabKBGC.Checked Then
            tabNhapLieu.TabPages.Remove(tpGhiChu)
        End If
    End Sub
End Class
