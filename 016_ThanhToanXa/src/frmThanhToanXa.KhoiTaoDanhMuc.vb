' Readies the form's header for adding or editing: it loads the header lookup lists, sets the
' access mode and lays out a few controls by window width. ThemPhieu and SuaPhieu first set
' _AccessFlag. They then call KhoiTaoDanhMuc to bind the lookups and choose each header value, and
' finish with SetAccessFlag, which reruns InitInterface. Any error message sends the form back to
' View. NapDuLieuTienIch fetches DuLieuTienIch only when the current detail row's makhoangr
' differs from the cached _maKhoanHT, and both entry methods reset that cache to Integer.MinValue.
' Several methods raise _bFlgIgnore around DoGetData and lower it only if they raised it.
Imports LrSystemCore
Imports LrHelperCore

Imports LrSystem30.SharedDialogs
Imports LrHelperCore.AccessFlags
Imports LrHelperCore.TbNames
Imports ThanhToanXa.frmThanhToanXa.Views
Imports ThanhToanXa.frmThanhToanXa.Datas
Imports LrHelperCore.Grids

Partial Public Class frmThanhToanXa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only in the XemPhieu view. Three width thresholds drive the layout: below 1200 px the
    ''' splitter sits at 165 and otherwise at 265, the search label hides below 1030, and
    ''' grsTimPhieu is 100 wide below 1060 and 120 otherwise. A width of 1100 gives splitter 165,
    ''' label shown and grsTimPhieu 120. Each assignment is guarded by a comparison, so a resize
    ''' that changes nothing sets no property.
    ''' </summary>
    Private Sub AdjustInterface()
        If _eFlgViewMode <> Views.XemPhieu Then Return
        If Me.Width < 1200 AndAlso spcContent.SplitterDistance <> 165 Then spcContent.SplitterDistance = 165
        If Me.Width >= 1200 AndAlso spcContent.SplitterDistance <> 265 Then spcContent.SplitterDistance = 265


        If Me.Width < 1030 AndAlso lblTimPhieu.Visible Then lblTimPhieu.Visible = False
        If Me.Width >= 1030 AndAlso lblTimPhieu.Visible = False Then lblTimPhieu.Visible = True

        If Me.Width < 1060 AndAlso grsTimPhieu.Width <> 100 Then grsTimPhieu.Width = 100
        If Me.Width >= 1060 AndAlso grsTimPhieu.Width <> 120 Then grsTimPhieu.Width = 120
    End Sub

    ''' <summary>
    ''' Places btnXoaDong inside the header cell of the dtcTenHH column; row index -1 is the header
    ''' row. If that cell is narrower than 100 px, the button is hidden and the method stops. This
    ''' includes a cell scrolled out of view, whose display rectangle is empty.
    ''' </summary>
    Private Sub AdjustGridChildControl()
        Dim rect, rectPropose As Rectangle

        rect = dtgChiTiet.GetCellDisplayRectangle(dtcTenHH.Index, -1, False)
        rectPropose = Nothing
        If rect.Width < 100 Then btnXoaDong.Visible = False : Exit Sub

        ' The button sits 2 px in from the cell's right edge and is centred vertically. With a 25
        ' px header and a 20 px button the offset is 2.5, and the conversion to Integer rounds it
        ' half to even, to 2.
        rectPropose = New Rectangle(rect.Right - btnXoaDong.Width - 2, rect.Top + (rect.Height - btnXoaDong.Height) / 2, btnXoaDong.Width, btnXoaDong.Height)
        ' The button's size never changes here, so comparing whole bounds only detects a moved
        ' position, and an unchanged position sets nothing.
        If btnXoaDong.Bounds <> rectPropose Then btnXoaDong.Location = New Point(rectPropose.X, rectPropose.Y)
        ' The button is shown only outside view mode.
        btnXoaDong.Visible = Not Me.IsViewMode
    End Sub

    ''' <summary>
    ''' The flag is stored before InitInterface runs so that call sees the new mode. Called with no
    ''' argument, it returns the form to View.
    ''' </summary>
    Private Sub SetAccessFlag(Optional ByVal val As LrHelperCore.AccessFlags = LrHelperCore.AccessFlags.View)
        Me.AccessFlag = val
        Me.InitInterface()
    End Sub

    ''' <summary>
    ''' Puts the form into add mode and returns True when msg stays empty. The cursor is restored at
    ''' the end only if this call switched it to waiting, so a caller already showing the wait
    ''' cursor keeps it. The CauHinhTienIch data is fetched first and the lookups second. Either
    ''' failure jumps to _Exit.
    ''' </summary>
    Private Function ThemPhieu(Optional ByRef msg As String = "") As Boolean
        msg = ""

        Dim _bWait As Boolean = IsWaitCursor()
        If Not _bWait Then SetCursor(Cursors.WaitCursor)

        uctNgayLap.Focus()
        ' The field is set here, ahead of the loads. The full SetAccessFlag call, which also runs
        ' InitInterface, waits until the loads have succeeded.
        Me._AccessFlag = LrHelperCore.AccessFlags.Add
        If Not rbbLapPhieu.Checked Then rbbLapPhieu.Checked = True
        ' The time is taken once and written to both uctNgayLap and the header row's "ngay", so
        ' the two stay equal.
        Dim dNow As Date = LrHelperCore.ModSoldarenHel.Now
        ' _bFlgIgnore is raised around DoGetData and lowered afterwards only if it was not already
        ' raised, so an outer caller that set it keeps it set.
        Dim bFlgIgnore As Boolean = _bFlgIgnore
        If Not bFlgIgnore Then _bFlgIgnore = True
        DoGetData(, frmThanhToanXa.Datas.CauHinhTienIch, True, msg)
        If Not bFlgIgnore Then _bFlgIgnore = False
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo _Exit

        Me.Refresh()
        If Not KhoiTaoDanhMuc(msg) Then GoTo _Exit

        ' Integer.MinValue is also the key NapDuLieuTienIch uses when no detail row is current.
        ' After this reset, the next call loads as soon as a row with a makhoangr is current: a
        ' row with makhoangr 5 differs from MinValue and triggers the fetch.
        _maKhoanHT = Integer.MinValue
        uctNgayLap.Value = dNow
        _rDortalorPhieu("ngay") = dNow

        Me.SetAccessFlag(LrHelperCore.AccessFlags.Add)
    _Exit:

        ' Also reached on success. There msg is empty and the Add flag set just above stands.
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then SetAccessFlag(View)

        If Not _bWait Then SetCursor()
        Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

