' Loads the lookup lists that this receipt/expense form needs and sets their selections, depending
' on MaLoaiTcKhac and whether the voucher is being inserted or updated. It also restores and saves
' the form's settings, saves one detail row, recomputes the voucher total, and places the
' row-delete button in the grid header. The current voucher row _rDortalorPhieu is shared state:
' the lookups read its saved codes, and LuuChiTietTcKhac may create its header record.
' LuuChiTietTcKhac relies on KhoiTaoDanhMuc having bound txtLyDoTK and dtcNoiDungTcKhac first.
' Errors travel through the ByRef msg string, and a non-empty msg stops the current step.
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore
Imports LrSystemCore
Imports CommonComponents

Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

#Region "Nạp danh mục"
    ''' <summary>Nạp các danh mục cần dùng</summary>
    Private Function KhoiTaoDanhMuc(ByRef msg As String) As Boolean
        ' fi holds the code saved on the voucher for each lookup. In Insert mode CInt(Nothing)
        ' makes it 0, but it is read only in the non-Insert branches.
        Dim fi As Integer
        Dim ff As DataTable = Nothing

        ' Which permission flag applies depends on the type: pharmacy receipts check
        ' bSdQuyenTcThuNhaThuoc and every other type checks bSdQuyenTcThuChiKhac. Without the
        ' flag, txtQuyen is never bound.
        If (MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc AndAlso bSdQuyenTcThuNhaThuoc) _
                OrElse (MaLoaiTcKhac <> MaLoaiTcKhacs.ThuNhaThuoc AndAlso bSdQuyenTcThuChiKhac) Then
            fi = CInt(If(AccessFlag = AccessFlags.Insert, Nothing, IsDBNull(_rDortalorPhieu.Item("maquyentc"), Nothing)))

            ' Only Update sends the voucher's saved maquyentc. Insert, or any other flag, sends
            ' DBNull.
            ff = DB.StoredToDatatable(ProcNames.spgetdmquyentc, msg, _
                                      "maloaitckhac", SqlDbType.Int, MaLoaiTcKhac, _
                                      "manv", SqlDbType.Int, DBNull.Value, _
                                      "maquyentc", SqlDbType.Int, If(AccessFlag = AccessFlags.Update, _rDortalorPhieu("maquyentc"), DBNull.Value))
            ' Exit Function leaves the Boolean result at its default False, and msg goes back
            ' without a prefix, unlike the blocks below.
            If Not IsNullOrEmpty(msg) Then Exit Function
            txtQuyen.DataSource = ff
            ' Insert preselects the first returned row. Otherwise the voucher's saved code is
            ' selected.
            If ff.Rows.Count > 0 Then txtQuyen.SelectedValue = If(AccessFlag = AccessFlags.Insert, ff.Rows(0)("maquyentc"), fi)
        End If

        '-----
        fi = CInt(If(AccessFlag = AccessFlags.Insert, Nothing, IsDBNull(_rDortalorPhieu.Item("mahinhthuctt"), Nothing)))
        ff = DB.StoredToDatatable(ProcNames.spgetdmhinhthuctt, msg)
        ' A failed call and an empty list are both fatal, so a payment method can always be
        ' selected. When msg is empty, the second argument gives the reason text.
        If Not (IsNullOrEmpty(msg) AndAlso ff.Rows.Count <> 0) Then
            msg = "Lỗi khi nạp danh mục dạng thu chi: " & IsNullOrEmpty(msg, "Danh mục hình thức thanh toán chưa được khai báo.")
            Exit Function
        End If
        txtHtThToan.DataSource = ff
        If ff.Rows.Count > 0 Then txtHtThToan.SelectedValue = If(AccessFlag = AccessFlags.Insert, ff.Rows(0)("mahinhthuctt"), fi)

        fi = CInt(If(AccessFlag = AccessFlags.Insert, Nothing, IsDBNull(_rDortalorPhieu.Item("malydotckhac"), Nothing)))
        ' The type goes in as an integer, while the saved reason code is passed as NVarChar and
        ' only in Update mode.
        ff = DB.StoredToDatatable(ProcNames.getdmlydotckhac, msg, _
                                  "maloaitckhac", SqlDbType.Int, ModEnumUlt.IntVal(MaLoaiTcKhac), _
                                  "malydotckhacinc", SqlDbType.NVarChar, If(AccessFlag = AccessFlags.Update, _rDortalorPhieu("malydotckhac"), DBNull.Value))
        If Not (IsNullOrEmpty(msg) AndAlso ff.Rows.Count <> 0) Then
            msg = "Lỗi khi nạp danh mục lý do thu chi khác: " & IsNullOrEmpty(msg, _
                                                                              "Danh mục lý do " & ModEnumUlt.DisplayedText(MaLoaiTcKhac) & " chưa được khai báo.")
            Exit Function
        End If
        txtLyDoTK.DataSource = ff
        If ff.Rows.Count > 0 Then
            If AccessFlag = AccessFlags.Insert Then
                ' For a new voucher, the first choice is the reason code stored in gConfig under
                ' this form's name.
                Dim foundedRow = (From row As DataRow In ff Where row("malydotckhac") = gConfig.GetInt("malydotckhac", Me.Name)).FirstOrDefault()
                ' With _flgTuDong set, the gConfig match is applied even when it is Nothing.
                ' Otherwise, a missing match falls back to the ini value and then to the first
                ' row.
                If _flgTuDong OrElse foundedRow IsNot Nothing Then
                    txtLyDoTK.SelectedRow = foundedRow
                Else
                    Dim maLyDo As Integer = CInt(mIni_.ReadString("malydotckhac", "0", Me.Name, Nothing))
                    txtLyDoTK.SelectedValue = maLyDo
                    ' If the ini code is not in the list, the selection stays empty and the first
                    ' row is chosen. For example, ini code 7 with rows 3 and 5 selects 3.
                    If txtLyDoTK.SelectedValue Is Nothing OrElse txtLyDoTK.SelectedValue.Equals(DBNull.Value) Then txtLyDoTK.SelectedValue = ff.Rows(0)("malydotckhac")

                End If
            Else
                txtLyDoTK.SelectedValue = fi
            End If
        End If


        '----- Thiết lập tự động tách phiếu
        If (MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc AndAlso iTdTachPhieuThuNhaThuoc = 1) Then
            ' The split settings are loaded only for pharmacy receipts when
            ' iTdTachPhieuThuNhaThuoc is 1. In every other case _tbTlTuDongTach is Nothing, so
            ' readers must check for that.
            _tbTlTuDongTach = DB.LayBangTheoTen(TbNames.tltachphieuthunhthuoc, msg, "", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp thiết lập tự động tách phiếu: " & msg : Exit Function

            ' Two columns are added here and filled in the loop: the parsed tax-rate list and its
            ' display text.
            Dim stPtThue As DataColumn = New DataColumn("lstptthue", GetType(List(Of Decimal)))
            _tbTlTuDongTach.Columns.Add(stPtThue)
            stPtThue = New DataColumn("lstptthuetxt", GetType(String))
            _tbTlTuDongTach.Columns.Add(stPtThue)

            Try
                For Each row As DataRow In _tbTlTuDongTach.Rows
                    Dim strPtThue As String = row("ptthue").ToString
                    ' Spaces are removed, the text is split on ";", and empty pieces are dropped.
                    ' For example "10; 5;;8" becomes {10, 5, 8}. A non-numeric piece throws, and
                    ' the Catch below handles it.
                    Dim arPtThue As List(Of Decimal) = (From o As String In strPtThue.Replace(" ", "").Split(";"c).ToList Where o <> "" Select Decimal.Parse(o)).ToList

                    row("lstptthue") = arPtThue
                    If arPtThue.Count = 0 Then
                        row("lstptthuetxt") = ""
                    Else
                        ' The parsed values are joined with "; ", using "{" and "}" as the bounds
                        ' arguments.
                        row("lstptthuetxt") = StrJoin((From t In arPtThue Select CObj(t)).ToArray, "; ", "{", "}")
                    End If
                Next

            Catch ex As Exception
                ' One bad row aborts all of the loading, and rows converted before it keep their
                ' new columns.
                msg = "Lỗi khi đọc dữ liệu thiết lập tự động tách phiếu: " & ex.ToString
                Exit Function
            End Try
        Else
            _tbTlTuDongTach = Nothing
        End If

        '----- Nội dung thu chi khác
        If MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ChiKhac Then
            ' The content list is loaded only for the other-receipt and other-expense types.
            NapDmNoiDungTcKhac(msg)
            If Not IsNullOrEmpty(msg) Then Exit Function
        End If

        ' The result is True only when every step left msg empty.
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' This binds the detail grid's content column to the catalog for the current type. On error
    ''' the old DataSource stays.
    ''' </summary>
    Private Sub NapDmNoiDungTcKhac(ByRef msg As String)
        Dim dt = DB.StoredToDatatable(ProcNames.spgetdmnoidungtckhac, msg _
                                      , "maloaitckhac", SqlDbType.Int, MaLoaiTcKhac _
                                      )
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp danh mục nội dung thu chi: " & msg
            Exit Sub
        End If

        dtcNoiDungTcKhac.DataSource = dt
    End Sub
#End Region

    ''' <summary>Nạp cấu hình</summary>
    Private Sub LoadConfigs()
        ' Each setting is read first from the saved config section. For some settings the form's
        ' ini entry or a system parameter is the fallback.
        Dim cfs = Configs.ReadConfigSection(CfgSection)
        ' readBool returns defVal when the key is missing. Otherwise it converts the stored object
        ' with CBool.
        Dim readBool As Func(Of String, Object, Boolean) = Function(key As String, defVal As Object) CBool(If(cfs.ContainsKey(key), cfs(key), defVal))
        Dim chkVal As Boolean = False
        Dim loaiPhieu As String = ""

        ' Ô chọn
        If cfs.TryGetValue(CfgKeys.ChkNhoMayCon, chkVal) Then
            chkNhoMayCon.Checked = chkVal
        Else
            chkNhoMayCon.Checked = CBool(mIni.ReadString(CfgKeys.ChkNhoMayCon, "False", Me.Name, Nothing))
        End If
        ' The voucher-type filter is restored only when "remember" is checked. An all-unselected
        ' result is turned into select-all, so the filter is never empty.
        If chkNhoMayCon.Checked Then
            If cfs.TryGetValue(CfgKeys.LoaiPhieu, loaiPhieu) Then
                mtsLoaiPhieu.SelectedString = loaiPhieu
            Else
                mtsLoaiPhieu.SelectedString = mIni.ReadString(CfgKeys.LoaiPhieu, "", Me.Name, Nothing)
            End If
            If mtsLoaiPhieu.IsUnSelectedAll Then mtsLoaiPhieu.SelectAll()
        End If
        '---- Load thông tin thiết lập lưu
        chkMacDinh.Checked = readBool(CfgKeys.MacDinhTlLuu, False)
        chkTuDongXuatHD.Checked = readBool(CfgKeys.TuDongXuatHoaDon, False)

        ' Saved print and split choices apply only when chkMacDinh is checked and the key exists.
        ' Otherwise the per-type system parameter decides. For example, ChiKhac uses
        ' iTdInSauKhiLuuPhChiKhac, and any non-zero value checks the box.
        If chkMacDinh.Checked AndAlso cfs.ContainsKey(CfgKeys.TuDongInSauLuu) Then
            chkTuDongIn.Checked = readBool(CfgKeys.TuDongInSauLuu, False)
        Else
            Dim iIn = If(MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc, iTdInSauKhiLuuPhThuNhThuoc, _
                        If(MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac, iTdInSauKhiLuuPhThuKhac, iTdInSauKhiLuuPhChiKhac))

            chkTuDongIn.Checked = iIn <> 0
        End If
        If chkMacDinh.Checked AndAlso cfs.ContainsKey(CfgKeys.TuDongTachPhieu) Then
            chkTdTachPhieu.Checked = readBool(CfgKeys.TuDongTachPhieu, False)
        Else
            ' The default is true only when the parameter is exactly 1, whatever the type is.
            chkTdTachPhieu.Checked = iTdTachPhieuThuNhaThuoc = 1
        End If
    End Sub

    ''' <summary>
    ''' The existing section is read first, so keys this method does not touch are written back
    ''' unchanged.
    ''' </summary>
    Private Sub SaveConfigs()
        Dim cfs = Configs.ReadConfigSection(CfgSection)
        Dim writeVal As Action(Of String, Object) = Sub(key As String, value As Object) cfs(key) = value
        writeVal(CfgKeys.ChkNhoMayCon, chkNhoMayCon.Checked)
        writeVal(CfgKeys.LoaiPhieu, mtsLoaiPhieu.SelectedString)
        writeVal(CfgKeys.MacDinhTlLuu, chkMacDinh.Checked)
        writeVal(CfgKeys.TuDongInSauLuu, chkTuDongIn.Checked)
        writeVal(CfgKeys.TuDongXuatHoaDon, chkTuDongXuatHD.Checked)
        writeVal(CfgKeys.TuDongTachPhieu, chkTdTachPhieu.Checked)
        Configs.WriteConfigSection(CfgSection, cfs)
    End Sub

    ''' <summary>Lưu chi tiết thu chi khác</summary>
    ''' <param name="row">Hàng chi tiết thu chi khác</param>
    Private Sub LuuChiTietTcKhac(row As DataRow)
        ' Every failure sets msg and jumps to JmpErr, which shows the message. No error is passed
        ' to the caller.
        Dim msg = ""

        ' The row's text, reason and price are registered as a content catalog entry, and the
        ' returned row carries its manoidungtc.
        Dim dtb = DB.StoredToDatatable(ProcNames.spaddnoidungtckhac, msg _
                                       , "noidungtc", SqlDbType.NVarChar, row.Item("noidungtc") _
                                       , "maloaitckhac", SqlDbType.Int, ModEnumUlt.IntVal(MaLoaiTcKhac) _
                                       , "malydotckhac", SqlDbType.Int, If(txtLyDoTK.SelectedRow Is Nothing, DBNull.Value, txtLyDoTK.SelectedValue) _
                                       , "dongia", SqlDbType.Decimal, row.Item("dongia") _
                                       )
        If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi tạo danh mục từ nội dung thu chi: " & msg : GoTo JmpErr
        If dtb.Rows.Count > 0 Then
            Dim dmRow As DataRow = Nothing
            ' For new content, the returned code is taken and the catalog row is added to the
            ' combo's source if it is missing, so the grid can display it.
            If IsDBNull(row.Item("manoidungtc")) Then
                dmRow = dtb.Rows(0)

                Dim tbDmDongGia = dtcNoiDungTcKhac.DataSource
                Dim foundedRow = (From r As DataRow In tbDmDongGia Where r.Item("manoidungtc") = dmRow.Item("manoidungtc")).FirstOrDefault
                If foundedRow Is Nothing Then
                    foundedRow = tbDmDongGia.NewRow
                    CopyDataTo(dmRow, foundedRow, Nothing, Nothing)
                    tbDmDongGia.Rows.Add(foundedRow)
                End If

                row.Item("manoidungtc") = dmRow.Item("manoidungtc")
            Else
                ' For existing content, the cached catalog row gets the current reason and price.
                If dtcNoiDungTcKhac.DataSource IsNot Nothing Then
                    dmRow = (From r As DataRow In dtcNoiDungTcKhac.DataSource Where r.Item("manoidungtc") = row.Item("manoidungtc")).FirstOrDefault
                    dmRow.Item("malydotckhac") = If(txtLyDoTK.SelectedRow Is Nothing, DBNull.Value, txtLyDoTK.SelectedRow("malydotckhac"))
                    dmRow.Item("dongia") = row.Item("dongia")
                End If
            End If
        End If

        ' When the voucher header has not been saved yet, it is created here. The "1 = 0" filter
        ' returns only an empty table with the schema.
        If IsDBNull(_rDortalorPhieu.Item("mathuchi")) Then
            dtb = DB.LayBangTheoTen(TbNames.thuchikhac, msg, "1 = 0", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp dữ liệu [" & TbNames.thuchikhac & "]: " & msg : GoTo JmpErr

            Dim chinh As DataRow = dtb.NewRow
            Dim maThuChi As String = fSinhMa(TbNames.thuchikhac, "mathuchi", "", "", "", False, False, msg, "")
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi sinh mã trên bảng [" & TbNames.thuchikhac & "]: " & msg : GoTo JmpErr
            chinh("mathuchi") = maThuChi
            _rDortalorPhieu("mathuchi") = maThuChi
            _MaThuChi = maThuChi
            If IsDBNull(_rDortalorPhieu.Item("sophieu")) Then
                ' nm is the two-digit year. CONVERT style 112 gives yyyymmdd, so characters 3–4
                ' match nm and numbering restarts each year under the DauPhieuMacDinh & nm prefix.
                Dim nm = Now.ToString("yy")

                Dim sf = fSinhMa(TbNames.thuchikhac, "sophieu", DauPhieuMacDinh & nm, _
                                  "SUBSTRING(CONVERT(NVARCHAR, ngay, 112), 3, 2) = " & nm, "000000", False, False, msg, "")
                If Not IsNullOrEmpty(msg) Then msg = "Lỗi sinh mã trên bảng [" & TbNames.thuchikhac & "]: " & msg : GoTo JmpErr
                _rDortalorPhieu("sophieu") = sf
            End If
            chinh("sophieu") = _rDortalorPhieu("sophieu")
            chinh("ngay") = Now
            chinh("ngoaigio") = False
            ' The header starts with sotien 0. TinhTongTienTcKhac later changes only the in-memory
            ' row.
            chinh("sotien") = 0
            chinh("maloaitckhac") = ModEnumUlt.IntVal(MaLoaiTcKhac)
            dtb.Rows.Add(chinh)
            DB.CNDatatable(dtb, TbNames.thuchikhac, msg, True)
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi lưu dữ liệu [" & TbNames.thuchikhac & "]: " & msg : GoTo JmpErr

            ' AcceptChanges followed by SetModified marks the voucher row as Modified, so a later
            ' save updates the header just created instead of inserting it again.
            _rDortalorPhieu.AcceptChanges()
            _rDortalorPhieu.SetModified()
        End If

        ' A new detail row has no code, so Integer.MinValue makes the filter match nothing and
        ' yields an empty table to add to.
        dtb = DB.LayBangTheoTen(TbNames.thuchikhacct, msg, "mathuchict = " & IsDBNull(row.Item("mathuchict"), Integer.MinValue), False, True, "", "")
        If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp dữ liệu [" & TbNames.thuchikhacct & "]: " & msg : GoTo JmpErr

        Dim arow As DataRow = Nothing
        If dtb.Rows.Count > 0 Then
            arow = dtb.Rows(0)
        Else
            arow = dtb.NewRow
            dtb.Rows.Add(arow)
        End If

        ' The generated code goes into both the grid row and the database row so the two stay
        ' linked.
        If IsDBNull(row.Item("mathuchict")) Then
            Dim maThuChiCt As String = fSinhMa(TbNames.thuchikhacct, "mathuchict", "", "", "", False, False, msg, "")
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi sinh mã trên bảng [" & TbNames.thuchikhacct & "]: " & msg : GoTo JmpErr

            row.Item("mathuchict") = maThuChiCt
            arow.Item("mathuchict") = maThuChiCt
        End If

        ' This links the detail row to the header that exists or was just created.
        If IsDBNull(row.Item("mathuchi")) Then row.Item("mathuchi") = _rDortalorPhieu("mathuchi")

        CopyDataTo(row, arow, Nothing, Nothing)
        Dim lyDo As String = ""
        ' The log text depends on whether the database row is new or an existing row being edited.
        If arow.RowState = DataRowState.Added Then
            lyDo = "Thêm chi tiết [" & row.Item("noidungtc") & "] " & _
                     "(mathuchict = " & row.Item("mathuchict") & "; " & _
                      "manoidungtc = " & row.Item("manoidungtc") & ")" & " vào phiếu [" & _rDortalorPhieu("sophieu") & "] " & _
                     "(mathuchi = " & _rDortalorPhieu("mathuchi") & ")"

            lyDo &= vbNewLine & LayDuLieuLuuVet(arow, "", DataRowState.Added, "", True)
        Else
            lyDo = "Sửa chi tiết [" & row.Item("noidungtc") & "] " & _
                     "(mathuchict = " & row.Item("mathuchict") & "; " & _
                      "manoidungtc = " & row.Item("manoidungtc") & ")" & " vào phiếu [" & _rDortalorPhieu("sophieu") & "] " & _
                     "(mathuchi = " & _rDortalorPhieu("mathuchi") & ")"

            lyDo &= vbNewLine & LayDuLieuLuuVet(arow, "", DataRowState.Modified, "", True)
        End If

        ' The user log is written whether the save succeeds or fails, and only after that does an
        ' error jump.
        DB.CNDatatable(dtb, TbNames.thuchikhacct, msg, True)
        If IsNullOrEmpty(msg) Then
            lyDo &= vbNewLine & "thành công."
        Else
            lyDo &= vbNewLine & "thất bại. Lỗi: " & msg
        End If
        LuuVetNguoiDung(DuLieuLV.ThayDoiDanhMuc, lyDo, KeyLuuVet, 0, "")
        If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi lưu dữ liệu [" & TbNames.thuchikhacct & "]: " & msg : GoTo JmpErr
        ' The total is recomputed and the grid row accepted only after a successful save.
        TinhTongTienTcKhac()
        row.AcceptChanges()

JmpErr:
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg, "", True, True)
    End Sub

    Private Sub TinhTongTienTcKhac()
        ' The total is the sum of dongia across all detail rows, rounded to iDinhDangTienTcKhac
        ' decimals.
        Dim iSum = SrcChiTiet.AsEnumerable.Sum(Function(r) CDec(r("dongia")))
        iSum = Round(iSum, iDinhDangTienTcKhac)

        ' A DBNull amount is compared as -1, so a first total of 0 is still written. An equal
        ' amount leaves the text box alone.
        If IsDBNull(_rDortalorPhieu.Item("sotien"), -1) <> iSum Then
            _rDortalorPhieu("sotien") = iSum
            txtTienBangSo.Text = FormatNumber(iSum, Math.Max(0, iDinhDangTienTcKhac), 0, True)
        End If
    End Sub

    Private Sub AdjustGridChildControl()
        ' Row index -1 gives the header cell of the content column.
        Dim btnBounds As Rectangle = dtgChiTietTcKhac.GetCellDisplayRectangle(dtcNoiDungTcKhac.Index, -1, False)
        Dim lefBtn As Rectangle = New Rectangle
        ' Header cells narrower than 100 px hide the button instead of crowding it.
        If btnBounds.Width < 100 Then
            btnXoaDong.Visible = False
            Exit Sub
        End If
        ' The button is right-aligned with a 2 px margin and centred vertically. For example,
        ' Right 300, Top 0, Height 24 and a 20×16 button give X 278, Y 4.
        lefBtn = New Rectangle(btnBounds.Right - btnXoaDong.Width - 2, btnBounds.Top + (btnBounds.Height - btnXoaDong.Height) / 2, btnXoaDong.Width, btnXoaDong.Height)
        ' The button is moved only when its bounds differ, so an unchanged layout is not set
        ' again.
        If btnXoaDong.Bounds <> lefBtn Then btnXoaDong.Location = New Point(lefBtn.X, lefBtn.Y)
        btnXoaDong.Visible = True
    End Sub

End Class
