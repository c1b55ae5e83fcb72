' Looks up a record by its voucher number or invoice number and reloads the form from it. Each
' lookup tidies the typed text, checks it with a stored procedure, and then calls DoGetData
' followed by InitInterface. During the reload `_flgIgnore` is raised, and it is restored
' afterwards only if this code was the one that raised it. The other procedures filter the
' invoice-book picker, restore saved options from `mIni_`, decide whether an invoice number may be
' generated, toggle the extra-info view, and add marker columns to a table.
Imports LrHelperCore
Imports LrHelperCore.DbProcNames
Imports LrHelperCore.ModAppCaching
Imports LrHelperCore.DataViewExt
Imports LrHelperCore.ModIniFile
Imports LrHelperCore.ModIniFile.ModIniFileAPI
Imports HDDTHelper.ModHDDT
Imports HDDTHelper.ModHDDT.TemplateCodeInfo
Imports LrHelperCore.LrKySoHelper
Imports LrSystemCore
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModSystem

Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

#Region "I. Declarations"

#Region "1. Public objects and flags"

#End Region

#Region "2.Protected objects and flags"
#End Region

#Region "3. Controls"
#End Region

#End Region

#Region "III. Procedures"

#Region "FOR SEARCH"
    ''' <summary>
    ''' Returns True when the number resolves and the form reloads without error. A failure text
    ''' comes back through `msg`. Text of six characters or fewer is expanded: with yy as the
    ''' two-digit year from `ModSoldarenHel.Now`, "1 23" becomes "123" and then "T" &amp; yy &amp;
    ''' "000123".
    ''' </summary>
    Private Function TryParseSoPhieu(ByVal soPhieu As String, Optional ByRef msg As String = "") As Boolean
        txtSoPhieu.Text = soPhieu

        If Not IsNullOrEmpty(txtSoPhieu.Text) Then
            txtSoPhieu.Text = txtSoPhieu.Text.Trim.Replace(" ", "")

            If txtSoPhieu.Text.Length <= 6 Then
                txtSoPhieu.Text = "T" & ModSoldarenHel.Now().ToString("yy") & txtSoPhieu.Text.PadLeft(6, "0")
            End If

            txtSoPhieu.Refresh()
        End If

        ' If the number is already the one loaded, nothing is reloaded, and the result depends
        ' only on whether `msg` arrived empty.
        If txtSoPhieu.Text = SoPhieu Then
            Return IsNullOrEmpty(msg)
        End If

        Dim t As DataTable = Nothing
        If Not IsNullOrEmpty(txtSoPhieu.Text) Then
            ' On a database error the call fills `msg` by reference, which the check below turns
            ' into the returned failure.
            t = DB.StoredToDatatable(ProcNames.spchkphieuthuchi, msg, _
                                     "sophieu", SqlDbType.NVarChar, txtSoPhieu.Text, _
                                     "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc), _
                                     "deleted", SqlDbType.Bit, False, _
                                     "mathuchi", SqlDbType.Int, DBNull.Value)
        End If

        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi kiểm tra số phiếu: " & msg
            Return False
        End If

        ' Empty text skips both the query and this check. Then `t` stays Nothing and the reload
        ' below runs with id `Integer.MinValue` and `Datas.All`.
        If Not IsNullOrEmpty(txtSoPhieu.Text) AndAlso (t.Rows.Count = 0) Then
            msg = "Không tìm thấy số phiếu trong CSDL."
            Return False
        End If

        ' The previous flag value is kept so that a caller which already set `_flgIgnore` does not
        ' find it cleared on return.
        Dim flgIgnoreSave = _flgIgnore

        ' `ChiPhi` and `DienGiai` are always requested. `DeNghi` is added in `XemPhieu` mode, and
        ' `All` is added when nothing was looked up or the found row's `makcb` differs from the
        ' current `MaKCB`. `Rows(0)` is safe here because the check above guarantees a row
        ' whenever `t` exists.
        If Not flgIgnoreSave Then _flgIgnore = True
        ' ReSharper disable MergeConditionalExpression
        Dim whichGetDatas As Datas = If(_viewMode = ViewModes.XemPhieu, Datas.DeNghi, 0) Or Datas.ChiPhi Or Datas.DienGiai Or If(t Is Nothing OrElse t.Rows(0)("makcb") <> MaKCB, Datas.All, 0)
        ' ReSharper restore MergeConditionalExpression
        DoGetData(t?.Rows(0)("makcb"), If(t Is Nothing, Integer.MinValue, t.Rows(0)("mathuchi")), whichGetDatas, True, msg)
        ' The flag is lowered before InitInterface, so the interface refresh runs with events
        ' handled normally.
        If Not flgIgnoreSave Then _flgIgnore = False
        InitInterface()

        If Not IsNullOrEmpty(msg) Then Return False

        ' Selecting the text lets the next entry overwrite it.
        txtSoPhieu.SelectAll()
        Return True
    End Function

    ''' <summary>
    ''' Tries the text as entered first, and retries once with a normalized form only if that finds
    ''' nothing. Anything from "/" onward is dropped first, so "123 /AB" becomes "123".
    ''' </summary>
    Private Function TryParseSoHoaDon(ByVal soHoaDon As String, Optional ByRef msg As String = "") As Boolean
        Dim t As DataTable = Nothing

        If soHoaDon.Contains("/") Then
            soHoaDon = soHoaDon.Substring(0, soHoaDon.IndexOf("/")).Trim
        End If

        txtSoHoaDon.Text = soHoaDon
        If txtSoHoaDon.Text = SoHoaDon Then
            Return IsNullOrEmpty(msg)
        End If

        If Not IsNullOrEmpty(txtSoHoaDon.Text) Then
            t = DB.StoredToDatatable(ProcNames.spchksohoadon, msg, _
                                     "sohoadon", SqlDbType.NVarChar, txtSoHoaDon.Text, _
                                     "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc), _
                                     "deleted", SqlDbType.Bit, False, _
                                     "mathuchi", SqlDbType.Int, DBNull.Value)
        End If

        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi kiểm tra số hóa đơn: " & msg
            Return False
        End If

        ' This block is also entered for empty text, where `t` is still Nothing. The query is then
        ' skipped.
        If t Is Nothing OrElse t.Rows.Count = 0 Then
            If Not IsNullOrEmpty(txtSoHoaDon.Text) Then
                txtSoHoaDon.Text = txtSoHoaDon.Text.Trim.Replace(" ", "")

                ' Short numbers are zero-padded to the length of `sDinhDangSoHoaDonDef`. For
                ' example, "45" with a seven-character template becomes "0000045".
                If txtSoHoaDon.Text.Length <= 6 Then
                    txtSoHoaDon.Text = txtSoHoaDon.Text.PadLeft(sDinhDangSoHoaDonDef.Length, "0")
                End If

                txtSoHoaDon.Refresh()
            End If

            ' If normalization produces the invoice already loaded, the method returns True at
            ' once without re-checking `msg`.
            If txtSoHoaDon.Text = SoHoaDon Then Return True

            If Not IsNullOrEmpty(txtSoHoaDon.Text) Then
                t = DB.StoredToDatatable(ProcNames.spchksohoadon, msg, _
                                         "sohoadon", SqlDbType.NVarChar, txtSoHoaDon.Text, _
                                         "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc), _
                                         "deleted", SqlDbType.Bit, False, _
                                         "mathuchi", SqlDbType.Int, DBNull.Value)
            End If
        End If

        ' As with voucher numbers, empty text reaches the reload with `t` Nothing, which requests
        ' `Datas.All`.
        If Not IsNullOrEmpty(txtSoHoaDon.Text) AndAlso (t.Rows.Count = 0) Then
            msg = "Không tìm thấy số hóa đơn trong CSDL."
            Return False
        End If

        ' The flag handling and data selection mirror TryParseSoPhieu, so a change to one usually
        ' belongs in both.
        Dim flgIgnoreSave = _flgIgnore

        If Not flgIgnoreSave Then _flgIgnore = True
        ' ReSharper disable MergeConditionalExpression
        Dim whichGetDatas As Datas = If(_viewMode = ViewModes.XemPhieu, Datas.DeNghi, 0) Or Datas.ChiPhi Or Datas.DienGiai Or If(t Is Nothing OrElse t.Rows(0)("makcb") <> MaKCB, Datas.All, 0)
        ' ReSharper restore MergeConditionalExpression
        DoGetData(t?.Rows(0)("makcb"), If(t Is Nothing, Integer.MinValue, t.Rows(0)("mathuchi")), whichGetDatas, True, msg)
        If Not flgIgnoreSave Then _flgIgnore = False
        InitInterface()

        If Not IsNullOrEmpty(msg) Then Return False

        txtSoHoaDon.SelectAll()
        Return True
    End Function