#Region " Sua phieu "

    ''' <summary>
    ''' Puts the form into edit mode for the loaded header row and returns True when msg stays
    ''' empty. The lookups are bound with the values already in _rDortalorPhieu selected, then
    ''' ReLoad runs for CauHinhTienIch. The msg filled by KhoiTaoDanhMuc is tested only after ReLoad
    ''' has run, and a non-empty msg returns the form to View.
    ''' </summary>
    Private Function SuaPhieu(Optional ByRef msg As String = "") As Boolean
        msg = ""
        Me._AccessFlag = LrHelperCore.AccessFlags.Mod

        KhoiTaoDanhMuc(msg)
        ReLoad(frmThanhToanXa.Datas.CauHinhTienIch, False)
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo _Exit

        ' Clearing the cached key lets NapDuLieuTienIch fetch again once a detail row is current.
        _maKhoanHT = Integer.MinValue
        Me.SetAccessFlag(LrHelperCore.AccessFlags.Mod)
        pnlDortalorPhieu.Refresh()

        ' Focus must come first so BeginEdit acts on the focused grid. BeginEdit(True) selects the
        ' current cell's whole content.
        dtgChiTiet.Focus()
        dtgChiTiet.BeginEdit(True)
    _Exit:

        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then SetAccessFlag(View)

        Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

