' Lets a user review the drug and supply lines billed on each payment slip of one treatment record
' (makcb) and change, per line, the flags thocdtvttaiphat and vattutaisudung. Shown loads the slip
' list into tblPhieu and the combo. Picking a slip loads its lines into tblChiTiet and the grid.
' Edit unlocks the grid, and Save or Escape locks it again: Save sends changed rows back to
' thanhtoanct and writes a user log, while Escape discards them with RejectChanges. sDDThuoc_
' feeds every grid-format call and is refreshed from saved settings on Load.
Imports LrComponents
Imports LrSystem
Imports LrConnectData
Imports System.Xml.XPath
Imports LrHelperCore
Imports LrEnums

Public Class frmThuocDieuTriVetThuongTaiPhat

#Region "Hàm khởi tạo và khai báo biến"

    ''' <summary>
    ''' Treatment record key from the constructor; it filters the slip query and is written into the
    ''' save log and error text.
    ''' </summary>
    Dim makcb As String

    Public Sub New(ByVal makcb As String)

        Me.makcb = makcb

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region


    ''' <summary>
    ''' tblPhieu holds one row per slip for the combo; tblChiTiet holds the selected slip's lines,
    ''' and its pending changes are what Save sends and Escape rejects.
    ''' </summary>
    Dim tblPhieu, tblChiTiet As DataTable
    ''' <summary>
    ''' Element 0 lists the grid columns, element 1 configures lookups for the maview, tenhh and
    ''' ghichu columns, and element 2 holds a JSON rule that colours sophieulinh when daduyetpl is
    ''' '1'.
    ''' </summary>
    Dim sDDThuoc_ As String() = {";thocdtvttaiphat|H=TP|I=0|W=25|A=32|T=Thuốc sử dụng điều trị vết thương tái phát;vattutaisudung|H=TS|I=0|W=25|A=32|T=Vật tư tái sử dụng;maview|H=Mã thuốc, vật tư|I=7|R|W=130|A=0;tenhh|H=Tên thuốc, vật tư|I=7|R|W=250|A=0;tendonvitinh|H=ĐVT|I=0|R|W=50|A=0|T=Đơn vị tính;soluong|H=SL|I=9|F=ML1|R|W=50|A=64|T=Số lượng;ghichu|H=Ghi chú|I=7|R|W=120|A=0;dongia|H=Đơn giá|I=9|F=ML0|R|W=90|A=64;tyle|H=TL|I=9|F=###|R|B|W=35|A=64|T=Tỷ lệ;thanhtien|H=Thành tiền|I=0|F=ML2|R|W=95|A=64;sophieulinh|H=Phiếu lĩnh|I=0|R|W=85|A=32;makk|H=Kho xuất|I=0|V=0|R|W=150|A=32|T=Kho xuất;mahh|H= |I=0|V=0|R|W=5|A=0;makhoan|H= |I=0|V=0|R|W=5|A=0;mathanhtoanct|H= |I=0|V=0|R|W=5|A=0;mathanhtoan|H= |I=0|V=0|R|W=5|A=0;stt|H= |I=0|V=0|R|W=5|A=0;ailam|H= |I=0|V=0|R|W=5|A=0;daduyetpl|H= |I=0|V=0|R|W=50|A=0;chonlohan|H= |I=0|V=0|R|W=5|A=0;tuoisudung|H= |I=0|V=0|R|W=5|A=0;thuocadr|H= |I=0|V=0|R|W=5|A=0;mabhyt|H= |I=0|V=0|R|W=100|A=0;mattthau|H= |I=0|V=0|R|W=5|A=0;size|H=Size|I=0|V=0|R|W=50|A=0;", "maview[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichthuoc {0}[|]LrCotTimKiem[:]maview[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên thuốc, vật tư|W=FILL;tenhoatchat|H=Tên gốc|W=130;hamluong|H=Hàm lượng|W=120;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=ML0;tienchenh|H=Chênh|W=100|A=64|F=ML2;mabhyt|H=Mã BHYT|W=100;size|H=Size|W=50;[|]LrHienTieuDe[:]1[|]LrNhieuDieuKhien[:]1[|]LrPhuCauLenh[:]exec dbo.spgettonke @mahh = {0}, @makk = {1}, @mattthau = {2}, {3}, @tonke = null[|]LrPhuCotGiaTri[:]tonke[|]LrPhuCotHienThi[:]tenhh[|]LrPhuCotThamSo[:]mahh,makk,mattthau[|]LrPhuTieuDe[:](SL tồn: {0})[|]LrTenBang[:]dmthuocvattu,tblttthuoc,dmhoatchat[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,ghichu,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,nguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu[|]LrTenTruongGoc[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,tenduongdung,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,tennguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu[|]LrTenTruongDungLai[:]soluongchia,soluong[$]tenhh[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichthuoc {0}[|]LrCotTimKiem[:]tenhh,tenhoatchat[|]LrCotTimKiemEn[:]tenhh,tenhoatchat[|]LrCotTimKiemPr[:], [|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên thuốc, vật tư|W=FILL;tenhoatchat|H=Tên gốc|W=130;hamluong|H=Hàm lượng|W=120;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=ML0;tienchenh|H=Chênh|W=100|A=64|F=ML2;mabhyt|H=Mã BHYT|W=100;size|H=Size|W=50;[|]LrHienTieuDe[:]1[|]LrNhieuDieuKhien[:]1[|]LrPhuCauLenh[:]exec dbo.spgettonke @mahh = {0}, @makk = {1}, @mattthau = {2}, {3}, @tonke = null[|]LrPhuCotGiaTri[:]tonke[|]LrPhuCotHienThi[:]tenhh[|]LrPhuCotThamSo[:]mahh,makk,mattthau[|]LrPhuTieuDe[:](SL tồn: {0})[|]LrTenBang[:]dmthuocvattu,tblttthuoc,dmhoatchat[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,ghichu,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,nguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu[|]LrTenTruongGoc[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,tenduongdung,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,tennguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu[|]LrTenTruongDungLai[:]soluongchia,soluong[$]ghichu[@][|]LrBatBuoc[:]0[|]LrCauLenhNguon[:]spgetdmgotat @danhmuc = '0,1'[|]LrCotGiaTri[:]tendaydu[|]LrCotHienThi[:]tendaydu[|]LrCotTimKiem[:]tengotat,tendaydu[|]LrCotTimKiemEn[:]tengotat,tendaydu[|]LrDinhDangTieuDe[:]tengotat|H=Mã|W=50;tendaydu|H=Tên|W=FILL;[|]LrKhoaBoSung[:]01[|]LrKichThuocLuoi[:]{Width=350, Height=133}[|]LrNhapTuDo[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmgotat[|]LrTenDieuKhien[:]dgvcghichu[|]LrTenTruongDuLieu[:]ghichu[|]LrTenTruongGoc[:]tendaydu[|]LrTenTruongBatDau[:]ghichu[|]LrTuDinhKichThuoc[:]0[|]LrTimDungTruoc[:]1[$]", "sophieulinh[@]{""TenCot"": ""sophieulinh"",""ThietLap"":[{""ApDungCaCot"":true,""ApDungCaDong"":false,""BieuThuc"":""{0} = '1'"",""CotSoSanh"":""daduyetpl"",""MauChu"":-65536,""MauNen"":-1}]}[$]", ""}

    ''' <summary>
    ''' Form-wide shortcuts: F2 saves, F4 edits, F12 or Ctrl+F12 opens the grid layout editor, and
    ''' Escape cancels editing or closes the form.
    ''' </summary>
    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal KeyData As Keys) As Boolean
        Dim objActiveControl As Object
        Dim objDGVActiveControl As DataGridViewTextBoxEditingControl
        objActiveControl = Me.ActiveControl
        objDGVActiveControl = Nothing
        ' With nothing focused, every key is swallowed and no shortcut runs.
        If IsNothing(objActiveControl) Then
            Return True
        End If
        If Not IsNothing(objActiveControl.Parent) Then
            ' When focus is in a cell editor, the editor's grandparent is the grid, so focus is
            ' later restored to the grid itself rather than to an editor that ends with the edit.
            If Not IsNothing(objActiveControl.Parent.Parent) AndAlso TypeOf objActiveControl.Parent.Parent Is DataGridView Then
                objActiveControl = Me.ActiveControl.Parent.Parent
            End If
        End If
        If TypeOf Me.ActiveControl Is DataGridViewTextBoxEditingControl Then
            objDGVActiveControl = CType(Me.ActiveControl, DataGridViewTextBoxEditingControl)
        End If
        Select Case KeyData
            Case Keys.F2
                ' Moving focus to btnSave ends the cell edit, so the value being typed is part of
                ' GetChanges when the click runs.
                btnSave.Focus()
                btnSave.PerformClick()
                objActiveControl.Focus()
                Return True

            Case Keys.F4
                btnEdit.PerformClick()
                Return True

            Case Keys.F12, Keys.F12 Or Keys.Control
                ' The layout key matches the one read on Load, so a layout saved here is applied
                ' the next time the form opens.
                CapNhatDinhDang(dtgchitiet, tblChiTiet, Name & "_" & dtgchitiet.Name, sDDThuoc_, 0, "dgvc", True)
                Return True

            Case Keys.Escape
                ' A disabled Close button means edit mode. btnSave takes focus first so the
                ' current cell edit is committed before RejectChanges undoes every tick since the
                ' last load or save.
                If Not btnClose.Enabled Then
                    btnSave.Focus()
                    ' tblChiTiet is Nothing until a slip is chosen.
                    If Not IsNothing(tblChiTiet) Then tblChiTiet.RejectChanges()

                    btnSave.Enabled = False
                    btnEdit.Enabled = True
                    btnClose.Enabled = True
                    dtgchitiet.ReadOnly = True
                    DinhDangLuoi(dtgchitiet, tblChiTiet, sDDThuoc_, 0, "dgvc", False, False, False)
                    objActiveControl.Focus()
                    Return True
                Else
                    ' Outside edit mode, Escape closes the form.
                    btnClose.PerformClick()
                    Return True
                End If

            Case Else
                Return MyBase.ProcessCmdKey(msg, KeyData)
        End Select
    End Function

    Private Sub frmThuocDieuTriVetThuongTaiPhat_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Overwrites sDDThuoc_ with any saved layout for this form and grid before the colour rule
        ' in element 2 is applied.
        LayDinhDangLuoi(Name & "_" & dtgchitiet.Name, sDDThuoc_)
        DinhDangLuoiMau(dtgchitiet, sDDThuoc_(2), "dgvc")
        cboSoPhieu.DisplayMember = "sophieu"
        cboSoPhieu.ValueMember = "mathanhtoan"
    End Sub

    Private Sub frmThuocDieuTriVetThuongTaiPhat_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim sSQL As String
        ' The XElement only carries the multi-line SQL text; its Value is used as the format
        ' string.
        With New XElement("Sql")
            .Add("Select b1.mathanhtoan,b1.sophieu,Format(b1.ngay,N'dd/MM/yyyy HH:mm')ngay,b3.tenkk" & vbLf & _
                    "From thanhtoan b1(Nolock)" & vbLf & _
                    "Inner Join thanhtoanct b2(Nolock) On b1.mathanhtoan=b2.mathanhtoan" & vbLf & _
                    "Inner Join dmkk b3(Nolock) On b1.makk=b3.makk" & vbLf & _
                    "Where b1.makcb=N'{0}' And b2.ladichvu=0" & vbLf & _
                    "Group By b1.mathanhtoan,b1.sophieu,b1.ngay,b3.tenkk" & vbLf & _
                    "Order By b1.ngay")
            ' A null makcb becomes an empty string, and quotes are doubled so the value stays
            ' inside N'...'; for example, A'B becomes A''B.
            sSQL = String.Format(.Value, If(makcb, "").Replace("'", "''"))
        End With
        ' Group By keeps one row per slip even when it has several non-service lines; slips with
        ' only service lines (ladichvu other than 0) are left out by the Where clause.
        Me.tblPhieu = LayBangDL(sSQL, DL.Thuoc, "")
        ' The counter starts at 0 because nothing is selected yet; ValueChanged replaces it with
        ' the selected position.
        lblDemPhieu.Text = "0/" & tblPhieu.Rows.Count
        cboSoPhieu.DataSource = tblPhieu
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        btnSave.Enabled = True
        btnEdit.Enabled = False
        btnClose.Enabled = False
        dtgchitiet.ReadOnly = False
        DinhDangLuoi(dtgchitiet, tblChiTiet, sDDThuoc_, 0, "dgvc", False, False, False)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim tblChanges As DataTable
        ' GetChanges returns Nothing when no row was changed, so both a missing table and an
        ' unchanged table skip the save.
        tblChanges = If(IsNothing(tblChiTiet), Nothing, tblChiTiet.GetChanges())
        If Not IsNothing(tblChanges) AndAlso tblChanges.Rows.Count > 0 Then
            Dim sDSDuyet As String
            sDSDuyet = ""
            For Each dr As DataRow In tblChanges.Rows
                ' Builds the IN list of changed line keys; for example, changed rows 15 and 22
                ' give "15,22".
                sDSDuyet &= If(sDSDuyet.Length > 0, ",", "") & dr("mathanhtoanct").ToString
            Next

            Dim aLog As String()
            ' Element 1 of the result is the log text. The slash-delimited list names the fields
            ' passed as the field-list argument.
            aLog = GetChanges(tblChanges, "Thay đổi xác nhận thuốc sử dụng trong điều trị vết thương tái phát của makcb " & makcb & ":", "/makcb/mathanhtoan/mathanhtoanct/mahh/maview/tenhh/")

            ' The select limits the write-back to the key and the two flag columns, for the
            ' changed lines only.
            If CnDLServer(tblChanges, "Select mathanhtoanct,thocdtvttaiphat,vattutaisudung From thanhtoanct Where mathanhtoanct In(" & sDSDuyet & ")", DL.Thuoc, "", sDSDuyet, True) Then
                ' AcceptChanges runs only after a successful write, so a failed save leaves the
                ' rows pending and they are sent again on the next save.
                tblChiTiet.AcceptChanges()
                If aLog(1).Length > 0 Then LuuVetNguoiDung(DuLieuLV.ThayDoi, aLog(1), Me.Name, 0, "")
            Else
                MsgBox("Chương trình gặp lỗi trong lúc thay đổi xác nhận thuốc sử dụng trong điều trị vết thương tái phát của makcb " & makcb, MsgBoxStyle.OkOnly, "Thông báo", Nothing, 0)
            End If
        End If

        ' Edit mode is left whether the save succeeded, failed or had nothing to send.
        btnSave.Enabled = False
        btnEdit.Enabled = True
        btnClose.Enabled = True
        dtgchitiet.ReadOnly = True
        DinhDangLuoi(dtgchitiet, tblChiTiet, sDDThuoc_, 0, "dgvc", False, False, False)

    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboSoPhieu_ValueChanged(sender As Object, e As LrComboBoxValueChangedEventArgs) Handles cboSoPhieu.ValueChanged
        ' A cleared selection empties the grid rather than leaving the previous slip's lines
        ' showing.
        If Me.cboSoPhieu.SelectedItem Is Nothing Then
            tblChiTiet = Nothing
            dtgchitiet.DataSource = tblChiTiet
            Return
        End If

        ' SelectedIndex is zero-based, so the third of five slips shows as "3/5".
        Me.lblDemPhieu.Text = Me.cboSoPhieu.SelectedIndex(LrComboBoxChangedType.GiaTri) + 1 & "/" & Me.tblPhieu.Rows.Count

        Me.Cursor = Cursors.WaitCursor
        Dim sLoi As String = ""
        ' sLoi is filled by the call when loading fails.
        tblChiTiet = duLieuLamViec_.StoredToDatatable("spgetthanhtoanctthuoc", sLoi,
                                                                New Object() {
                                                                            "mathanhtoan", SqlDbType.Int, Me.cboSoPhieu.SelectedValue})

        ' On failure the grid keeps its previous data source, and only the error is shown.
        If IsNothing(Me.tblChiTiet) OrElse sLoi <> "" Then
            ThongBao.Hien(52220, sLoi)
            Me.Cursor = Cursors.Default
            Return
        End If

        ' The format is applied before binding, and DataSource is then set to the new table.
        DinhDangLuoi(dtgchitiet, tblChiTiet, sDDThuoc_, 0, "dgvc", False, False, False)
        Me.dtgchitiet.DataSource = Me.tblChiTiet

        Me.Cursor = Cursors.Default
    End Sub

End Class
