' Handles the context-menu actions for the row selected in dgvchitietton, combining that row's
' DataRow with the current makk in dgvDSKK. Three actions open detail windows (WThongTinThuoc,
' WDanhSachChiem, WTraCuuDaXuat) filled with makk, mahh, mattthau and, when chkXemLoHan is
' checked, losx/handung. The other two run stored procedures after CheckQuyen passes, with the
' permission chosen by the maloaikk found in dtdmkk_. The camkhoxuat toggle must run in this
' order: call spduoccamkhoxuat, flip the local row, build the trace text, then call
' LuuVetKhoaThuoc, which inserts a duocluuvetCam row and links the rows listed in sma back to it.
' All actions share sErrMsg_, duLieuLamViec_ and dtbangton_.
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.ModSoldarenHel
Imports LrSystemCore
Imports LrSystemCore.Soldaren_ModPhanQuyen

Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

#Region "Menu bang ton"

    ''' <summary>
    ''' Opens WThongTinThuoc modally for the selected row, taking makk from the current cell text
    ''' when chkxemtonghop is checked and from dgvDSKK otherwise.
    ''' </summary>
    Private Sub mnuItemXemThongTin_Click(sender As System.Object, e As System.EventArgs)
        If IsNothing(dgvchitietton.CurrentRow) Then Exit Sub

        Dim drS As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
        Cursor = Cursors.WaitCursor
        Dim diR As DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim dlg As New WThongTinThuoc
        If chkxemtonghop.Checked Then
            ' Takes the text before " - " only if it is numeric. For example, "12 - abc" gives
            ' IndexOf 2 and Left "12", so makk is "12". Text with no " - " gives Left(…, 0) = "",
            ' which is not numeric, so makk is Nothing.
            dlg.makk = If(IsNumeric(Strings.Left(dgvchitietton.CurrentCell.Value.ToString(), If(dgvchitietton.CurrentCell.Value.ToString().IndexOf(" - ") = -1, 0, dgvchitietton.CurrentCell.Value.ToString().IndexOf(" - ")))), Strings.Left(dgvchitietton.CurrentCell.Value.ToString(), dgvchitietton.CurrentCell.Value.ToString().IndexOf(" - ")), Nothing)
        Else
            dlg.makk = CType(dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, Integer)
        End If
        ' losx and handung are read from the row only when chkXemLoHan is checked; otherwise both
        ' are explicitly cleared.
        If chkXemLoHan.Checked Then
            dlg.losx = drS("losx")
            dlg.handung = drS("handung")
        Else
            dlg.losx = Nothing
            dlg.handung = Nothing
        End If
        ' dtbangton_ may lack a mattthau column, and indexing a DataRow by a missing column name
        ' throws, so the column is checked first. The same guard is repeated in every handler
        ' below.
        If Not IsNothing(dtbangton_.Columns("mattthau")) Then dlg.mattthau = drS("mattthau")
        dlg.mahh = CType(drS("mahh"), Integer)
        OpenNewFormWBase(dlg, "ThongTinThuoc", "Thông tin thuốc", True, Me, diR, False)
        If diR = System.Windows.Forms.DialogResult.OK Then
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens WDanhSachChiem modally. makk always comes from dgvDSKK here, and no lot or expiry is
    ''' passed.
    ''' </summary>
    Private Sub mnuItemDanhSachChiem_Click(sender As System.Object, e As System.EventArgs)
        If IsNothing(dgvchitietton.CurrentRow) Then Exit Sub

        Dim drS As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
        Cursor = Cursors.WaitCursor
        Dim diR As DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim dlg As New WDanhSachChiem
        dlg.makk = CType(dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, Integer)
        If Not IsNothing(dtbangton_.Columns("mattthau")) Then dlg.mattthau = drS("mattthau")
        dlg.mahh = CType(drS("mahh"), Integer)
        OpenNewFormWBase(dlg, "DanhSachChiem", "Danh sách chiếm", True, Me, diR, False)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows WTraCuuDaXuat non-modally instead of through OpenNewFormWBase, passing the same fields
    ''' as the info dialog.
    ''' </summary>
    Private Sub mnuItemDanhSachDaXuat_Click(sender As System.Object, e As System.EventArgs)
        If IsNothing(dgvchitietton.CurrentRow) Then Exit Sub

        Dim drS As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
        Cursor = Cursors.WaitCursor
        Dim diR As DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim dlg As New WTraCuuDaXuat
        dlg.makk = CType(dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, Integer)
        If chkXemLoHan.Checked Then
            dlg.losx = drS("losx")
            dlg.handung = drS("handung")
        Else
            dlg.losx = Nothing
            dlg.handung = Nothing
        End If
        If Not IsNothing(dtbangton_.Columns("mattthau")) Then dlg.mattthau = drS("mattthau")
        dlg.mahh = CType(drS("mahh"), Integer)

        Dim fInstance As Form = Application.OpenForms("frmTraCuuDaXuat") ' nếu đang mở thì trả về instance của form, nếu không sẽ trả về nothing
        ' The open instance found by name, or Nothing, goes to WBaseToObject; whatever form it
        ' returns is set TopMost and shown without blocking this form.
        fInstance = dlg.WBaseToObject(fInstance)
        If Not IsNothing(fInstance) Then
            fInstance.TopMost = True
            fInstance.Show()
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs spCapNhatTonKho for the current makk and the selected mahh, and logs a start entry and
    ''' an end entry around the call.
    ''' </summary>
    Private Sub mnuItemCapNhatTon_Click(sender As System.Object, e As System.EventArgs)
        If IsNothing(dgvchitietton.CurrentRow) Then Exit Sub

        Dim sMakk As Object = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value
        ' A makk not found in dtdmkk_ ends the handler silently. maloaikk 1, 3 or 4 checks
        ' DuocBenhVienKho, and 2 or 5 checks DuocBenhSoldeTro. Any other value skips the
        ' permission check and continues.
        Dim drck As DataRow() = dtdmkk_.Select("makk = " & sMakk)
        If drck.Length > 0 Then
            Dim iMaLoaiKK As Object = drck(0)("maloaikk")
            If iMaLoaiKK = 1 OrElse iMaLoaiKK = 3 OrElse iMaLoaiKK = 4 Then
                If Not CheckQuyen(LoaiQuyen.DuocBenhVienKho, sMakk, ChucNang.CapNhatThuoc, "", True, "", "", True) Then Exit Sub
            ElseIf iMaLoaiKK = 2 OrElse iMaLoaiKK = 5 Then
                If Not CheckQuyen(LoaiQuyen.DuocBenhSoldeTro, sMakk, ChucNang.CapNhatThuoc, "", True, "", "", True) Then Exit Sub
            End If
        Else
            Exit Sub
        End If

        Dim drS As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
        ' Cleared so that a failure message shown later can only come from this call.
        sErrMsg_ = ""
        Cursor = Cursors.WaitCursor

        ' One 14-digit timestamp is shared by the "-Start" and "-End" log entries so the two can
        ' be paired.
        Dim sTime As String = Now.ToString("yyyyMMddHHmmss")
        LuuVetNguoiDung(DuLieuLV.GhiVetThaoTacNguoiDung, "(" & sTime & "-Start) Cập nhật tồn {(makk = " & dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value & ") " & dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value & "|mahh = " & drS("mahh") & "}", Me.Name, 0, "")

        ' StoredExec fills sErrMsg_ when it returns False, and that message is shown to the user.
        Dim bRet As Boolean = duLieuLamViec_.StoredExec("spCapNhatTonKho", sErrMsg_, "makkcn", SqlDbType.Int, dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, "mahhcn", SqlDbType.Int, drS("mahh"))
        If Not bRet Then
            ThongBao.Hien(ThongBao.MsgID.CapNhatKhongThanhCong, sErrMsg_)
        Else
            ThongBao.Hien(ThongBao.MsgID.CapNhatThanhCong, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        End If

        ' The end entry is written whether the update succeeded or failed.
        LuuVetNguoiDung(DuLieuLV.GhiVetThaoTacNguoiDung, "(" & sTime & "-End) Cập nhật tồn {(makk = " & dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value & ") " & dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value & "|mahh = " & drS("mahh") & "}", Me.Name, 0, "")

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Toggles camkhoxuat for the current makk and mahh, scoped to the row's lot when chkXemLoHan
    ''' is checked, then records the change with LuuVetKhoaThuoc.
    ''' </summary>
    Private Sub mnuItemCamKhoXuat_Click(sender As System.Object, e As System.EventArgs)
        If IsNothing(dgvchitietton.CurrentRow) Then Exit Sub

        Dim sMakk As Object = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value
        Dim drck As DataRow() = dtdmkk_.Select("makk = " & sMakk)
        ' Collects the values LuuVetKhoaThuoc copies into duocluuvetCam. The key names must match
        ' the ContainsKey checks there.
        Dim dictionarySave As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
        If drck.Length > 0 Then
            Dim iMaLoaiKK As Object = drck(0)("maloaikk")
            If iMaLoaiKK = 1 OrElse iMaLoaiKK = 3 OrElse iMaLoaiKK = 4 Then
                If Not CheckQuyen(LoaiQuyen.DuocBenhVienKho, sMakk, ChucNang.CapNhatThuoc, "", True, "", "", True) Then Exit Sub
            ElseIf iMaLoaiKK = 2 OrElse iMaLoaiKK = 5 Then
                If Not CheckQuyen(LoaiQuyen.DuocBenhSoldeTro, sMakk, ChucNang.CapNhatThuoc, "", True, "", "", True) Then Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' When bKiemTraQuyenKhoaThuoc is set, a second permission (DuocDuocKhoaXuatThuoc) is also
        ' required.
        If bKiemTraQuyenKhoaThuoc Then
            If Not CheckQuyen(LoaiQuyen.DuocDuocKhoaXuatThuoc, "DuocKhoaXuatThuoc", ChucNang.CapNhatThuoc, "", True, "", "", True) Then Exit Sub
        End If

        Dim drS As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
        Dim dtRet As Object = Nothing
        sErrMsg_ = ""
        Cursor = Cursors.WaitCursor
        dictionarySave.Add("bangluu", "duoccamkhoxuat")
        dictionarySave.Add("makk", dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value)
        dictionarySave.Add("mahh", drS("mahh"))
        ' DBNull or False means the row is not blocked now, so this call blocks it and records
        ' ngaykhoa/manvkhoa. Otherwise it unblocks and records ngaymokhoa/manvmokhoa. The same
        ' expression gives the camxuat value sent below, e.g. DBNull gives camxuat = True.
        If IsDBNull(drS("camkhoxuat")) OrElse Not drS("camkhoxuat") Then
            dictionarySave.Add("ngaykhoa", Now)
            dictionarySave.Add("manvkhoa", iNguoiDungID_)
        Else
            dictionarySave.Add("ngaymokhoa", Now)
            dictionarySave.Add("manvmokhoa", iNguoiDungID_)
        End If

        If chkXemLoHan.Checked Then
            dictionarySave.Add("losx", drS("losx").ToString())
            dictionarySave.Add("handung", drS("handung").ToString())
            ' sluuvet and sma are declared with size 4000 and are read afterwards as dtRet(0) and
            ' dtRet(1). handung is sent as dd/MM/yyyy text, or "" when null, and only this branch
            ' sends mattthau0.
            dtRet = duLieuLamViec_.StoredExecReturn("[spduoccamkhoxuat]", sErrMsg_, New String() {"sluuvet", "4000", "sma", "4000"},
                                                    "camxuat", SqlDbType.Bit, IsDBNull(drS("camkhoxuat")) OrElse Not drS("camkhoxuat"),
                                                    "mahh", SqlDbType.Int, drS("mahh"),
                                                    "makk", SqlDbType.Int, dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value,
                                                    "losx", SqlDbType.NVarChar, drS("losx").ToString(),
                                                    "handung", SqlDbType.NVarChar, If(IsDBNull(drS("handung")), "", CDate(drS("handung")).ToString("dd/MM/yyyy")),
                                                    "mattthau", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau")), DBNull.Value, drS("mattthau")),
                                                    "mattthau0", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau0")), DBNull.Value, drS("mattthau0")),
                                                    "sluuvet", SqlDbType.NVarChar, "",
                                                    "sma", SqlDbType.NVarChar, "")
        Else
            dictionarySave.Add("losx", "")
            dictionarySave.Add("handung", "")
            ' Without the lot view, losx and handung go as DBNull and mattthau0 is not sent.
            dtRet = duLieuLamViec_.StoredExecReturn("[spduoccamkhoxuat]", sErrMsg_, New String() {"sluuvet", "4000", "sma", "4000"},
                                                    "camxuat", SqlDbType.Bit, IsDBNull(drS("camkhoxuat")) OrElse Not drS("camkhoxuat"),
                                                    "mahh", SqlDbType.Int, drS("mahh"),
                                                    "makk", SqlDbType.Int, dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value,
                                                    "losx", SqlDbType.NVarChar, DBNull.Value,
                                                    "handung", SqlDbType.NVarChar, DBNull.Value,
                                                    "mattthau", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau")), DBNull.Value, drS("mattthau")),
                                                    "sluuvet", SqlDbType.NVarChar, "",
                                                    "sma", SqlDbType.NVarChar, "")
        End If

        ' Nothing means the procedure failed. The handler leaves before the row is flipped, so the
        ' grid keeps its previous state.
        If IsNothing(dtRet) Then
            ThongBao.Hien(ThongBao.MsgID.CapNhatKhongThanhCong, sErrMsg_)
            Cursor = Cursors.Default
            Exit Sub
        Else
            ' Flips the local value to match what was sent. AcceptChanges keeps dtbangton_ from
            ' holding it as a pending edit, and the gray text marks a blocked row.
            drS("camkhoxuat") = IsDBNull(drS("camkhoxuat")) OrElse Not drS("camkhoxuat")
            drS.AcceptChanges()
            dgvchitietton.CurrentRow.DefaultCellStyle.ForeColor =
                If(IsDBNull(drS("camkhoxuat")) OrElse Not drS("camkhoxuat"), Color.Black, Color.Gray)
        End If

        ' Joins strings and row values into a single text through the XElement; Value returns that
        ' text.
        Dim preLuuVet As New XElement("pre")
        ' Because camkhoxuat was already flipped, the label describes the new state.
        preLuuVet.Add(If(drS("camkhoxuat"), "Cấm", "Bỏ cấm") & " kho xuất:" & vbLf &
            "makk: (", dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, ") - ",
             dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value,
            vbLf,
            "mahh: (", drS("mahh"), ") ", drS("maview"), " - ",
            drS("tenhh"), " (", drS("tendonvitinh"), ")",
            vbLf,
            "losx: ", drS("losx").ToString(),
            vbLf,
            "handung: ", If(IsDBNull(drS("handung")), "", CDate(drS("handung")).ToString("dd/MM/yyyy")))
        Dim sLuuVet As String = preLuuVet.Value
        If Not IsNothing(dtbangton_.Columns("mattthau")) Then sLuuVet &= vbCrLf & "mattthau = {" & drS("mattthau") & "}"
        ' The procedure's sluuvet output is appended to the trace only when it is non-empty.
        If Not String.IsNullOrEmpty(dtRet(0).ToString()) Then
            sLuuVet = sLuuVet & vbCrLf & dtRet(0).ToString()
        End If
        ' sma holds the pelrimex of the rows written to bangluu. LuuVetKhoaThuoc puts them inside "ma
        ' In (...)", so it must be a comma-separated list of pelrimex.
        dictionarySave("macam") = dtRet(1).ToString()
        ' Lưu vết trà kho
        LuuVetNguoiDung(DuLieuLV.GhiVetThaoTacNguoiDung, sLuuVet, "TraCuuTon", 0, "")
        ' The description passed in follows the new camkhoxuat value: "Cấm xuất" or "Bỏ cấm xuất".
        LuuVetKhoaThuoc(sLuuVet, If(drS("camkhoxuat"), "Cấm xuất", "Bỏ cấm xuất"), dictionarySave)

        Cursor = Cursors.Default
    End Sub
#End Region

#Region "Khóa lưu vết"

    ''' <summary>
    ''' Creates one duocluuvetCam record for a block or unblock action, fills it from the session
    ''' and from g, saves it, then stamps its ma into the rows of g("bangluu") whose ma is listed in
    ''' g("macam").
    ''' </summary>
    Public Sub LuuVetKhoaThuoc(ByVal sLuuvet As String, ByVal sDiengiai As String, ByVal g As Dictionary(Of String, Object))
        ' A null g is replaced by an empty one, so only the session columns and the two texts are
        ' written.
        If IsNothing(g) Then g = New Dictionary(Of String, Object)

        ' The insert sets only manv. OUTPUT INSERTED.ma captures the new key, and the following
        ' select returns the whole new row, so dt carries both the table schema and the generated
        ' ma for the update below.
        Dim dt As DataTable = duLieuLamViec_.LayBangDL(
                    "Set dateformat dmy" & vbCrLf &
                    "DECLARE @tbID TABLE (ma BigInt) " & vbCrLf &
                    "INSERT INTO duocluuvetCam(manv)" & vbCrLf &
                    "OUTPUT INSERTED.ma INTO @tbID" & vbCrLf &
                    "VALUES (" & iNguoiDungID_ & ")" & vbCrLf &
                    "Select b1.* From duocluuvetCam b1 (Nolock) Join @tbID b2 On b1.ma=b2.ma", sErrMsg_, False)
        ' Assumes the insert returned exactly the one new row.
        Dim dr As DataRow = dt.Rows(0)
        dr("ngay") = Now
        dr("tendn") = sTenDangNhap_
        dr("mayth") = sTenMayCon_
        dr("thuchien") = sLuuvet
        dr("diengiai") = sDiengiai
        ' Each optional column is set only when its key is present, so other columns keep the
        ' values from the insert.
        If g.ContainsKey("bangluu") Then dr("bangluu") = g("bangluu")
        If g.ContainsKey("makk") Then dr("makk") = g("makk")
        If g.ContainsKey("makhoa") Then dr("makhoa") = g("makhoa")
        If g.ContainsKey("maphong") Then dr("maphong") = g("maphong")
        If g.ContainsKey("madoituong") Then dr("madoituong") = g("madoituong")
        If g.ContainsKey("madonnguyen") Then dr("madonnguyen") = g("madonnguyen")
        If g.ContainsKey("dangdieutri") Then dr("dangdieutri") = g("dangdieutri")
        If g.ContainsKey("mahh") Then dr("mahh") = g("mahh")
        If g.ContainsKey("malohandung") Then dr("mahh") = g("malohandung")
        If g.ContainsKey("ngaykhoa") Then dr("ngaykhoa") = g("ngaykhoa")
        If g.ContainsKey("manvkhoa") Then dr("manvkhoa") = g("manvkhoa")
        If g.ContainsKey("ngaymokhoa") Then dr("ngaymokhoa") = g("ngaymokhoa")
        If g.ContainsKey("manvmokhoa") Then dr("manvmokhoa") = g("manvmokhoa")
        ' Rows in bangluu are linked only after the duocluuvetCam update reports success.
        If duLieuLamViec_.CNDatatable(dt, "duocluuvetCam", "", True) Then
            If g.ContainsKey("macam") AndAlso g("macam").ToString <> "" Then
                ' macam is spliced into the In list as is. For example, bangluu "duoccamkhoxuat"
                ' and macam "7,9" query rows 7 and 9 of that table. An empty macam skips this
                ' step.
                Dim dtLyDo As DataTable = duLieuLamViec_.LayBangDL("Select * From " & g("bangluu") & " b1 Where b1.ma In (" & g("macam").ToString() & ")", "", False)
                For Each dr1 As DataRow In dtLyDo.Rows
                    ' Points each listed row at the record just saved, using the ma returned by
                    ' the insert.
                    dr1("maluuvet") = dr("ma")
                Next
                duLieuLamViec_.CNDatatable(dtLyDo, g("bangluu"), "", True)
            End If
        End If
    End Sub

#End Region

End Class