#End Region

    ''' <summary>
    ''' Binds each header lookup list in a fixed order and stops at the first failure, leaving the
    ''' later lists as they were. A failure is a message from LayBangTheoTen, or an empty table for
    ''' every list except "dmthe" and "dmquyenloi". msg then gets a Vietnamese prefix naming the
    ''' list. In the XemTongHop view a table only feeds its mts* control. Otherwise it feeds the
    ''' single picker, and the value to select comes from the first saved-defaults row in add mode
    ''' and from _rDortalorPhieu in other modes. Returns True when msg ends empty.
    ''' </summary>
    Private Function KhoiTaoDanhMuc(Optional ByRef msg As String = "") As Boolean
        Dim bWait As Boolean = IsWaitCursor()
        If Not bWait Then SetCursor(Cursors.WaitCursor)

        ' newVal holds the header row's integer code for the list being filled. In add mode it
        ' becomes Nothing, which is 0 for an Integer, and is not used. sMaThe does the same for
        ' "mathe", which is read as a String.
        Dim newVal As Integer, sMaThe As String
        Dim dtmp, dortalorPhieu As DataTable, s As String

        newVal = 0 : sMaThe = ""
        dtmp = Nothing

        ' The last header defaults come from the ini key "_DortalorPhieu". A table with no rows
        ' counts the same as no saved defaults.
        s = mIni_.ReadString("_DortalorPhieu", , MIniKey)
        dortalorPhieu = LrSystemCore.ModPrirenorSys.ToDataTable(s)
        If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Rows.Count = 0 Then dortalorPhieu = Nothing

        '           --- TUYEN DUOI ---
        dtmp = duLieuLamViec_.LayBangTheoTen(TbNames.DmKK, msg, "maloaikk = " & LrHelperCore.MaLoaiKKs.TuyenDuoi, , True)
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) OrElse dtmp.Rows.Count = 0 Then
            ' When the table is empty but msg is still empty, IsNullOrEmpty returns its second
            ' argument, so the user sees an explanatory text. The later lists show only their
            ' prefix in that case.
            msg = "Lỗi khi nạp danh mục tuyến dưới: " & LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg, "Chưa có tuyến dưới nào được khai báo.")
            GoTo _GoToExitFunction
        End If

        If _eFlgViewMode = Views.XemTongHop Then
            mtsTuyenDuoi.DataSource = dtmp
        Else
            ' The saved code is read before the new table is bound and applied after it, so the
            ' selection refers to rows of the new table.
            newVal = If(AccessFlag = LrHelperCore.AccessFlags.Add, Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDortalorPhieu("matuyenduoi")))
            txtTuyenDuoi.DataSource = dtmp
            If dtmp.Rows.Count > 0 Then
                If AccessFlag = LrHelperCore.AccessFlags.Add Then
                    If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Columns.Contains("matuyenduoi") Then
                        txtTuyenDuoi.SelectedValue = dortalorPhieu.Rows(0)("matuyenduoi")
                    End If
                    ' Only the lower-level list falls back to its first item. Only its choice is
                    ' written back into the header row in add mode; the other lists leave
                    ' _rDortalorPhieu unchanged.
                    If txtTuyenDuoi.SelectedValue Is Nothing Then txtTuyenDuoi.SelectFirstValue()
                    _rDortalorPhieu("matuyenduoi") = LrSystemCore.ModPrirenorSys.IsNullOrEmpty(txtTuyenDuoi.SelectedValue, DBNull.Value)
                Else
                    txtTuyenDuoi.SelectedValue = newVal
                End If
            End If
        End If


        '           --- DOI TUONG ---
        dtmp = duLieuLamViec_.LayBangTheoTen(TbNames.DmDoiTuong, msg, , , True)
        ' Same pattern as the TuyenDuoi block. In add mode, a missing saved default leaves the
        ' picker at whatever the binding selected.
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) OrElse dtmp.Rows.Count = 0 Then
            msg = "Lỗi khi nạp danh mục đối tượng: " & msg
            GoTo _GoToExitFunction
        End If

        If _eFlgViewMode = Views.XemTongHop Then
            mtsDoiTuong.DataSource = dtmp
        Else
            newVal = If(AccessFlag = LrHelperCore.AccessFlags.Add, Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDortalorPhieu("madoituong")))
            txtDoiTuong.DataSource = dtmp
            If dtmp.Rows.Count > 0 Then
                If AccessFlag = LrHelperCore.AccessFlags.Add Then
                    If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Columns.Contains("madoituong") Then
                        txtDoiTuong.SelectedValue = dortalorPhieu.Rows(0)("madoituong")
                    End If
                Else
                    txtDoiTuong.SelectedValue = newVal
                End If
            End If
        End If


        '           --- DANG DIEU TRI ---
        dtmp = duLieuLamViec_.LayBangTheoTen(TbNames.DmDangDieuTri, msg, , , True)

        ' An empty table still fails here, with msg holding only the prefix.
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) OrElse dtmp.Rows.Count = 0 Then
            msg = "Lỗi khi nạp danh mục dạng điều trị: " & msg
            GoTo _GoToExitFunction
        End If

        If _eFlgViewMode = Views.XemTongHop Then
            mtsDangDieuTri.DataSource = dtmp
        Else
            newVal = If(AccessFlag = LrHelperCore.AccessFlags.Add, Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDortalorPhieu("dangdieutri")))
            txtDangDieuTri.DataSource = dtmp
            If dtmp.Rows.Count > 0 Then
                If AccessFlag = LrHelperCore.AccessFlags.Add Then
                    If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Columns.Contains("dangdieutri") Then
                        txtDangDieuTri.SelectedValue = dortalorPhieu.Rows(0)("dangdieutri")
                    End If
                Else
                    txtDangDieuTri.SelectedValue = newVal
                End If
            End If
        End If

        '           --- TUYEN DANG KY ---
        dtmp = duLieuLamViec_.LayBangTheoTen(TbNames.DmTuyenDangKy, msg, , , True)

        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) OrElse dtmp.Rows.Count = 0 Then
            msg = "Lỗi khi nạp danh mục tuyến đăng ký: " & msg
            GoTo _GoToExitFunction
        End If

        If _eFlgViewMode = Views.XemTongHop Then
            mtsTuyenDangKy.DataSource = dtmp
        Else
            newVal = If(AccessFlag = LrHelperCore.AccessFlags.Add, Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDortalorPhieu("matuyendangky")))
            txtTuyenDangKy.DataSource = dtmp
            If dtmp.Rows.Count > 0 Then
                If AccessFlag = LrHelperCore.AccessFlags.Add Then
                    If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Columns.Contains("matuyendangky") Then
                        txtTuyenDangKy.SelectedValue = dortalorPhieu.Rows(0)("matuyendangky")
                    End If
                Else
                    txtTuyenDangKy.SelectedValue = newVal
                End If
            End If
        End If

        '           --- NHOM THE ---
        dtmp = duLieuLamViec_.LayBangTheoTen(TbNames.DmTheNhom, msg, , , True)

        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) OrElse dtmp.Rows.Count = 0 Then
            msg = "Lỗi khi nạp danh mục nhóm thẻ: " & msg
            GoTo _GoToExitFunction
        End If

        If _eFlgViewMode = Views.XemTongHop Then
            mtsNhomThe.DataSource = dtmp
        Else
            newVal = If(AccessFlag = LrHelperCore.AccessFlags.Add, Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDortalorPhieu("manhomthe")))
            txtNhomThe.DataSource = dtmp
            If dtmp.Rows.Count > 0 Then
                If AccessFlag = LrHelperCore.AccessFlags.Add Then
                    If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Columns.Contains("manhomthe") Then
                        txtNhomThe.SelectedValue = dortalorPhieu.Rows(0)("manhomthe")
                    End If
                Else
                    txtNhomThe.SelectedValue = newVal
                End If
            End If
        End If


        '           --- NOI CAP THE ---
        dtmp = duLieuLamViec_.LayBangTheoTen(TbNames.DmNoiCapThe, msg, , , True)

        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) OrElse dtmp.Rows.Count = 0 Then
            msg = "Lỗi khi nạp danh mục nơi cấp thẻ: " & msg
            GoTo _GoToExitFunction
        End If

        If _eFlgViewMode = Views.XemTongHop Then
            mtsNoiCapThe.DataSource = dtmp
        Else
            newVal = If(AccessFlag = LrHelperCore.AccessFlags.Add, Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDortalorPhieu("manoicapthe")))
            txtNoiCap.DataSource = dtmp
            If dtmp.Rows.Count > 0 Then
                If AccessFlag = LrHelperCore.AccessFlags.Add Then
                    If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Columns.Contains("manoicapthe") Then
                        txtNoiCap.SelectedValue = dortalorPhieu.Rows(0)("manoicapthe")
                    End If
                Else
                    txtNoiCap.SelectedValue = newVal
                End If
            End If
        End If

        '           --- the ---
        dtmp = duLieuLamViec_.LayBangTheoTen("dmthe", msg, , , True)

        ' Unlike the earlier lists, "dmthe" accepts an empty table. The picker is then bound, but
        ' the Rows.Count check below skips any selection.
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp danh mục thẻ: " & msg
            GoTo _GoToExitFunction
        End If

        If _eFlgViewMode = Views.XemTongHop Then
            mtsMaThe.DataSource = dtmp
        Else
            ' The "mathe" value goes into the String sMaThe instead of the Integer newVal.
            sMaThe = If(AccessFlag = LrHelperCore.AccessFlags.Add, Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDortalorPhieu("mathe")))
            txtMaThe.DataSource = dtmp
            If dtmp.Rows.Count > 0 Then
                If AccessFlag = LrHelperCore.AccessFlags.Add Then
                    If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Columns.Contains("mathe") Then
                        txtMaThe.SelectedValue = dortalorPhieu.Rows(0)("mathe")
                    End If
                Else
                    txtMaThe.SelectedValue = sMaThe
                End If
            End If
        End If

        '           --- maquyenloi ---
        dtmp = duLieuLamViec_.LayBangTheoTen("dmquyenloi", msg, , , True)

        ' "dmquyenloi" also accepts an empty table, so only a message from LayBangTheoTen fails.
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp danh mục mã quyền lợi: " & msg
            GoTo _GoToExitFunction
        End If

        If _eFlgViewMode = Views.XemTongHop Then
            mtsMaQuyenLoi.DataSource = dtmp
        Else
            newVal = If(AccessFlag = LrHelperCore.AccessFlags.Add, Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDortalorPhieu("maquyenloi")))
            txtMaQuyenLoi.DataSource = dtmp
            If dtmp.Rows.Count > 0 Then
                If AccessFlag = LrHelperCore.AccessFlags.Add Then
                    If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Columns.Contains("maquyenloi") Then
                        txtMaQuyenLoi.SelectedValue = dortalorPhieu.Rows(0)("maquyenloi")
                    End If
                Else
                    txtMaQuyenLoi.SelectedValue = newVal
                End If
            End If
        End If

        '           --- NOI DANG KY ---
        dtmp = duLieuLamViec_.LayBangTheoTen(TbNames.DmNoiDangKy, msg, , , True)

        ' Last list loaded. Its failure, like every earlier one, lands on the shared exit below.
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) OrElse dtmp.Rows.Count = 0 Then
            msg = "Lỗi khi nạp danh mục nơi đăng ký: " & msg
            GoTo _GoToExitFunction
        End If

        If _eFlgViewMode = Views.XemTongHop Then
            mtsNoiDKKCB.DataSource = dtmp
        Else
            newVal = If(AccessFlag = LrHelperCore.AccessFlags.Add, Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDortalorPhieu("manoidangky")))
            txtNoiDangKy.DataSource = dtmp
            If dtmp.Rows.Count > 0 Then
                If AccessFlag = LrHelperCore.AccessFlags.Add Then
                    If Not dortalorPhieu Is Nothing AndAlso dortalorPhieu.Columns.Contains("manoidangky") Then
                        txtNoiDangKy.SelectedValue = dortalorPhieu.Rows(0)("manoidangky")
                    End If
                Else
                    txtNoiDangKy.SelectedValue = newVal
                End If
            End If
        End If

