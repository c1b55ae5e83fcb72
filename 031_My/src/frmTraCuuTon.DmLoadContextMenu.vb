' Handles the stock lookup form's keyboard shortcuts, loads its lookup tables, and builds the
' right-click menu for the stock detail grid. ProcessCmdKey turns keys into button clicks,
' dialogs, grid layout edits or cursor moves. dmLoad runs one batch of stored procedures, assigns
' the resulting tables to form fields by their position, and then filters the store list and
' service types by bVanPhongPham. AddContextMenuAndItems_BangTon attaches a fresh ContextMenuStrip
' to dgvchitietton. Its items act on the current rows of dgvDSKK and dgvchitietton, and its
' Opening handler reads dtdmkk_, so dmLoad must have filled that table before the menu is opened.
Imports LrSystemCore.ModLanguage
Imports LrHelperCore
Imports LrHelperCore.ModDataFile
Imports LrSystemCore.ModConnectData
Imports LrSystemCore

Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

#Region "Khai báo"
#End Region
    'Ấn phím tương ứng

    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        ' KeyData carries modifier flags, so each Case matches an exact combination (Ctrl+F12 is
        ' Keys.Control Or Keys.F12). Returning True marks the key as handled, so the focused
        ' control never receives it.
        Select Case KeyData
            Case Keys.F5
                ' PerformClick runs the button's own Click handler, so the shortcut behaves
                ' exactly like a click and does nothing when the button cannot be selected, for
                ' example when it is disabled.
                btnLamTuoi.PerformClick()
                Return True
            Case Keys.F9
                btnInBangTon.PerformClick()
                Return True
            Case Keys.F11
                ' The translation dialog is modal, and CuaSo.Dich re-applies text to this form
                ' only when it returns OK; Dispose is needed because a form shown with ShowDialog
                ' is not disposed when it closes.
                Dim f As New frmDichThuat(Me, "")
                If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then CuaSo.Dich(Me, "")
                f.Dispose()
                Return True
            Case Keys.Control Or Keys.F12
                ' Ctrl+F12 edits the layout of whichever grid has focus, matched by control name;
                ' with focus anywhere else nothing happens, yet the key is still reported as
                ' handled.
                Select Case Me.ActiveControl.Name
                    Case dgvchitietton.Name
                        ' The saved-layout key depends on the lot/expiry checkbox, so the two
                        ' views keep separate layouts and format strings; for this form the keys
                        ' are "frmTraCuuTon_1_dgvchitietton" and "frmTraCuuTon_0_dgvchitietton".
                        If chkXemLoHan.Checked Then
                            ModJalnolioCom.CapNhatDinhDang(dgvchitietton, dtbangtontlluoi_, Me.Name & "_1_" & dgvchitietton.Name, sDinhDangCTTon_, 0UI, "dgvc", True)
                        Else
                            ModJalnolioCom.CapNhatDinhDang(dgvchitietton, dtbangtontlluoi_, Me.Name & "_0_" & dgvchitietton.Name, sDinhDangCTTonKhongHienLoHan_, 0UI, "dgvc", True)
                        End If
                    Case dtgchitietthau.Name
                        ModJalnolioCom.CapNhatDinhDang(dtgchitietthau, dtthongtinthau_, Me.Name & "_1_" & dtgchitietthau.Name, sDinhDangttthau_, 0UI, "dgvc", True)
                End Select
                Return True
            Case Keys.Escape
                ' Escape first hides the dtgchuaxuat grid if it is showing; only a second Escape,
                ' with the grid hidden, closes the form.
                If dtgchuaxuat.Visible Then
                    dtgchuaxuat.Hide()
                    Return True
                Else
                    Me.Close()
                    Return True
                End If
            Case Else
                ' Remaining keys go to DiChuyenConTro for cursor movement, except while dgvDSKK
                ' has focus, so that grid keeps its default key handling. If DiChuyenConTro does
                ' not consume the key, the base class processes it.
                If Me.ActiveControl IsNot dgvDSKK Then
                    If ModDiChuyenConTro.DiChuyenConTro(KeyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, False, True) = True Then
                        Return True
                    End If
                End If
                Return MyBase.ProcessCmdKey(msg, KeyData)
        End Select
    End Function

    ''' <summary>
    ''' Returns False, after showing the error, when the batch query fails; otherwise it fills the
    ''' lookup fields and returns True.
    ''' </summary>
    Public Function dmLoad() As Boolean
        ' The XElement serves only as a text container: CStr on an XElement yields its
        ' concatenated text value, so the "pre" tag never appears in the SQL.
        Dim SqlStr As New XElement("pre")
        ' The store list is filtered by user only for non-admins when bTraCuuTonAnKhoKhongCapQuyen
        ' is set. For example, with user 15 the line becomes "EXEC spgetdmkktheoquyen
        ' @inguoidungid = 15"; in every other case no parameter is passed.
        SqlStr.Add(
            vbLf & _
            "SET DATEFORMAT dmy" & vbLf & _
            "--Danh mục loại kk" & vbLf & _
            "EXEC spgetdmloaikk" & vbLf & _
            "--Danh mục kk" & vbLf & _
            "EXEC spgetdmkktheoquyen" & _
            If(IsAdmin() OrElse Not bTraCuuTonAnKhoKhongCapQuyen, "", " @inguoidungid = " & iMaNguoiDung_))
        ' The order of the EXEC statements fixes the table indexes read below, so inserting or
        ' reordering a statement shifts every later Ds.Tables(n).
        SqlStr.Add(
            vbLf & _
            "--Danh mục đối tượng" & vbLf & _
             "EXEC getdmdoituong" & vbLf & _
             "--Danh mục phòng" & vbLf & _
             "EXEC spduocgetdmphongcamxuat" & vbLf & _
             "--Danh mục loại dịch vụ (Chỉ lấy danh mục nhập xuất)" & vbLf & _
             "EXEC getdmloaidichvu '12,13,14'" & vbLf & _
             "--Danh mục nhóm thuốc" & vbLf & _
             "EXEC getdmnhomthuoc" & vbLf & _
             "--Danh mục kho khoa" & vbLf & _
             "EXEC getdmkk" & vbLf & _
             "--Danh mục đơn nguyên" & vbLf & _
             "EXEC spgetdmdonnguyen" & vbLf _
         )
        Dim Ds As DataSet = duLieuLamViec_.LayDataset(CStr(SqlStr), sErrMsg_)
        ' A Nothing result means the batch failed; the text in sErrMsg_ is shown with message
        ' 70000.
        If IsNothing(Ds) Then
            ThongBao.Hien(70000, sErrMsg_)
            Return False
        End If
        dtdmloaikk_ = Ds.Tables(0)
        dtdmkkTheoQuyen_ = Ds.Tables(1)
        dtdmdoituong_ = Ds.Tables(2)
        dtdmphong_ = Ds.Tables(3)
        dtDmloaidichvu_ = Ds.Tables(4)
        dtdmnhomthuoc_ = Ds.Tables(5)
        dtdmkk_ = Ds.Tables(6)
        dtdmdonnguyen_ = Ds.Tables(7)
        With duLieuLamViec_
            ' dtKK holds the makk values matched by this query and serves only as a lookup set for
            ' the filters below.
            Dim dtKK As DataTable = .LayBangDL("Select makk From dmkksd b1 (nolock) Where b1.makktl=27", "", False)
            If bVanPhongPham Then
                ' Rows loaded from the database start unchanged, so Delete only marks them and the
                ' For Each can keep iterating; AcceptChanges then removes them. For example, with
                ' stores 3, 5 and 8 and dtKK holding only 5, stores 3 and 8 are removed.
                For Each R As DataRow In dtdmkkTheoQuyen_.Rows
                    If dtKK.Select("makk=" & R.Item("makk")).Length = 0 Then
                        R.Delete()
                    End If
                Next
                dtdmkkTheoQuyen_.AcceptChanges()

                For Each R As DataRow In dtDmloaidichvu_.Rows
                    ' In this mode a service type is kept only when vanphongpham is True; DBNull
                    ' and False rows are both deleted.
                    If CBool(ModPrirenorSys.IsDBNull(R.Item("vanphongpham"))) OrElse Not R.Item("vanphongpham") Then
                        R.Delete()
                    End If
                Next
                dtDmloaidichvu_.AcceptChanges()
            Else
                For Each R As DataRow In dtdmkkTheoQuyen_.Rows
                    ' In the other mode a store is removed only when it is in dtKK and its
                    ' maloaikk is 1. Store 5 from dtKK with maloaikk 2 stays, and a store missing
                    ' from dtKK stays whatever its type.
                    If dtKK.Select("makk=" & R.Item("makk")).Length > 0 And R.Item("maloaikk") = 1 Then
                        R.Delete()
                    End If
                Next
                dtdmkkTheoQuyen_.AcceptChanges()

                For Each R As DataRow In dtDmloaidichvu_.Rows
                    ' This test is the inverse of the branch above: only rows with vanphongpham
                    ' True are removed, and DBNull rows are kept.
                    If Not ModPrirenorSys.IsDBNull(R.Item("vanphongpham")) AndAlso CBool(R.Item("vanphongpham")) Then
                        R.Delete()
                    End If
                Next
                dtDmloaidichvu_.AcceptChanges()
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Each call builds a new menu and assigns it to the grid, replacing any menu assigned before.
    ''' The lock item texts read dgvchitietton.CurrentRow when the menu is built, so a current row
    ''' must exist whenever the dgvccamkhoxuat column is present.
    ''' </summary>
    Public Sub AddContextMenuAndItems_BangTon()
        ' Add the ContextMenuStrip to the DataGridView.
        Dim mnuContextMenu As New ContextMenuStrip()
        dgvchitietton.ContextMenuStrip = mnuContextMenu

        'Xem thông tin tồn
        Dim mnuItemXemThongTin As New ToolStripMenuItem()
        ' The leading "&1" makes 1 the item's mnemonic, so typing it while the menu is open
        ' triggers the item; the later items follow the same scheme.
        mnuItemXemThongTin.Text = "&1 Xem thông tin"
        mnuItemXemThongTin.ToolTipText = "Xem thông tin hàng hóa đang chọn"
        mnuContextMenu.Items.Add(mnuItemXemThongTin)
        AddHandler mnuItemXemThongTin.Click, AddressOf mnuItemXemThongTin_Click

        'Xem danh sách đã chiếm
        Dim mnuItemDanhSachChiem As New ToolStripMenuItem()
        mnuItemDanhSachChiem.Text = "&2 Danh sách chiếm"
        mnuItemDanhSachChiem.ToolTipText = "Xem danh sách phiếu đang chiếm tồn"
        mnuContextMenu.Items.Add(mnuItemDanhSachChiem)
        AddHandler mnuItemDanhSachChiem.Click, AddressOf mnuItemDanhSachChiem_Click

        'Xem danh sách đã xuất
        Dim mnuItemDanhSachDaXuat As New ToolStripMenuItem()
        mnuItemDanhSachDaXuat.Text = "&3 Chi tiết xuất"
        mnuItemDanhSachDaXuat.ToolTipText = "Xem danh sách phiếu đã xuất"
        mnuContextMenu.Items.Add(mnuItemDanhSachDaXuat)
        AddHandler mnuItemDanhSachDaXuat.Click, AddressOf mnuItemDanhSachDaXuat_Click

        'Cập nhật tồn
        Dim mnuItemCapNhatTon As New ToolStripMenuItem()
        mnuItemCapNhatTon.Text = "&4 Cập nhật tồn"
        mnuItemCapNhatTon.ToolTipText = "Cập nhật tồn hàng hóa đang chọn"
        mnuContextMenu.Items.Add(mnuItemCapNhatTon)
        AddHandler mnuItemCapNhatTon.Click, AddressOf mnuItemCapNhatTon_Click

        ' Add a "Cấm xuất" ToolStripMenuItem, that when clicked, 
        ' calls the mnuItemCamKhoXuat_Click method.
        If Not IsNothing(dgvchitietton.Columns("dgvccamkhoxuat")) Then
            Dim mnuItemCamKhoXuat As New ToolStripMenuItem()
            mnuItemCamKhoXuat.Text = If(ModPrirenorSys.IsDBNull(dgvchitietton.CurrentRow.Cells("dgvccamkhoxuat").Value) OrElse Not dgvchitietton.CurrentRow.Cells("dgvccamkhoxuat").Value, "&5 Khóa thuốc, vật tư", "&5 Mở khóa thuốc, vật tư")
            mnuItemCamKhoXuat.ToolTipText = "Cấm xuất thuốc, vật tư từ kho"
            mnuContextMenu.Items.Add(mnuItemCamKhoXuat)

            AddHandler mnuItemCamKhoXuat.Click, AddressOf mnuItemCamKhoXuat_Click
        End If
        If Not IsNothing(dgvchitietton.Columns("dgvccamkhoxuat")) Then
            Dim mnuItemCamKhoXuatTheoGia As New ToolStripMenuItem()
            ' Uses the same column test and label rule as the item above, but the wording says by
            ' unit price and the click goes to a different handler.
            mnuItemCamKhoXuatTheoGia.Text = If(ModPrirenorSys.IsDBNull(dgvchitietton.CurrentRow.Cells("dgvccamkhoxuat").Value) OrElse Not dgvchitietton.CurrentRow.Cells("dgvccamkhoxuat").Value, "&5.1 Khóa thuốc, vật tư (theo đơn giá)", "&5.1 Mở khóa thuốc, vật tư (theo đơn giá)")
            mnuItemCamKhoXuatTheoGia.ToolTipText = "Cấm xuất thuốc, vật tư từ kho (theo đơn giá)"
            mnuContextMenu.Items.Add(mnuItemCamKhoXuatTheoGia)

            AddHandler mnuItemCamKhoXuatTheoGia.Click, AddressOf mnuItemCamKhoXuatTheoGia_Click
        End If
        ' Xuất dùng chung
        Dim mnuItemXuatDungChung As New ToolStripMenuItem()
        mnuItemXuatDungChung.Text = "&6 Xuất dùng chung"
        mnuItemXuatDungChung.ToolTipText = "Xuất dùng chung"
        mnuContextMenu.Items.Add(mnuItemXuatDungChung)
        AddHandler mnuItemXuatDungChung.Click, AddressOf mnuItemXuatDungChung_Click

        ' Xem chi tiết tồn
        Dim mnuItemXemChiTietTonKho As New ToolStripMenuItem()
        mnuItemXemChiTietTonKho.Text = "&7 Xem chi tiết tồn"
        mnuItemXemChiTietTonKho.ToolTipText = "Xem chi tiết tồn kho theo ngày"
        mnuContextMenu.Items.Add(mnuItemXemChiTietTonKho)
        AddHandler mnuItemXemChiTietTonKho.Click, AddressOf mnuItemXemChiTietTonKho_Click
        'sửa giá xuất theo danh mục
        Dim mnuItemSuaGiaXuatTheoDanhMuc As New ToolStripMenuItem()
        mnuItemSuaGiaXuatTheoDanhMuc.Text = "&8 Sửa giá xuất thuốc theo danh mục"
        mnuItemSuaGiaXuatTheoDanhMuc.ToolTipText = "Sửa giá xuất thuốc theo danh mục"
        mnuContextMenu.Items.Add(mnuItemSuaGiaXuatTheoDanhMuc)
        AddHandler mnuItemSuaGiaXuatTheoDanhMuc.Click, AddressOf mnuItemSuaGiaXuatTheoDanhMuc_Click
        'kiểm tra các bước tính giá xuất
        Dim mnuItemQuatrinhtinhgia As New ToolStripMenuItem()
        mnuItemQuatrinhtinhgia.Text = "&9 Kiểm tra quá trình tính giá"
        mnuItemQuatrinhtinhgia.ToolTipText = "Kiểm tra quá trình tính giá"
        mnuContextMenu.Items.Add(mnuItemQuatrinhtinhgia)
        AddHandler mnuItemQuatrinhtinhgia.Click, AddressOf mnuItemQuatrinhtinhgia_Click
        ' Xem chi tiết tồn theo gói máu
        Dim mnuItemXemChiTietTonGoiMau As New ToolStripMenuItem()
        mnuItemXemChiTietTonGoiMau.Text = "&10 Chi tiết tồn theo gói máu"
        mnuItemXemChiTietTonGoiMau.ToolTipText = "Chi tiết tồn theo gói máu"
        mnuContextMenu.Items.Add(mnuItemXemChiTietTonGoiMau)
        ' The click goes to mnuItemXemChiTietTonKhoGoiMau_Click, whose name differs from this
        ' item's variable name.
        AddHandler mnuItemXemChiTietTonGoiMau.Click, AddressOf mnuItemXemChiTietTonKhoGoiMau_Click
        'cập nhật vị trí thuốc
        Dim mnuItemCapNhatViTriThuoc As New ToolStripMenuItem()
        mnuItemCapNhatViTriThuoc.Text = "&11 cập nhật vị trí thuốc"
        mnuItemCapNhatViTriThuoc.ToolTipText = "cập nhật vị trí thuốc"
        mnuContextMenu.Items.Add(mnuItemCapNhatViTriThuoc)
        AddHandler mnuItemCapNhatViTriThuoc.Click, Sub(sender As Object, e As EventArgs)

                                                       ' The location editor needs a current row in both
                                                       ' grids, one for makk and one for mahh.
                                                       If IsNothing(dgvDSKK.CurrentRow) OrElse IsNothing(dgvchitietton.CurrentRow) Then Exit Sub
                                                       Dim dr As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
                                                       With duLieuLamViec_
                                                           ' Loads the stored location for this store and item
                                                           ' pair; only the first returned row is read or
                                                           ' written.
                                                           Dim dt As DataTable = .LayBangDL("Select * From dmvitrithuocvattutheokho where makk=" & _
                                                                                            dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value & _
                                                                                            " And mahh=" & dr.Item("mahh"), "", False)
                                                           Dim vitrithuoc As String = ""
                                                           If dt.Rows.Count > 0 Then _
                                                               vitrithuoc = dt.Rows(0).Item("vitrithuoc").ToString()
                                                           ' The input box is prefilled with the stored
                                                           ' location, or with an empty string when none
                                                           ' exists.
                                                           vitrithuoc = Soldaren_ModMakeInputBox.InputBox("Nhập vị trí thuốc <" & dr.Item("tenhh") & "> trong kho <" & dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value & ">:", "cập nhật vị trí thuốc", vitrithuoc)
                                                           ' When a row exists and the entry is unchanged,
                                                           ' nothing is written. When no row exists, the new
                                                           ' row is saved even if the entry is empty.
                                                           If dt.Rows.Count > 0 AndAlso vitrithuoc = dt.Rows(0).Item("vitrithuoc").ToString() Then Exit Sub
                                                           If dt.Rows.Count = 0 Then
                                                               ' A new row gets its id from fSinhMa before makk,
                                                               ' mahh and vitrithuoc are set on it.
                                                               dt.Rows.Add(dt.NewRow())
                                                               dt.Rows(0).Item("id") = ModConnectData.fSinhMa("dmvitrithuocvattutheokho", "id", "", "", "", False, False, "", "")
                                                           End If
                                                           dt.Rows(0).Item("makk") = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value
                                                           dt.Rows(0).Item("mahh") = dr.Item("mahh")
                                                           dt.Rows(0).Item("vitrithuoc") = vitrithuoc
                                                           ' The same table is written back to
                                                           ' dmvitrithuocvattutheokho; vitrithuoc is passed as
                                                           ' the third argument and is appended to the failure
                                                           ' message.
                                                           If duLieuLamViec_.CNDatatable(dt, "dmvitrithuocvattutheokho", vitrithuoc, True) Then
                                                               ModMsgBox.MsgBox("Cập nhật vị trí thuốc thành công!", MsgBoxStyle.Information, "Thông báo", Nothing, 0)
                                                           Else
                                                               ModMsgBox.MsgBox("Cập nhật vị trí thuốc thất bại!" & vbNewLine & vitrithuoc, MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                                                           End If
                                                       End With
                                                   End Sub
        'xem thông tin cấm
        Dim mnuItemXemThongTinCam As New ToolStripMenuItem()
        mnuItemXemThongTinCam.Text = "&12 Xem thông tin cấm thuốc"
        mnuItemXemThongTinCam.ToolTipText = "Xem thông tin cấm thuốc"
        mnuContextMenu.Items.Add(mnuItemXemThongTinCam)
        AddHandler mnuItemXemThongTinCam.Click, Sub(sender As Object, e As EventArgs)
                                                    If IsNothing(dgvDSKK.CurrentRow) OrElse IsNothing(dgvchitietton.CurrentRow) Then Exit Sub
                                                    Dim dr As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
                                                    ' Opens the lock-information dialog for the current
                                                    ' store's makk and the selected row's mahh.
                                                    Dim frmChk As New frmCheckKhoa(CType(dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, Integer), CInt(dr.Item("mahh")))
                                                    frmChk.ShowDialog()
                                                End Sub
        ' Add an event handler to handle the ContextMenuStrip control's Opening event.
        AddHandler mnuContextMenu.Opening, AddressOf mnuContextMenu_Opening
    End Sub

    Private Sub mnuItemXemChiTietTonKhoGoiMau_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Requires a current store row and a current stock row; otherwise the click does nothing.
        If IsNothing(dgvDSKK.CurrentRow) OrElse IsNothing(dgvchitietton.CurrentRow) Then Exit Sub
        Dim dr As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
        Me.Cursor = Cursors.WaitCursor
        ' Lot number and expiry date are passed only in the lot/expiry view; an expiry is
        ' formatted dd/MM/yyyy, or sent as "" when DBNull. In the other view both are Nothing.
        Dim frm2 As New frmXemChiTietTonGoiMau With {.makk = CInt(dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value), _
                                                     .losx = If(chkXemLoHan.Checked, dr.Item("losx"), Nothing),
                                                     .handung = If(chkXemLoHan.Checked, If(Not CBool(ModPrirenorSys.IsDBNull(dr.Item("handung"))), CDate(dr.Item("handung")).ToString("dd/MM/yyyy"), ""), Nothing)}
        ' mattthau is copied only when dtbangton_ has that column; the value itself is read from
        ' the grid row's bound DataRow.
        If Not IsNothing(dtbangton_.Columns("mattthau")) Then
            frm2.mattthau = CInt(dr.Item("mattthau"))
        End If
        frm2.mahh = CInt(dr.Item("mahh"))
        frm2.ShowDialog()
        ' The wait cursor lasts until the modal window closes.
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub mnuContextMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Nothing below ever sets Cancel back to False. With no current row, or in the summary
        ' view, or with no current store, the menu is cancelled and no rights check runs.
        If IsNothing(dgvchitietton.CurrentRow) OrElse IsNothing(dgvDSKK.CurrentRow) OrElse chkxemtonghop.Checked Then
            e.Cancel = True
            Exit Sub
        End If
        Dim tmpMakk As Object = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value

        Dim dr() As DataRow = dtdmkk_.Select("makk = " & tmpMakk)
        ' When the store is not found in dtdmkk_, the handler exits without cancelling, so the
        ' menu opens with no rights check.
        If dr.Length <= 0 Then
            Exit Sub
        End If
        Dim loaikk As Object = dr(0).Item("maloaikk")

        ' maloaikk values 1, 3 and 4 require AdminKho view rights, and 2 and 5 require pKhoa view
        ' rights; any other value skips both checks and the menu opens.
        If loaikk = 1 OrElse loaikk = 3 OrElse loaikk = 4 Then
            If Not CheckQuyen(LoaiQuyen.AdminKho, tmpMakk, ChucNang.Xem, "", True, "", "", True) Then e.Cancel = True
        ElseIf loaikk = 2 OrElse loaikk = 5 Then
            If Not CheckQuyen(LoaiQuyen.pKhoa, tmpMakk, ChucNang.Xem, "", True, "", "", True) Then
                e.Cancel = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' kiểm tra quá trình tính giá
    ''' </summary>
    Private Sub mnuItemQuatrinhtinhgia_Click(ByVal sender As Object, ByVal e As EventArgs)
        If IsNothing(dgvchitietton.CurrentRow) Then Exit Sub
        Dim dr As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
        Me.Cursor = Cursors.WaitCursor
        Dim otb As Object = Nothing
        ' sErrMsg_ is cleared so that any error shown at the end comes from this call only.
        sErrMsg_ = ""
        With duLieuLamViec_
            ' The batch finds lot/expiry rows whose losx and handung match the selected row (NULL
            ' compared as empty), keeps the entry lines for this mahh, and returns each
            ' malohandung with its voucher number and date in dd/mm/yyyy form (style 103). Single
            ' quotes in losx are doubled so the N'' literal stays intact.
            Dim dt As DataTable = .LayBangDL("Declare @mahh Int=" & dr.Item("mahh") & vbLf & _
                            vbTab & ",@makk Int=" & dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value & vbLf & _
                            vbTab & ",@losx nVarchar(2500)=N'" & dr.Item("losx").ToString.Replace("'", "''") & "'" & vbLf & _
                            vbTab & ",@handung nVarchar(50)='" & If(CBool(ModPrirenorSys.IsDBNull(dr.Item("handung"))), "", CDate(dr.Item("handung")).ToString("dd/MM/yyyy")) & "'" & _
                            vbLf & _
                            "Select" & vbTab & "malohandung,manxct" & vbLf & _
                            "Into" & vbTab & "#duoclohandung" & vbLf & _
                            "From" & vbTab & "duoclohandung b1 " & vbLf & _
                            "Where" & vbTab & "IsNull(b1.losx,N'') = @losx " & vbLf & _
                            vbTab & "And IsNull(b1.handung,N'') = @handung" & vbLf & _
                            "Select" & vbTab & "b1.manxct,b1.manx,b1.malohandung" & vbLf & _
                            "Into" & vbTab & "#duocnhapxuatct" & vbLf & _
                            "From" & vbTab & "duocnhapxuatct b1 (Nolock)" & vbLf & _
                            vbTab & "Join #duoclohandung b2 On b1.malohandung=b2.malohandung " & vbLf & _
                            "Where" & vbTab & "b1.mahh=@mahh" & vbLf & _
                            vbLf & _
                            "Select" & vbTab & "b1.malohandung,b3.sophieu +N'('+ Convert(nVarchar(50),b3.ngay,103) +N')' sophieu " & vbLf & _
                            "From" & vbTab & "#duoclohandung b1 " & vbLf & _
                            vbTab & "Join #duocnhapxuatct b2 On b1.manxct=b2.manxct " & vbLf & _
                            vbTab & "Join duocnhapxuat b3 (Nolock) On b2.manx=b3.manx " & vbLf & _
                            "Drop Table #duoclohandung,#duocnhapxuatct", "", False)
            ' The user picks a voucher from dt: sophieu is shown and malohandung is returned, with
            ' 0 as the initial value.
            Dim malohandung As Integer = LrSystemCore.Soldaren_ModMakeInputBox.InputBox("Chọn phiếu nhập:", "Chọn phiếu nhập", 0, -1, -1, LrSystemCore.FMstyle.NoMeoVat, True, dt, "sophieu", "malohandung", "Đồng ý", "Bỏ qua", Nothing, Nothing, False, "", False, True, 340, False)
            ' The first array names the two output parameters and gives 4000 as the size of each.
            ' The second array passes name, type and value triples for the selected price, item,
            ' store, pricing object from cbodoituonglaygia, today's short date string and the
            ' chosen malohandung, followed by name and type pairs for the two output parameters
            ' and an empty value.
            otb = duLieuLamViec_.StoredExecReturn("[spgiacapdoxuat]", sErrMsg_, _
                                                {"oOut", "4000", _
                                                 "QuaTrinhTinhGia", "4000" _
                                                }, _
                                                {"dongia", SqlDbType.Decimal, dr.Item("dongia"), _
                                                 "mahh", SqlDbType.Int, dr.Item("mahh"), _
                                                 "makk", SqlDbType.Int, dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, _
                                                 "madoituong", SqlDbType.Int, cbodoituonglaygia.SelectedValue, _
                                                 "ngay", SqlDbType.NVarChar, LrHelperCore.ModSoldarenHel.Now.ToShortDateString, _
                                                 "malohandung", SqlDbType.BigInt, malohandung, _
                                                 "oOut", SqlDbType.NVarChar, _
                                                 "", _
                                                 "QuaTrinhTinhGia", SqlDbType.NVarChar, _
                                                 "" _
                                                })

        End With
        ' A Nothing result means the call failed and message 71401 is shown; otherwise otb(1) is
        ' displayed, whose index matches QuaTrinhTinhGia's position in the output-name array.
        If IsNothing(otb) Then
            ThongBao.Hien(71401, sErrMsg_)
        Else
            ModMsgBox.MsgBox(otb(1).ToString, MsgBoxStyle.Information, "Thông báo", Nothing, 0)
        End If

        ' The cursor is reset on both the success path and the error path.
        Me.Cursor = Cursors.Default
    End Sub
End Class
