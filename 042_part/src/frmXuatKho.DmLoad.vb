' Handles the keyboard shortcuts for frmXuatKho, loads its reference tables in one batched query,
' loads the list of slips, and fills the header controls from one chosen slip. dmLoad must run
' before the list is used, because DSPhieuLoad and the store pickers read dtDmkkkho_ and the
' lookup grid reads dtDmthuocvattu_. DSPhieuLoad binds dtDSPhieu_ to dgvDSPhieu. NapThongTinPhieu
' then takes a row from that table, fills the header and calls ChiTietLoad for the detail grid.
' bEdit_ is shared across these paths: it blocks reloading the list and picks the detail stored
' procedure. bIgnoreFlag_ is shared between the key handler and the checkbox flag helper.
Imports LrEnums.Enums.XuatKho
Imports LrSystem
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmXuatKho
    Inherits System.Windows.Forms.Form
#Region "Khai báo"

    ''' <summary>
    ''' The untyped optional argument is stored in bNhaThuoc_ before InitializeComponent runs; if
    ''' the caller omits it, the field gets Nothing.
    ''' </summary>
    Public Sub New(Optional _mnuSuDung = Nothing)
        bNhaThuoc_ = _mnuSuDung

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Xu ly ban phim"
    ''' <summary>
    ''' A handled key returns True so the form does no more with it. A key no case catches goes on
    ''' to ModKeyEvent.NhapNgay, then to the cursor-movement helper, and last to the base class.
    ''' </summary>
    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Select Case KeyData
            ' Tab and Shift+Tab are rewritten as Enter and Shift+Enter and sent through this
            ' method again. Tab therefore reaches the Enter case and runs LookUp, like a real
            ' Enter.
            Case Keys.Tab
                KeyData = Keys.Enter
                Return ProcessCmdKey(msg, KeyData)
            Case Keys.Tab Or Keys.Shift
                KeyData = Keys.Enter Or Keys.Shift
                Return ProcessCmdKey(msg, KeyData)
            ' Enter runs LookUp but does not return here. The key goes on to the date,
            ' cursor-movement and base handlers below, so LookUp must leave the focus where those
            ' handlers expect it.
            Case Keys.Enter
                LookUp()
            Case Keys.F2
                ' F2 saves while btnLuu is enabled; otherwise it acts as the approve/unapprove
                ' button.
                If btnLuu.Enabled = True Then
                    btnLuu.PerformClick()
                Else
                    btnDuyet.PerformClick()
                End If
                Return True
            Case Keys.F3
                btnThem.PerformClick()
                Return True
            Case Keys.F4
                btnSua.PerformClick()
                Return True
            Case Keys.F6
                ' F6 is consumed and does nothing, and so is Ctrl+F at the Ctrl+F case.
                Return True
            ' The Boolean is combined bit by bit with the key. Enabled True converts to -1, so the
            ' case value is F5. Enabled False converts to 0, so the value is Keys.None and F5 is
            ' not caught here.
            Case Keys.F5 And btnThem.Enabled
                ' bIgnoreFlag_ is set only while the focus moves to txtSoPhieu, so anything that
                ' checks it during that move is skipped. It is cleared again before returning.
                bIgnoreFlag_ = True
                txtSoPhieu.Focus()
                txtSoPhieu.SelectAll()
                bIgnoreFlag_ = False
                Return True
            Case Keys.F7
                XoaDong()
                Return True
            Case Keys.F8
                If bIgnoreFlag_ Then Return True
                btnXoa.PerformClick()
                Return True
            Case Keys.F9
                If bIgnoreFlag_ Then Return True
                btnInPhieuXuat.PerformClick()
                Return True
            Case Keys.F Or Keys.Control
                Return True
            ' Left and Right go straight to the base class and skip the date and cursor-movement
            ' helpers, so the arrows keep their normal editing behaviour.
            Case Keys.Left, Keys.Right
                Return MyBase.ProcessCmdKey(msg, KeyData)
            Case Keys.F11
                ' The dialog is shown modally and disposed whether or not it returned OK.
                ' CuaSo.Dich is applied to the form only on OK.
                Dim oForm As New frmDichThuat(Me, "")
                If oForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If
                oForm.Dispose()
                Return True

            Case Keys.F12 Or Keys.Control
                ' For non-admins Ctrl+F12 is still consumed and does nothing. For admins, the grid
                ' that has focus picks its table, format array and settings key; the key is the
                ' form name plus "_" plus the grid name.
                If Not ModSystem.IsAdmin Then Return True
                Select Case ActiveControl.Name
                    Case "dgvDSPhieu"
                        CapNhatDinhDang(dgvDSPhieu, dtDSPhieu_, String.Concat(Me.Name, "_", dgvDSPhieu.Name), sDinhDangDSPhieu_, 0, "dgvc", 1)
                    Case "dgvChiTietPhieu"
                        CapNhatDinhDang(dgvChiTietPhieu, dtPhieuChiTiet_, String.Concat(Me.Name, "_", dgvChiTietPhieu.Name), sDinhDangCTPhieu_, 0, "dgvc", 1)
                End Select
                If dgvLookUp.Visible Then
                    ' The lookup grid is formatted against dtTonXuat when it is set, otherwise
                    ' against the item table loaded by dmLoad.
                    CapNhatDinhDang(dgvLookUp, If(Not IsNothing(dtTonXuat), dtTonXuat, dtDmthuocvattu_), String.Concat(Me.Name, "_Thuoc_", dgvLookUp.Name), sDinhDangLookUpThuoc_, 0, "dgvc", 1)
                End If
                Return True
            Case Keys.Escape
                ' Escape is consumed only when HuyThaotac returns True.
                Return HuyThaotac("")
        End Select

        If ModKeyEvent.NhapNgay(KeyData, ActiveControl, "dgvchandung") Then
            Return True
        End If

        ' The column passed to the cursor helper depends on colLookUp_: "dgvcmaview" when True,
        ' "dgvctenhh" when False. The slip list grid is excluded from this movement.
        If ActiveControl IsNot dgvDSPhieu Then
            If ModDiChuyenConTro.DiChuyenConTro(KeyData, ActiveControl, False, If(colLookUp_, "dgvcmaview", "dgvctenhh"), "dgvcsoluong", dgvLookUp, False, True) Then Return True
        End If

        Return MyBase.ProcessCmdKey(msg, KeyData)
    End Function