' Reached after the last list or on the first failure. The wait cursor is cleared only if this
' call set it.
_GoToExitFunction:
        If Not bWait Then SetCursor()
        Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Fetches DuLieuTienIch for MaThanhToanXa when _bFlgReloadTienIch is set or the current detail
    ''' row's makhoangr differs from _maKhoanHT. The row is taken from DefaultViewCt at the grid's
    ''' current row index, so the grid rows must match that view's order. With no current cell the
    ''' key is Integer.MinValue. Errors are shown through ErrorMessage. Returns True when there was
    ''' no error, including when nothing needed loading.
    ''' </summary>
    Protected Friend Function NapDuLieuTienIch() As Boolean

        Dim msg As String = ""
        Dim rCT As DataRow = If(dtgChiTiet.CurrentCell Is Nothing, Nothing, DefaultViewCt(dtgChiTiet.CurrentCell.RowIndex).Row)
        Dim maKhoanR As Integer = If(rCT Is Nothing, Integer.MinValue, rCT("makhoangr"))
        If _bFlgReloadTienIch OrElse maKhoanR <> _maKhoanHT Then

            ' The new key is stored before DoGetData and the old one kept aside. A failed load
            ' puts the old key back so the next call tries again, while a successful load clears
            ' _bFlgReloadTienIch.
            Dim maKhoanHT As Integer = Me._maKhoanHT
            Me._maKhoanHT = maKhoanR
            Dim bFlgIgnore = Me._bFlgIgnore
            ' The same raise-and-restore of _bFlgIgnore as in ThemPhieu, so an outer caller that
            ' had already raised it keeps it raised.
            If Not bFlgIgnore Then _bFlgIgnore = True
            DoGetData(MaThanhToanXa, frmThanhToanXa.Datas.DuLieuTienIch, True, msg)
            If Not bFlgIgnore Then _bFlgIgnore = False
            If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
                Me._maKhoanHT = maKhoanHT
            Else ' Neu thanh cong thi luu lai ...
                If _bFlgReloadTienIch Then _bFlgReloadTienIch = False
            End If
        End If
        ' The error is reported here, after the cache has been restored, so the caller only sees
        ' the False result.
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then ErrorMessage(msg, , True, True)


        Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

End Class
