' Prepares the inventory lookup form once it is first shown and reacts when the user changes the
' type filter. The Shown handler runs in a fixed order: it checks the report database and row
' count, runs the reminder check, loads lookup lists, fetches the grid structure and saved
' layouts, hides the entry price column for users without that right, and binds the combos. It
' sets bLoaded_ last. cboLoaiKK_SelectedIndexChanged does nothing until bLoaded_ is True, so the
' combo bindings made earlier do not start queries. After that, each change refilters the item
' grid and, if chosen, reloads the summary grid from a stored procedure.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

#Region "khai báo"
#End Region

    Private Sub frmTraCuuTon_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' bg is reused as a timer; it is reset before each stage, and the elapsed milliseconds are
        ' written to the console.
        bg = DateTime.Now
        cLayDLTon = LrSystemCore.ModConnectData.duLieuLamViec_.Clone

        ' The threshold is read from the registry, with 1000000 passed as the default argument.
        sIcout = GetRegedit("TRACUUTON", "CANHBAOTON", 1000000)
        Dim dt As DataTable = duLieuBaoCao_.LayBangDL("Select Top 1 1 From bangton", "", False)
        ' A non-Nothing result from the probe query means report data exists; later this gates
        ' restoring the saved state of chktracuuDLBaoCao.
        Dim bCoDLBaoCao As Boolean = Not IsNothing(dt)
        If IsNothing(dt) Then
            chktracuuDLBaoCao.Checked = False
        End If
        dt = duLieuBaoCao_.LayBangDL("Select Sum(1) sodong From bangton (Nolock)", "", False)
        If Not IsNothing(dt) Then
            lblcanhbaos.Text = "Số bản ghi trên bảng tồn :" & dt.Rows(0)(0)

            ' The warning shows only when the actual row count is above the threshold. For
            ' example, a threshold of 1000000 and a count of 1200000 shows it; a count of exactly
            ' 1000000 does not.
            If sIcout < LocBien(dt.Rows(0)(0), Kieu.So, 0, "", False) Then
                MsgBox("Sô lượng bản ghi trên bảng tồn vượt quá <" & sIcout & "> thực tế <" & dt.Rows(0)(0) & ">!", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            End If
        End If

        ' The first row has a Null code, so the combo can represent "no choice"; the other rows
        ' carry month counts as codes.
        cbothangap.DataSource = LrSystemCore.ModConnectData.duLieuBaoCao_.LayBangDL("Select Null ma,N'Không chọn' ten Union All Select 1 ma,N'1 Tháng' ten Union All Select 3 ma,N'3 Tháng' ten Union All Select 6 ma,N'6 Tháng' ten Union All Select 9 ma,N'9 Tháng' ten Union All Select 12 ma,N'12 Tháng' ten", "", False)

        cbothangap.ValueMember = "ma"
        cbothangap.DisplayMember = "ten"
        ' Selecting DBNull.Value selects the Null-coded first row.
        cbothangap.SelectedValue = DBNull.Value

        ' If the procedure returns Nothing, the error text is shown. A true first element turns on
        ' the registry-based reminder below; anything else clears the stored registry value.
        Dim obj = LrSystemCore.ModConnectData.duLieuLamViec_.StoredExecReturn("[spchkAutoCNTon_2020]", sErrMsg_, {"bchk", 8}, {"bchk", SqlDbType.Bit, False})
        If IsNothing(obj) Then
            ThongBao.Hien(71400, sErrMsg_)
        End If
        If Not IsNothing(obj) AndAlso CBool(obj(0)) Then
            Dim sRegvar As String = GetRegedit("chkAutoCNTon", "chkAutoCNTon", "")
            Dim sTime_Num() As String = sRegvar.ToString.Split("|")
            Dim dNgayLuu As Date
            ' The stored value must have the form "dd/MM/yyyy|flag", with a date inside the
            ' allowed range; otherwise it is treated as a first run.
            If sTime_Num.Length = 2 AndAlso Date.TryParseExact(sTime_Num(0), "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, dNgayLuu) AndAlso (dNgayLuu > LanreNixHel.DuocdateMinValue_ And dNgayLuu < LanreNixHel.DuocdateMaxValue_) Then
                ' A flag of "0" with less than one day passed shows nothing.
                If sTime_Num(1) = "0" And DateDiff(DateInterval.Day, dNgayLuu, Now) < 1 Then
                Else
                    ' If more than 3 days have passed since the stored date, the message is shown
                    ' at least once and shown again while bTaiKhoanPhanMem_ is False. With 2 days
                    ' passed, it is shown once.
                    If DateDiff(DateInterval.Day, dNgayLuu, Now) > 3 Then
                        Do
                            ThongBao.Hien(71423, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                        Loop Until bTaiKhoanPhanMem_
                    Else
                        ThongBao.Hien(71423, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                    End If
                End If
            Else
                ThongBao.Hien(71423, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                ' A missing or unreadable value is replaced with today's date and the flag "1".
                SetRegedit("chkAutoCNTon", "chkAutoCNTon", Now.ToString("dd/MM/yyyy") & "|1")
            End If
        Else
            SetRegedit("chkAutoCNTon", "chkAutoCNTon", "")
        End If

        Console.WriteLine("1. Kiểm tra Cập nhật tồn tự động: " & Math.Round(DateTime.Now.Subtract(bg).TotalMilliseconds))

        If bTaiKhoanPhanMem_ Then
            pantaojob.Visible = True
            btnThietlapkhoasoduoc.Visible = True
        End If

        txttungay.Value = Now
        txtdenngay.Value = Now

        bg = DateTime.Now
        Dim bCboLoaiKkLoaded As Boolean = False

        Call LanreNixHel.lanreNixChkFlag(bCboLoaiKkLoaded, bIgnoreFlag_)

        For Each x As Control In {chktracuuDLBaoCao}
            ' The saved checkbox state is used only when report data exists; otherwise the
            ' checkbox stays unchecked.
            chktracuuDLBaoCao.Checked = bCoDLBaoCao AndAlso CBool(GetRegedit(Name, chktracuuDLBaoCao.Name, chktracuuDLBaoCao.Checked))
        Next

        If Not dmLoad() Then
            ' BeginInvoke defers Close until the Shown handler has returned.
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If
        If dtdmkkTheoQuyen_.Rows.Count = 0 Then
            MsgBox("Bạn không có quyền kho!", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
            Me.Close()
            Exit Sub
        End If
        ' Each swatch colour is stored as an ARGB integer under the form name and control name,
        ' with the current colour as the fallback.
        PicBlue.BackColor = Color.FromArgb(GetRegedit(Name, PicBlue.Name, PicBlue.BackColor.ToArgb))
        PicPurple.BackColor = Color.FromArgb(GetRegedit(Name, PicPurple.Name, PicPurple.BackColor.ToArgb))
        PicOrange.BackColor = Color.FromArgb(GetRegedit(Name, PicOrange.Name, PicOrange.BackColor.ToArgb))
        Picred.BackColor = Color.FromArgb(GetRegedit(Name, Picred.Name, Picred.BackColor.ToArgb))
        Picgray.BackColor = Color.FromArgb(GetRegedit(Name, Picgray.Name, Picgray.BackColor.ToArgb))
        Picgreen.BackColor = Color.FromArgb(GetRegedit(Name, Picgreen.Name, Picgreen.BackColor.ToArgb))

        dtgdmloaidv.AutoGenerateColumns = False
        dtgdmloaidv.DataSource = dtDmloaidichvu_.Copy

        cbonhomthuoc.DataSource = dtdmnhomthuoc_.Copy

        cbodieukien.SelectedIndex = 0

        Call LanreNixHel.lanreNixChkFlag(bCboLoaiKkLoaded, bIgnoreFlag_)

        Console.WriteLine("2. Lấy danh mục: " & Math.Round(DateTime.Now.Subtract(bg).TotalMilliseconds))
        bg = DateTime.Now

        ' With bLayCauTruc set to 1, the procedure returns only the column structure, which is
        ' used to build the grid columns.
        dtbangtontlluoi_ = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("sptracuuton", sErrMsg_, {"bLayCauTruc", SqlDbType.Bit, 1})

        If IsNothing(dtbangtontlluoi_) Then
            ThongBao.Hien(71400, sErrMsg_)
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If

        Console.WriteLine("3.1. Lấy cấu trúc chi tiết: " & Math.Round(DateTime.Now.Subtract(bg).TotalMilliseconds))
        bg = DateTime.Now

        ' Three layouts are loaded, keyed by form name, "_1_" or "_0_", and grid name. The _0_
        ' layout is used for the detail grid when chkXemLoHan is unchecked.
        LayDinhDangLuoi(Name & "_1_" & dgvchitietton.Name, sDinhDangCTTon_)
        LayDinhDangLuoi(Name & "_1_" & dtgchitietthau.Name, sDinhDangttthau_)
        LayDinhDangLuoi(Name & "_0_" & dgvchitietton.Name, sDinhDangCTTonKhongHienLoHan_)


        If chkXemLoHan.Checked Then
            DinhDangLuoi(dgvchitietton, dtbangtontlluoi_, sDinhDangCTTon_, 0UI, "dgvc", False, False, False)
        Else
            DinhDangLuoi(dgvchitietton, dtbangtontlluoi_, sDinhDangCTTonKhongHienLoHan_, 0UI, "dgvc", False, False, False)
        End If

        DinhDangLuoi(dtgchitietthau, dtthongtinthau_, sDinhDangttthau_, 0UI, "dgvc", False, False, False)

        Console.WriteLine("3. Lấy định dạng lưới: " & Math.Round(DateTime.Now.Subtract(bg).TotalMilliseconds))
        bg = DateTime.Now

        ' Without the right to view entry prices, the layout segment that mentions "dongianhap"
        ' has its visibility forced to hidden in both detail layouts.
        If Not CheckQuyen(LoaiQuyen.XemDonGiaNhapKho, Quyens.XemDonGiaNhapKho, ChucNang.Xem, "", False, "", "", True) Then
            If sDinhDangCTTon_(0).ToString.Contains("dongianhap") Then
                Dim tmp() As String = sDinhDangCTTon_(0).ToString.Split(";")
                Dim sNewtmp As String = ""
                ' Only the first segment between ";" separators that contains "dongianhap" is
                ' changed, because Exit For ends the loop.
                For Each x In tmp
                    If x.Contains("dongianhap") Then
                        If x.Contains("V=1") Then
                            sNewtmp = x.Replace("V=1", "V=0")
                        Else
                            ' Spaced and lowercase spellings of the flag are normalised. For
                            ' example, "dongianhap|v = 1" becomes "dongianhap|V=0".
                            sNewtmp = x.Replace("V = 1", "V=0").Replace("V= 1", "V=0").Replace("V =1", "V=0").Replace("v=1", "V=0").Replace("v = 1", "V=0").Replace("v= 1", "V=0").Replace("v =1", "V=0")
                        End If
                        If Not sNewtmp.Contains("V=0") Then
                            ' A segment with no visibility flag gets one appended. For example,
                            ' "dongianhap|W=80" becomes "dongianhap|W=80|V=0".
                            sNewtmp = sNewtmp & "|V=0"
                        End If
                        ' String.Replace swaps every occurrence of the original segment text
                        ' within the whole layout string.
                        sDinhDangCTTon_(0) = sDinhDangCTTon_(0).Replace(x, sNewtmp)
                        Exit For
                    End If
                Next
            End If
            If sDinhDangCTTonKhongHienLoHan_(0).ToString.Contains("dongianhap") Then
                Dim tmp() As String = sDinhDangCTTonKhongHienLoHan_(0).ToString.Split(";")
                Dim sNewtmp As String = ""
                For Each x In tmp
                    If x.Contains("dongianhap") Then
                        If x.Contains("V=1") Then
                            sNewtmp = x.Replace("V=1", "V=0")
                        Else
                            sNewtmp = x.Replace("V = 1", "V=0").Replace("V= 1", "V=0").Replace("V =1", "V=0").Replace("v=1", "V=0").Replace("v = 1", "V=0").Replace("v= 1", "V=0").Replace("v =1", "V=0")
                        End If
                        If Not sNewtmp.Contains("V=0") Then
                            sNewtmp = sNewtmp & "|V=0"
                        End If
                        sDinhDangCTTonKhongHienLoHan_(0) = sDinhDangCTTonKhongHienLoHan_(0).Replace(x, sNewtmp)
                        Exit For
                    End If
                Next
            End If
        End If


        With cboLoaikk
            .AccessibleName = "LOAD"
            .DisplayMember = "tenloaikk"
            .ValueMember = "maloaikk"
            ' Type 6 is excluded. CopyToDataTable throws on an empty row array, so the Length
            ' check falls back to a copy of the full table.
            Dim drf() As DataRow = dtdmloaikk_.Select("NOT maloaikk IN (6)")
            If drf.Length > 0 Then
                Dim dtf As DataTable = drf.CopyToDataTable
                Dim dr As DataRow = dtf.NewRow
                ' The -1 row stands for all types; the change handler maps it to the list
                ' 1,2,3,4,5.
                dr("maloaikk") = -1
                dr("tenloaikk") = "Tất cả"
                dtf.Rows.Add(dr)
                .DataSource = dtf
            Else
                Dim dtcopy As DataTable = dtdmloaikk_.Copy()
                Dim dr As DataRow = dtcopy.NewRow
                dr("maloaikk") = -1
                dr("tenloaikk") = "Tất cả"
                dtcopy.Rows.Add(dr)
                .DataSource = dtcopy
            End If
            ' Index 0 is the first real type, because the -1 row is appended last.
            .SelectedIndex(LrComboBoxChangedType.Code) = 0
        End With

        With multiloaidichvu
            .DisplayMember = "tenloaidichvu"
            .ValueMember = "maloaidichvu"
            .DataSource = dtDmloaidichvu_.Copy
        End With

        With multinhomthuoc
            .DisplayMember = "tennhomthuoc"
            .ValueMember = "manhomthuoc"
            .DataSource = dtdmnhomthuoc_.Copy
        End With

        With cbodoituonglaygia
            .DisplayMember = "tendoituong"
            .ValueMember = "madoituong"
            .DataSource = dtdmdoituong_
            .SelectedIndex = 0
        End With

        ModChung.GetDefChecked({chkXemNXT, chknhomtheoloaidv, chklaycaton, chkxemchitiet})

        Console.WriteLine("5. Kết thúc Shown: " & Math.Round(DateTime.Now.Subtract(bg).TotalMilliseconds))

        dgvDSKK.Focus()

        grsLocKho.DataGridView = dgvDSKK

        ' Setting bLoaded_ here enables the change handler; until now, the combo bindings above
        ' could not trigger queries.
        bLoaded_ = True

        dgvDSKK.AutoGenerateColumns = False
        ' makk > 0 excludes items with a non-positive code. ToTable gives the grid a snapshot, so
        ' later filter changes need a rebind.
        dtdmkkTheoQuyen_.DefaultView.RowFilter = "maloaikk IN (" & cboLoaikk.SelectedValue & ") And makk > 0"

        dgvDSKK.DataSource = dtdmkkTheoQuyen_.DefaultView.ToTable

    End Sub

    Private Sub cboLoaiKK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLoaikk.SelectedIndexChanged
        If Not bLoaded_ Then
            Exit Sub
        End If

        Dim sMaLoaiKK As String = cboLoaikk.SelectedValue

        ' For the all-types choice, the item grid filter is left as it is; only the procedure
        ' parameter becomes the full type list.
        If cboLoaikk.SelectedValue = -1 Then
            sMaLoaiKK = "1,2,3,4,5"
        Else
            ' bLoaded_ is cleared while rebinding, so events raised during the rebind return early
            ' from this handler.
            bLoaded_ = False
            dtdmkkTheoQuyen_.DefaultView.RowFilter = "maloaikk IN (" & sMaLoaiKK & ") And makk > 0"
            dgvDSKK.DataSource = dtdmkkTheoQuyen_.DefaultView.ToTable
            bLoaded_ = True
        End If
        ' The item list panel is shown only when a single type is selected.
        pandskk.Visible = cboLoaikk.SelectedValue > -1

        ' When the filter leaves no items, previous summary rows are cleared so stale data is not
        ' displayed.
        If dtdmkkTheoQuyen_.DefaultView.Count = 0 Then
            If Not IsNothing(dtbangtonth_) Then
                dtbangtonth_.Clear()
            End If
        End If

        If chkxemtonghop.Checked Then
            sErrMsg_ = ""
            ' The summary is reloaded only when chkxemtonghop is checked. The type list, lot flag,
            ' multi-select strings and pricing subject are passed to the procedure.
            dtbangtonth_ = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("[sptracuutontheoloaikk]", sErrMsg_, {"maloaikk", SqlDbType.NVarChar, sMaLoaiKK, "laylohan", SqlDbType.Bit, chkXemLoHan.Checked _
                                                                                     , "maloaidichvu", SqlDbType.NVarChar, multiloaidichvu.SelectedString _
                                                                                    , "manhomthuoc", SqlDbType.NVarChar, multinhomthuoc.SelectedString _
                                                                                     , "madoituong", SqlDbType.Int, cbodoituonglaygia.SelectedValue _
                                                                                     })
            If IsNothing(dtbangtonth_) Then
                ThongBao.Hien(71400, sErrMsg_)
                ' On failure, the grid's bound data is cleared through a late-bound Clear, and the
                ' previous dtbangtonth_ reference is replaced by Nothing.
                If Not IsNothing(dgvTonKho.DataSource) Then
                    dgvTonKho.DataSource.Clear
                End If
                Exit Sub
            End If
            If Not CheckQuyen(LoaiQuyen.XemDonGiaNhapKho, Quyens.XemDonGiaNhapKho, ChucNang.Xem, "", False, "", "", True) Then
                ' Users without the entry-price right get the summary price column hidden before
                ' the data is bound.
                If dgvTonKho.Columns.Contains(dgvcTHdongianhap.Name) Then
                    dgvTonKho.Columns(dgvcTHdongianhap.Name).Visible = False
                End If
            End If
            dgvTonKho.DataSource = dtbangtonth_
        End If
    End Sub

End Class