#End Region

#End Region

    Dim bIgnoreFlag_ As Boolean = False
    Dim bCancelFlag_ As Boolean = False

#Region "Load Du Lieu"

    Public bloaded As Boolean = True
    Public oDinhDang_ As New Hashtable

    Public bTachQuyenXuat As Boolean = False
    ''' <summary>
    ''' All reference lists are fetched in one batch. Each result set is assigned by position, so
    ''' adding, removing or reordering a statement in the batch shifts every table index below. For
    ''' non-admins the store query gets the user id. Returns False only when the batch itself fails.
    ''' </summary>
    Public Function dmLoad() As Boolean
        Dim oPre As New XElement("pre")

        oPre.Add(vbLf + "SET DATEFORMAT dmy" + _
                vbLf + "--Danh mục loại phiếu" + _
                vbLf + "EXEC spgetdmloaiphieu" + _
                vbLf + "--Danh mục kksd" +
                vbLf + "EXEC getdmkksd" +
                vbLf + "--Danh mục loại dịch vụ (Chỉ lấy danh mục nhập xuất)" +
                vbLf + "EXEC getdmloaidichvu '12,13,14'" +
                vbLf + "--Danh mục kk" +
                vbLf + "EXEC spgetdmkk" +
                vbLf + "--Danh mục nhân viên" +
                vbLf + "EXEC getdmnhanvien" +
                vbLf + "--Danh mục kho theo quyền" +
                vbLf + "EXEC spgetdmkktheoquyen" + _
                (If(IsAdmin(), "", " @inguoidungid = " & iMaNguoiDung_)) + _
                vbLf + "--Danh mục thuốc vật tư" + _
                vbLf + "EXEC spgetdmthuocvattunhapxuat" + _
                vbLf + "--Lấy check quyen DuocNhapXuatPhieuXuat" & _
                vbLf + "Select Top 1 1 From quyen b1 (Nolock) Join quyennguoidung b2 (Nolock) On b1.quyenid=b2.quyenid And b1.maquyen ='DuocNhapXuatPhieuXuat' And b1.khongsudung =0" & vbLf & vbLf)

        ' When the batch fails, the error text is shown with message 70000 and the method returns
        ' False before any table field is assigned. The previous tables stay in place.
        Dim ds As DataSet = duLieuLamViec_.LayDataset(oPre, sErrMsg_)
        If IsNothing(ds) Then
            ThongBao.Hien(70000, sErrMsg_)
            Return False
        End If

        dtDmloaiphieu_ = ds.Tables(0)
        dtDmkksd_ = ds.Tables(1)
        dtDmloaidichvu_ = ds.Tables(2)
        ' DefaultView.ToTable copies the rows into a new table in sorted order, maloaikk first and
        ' then tenkk within each group, so dtDmkk_ keeps that order.
        ds.Tables(3).DefaultView.Sort = "maloaikk ASC, tenkk ASC"
        dtDmkk_ = ds.Tables(3).DefaultView.ToTable
        dtDmnhanvien_ = ds.Tables(4)
        dtDmkkkho_ = ds.Tables(5)
        dtDmthuocvattu_ = ds.Tables(6)

        ' The permission query selects Top 1, so table 7 has zero or one row. The flag is only
        ' ever set to True here, never back to False, so a reload keeps an earlier True.
        If ds.Tables(7).Rows.Count = 1 Then
            bTachQuyenXuat = True
        End If

        If IsNothing(oMaLoai) Then
            bVanphongpham = False
        Else
            ' The first element of oMaLoai is placed in the filter. For example, 5 gives "maloai=5
            ' And lavpp=1"; any matching slip type turns bVanphongpham on.
            bVanphongpham = dtDmloaiphieu_.Select("maloai=" & oMaLoai(0) & " And lavpp=1").Length > 0
        End If

        ' Collects the store codes whose makktl is 27. The filters below test each store row
        ' against this set.
        Dim dtKkLamThuoc As DataTable = duLieuLamViec_.LayBangDL("Select makk From dmkksd b1 (nolock) Where b1.makktl=27", "", False)

        ' The receiving-store box gets a copy, so the row deletions below never remove rows from
        ' dtDmkk_.
        txtKhoNhap.LrDuLieu = dtDmkk_.Copy()

        ' When bVanphongpham is set, both the permitted stores and the receiving-store list keep
        ' only the stores found in dtKkLamThuoc. AcceptChanges then commits the deletions so the
        ' marked rows leave the tables.
        If bVanphongpham Then
            For Each oDr As DataRow In dtDmkkkho_.Rows
                If dtKkLamThuoc.Select("makk=" & oDr("makk")).Length <= 0 Then
                    oDr.Delete()
                End If
            Next
            dtDmkkkho_.AcceptChanges()

            For Each oDr As DataRow In txtKhoNhap.LrDuLieu.Rows
                If dtKkLamThuoc.Select("makk=" & oDr("makk")).Length <= 0 Then
                    oDr.Delete()
                End If
            Next
            txtKhoNhap.LrDuLieu.AcceptChanges()
        Else
            For Each oDr As DataRow In txtKhoNhap.LrDuLieu.Rows
                ' When bVanphongpham is not set, only the receiving-store list is filtered. It
                ' drops the stores that are in dtKkLamThuoc and have maloaikk 1; the
                ' permitted-store table is left whole.
                If dtKkLamThuoc.Select("makk=" & oDr("makk")).Length > 0 AndAlso oDr("maloaikk") = 1 Then
                    oDr.Delete()
                End If
            Next
            txtKhoNhap.LrDuLieu.AcceptChanges()
        End If


        Return True
    End Function

    Public sErrMsg As String
    Public bChonTheoLuHoanTra As Boolean
    ''' <summary>
    ''' Column layout of the slip list. Each entry between semicolons starts with a data column
    ''' name, followed by settings separated by pipes. DinhDangLuoi and CapNhatDinhDang use it with
    ''' the prefix "dgvc", and DSPhieuLoad tests for a dgvcsophieu column.
    ''' </summary>
    Dim sDinhDangDSPhieu_() As String = _
            {";danhap|H=ĐD|I=0|R|W=32|Z|A=32|T=Đã duyệt;" + _
                    "sophieu|H=Số phiếu|I=0|W=90|Z|A=32;" + _
                    "ngay|H=Ngày|I=0|F=dd/MM/yyyy|R|W=75|A=0|T=Ngày;" + _
                    "tenkho|H=Kho xuất|I=0|R|W=150|A=0|T=Kho xuất;" + _
                    "ghichu|H=Ghi chú|I=0|R|W=100|A=0;", _
            "", ""}

    ''' <summary>
    ''' Column layout of the slip detail grid. Admins can rewrite it with Ctrl+F12 while that grid
    ''' has focus.
    ''' </summary>
    Dim sDinhDangCTPhieu_() As String = _
            {";manxct|H=dgvcmanxct|I=0|V=0|R|W=32|A=64;" +
                "mahh|H=dgvcmahh|I=0|V=0|R|W=32|A=64;" + _
                "maview|H=Mã Số|I=0|R|W=100|A=0|T=Mã số;" + _
                "tenhh|H=Tên thuốc - vật tư (F7: Xóa dòng)|I=0|R|W=FILL|A=0|T=Tên hàng hóa;" + _
                "tendonvitinh|H=ĐVT|I=0|R|W=60|A=0|T=Đơn vị tính;" &
                "sodangky|H=Số ĐK|I=0|R|W=100|A=0|T=Số đăng ký;" + _
                "losx|H=Lô SX|I=0|R|W=90|A=0|T=Lô sản xuất;" + _
                "handung|H=HSD|I=3|F=dd/MM/yyyy|R|W=85|A=32|T=Hạn sử dụng;" + _
                "soluong|H=Số lượng|I=9|F=###,###,##0.##|R|W=80|A=64|T=Số lượng;" + _
                "dongia|H=Đơn giá|I=9|F=###,###,##0.##|R|W=80|A=64|T=Đơn giá;" + _
                "thanhtien|H=Thành tiền|I=9|F=###,###,##0.##|R|W=90|A=64|T=Thành tiền;" + _
                "dongiathue|H=ĐG thuế|I=0|F=###,###,##0.##|V=0|R|W=80|A=64|T=Đơn giá thuế;" + _
                "thanhtienthue|H=TT thuế|I=0|F=###,###,##0.##|V=0|R|W=90|A=64|T=Thành tiền thuế;" + _
                "dongiaxuat|H=ĐG xuất|I=0|F=###,###,##0.##|V=0|R|W=80|A=64|T=Đơn giá xuất;" + _
                "thanhtienxuat|H=TT xuất|I=0|F=###,###,##0.##|V=0|R|W=90|A=64|T=Thành tiền xuất;" + _
                "ailam|H=dgvcailam|I=0|V=0|R|W=5|A=0;" + _
                "manxctnhap|H=manxctnhap|R|V=0;" + _
                "malohandung|H=malohandung|R|V=0;", _
                "", ""}
    ''' <summary>
    ''' Column layout of the item lookup grid. Ctrl+F12 applies it whenever the lookup grid is
    ''' visible.
    ''' </summary>
    Dim sDinhDangLookUpThuoc_() As String = _
            {";mahh|H=dgvcmahh|I=0|V=0|R|W=32|A=64;" + _
                "maview|H=Mã Số|I=0|W=100|A=0|T=Mã số;" + _
                "tenhh|H=Thuốc - vật tư|I=0|W=FILL|A=0;" + _
                "tenhoatchat|H=Hoạt chất|I=0|R|W=120|A=0|T=Hoạt chất;" + _
                "hamluong|H=Hàm lượng|I=0|V=0|R|W=70|A=0|T=Hàm lượng;" + _
                "tendonvitinh|H=ĐVT|I=0|R|W=65|A=0|T=Đơn vị tính;" + _
                "losx|H=Lô SX|I=0|W=100|A=0|T=Lô sản xuất;" + _
                "handung|H=HSD|I=0|F=dd/MM/yyyy|W=80|A=0|T=Hạn sử dụng;" + _
                "dongia|H=Đơn giá|I=0|F=###,###,##0.##|W=65|A=64|T=Đơn giá;", _
                "", ""}


    Dim bDangTimTheoPhieu_ As Boolean = False