#End Region

#Region "For HDDT"
    ''' <summary>
    ''' Narrows `txtQuyen` to books whose `makyhieu` starts with either of two automatic-invoice
    ''' prefixes combined with `KyHieuMauHD_Quyen`. It does nothing in view mode, when
    ''' `_flgCoTlKKSd` is off, or when the picker has no data.
    ''' </summary>
    Private Sub AdjustFilterTxtQuyen()
        If IsViewMode OrElse Not _flgCoTlKKSd Then Exit Sub
        If txtQuyen.DataSource Is Nothing Then Exit Sub

        Dim arrMaQuyen As Integer() = txtQuyen.DataSource.AsEnumerable().Where(
    Function(r) r("makyhieu").ToString().StartsWith(sKyHieu_QuyenHoaDon_TuDong_HDCK1 + KyHieuMauHD_Quyen) OrElse
                r("makyhieu").ToString().StartsWith(sKyHieu_QuyenHoaDon_TuDong_HDCK2 + KyHieuMauHD_Quyen)).Select(Function(r) CInt(r("maquyentc"))).ToArray()
        ' The set removes duplicate ids before they are joined into the filter.
        Dim lisNganh As New HashSet(Of Integer)(arrMaQuyen)

        ' When editing, the record's own book stays selectable even if it does not match the
        ' prefixes.
        If AccessFlag = LrHelperCore.AccessFlags.ModifyRight AndAlso Not lisNganh.Contains(CInt(_rDortalorPhieu.Item("maquyentc"))) Then
            lisNganh.Add(CInt(_rDortalorPhieu.Item("maquyentc")))
        End If

        ' "1 = 0" is a filter no row satisfies, so the picker shows nothing.
        If lisNganh.Count = 0 Then
            txtQuyen.RowFilter = "1 = 0"
        Else
            ' For ids {3, 7} the filter becomes "maquyentc IN (3, 7)".
            Dim sNganhPelrimex = StrJoin(lisNganh.ToArray(), ", ")

            txtQuyen.RowFilter = "maquyentc IN (" & sNganhPelrimex & ")"

            ' After filtering, a selection is ensured if the previous one was filtered out.
            If txtQuyen.SelectedRow Is Nothing Then txtQuyen.SelectFirstValue()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Restores checkbox and combo states from `mIni_` under `MIniKey`, with `_flgIgnore` raised so
    ''' the assignments do not fire handlers. Stored values for printing, invoice export and
    ''' splitting are used only when the saved `MacDinh` flag is True. Otherwise system defaults
    ''' apply.
    ''' </summary>
    Private Sub ReadMIniData()
        Dim flgMacDinhSave = _flgIgnore

        If Not flgMacDinhSave Then _flgIgnore = True
        Dim s As String = ""
        Dim flgChkTuDongIn As Boolean = False
        Dim iCbxTuDongIn As Integer = 0
        Dim flgMacDinh As Boolean = False

        s = mIni_.ReadString(KeyMiniCfgs.MacDinh, "False", MIniKey)
        ' Digits are mapped to words so that stored "1"/"0" parse as Booleans. The mapping touches
        ' every digit, so only a lone "1" or "0" parses this way.
        s = s.Replace("1", "True").Replace("0", "False")

        Boolean.TryParse(s, flgMacDinh)
        chkMacDinh.Checked = flgMacDinh

        ' The default auto-print setting is chosen by voucher type: `Thu`, `Chi`, or any other
        ' type.
        Dim iTdInPhieuThu = If(MaLoaiTc = MaLoaiTCs.Thu, iTdInSauKhiLuuPhThu,
                       If(MaLoaiTc = MaLoaiTCs.Chi, iTdInSauKhiLuuPhChi, iTdInSauKhiLuuPhUng))

        If flgMacDinh Then
            s = mIni_.ReadString(KeyMiniCfgs.ChkTuDongIn, "", MIniKey)
            s = s.Replace("1", "True").Replace("0", "False")

            If Not IsNullOrEmpty(s) AndAlso Boolean.TryParse(s, flgChkTuDongIn) Then
                chkTuDongIn.Checked = flgChkTuDongIn
            End If

            s = mIni_.ReadString(KeyMiniCfgs.CbxTuDongIn, "", MIniKey)

            If Not IsNullOrEmpty(s) AndAlso Integer.TryParse(s, iCbxTuDongIn) Then
                iTdInPhieuThu = iCbxTuDongIn
            End If
        Else
            ' A non-zero default turns auto-print on.
            chkTuDongIn.Checked = (iTdInPhieuThu <> 0)
        End If

        ' The stored setting is one-based and clamped to zero. A value of 2 selects index 1, and
        ' both 0 and 1 select index 0.
        If MaLoaiTc = MaLoaiTCs.Thu Then
            cbxTuDongIn.SelectedIndex = Math.Max(0, iTdInPhieuThu - 1)
        ElseIf MaLoaiTc = MaLoaiTCs.Chi Then
            cbxTuDongIn.SelectedIndex = Math.Max(0, iTdInPhieuThu - 1)
        Else
            cbxTuDongIn.SelectedIndex = Math.Max(0, iTdInPhieuThu - 1)
        End If

        If flgMacDinh Then
            ' A missing or unreadable value becomes -1. Any value of 0 or more ticks the checkbox.
            s = mIni_.ReadString(KeyMiniCfgs.TuDongXuatHdSauLuu, "-1", MIniKey)

            If IsNullOrEmpty(s) OrElse Not Integer.TryParse(s, iCbxTuDongIn) Then
                iCbxTuDongIn = -1
            End If

            chkTuDongXuatHD.Checked = (iCbxTuDongIn >= 0)
        End If

        ' This option is read whether or not `MacDinh` is set. It reuses the same Boolean variable
        ' as the earlier reads.
        s = mIni_.ReadString(KeyMiniCfgs.NhoLoaiChiPhi, "False", MIniKey)
        s = s.Replace("1", "True").Replace("0", "False")

        If Not IsNullOrEmpty(s) AndAlso Boolean.TryParse(s, flgChkTuDongIn) Then
            chkNhoMayCon.Checked = flgChkTuDongIn
        End If

        ' Without a usable saved value, splitting follows `iTdTachPhieuThuTienBN` = 1.
        If flgMacDinh Then
            s = mIni_.ReadString(KeyMiniCfgs.ChkTdTachPhieu, "False", MIniKey)
            s = s.Replace("1", "True").Replace("0", "False")

            If Not IsNullOrEmpty(s) AndAlso Boolean.TryParse(s, flgChkTuDongIn) Then
                chkTdTachPhieu.Checked = flgChkTuDongIn
            Else
                chkTdTachPhieu.Checked = (iTdTachPhieuThuTienBN = 1)
            End If
        Else
            chkTdTachPhieu.Checked = (iTdTachPhieuThuTienBN = 1)
        End If

        If Not flgMacDinhSave Then _flgIgnore = False
    End Sub

    ''' <summary>
    ''' Returns False only when `bSdMBBank` is on, `sinhSoHDKTMKhiTTOk` is non-zero, and the chosen
    ''' payment method has `tienmat` false. Every other case returns True.
    ''' </summary>
    Protected Overridable Function ChkSinhSoHD() As Boolean
        If Not bSdMBBank Then Return True
        If sinhSoHDKTMKhiTTOk = 0 Then Return True

        ' Having no payment method selected counts the same as a cash one.
        If txtHtThToan.SelectedRow Is Nothing OrElse txtHtThToan.SelectedRow("tienmat") Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Records the state, swaps the toggle label text and tooltip, then lets InitInterface relayout
    ''' the form.
    ''' </summary>
    Protected Overridable Sub SetShowMoreInfo(ByVal showMore As Boolean)
        _flgMoreInfo = showMore

        If _flgMoreInfo Then
            lblNhieuHon.Text = "Ẩn bớt"
            ToolTip.SetToolTip(lblNhieuHon, "Ẩn bớt các thông tin")
        Else
            lblNhieuHon.Text = "Nhiều hơn"
            ToolTip.SetToolTip(lblNhieuHon, "Hiển thị thêm thông tin")
        End If

        InitInterface()
    End Sub

    ''' <summary>
    ''' Adds three columns of type DataRow (`dachonbn`, `dachonch`, `dachondc`). Any existing column
    ''' of the same name is removed first, so every row starts with no mark.
    ''' </summary>
    Private Sub TaoCotDanhDauTach(ByVal tb As DataTable)
        Dim Col As DataColumn = Nothing

#Region "Đánh dấu BN tách phiếu"

        If tb.Columns.Contains("dachonbn") Then tb.Columns.Remove("dachonbn")
        Col = New DataColumn("dachonbn", GetType(DataRow))
        tb.Columns.Add(Col)

#End Region

#Region "Đánh dấu CL tách phiếu"

        If tb.Columns.Contains("dachonch") Then tb.Columns.Remove("dachonch")
        Col = New DataColumn("dachonch", GetType(DataRow))
        tb.Columns.Add(Col)

#End Region

#Region "Đánh dấu ĐC tách phiếu"

        If tb.Columns.Contains("dachondc") Then tb.Columns.Remove("dachondc")
        Col = New DataColumn("dachondc", GetType(DataRow))
        tb.Columns.Add(Col)

#End Region
    End Sub

#End Region

End Class
