' Saves the dialysis monitoring sheet edited on this form. It checks the required staff fields,
' the date, the user's rights and the rules for editing after discharge. It then copies the form
' values into a row of oDtDS_, which is either a new row or the grid's current row, and sends that
' row to a stored procedure. On success it writes an audit trail and stores the chosen print
' template for the visit. The bThem_ and bSua_ flags select insert or update, and bDangNap_ is
' raised only while rows are added to or removed from oDtDS_.
Imports System.Drawing.Imaging
Imports LrSystemCore.ModSystem
Imports LrHelperCore.ModHeThongHel
Imports LrSystemCore.ModJalnolioSys
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.modReport
Imports LrHelperCore.ModNoiTruHel
Imports LrHelperCore.ModBAHel
Imports LrSystemCore
Imports LrHelperCore
Imports LrEnums
Imports LrSystemCore.ModChuyenNgu

Partial Public Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

#Region "Xử lý"
    ''' <summary>
    ''' Lưu / Thêm phiếu theo dõi lọc máu
    ''' </summary>
    Private Function Luu() As Boolean
        ' Outside add or edit mode there is nothing to save, so this returns True and callers
        ' carry on as if the save succeeded.
        If Not bThem_ AndAlso Not bSua_ Then Return True
        ' Each of the three staff pickers must have text. The message names the field by its label
        ' and is shown against that control.
        If txtMaBsDt.Text.Trim = "" Then
            ModJalnolioCom.DuaRaThongBao(Me, txtMaBsDt, ThongBao.NoiDung(51004, ModJalnolioSys.LayNhan(txtMaBsDt)))
            Return False
        End If
        If txtMaBsTh.Text.Trim = "" Then
            ModJalnolioCom.DuaRaThongBao(Me, txtMaBsTh, ThongBao.NoiDung(51004, ModJalnolioSys.LayNhan(txtMaBsTh)))
            Return False
        End If
        If txtMaDdTh.Text.Trim = "" Then
            ModJalnolioCom.DuaRaThongBao(Me, txtMaDdTh, ThongBao.NoiDung(51004, ModJalnolioSys.LayNhan(txtMaDdTh)))
            Return False
        End If
        If Not txtNgay.HopLe(True) Then Return False
        ' The visit control checks the date. LrMaDieuTri = 0 is passed as one of its flags, so the
        ' rule applied depends on whether a treatment code is set.
        If Not ucHC.NgayHopLe(txtNgay.Value, LrMaDieuTri = 0, True, ModThietLap.bPhieuTheoDoiTheoKhoa_, True, "") Then Return False

        Me.Cursor = Cursors.WaitCursor
        ' Both add and edit rights are required in either mode. Every early exit from here on
        ' resets the cursor that was set to wait just above.
        If Not CheckQuyen(LoaiQuyen.TTT, sTenQuyen_, ChucNang.Them, "", True, sMaKK_, "", True) OrElse Not CheckQuyen(LoaiQuyen.TTT, sTenQuyen_, ChucNang.Sua, "", True, sMaKK_, "", True) Then Me.Cursor = Cursors.Default : Return False
        If Not ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, txtNgay.Value, ModJalnolioSys.ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, {ChucNang.Them, ChucNang.Sua}, Nothing, Nothing) Then Me.Cursor = Cursors.Default : Return False

        Dim dr As DataRow
        ' Wrapping the code in commas makes the match exact: for facility code 31031 the search
        ' text ",31031," is found, but for 3103 the text ",3103," is not. DaChamCong is found by
        ' reflection, and if it is missing the check is skipped. The Tag holds the staff ID passed
        ' to it.
        If ",31031,38240,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) OrElse bKiemSoatDaChamCong Then
            Dim mi = GetType(ModNoiTruHel).GetMethod("DaChamCong", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public)
            If mi IsNot Nothing AndAlso Not CBool(mi.Invoke(Nothing, New Object() {CInt(txtMaBsTh.Tag), txtNgay.Value})) Then Me.Cursor = Cursors.Default : Return False
        End If
        ' The same timekeeping check, this time for the performing nurse's ID.
        If ",31031,38240,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) OrElse bKiemSoatDaChamCong Then
            Dim mi = GetType(ModNoiTruHel).GetMethod("DaChamCong", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public)
            If mi IsNot Nothing AndAlso Not CBool(mi.Invoke(Nothing, New Object() {CInt(txtMaDdTh.Tag), txtNgay.Value})) Then Me.Cursor = Cursors.Default : Return False
        End If
        If bThem_ Then
            bDangNap_ = True
            dr = oDtDS_.NewRow
            dr("ct") = ucHC.LrCT
            ' A new key is generated for theodoilm.matheodoi. The creator (maailam) is set here on
            ' insert, or on edit only when it is empty.
            dr("matheodoi") = ModConnectData.fSinhMa("theodoilm", "matheodoi", "", "", "", False, False, "", "")
            dr("maailam") = ModSystem.iNguoiDungID_
            oDtDS_.Rows.Add(dr)
            bDangNap_ = False
        Else
            ' Edit mode depends on the grid having a current row bound to a DataRowView.
            dr = CType(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
            If dr("maailam").ToString = "" Then dr("maailam") = ModSystem.iNguoiDungID_
        End If
        GanGiaTri(dr, "makhambenh", ValNull(LrMaKhamBenh))
        GanGiaTri(dr, "madieutri", ValNull(LrMaDieuTri))
        GanGiaTri(dr, "madieutridn", ValNull(LrMaDieuTriDN))

        GanGiaTri(dr, "mabsdt", CInt(txtMaBsDt.Tag))
        GanGiaTri(dr, "tenbsdt", txtMaBsDt.Text)
        GanGiaTri(dr, "mabsth", CInt(txtMaBsTh.Tag))
        GanGiaTri(dr, "tenbsth", txtMaBsTh.Text)
        GanGiaTri(dr, "maddth", CInt(txtMaDdTh.Tag))
        GanGiaTri(dr, "tenddth", txtMaDdTh.Text)
        GanGiaTri(dr, "ngay", txtNgay.Value)
        ' A zero numeric entry is stored as DBNull, so a typed 0 cannot be saved; for example, a
        ' pulse of 0 ends up empty.
        GanGiaTri(dr, "macht", If(txtMachT.LrGiaTri <> 0, txtMachT.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "machtr", If(txtMachTr.LrGiaTri <> 0, txtMachTr.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "machs", If(txtMachS.LrGiaTri <> 0, txtMachS.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "nhietdot", If(txtNhietDoT.LrGiaTri <> 0, txtNhietDoT.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "nhietdotr", If(txtNhietDoTr.LrGiaTri <> 0, txtNhietDoTr.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "nhietdos", If(txtNhietDoS.LrGiaTri <> 0, txtNhietDoS.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "huyetaptdt", If(txtHuyetApTDT.LrGiaTri <> 0, txtHuyetApTDT.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "huyetaptdtr", If(txtHuyetApTDTr.LrGiaTri <> 0, txtHuyetApTDTr.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "huyetaptds", If(txtHuyetApTDS.LrGiaTri <> 0, txtHuyetApTDS.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "huyetapttt", If(txtHuyetApTTT.LrGiaTri <> 0, txtHuyetApTTT.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "huyetaptttr", If(txtHuyetApTTTr.LrGiaTri <> 0, txtHuyetApTTTr.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "huyetaptts", If(txtHuyetApTTS.LrGiaTri <> 0, txtHuyetApTTS.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "nhipthot", If(txtNhipThoT.LrGiaTri <> 0, txtNhipThoT.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "nhipthotr", If(txtNhipThoTr.LrGiaTri <> 0, txtNhipThoTr.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "nhipthos", If(txtNhipThoS.LrGiaTri <> 0, txtNhipThoS.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "ghichu", txtGhiChu.Text)
        GanGiaTri(dr, "mangloc", txtMangLoc.Text)
        GanGiaTri(dr, "tocdo", If(txtTocDo.LrGiaTri <> 0, txtTocDo.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "dichloc", txtDichLoc.Text)
        GanGiaTri(dr, "heparin", If(txtHeparin.LrGiaTri <> 0, txtHeparin.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "tancong", If(txtTanCong.LrGiaTri <> 0, txtTanCong.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "duytri", If(txtDuyTri.LrGiaTri <> 0, txtDuyTri.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "cankho", If(txtCanKho.LrGiaTri <> 0, txtCanKho.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "cantruocloc", If(txtCanTruocLoc.LrGiaTri <> 0, txtCanTruocLoc.LrGiaTri, DBNull.Value))
        GanGiaTri(dr, "sieuloc", If(txtSieuLoc.LrGiaTri <> 0, txtSieuLoc.LrGiaTri, DBNull.Value))

        ' A new row is in the Added state, so bCo is True. An edited row whose values GanGiaTri
        ' left the same stays Unchanged, and then the database call and the audit are skipped,
        ' though the form state below is still reset.
        Dim bCo As Boolean = (dr.RowState <> DataRowState.Unchanged)
        If bCo Then
            Dim S As String = If(Not IsDBNull(cboMau.SelectedValue), cboMau.SelectedValue, "")
            ' When the template combo is visible and offers more than one row, a template must be
            ' chosen. On insert the row just added is removed so the table is left as it was.
            If cboMau.Visible AndAlso S = "" AndAlso cboMau.DataSource IsNot Nothing AndAlso cboMau.DataSource.Rows.Count > 1 Then
                If bThem_ Then bDangNap_ = True : oDtDS_.Rows.Remove(dr) : bDangNap_ = False
                MsgBox("Chưa xác định được mẫu View bệnh án. Mời bạn vui lòng xác định mẫu View bệnh án trước khi thực hiện chức năng này.", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0) : Me.Cursor = Cursors.Default : cboMau.Focus() : Return False
            End If
            dr("ailam") = ModJalnolioHel.AiLam()
            ' The audit data is captured from the row before the stored procedure runs.
            Dim dlieuluuvet = ModJalnolioSys.LayDuLieuLuuVet(dr, "theo dõi lọc máu", Nothing, "", True)
            Dim sTB As String = ""
            ' The procedure is chosen by mode. Error text comes back through sTB; otherwise dt(0)
            ' holds a non-zero code with its message in dt(1). Only an inserted row is rolled back
            ' on failure, and an edited row keeps its changed values.
            Dim dt As Object() = duLieuLamViec_.StoredCNDatarowWithOut(dr, If(bThem_, "spinstheodoilm", "spupdtheodoilm"), New String() {"thongbao1", "8", "thongbao2", "4000"}, sTB)
            If bThem_ AndAlso (sTB <> "" OrElse dt(0) <> 0) Then bDangNap_ = True : oDtDS_.Rows.Remove(dr) : bDangNap_ = False
            Me.Cursor = Cursors.Default
            If sTB <> "" Then
                ThongBao.Hien(If(bThem_, 53183, 53184), sTB) : Return False
            ElseIf dt(0) <> 0 Then
                ThongBao.Hien(dt(0), dt(1)) : Return False
            Else
                LuuVetNguoiDung(DuLieuLV.HeThong, dlieuluuvet, Me.Name, 0, "")
                If cboMau.Visible Then
                    If S <> "" Then
                        Dim drCurr As DataRow = cboMau.SelectedRow()
                        ' Each visit has one template record keyed "InTheoDoiLM_" plus the visit
                        ' code. It is reused if it exists, otherwise added, then its fields are
                        ' refreshed from the selected template row.
                        Dim sKeyMauIn = "InTheoDoiLM_" & LrMaKcb
                        Dim drs() As DataRow = tblMauInBA.Select("keymauin='" & sKeyMauIn & "'")
                        Dim drIn As DataRow = Nothing
                        If drs.Length = 0 Then
                            drIn = tblMauInBA.NewRow()
                            drIn("keymauin") = sKeyMauIn
                            drIn("maloaimauin") = drCurr("maloaimauin")
                            drIn("idmauin") = drCurr("idmauin")
                            tblMauInBA.Rows.Add(drIn)
                        Else
                            drIn = drs(0)
                        End If
                        drIn("ct") = ucHC.LrCT
                        drIn("makcb") = ucHC.LrMaKCB
                        drIn("maloaimauin") = drCurr("maloaimauin")
                        drIn("idmauin") = drCurr("idmauin")
                        drIn("keymauin") = sKeyMauIn
                        ' The template table is synced to the server against the rows for this
                        ' visit, with single quotes doubled in the code. Only on success does the
                        ' combo value become "InTheoDoiLM-{maloaimauin}-{idmauin}".
                        If CnDLServer(tblMauInBA, "Select * From thongtinmauinbenhan Where makcb=N'" & Replace(LrMaKcb, "'", "''") & "'", Nothing, "", "", True) Then
                            cboMau.SelectedValue = String.Format("InTheoDoiLM-{0}-{1}", drCurr("maloaimauin").ToString, drCurr("idmauin").ToString)
                        End If
                    End If
                End If
            End If
        End If
        ' The mode flags are cleared, the status label is reset, and the button state string and
        ' control states are restored for browsing.
        bThem_ = False
        bSua_ = False
        lblTrangThai.Dung()
        NutBam("1112113")
        TrangThaiDieuKhien(True)
        ' The source is re-sorted around the saved record's matheodoi, but only when a save was
        ' attempted.
        If bCo Then SapXepNguon(CInt(dr("matheodoi")))
        ' The chart bitmap is redrawn from every row in oDtDS_, so it includes the record just
        ' saved.
        oBitmap_ = VeBieuDo(0, oDtDS_)
        Me.Cursor = Cursors.Default
        Return True
    End Function
#End Region
End Class