#End Region

#Region "Khac"
    Dim sNoidungLuuVet_ As String = ""

    Dim colLookUp_ As Boolean = False

    Public sMaLyDoLuu_ As String = ""

    Public bVanphongpham As Boolean = False

    Public bXuatMau As Boolean = False
#End Region


    ''' <summary>
    ''' A Nothing row returns at once and leaves every control as it was. Each header field is
    ''' copied from the row. The detail lines are then loaded for the manx now in txtmanx.
    ''' </summary>
    Public Sub NapThongTinPhieu(ByVal _oDr As DataRow)
        If IsNothing(_oDr) Then
            Exit Sub
        End If
        txtmanx.Text = _oDr("manx").ToString()
        txtSoPhieu.Text = _oDr("sophieu").ToString()
        txtloaiphieu.LrGiaTri = _oDr("maloai").ToString()
        txtNoiDung.Text = _oDr("noidung").ToString()

        ' The date is passed to the picker as a "dd/MM/yyyy HH:mm" string, so the time of day is
        ' kept along with the date.
        ucdateNgayPhieu.Value = CDate(_oDr("ngay")).ToString("dd/MM/yyyy HH:mm")
        txtDonViGiao.LrGiaTri = _oDr("madvg").ToString()
        ' The person selector is used only when digital signing is on, the list has a manvgiao
        ' column with a value, and the selector has its data. In every other case the stored
        ' free-text name is shown instead.
        If iSuDungKySo_ > 0 AndAlso dtDSPhieu_.Columns.Contains("manvgiao") AndAlso _oDr("manvgiao") IsNot DBNull.Value AndAlso Not IsNothing(txtnguoigiao.LrDuLieu) Then
            If Not IsNothing(_oDr("manvgiao")) Then txtnguoigiao.LrGiaTri = _oDr("manvgiao").ToString() Else txtnguoigiao.LrGiaTri = ""

        Else
            txtnguoigiao.Text = If(IsDBNull(_oDr("nguoigiao")), "", _oDr("nguoigiao"))
        End If

        txtBoPhanNhan.LrGiaTri = _oDr("mabpn").ToString()
        txtsohoadontra.LrGiaTri = _oDr("manxhoadontra").ToString()
        If iSuDungKySo_ > 0 AndAlso dtDSPhieu_.Columns.Contains("manvnhan") AndAlso _oDr("manvnhan") IsNot DBNull.Value AndAlso Not IsNothing(txtnguoinhan.LrDuLieu) Then
            If Not IsNothing(_oDr("manvnhan")) Then txtnguoinhan.LrGiaTri = _oDr("manvnhan").ToString() Else txtnguoinhan.LrGiaTri = ""
        Else
            txtnguoinhan.Text = If(IsDBNull(_oDr("nguoinhan")), "", _oDr("nguoinhan"))
        End If
        txtDiaDiem.Text = _oDr("diadiem").ToString()
        txtDoiTuong.LrGiaTri = If(IsDBNull(_oDr("madoituong")), "", _oDr("madoituong"))
        txtKhoNhap.LrGiaTri = _oDr("makk").ToString()

        ' The lock state and approval state come from oDrDortalorPhieu_, not from _oDr, so the caller
        ' must set it to the same slip before calling.
        picMoKhoaPhieu.Visible = oDrDortalorPhieu_("lock")
        txtghichu.Text = _oDr("ghichu").ToString()
        txtmabpnmau.LrGiaTri = If(IsDBNull(_oDr("mabpnmau")), "", _oDr("mabpnmau"))
        txtSoPhieuDTMau.Text = _oDr("phieudutrumau").ToString
        ' The signature picture shows the signed state only when daky contains "|manvduyetphieu|".
        ' If the list has no daky column, the picture is left as it was.
        If dtDSPhieu_.Columns.Contains("daky") Then picKySo.Image = If(_oDr("daky").ToString.Contains("|manvduyetphieu|"), KySoBitmap("1"), KySoBitmap(""))
        ' While editing, the detail lines come from a different stored procedure than the
        ' read-only view.
        If bEdit_ Then
            ChiTietLoad(txtmanx.Text, "", "spgetduocnhapxuatct_xuatkho", False)
        Else
            ChiTietLoad(txtmanx.Text, "", "spgetduocnhapxuatctxuatkho", False)
        End If

        With btnDuyet
            ' An approved slip (danhap True) shows "Hủy duyệt (F2)" with the Huyduyet image; an
            ' unapproved slip shows the approve text and image.
            .Text = If(oDrDortalorPhieu_("danhap"), "Hủy duyệt (F2)", "Duyệt phiếu (F2)")
            .Image = If(oDrDortalorPhieu_("danhap"), My.Resources.Huyduyet, My.Resources.Duyet)
        End With

    End Sub

    ''' <summary>
    ''' Refuses with a message while a slip is being edited. Otherwise it reloads dtDSPhieu_ and
    ''' rebinds the list. Passing _manx fetches that single slip and sends the list filters as empty
    ''' strings. It returns False only on the edit block or a failed query.
    ''' </summary>
    Public Function DSPhieuLoad(Optional _lanhathuoc As Boolean = False, Optional ByRef _manx As Object = Nothing, Optional _loai As Object = Nothing, Optional _maloai As Object = Nothing, Optional _tungay As Object = Nothing, Optional _denngay As Object = Nothing, Optional _danhap As Object = Nothing, Optional ByRef _msg As String = "") As Boolean
        If bEdit_ Then
            _msg = "Có phiếu đang chỉnh sửa."
            Return False
        End If

        ' The permitted-store table is loaded on demand when dmLoad has not filled it, using the
        ' same per-user rule as dmLoad.
        If IsNothing(dtDmkkkho_) Then
            dtDmkkkho_ = duLieuLamViec_.LayBangDL("EXEC spgetdmkktheoquyen" & If(IsAdmin(), "", " @inguoidungid = " & iMaNguoiDung_), "", False)
        End If

        Dim makk() As Object = (From r As DataRow In dtDmkkkho_ Select r("makk")).ToArray

        Dim dsmakk As String = ""
        If IsNothing(_manx) Then
            ' When no store is picked in multichonkho, every permitted store is sent. For example,
            ' stores 3 and 7 give "3,7". With no permitted store at all, "-1" is sent.
            dsmakk = If(String.IsNullOrEmpty(multichonkho.SelectedString), If(makk.Length > 0, Join(makk, ","), "-1"), multichonkho.SelectedString)
        Else
            dsmakk = ""
        End If


        dtDSPhieu_ = duLieuLamViec_.StoredToDatatable("[spgetduocnhapxuat]", sErrMsg_, _
                                              "lanhathuoc", SqlDbType.Bit, _lanhathuoc, _
                                                        "manx", SqlDbType.Int, If(IsNothing(_manx), DBNull.Value, _manx), _
                                                        "loai", SqlDbType.Int, If(IsNothing(_loai), DBNull.Value, _loai), _
                                                        "maloai", SqlDbType.Int, If(IsNothing(_maloai), DBNull.Value, _maloai), _
                                                        "tungay", SqlDbType.DateTime, If(IsNothing(_tungay), DBNull.Value, CDate(_tungay)), _
                                                        "denngay", SqlDbType.DateTime, If(IsNothing(_denngay), DBNull.Value, CDate(_denngay)), _
                                                        "danhap", SqlDbType.Bit, _danhap, _
                                                        "dsmakk", SqlDbType.NVarChar, dsmakk, _
                                                        "dsmadvg", SqlDbType.NVarChar, If(IsNothing(_manx), multichondvg.SelectedString.Replace(" ", ""), ""), _
                                                        "sophieu", SqlDbType.NVarChar, If(IsNothing(_manx), LocBien(txtLocSoPhieu.Text, Kieu.Chuoi, "", "", True), ""), _
                                                        "maloaidichvu", SqlDbType.NVarChar, If(IsNothing(_manx), multilocloaidichvu.SelectedString.Replace(" ", ""), ""), _
                                                        "dsmabpn", SqlDbType.NVarChar, If(IsNothing(_manx), multichonbpn.SelectedString.Replace(" ", ""), ""), _
                                                        "dsmahh", SqlDbType.NVarChar, If(IsNothing(_manx), multichonmahh.SelectedString.Replace(" ", ""), ""))

        ' On failure dtDSPhieu_ has already been replaced with Nothing. The grid still shows its
        ' old rows.
        If IsNothing(dtDSPhieu_) Then Return False

        Dim bChk_ As Boolean = False

        ' Dates and checkboxes are set between the paired lanreNixChkFlag calls on bChk_. Keep both
        ' calls and their order.
        lanreNixChkFlag(bChk_, bIgnoreFlag_)
        If IsDate(_tungay) Then ucngaygioTuNgay.LrNgay = CStr(_tungay)
        If IsDate(_denngay) Then ucngaygioDenNgay.LrNgay = CStr(_denngay)
        ' Opening one slip ticks both the approved and the unapproved boxes, so that slip's
        ' approval state does not hide it from the list filters.
        If Not IsNothing(_manx) Then
            chkChuaDuyet.Checked = True : chkDaDuyet.Checked = True
        End If
        lanreNixChkFlag(bChk_, bIgnoreFlag_)

        dgvDSPhieu.AutoGenerateColumns = False

        ' The columns are built only when the grid has none or lacks dgvcsophieu, so any layout an
        ' admin saved is not rebuilt on every reload.
        If dgvDSPhieu.ColumnCount = 0 OrElse IsNothing(dgvDSPhieu.Columns("dgvcsophieu")) Then
            DinhDangLuoi(dgvDSPhieu, dtDSPhieu_, sDinhDangDSPhieu_, 0, "dgvc", 0, False, False)
        End If
        dgvDSPhieu.DataSource = dtDSPhieu_

        For Each oDgvc As DataGridViewColumn In dgvDSPhieu.Columns
            If oDgvc.Visible Then oDgvc.Resizable = DataGridViewTriState.[True]
        Next
        ' An empty result clears the current slip, the header panel, the detail rows, the total
        ' and the counter. These steps run between their own pair of flag calls.
        If dtDSPhieu_.Rows.Count = 0 Then
            Dim bChkTrong As Boolean = False
            lanreNixChkFlag(bChkTrong, bIgnoreFlag_)
            oDrDortalorPhieu_ = Nothing
            lanreNixClearTextControl(panDortalorPhieu)
            ChiTietLoad(-999, "", "spgetduocnhapxuatctxuatkho", False)
            If Not IsNothing(dtPhieuChiTiet_) Then dtPhieuChiTiet_.Rows.Clear()
            labtongtienxuat.Text = "Tổng tiền: 0"
            picMoKhoaPhieu.Visible = False
            labdemds.Text = "(0/0)"
            ttThongTin.SetToolTip(labdemds, labdemds.Text)
            labdemds.ForeColor = Color.Black
            lanreNixChkFlag(bChkTrong, bIgnoreFlag_)
        End If

        ' The list grid gets the focus, so the arrow and Enter keys act on it after a reload.
        ActiveControl = dgvDSPhieu
        Return True
    End Function

End Class
