Imports LrComponents
Imports LrComponents.CommonForms
Imports LrHelperCore
Imports LrSystemCore
Imports XmlData
Imports LrHelpers
Imports LrHelpers.LrHelpers
Imports LrSystemCore.ModSystem.GiapSys

Partial Public Class frmXuatXML
    Inherits Form

    ''' <summary>
    ''' Each step writes its error into msg and exits, so controls filled by earlier steps keep
    ''' their new data.
    ''' </summary>
    Private Sub DoGetData(Optional ByVal data As Datas = Datas.TatCa, Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")
        If Datas.DanhMuc.IsSetBitOf(data) Then
            Dim tbTemp As DataTable = Nothing
            Dim val As Object = Nothing

            tbTemp = CommonComponents.ExEnum(Of LoaiNgayLocBNs).ToDataTable()
            val = cboLoaiNgay.SelectedValue
            cboLoaiNgay.DataSource = tbTemp
            ' The old choice is put back. If the new table lacks it, NgayThanhToan is chosen.
            cboLoaiNgay.SelectedValue = val
            If cboLoaiNgay.SelectedRow Is Nothing Then cboLoaiNgay.SelectedValue = LoaiNgayLocBNs.NgayThanhToan.IntVal

            tbTemp = Database.LayBangTheoTen(TbNames.dmkk, msg, "maloaikk IN (2, 4)")
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi nạp danh mục khoa: " & msg
                Exit Sub
            Else
                ' Copy gives the control its own table rather than the one LayBangTheoTen
                ' returned.
                tbTemp = tbTemp.Copy
            End If
            mtsKhoa.DataSource = tbTemp
            ' Every reload selects all departments, replacing the earlier selection.
            mtsKhoa.SelectAll()

            tbTemp = Database.StoredToDatatable("getdmdoituong", msg)
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi nạp danh mục đối tượng: " & msg
                Exit Sub
            End If
            Dim bhytCol = New DataColumn("bhyt", GetType(Boolean))
            tbTemp.Columns.Add(bhytCol)
            For Each r As DataRow In tbTemp.Rows
                Dim str As String = r("thietlapdoituong").ToString
                ' Braces make the test match whole items. "1/3" becomes "{1}, {3}" and so is BHYT.
                ' "11/3" becomes "{11}, {3}" and is not.
                str = "{" & str.Replace("/", "}, {") & "}"
                r("bhyt") = str.Contains("{1}")
            Next
            Dim rows() As DataRow = tbTemp.AsEnumerable.
                                        Where(Function(r) iCpXuatXMLChoBNVienPhi = 1 OrElse CBool(r("bhyt"))).ToArray
            If rows.Count = 0 Then
                ' Clone keeps the columns when no row is left, so the control still binds to the
                ' same schema.
                tbTemp = tbTemp.Clone()
            Else
                tbTemp = rows.CopyToDataTable()
            End If

            mtsDoiTuong.DataSource = tbTemp
            ' With every object listed, only the BHYT ones are preselected, as a ", " list of
            ' madoituong.
            If iCpXuatXMLChoBNVienPhi = 1 Then
                Dim rows_t() As DataRow = tbTemp.AsEnumerable.
                                        Where(Function(r) CBool(r("bhyt"))).ToArray
                If rows_t.Count = 0 Then
                    mtsDoiTuong.SelectedString = ""
                Else
                    mtsDoiTuong.SelectedString = rows_t.Select(Function(r) r("madoituong").ToString).ToArray.StrJoin(", ")
                End If

            Else
                mtsDoiTuong.SelectAll()
            End If

            tbTemp = Database.LayBangTheoTen(TbNames.dmdangdieutri, msg)
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi nạp danh mục dạng điều trị: " & msg
                Exit Sub
            Else
                tbTemp = tbTemp.Copy
            End If
            mtsDangDT.DataSource = tbTemp
            mtsDangDT.SelectAll()

            tbTemp = Database.LayBangTheoTen(TbNames.dmnoicapthe, msg)
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi nạp danh mục nơi cấp thẻ: " & msg
                Exit Sub
            Else
                tbTemp = tbTemp.Copy
            End If
            mtsNoiCapThe.DataSource = tbTemp
            mtsNoiCapThe.SelectAll()

            tbTemp = Database.LayBangTheoTen(TbNames.dmthe, msg)
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi nạp danh mục thẻ: " & msg
                Exit Sub
            Else
                tbTemp = tbTemp.Copy
            End If
            mtsMaThe.DataSource = tbTemp
            mtsMaThe.SelectAll()

            tbTemp = Database.LayBangTheoTen(TbNames.dmtuyendangky, msg)
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi nạp danh mục tuyến đăng ký: " & msg
                Exit Sub
            Else
                tbTemp = tbTemp.Copy
            End If
            mtsTuyenDangKy.DataSource = tbTemp
            mtsTuyenDangKy.SelectAll()

            tbTemp = New DataTable
            tbTemp.Columns.Add(New DataColumn("val", GetType(Integer)))
            tbTemp.Columns.Add(New DataColumn("txt", GetType(String)))
            ' Values 1 and 2 are the codes the ds_tt choice below reads from SelectedString.
            Dim dr = tbTemp.NewRow
            dr("val") = 1
            dr("txt") = "Chưa thanh toán"
            tbTemp.Rows.Add(dr)
            dr = tbTemp.NewRow
            dr("val") = 2
            dr("txt") = "Đã thanh toán"
            tbTemp.Rows.Add(dr)
            mtsThanhToan.DataSource = tbTemp

            tbTemp = LrSystemCore.ExEnum(Of LrHelperCore.TrangThaiXmls).ToDataTable
            mtsXML.DataSource = tbTemp

            tbTemp = LrSystemCore.ExEnum(Of LoaiXmls).ToDataTable
            mtsLoaiXML.DataSource = tbTemp

            Dim sw = Stopwatch.StartNew()

            Dim msgA As String = ""
            If Not XmlData.XmlDataHelper.VerifyRegistration(False, True, msgA) Then
                ' _bakRowFilter keeps this registration filter. With XuatTestXML3176 on, "intval
                ' IN (4, 5)" is added with AND. After a failed check the combined filter keeps no
                ' rows.
                mtsLoaiXML.RowFilter = "intval <> 4 AND intval <> 5"
            Else
                mtsLoaiXML.RowFilter = ""

            End If

            _bakRowFilter = mtsLoaiXML.RowFilter

            If XmlConfigs.XuatTestXML3176 Then
                mtsLoaiXML.RowFilter = _bakRowFilter & If(_bakRowFilter.IsNullOrEmpty, "", " AND ") & "intval IN (4, 5)"
            End If

            sw.Stop()
            ' The timing goes only to the console.
            Console.WriteLine("Kiểm tra đăng kí XML 130. Time: " & sw.ElapsedMilliseconds.ToString("N2") & "ms")


            tbTemp = LrSystemCore.ExEnum(Of LoaiCTXml2076s).ToDataTable
            mtsChonCT2076.DataSource = tbTemp
        End If
        If Datas.DanhSachBenhNhan.IsSetBitOf(data) Then
            Dim tbBN As DataTable = Nothing
            Dim ds_tt As LrHelperCore.GetDsBnThanhToans
            ' "1" gives ChuaThanhToan and "2" gives DaThanhToan. Anything else, such as "1, 2" or
            ' an empty selection, gives KoKiemTra.
            ds_tt = If(mtsThanhToan.SelectedString = "1", LrHelperCore.GetDsBnThanhToans.ChuaThanhToan,
                       If(mtsThanhToan.SelectedString = "2", LrHelperCore.GetDsBnThanhToans.DaThanhToan,
                          LrHelperCore.GetDsBnThanhToans.KoKiemTra))
            If rbbXuatTheoMaKCB.Checked Then
                Dim lstKCB As String = rtxtMaKCB.Text.Trim()
                If lstKCB.IsNullOrEmpty Then
                    msg = "Bạn chưa nhập danh sách Mã KCB của bệnh nhân."
                    Exit Sub
                End If
                Dim lstMa() As String = Nothing
                ' If the text contains "select" or "exec" anywhere, in any case, it is run as a
                ' statement. The result must have a makcb column.
                If lstKCB.ToLower.Contains("select") OrElse lstKCB.ToLower.Contains("exec") Then
                    Dim tb As DataTable
                    tb = Database.LayBangDL(lstKCB, msg)
                    If Not msg.IsNullOrEmpty OrElse tb Is Nothing Then
                        msg = "Lỗi khi thực thi lệnh để lấy danh sách bệnh nhân: " & msg.IsNullOrEmpty("Dữ liệu Nothing.")
                        Exit Sub
                    Else

                        If tb.Columns.Contains("makcb") = False Then
                            msg = "Câu lệnh lấy danh sách bệnh nhân bắt buộc phải trả ra bảng có cột makcb."
                            Exit Sub
                        Else
                            lstMa = tb.AsEnumerable.
                                Select(Function(r) r("makcb").ToString).ToArray
                        End If
                    End If
                Else
                    lstMa = lstKCB.Split(New String() {" ", ",", ".", ";", "|", "#", vbLf, vbCr},
                                                 StringSplitOptions.RemoveEmptyEntries)

                    Dim year As String = Now.ToString("yy")
                    For i As Integer = 0 To lstMa.Length - 1
                        Dim s As String = lstMa(i)

                        ' Nếu mã KCB chỉ có 8 ký số, tự động điền thêm năm hiện tại vào đầu
                        If s.Length <= 8 Then
                            ' A short code is first left-padded with zeros to 8 digits. For
                            ' example, "1234" becomes the two-digit year followed by "00001234".
                            ' Longer codes stay as typed.
                            lstMa(i) = year & s.PadLeft(8, "0"c)
                        End If
                    Next
                End If
                ' The codes go to the procedure as one ", " separated list in makcbs.
                lstKCB = lstMa.StrJoin(", ")

                Dim excsql As String = ""
                If _hasMaCsChuaDuyetCap.Contains(LrSystemCore.ModThietLap.sMaCoSoKCB) Then
                    ' The statement is sent only for facilities in _hasMaCsChuaDuyetCap. Its
                    ' parameter is 1 or 0 from the check box.
                    excsql = "EXEC spupdatedsbnxuatxml_bt @bobnchuaduyetcap = " & If(chkBoChuaDuyetCap.Checked, "1", "0")
                End If

                ' loaixmlxuat is DBNull unless the types are partly selected. napcheckin130 is
                ' true when the selection text contains the text of Xml130CheckIn's integer value.
                tbBN = Database.StoredToDatatable(ProcNames.spgetdsbenhnhanmakcbxml, msg,
                                      "makcbs", SqlDbType.NVarChar, lstKCB,
                                      "loaixmlxuat", SqlDbType.NVarChar, If(mtsLoaiXML.IsIntermediateSelect, mtsLoaiXML.SelectedString, DBNull.Value),
                                      "napcheckin130", SqlDbType.Bit, mtsLoaiXML.SelectedString.Contains(LoaiXmls.Xml130CheckIn.IntVal.ToString),
                                      "excsql", SqlDbType.NVarChar, excsql
                                      )
                If Not msg.IsNullOrEmpty Then
                    msg = "Lỗi khi nạp danh sách bệnh nhân: " & msg
                    Exit Sub
                End If
                Dim dsMaDoiTuong As String = mtsDoiTuong.DataSource.AsEnumerable.
                                                Where(Function(r) r("bhyt") = True).
                                                Select(Function(r) r("madoituong").ToString).
                                                ToArray.StrJoin(", ")

                Dim rows As DataRow() = Nothing
                If chkXuatXMLVienPhi.Visible AndAlso chkXuatXMLVienPhi.Checked Then
                    rows = tbBN.Rows.Cast(Of DataRow).ToArray
                Else
                    ' Rows are kept only for BHYT objects unless the hospital-fee box is visible
                    ' and ticked. "-999" stands in for an empty list so the filter expression
                    ' stays well-formed.
                    rows = tbBN.Select("madoituong IN (" & dsMaDoiTuong.IsNullOrEmpty("-999") & ")")
                End If

                If rows.Count = 0 Then
                    tbBN = tbBN.Clone
                Else
                    tbBN = rows.CopyToDataTable()
                End If
            Else
                Dim truRa() As String = Nothing
                Dim truRa0 As String = rtxtTruRa.Text
                ' The exclusion list is read the same way as the code list in by-code mode. Empty
                ' text gives an empty array, so makcbexc is "".
                If truRa0.ToLower.Contains("select") OrElse truRa0.ToLower.Contains("exec") Then
                    Dim tb As DataTable = Database.LayBangDL(truRa0, msg)
                    If Not msg.IsNullOrEmpty OrElse tb Is Nothing Then
                        msg = "Lỗi khi thực thi lệnh để lấy danh sách bệnh nhân trừ ra: " & msg.IsNullOrEmpty("Dữ liệu Nothing.")
                        Exit Sub
                    Else
                        If tb.Columns.Contains("makcb") = False Then
                            msg = "Câu lệnh lấy danh sách bệnh nhân trừ ra bắt buộc phải trả ra bảng có cột makcb."
                            Exit Sub
                        Else
                            truRa = tb.AsEnumerable.
                                Select(Function(r) r("makcb").ToString).ToArray
                        End If
                    End If
                Else
                    truRa = truRa0.Split(New String() {" ", ",", ".", ";", "|", "#", vbLf, vbCr},
                                         StringSplitOptions.RemoveEmptyEntries)

                    Dim year As String = Now.ToString("yy")

                    For i As Integer = 0 To truRa.Length - 1
                        Dim s As String = truRa(i)

                        ' Nếu mã KCB chỉ có 8 ký số, tự động điền thêm năm hiện tại vào đầu
                        If s.Length <= 8 Then
                            truRa(i) = year & s.PadLeft(8, "0"c)
                        End If
                    Next
                End If
                truRa0 = truRa.StrJoin(", ")

                Dim rows() As DataRow = mtsDoiTuong.SelectedRows
                Dim dsBN As String = ""
                Dim lNgay As GetDsBnLoaiNgays
                ' With no object selected, every eligible object is sent. Either way, non-BHYT
                ' objects are dropped unless iCpXuatXMLChoBNVienPhi is 1.
                If rows.Count = 0 Then
                    dsBN = mtsDoiTuong.DataSource.AsEnumerable.
                    Where(Function(r) iCpXuatXMLChoBNVienPhi = 1 OrElse
                              r("bhyt") = True).
                    Select(Function(r) r("madoituong").ToString).ToArray.StrJoin(", ")
                Else
                    dsBN = rows.
                        Where(Function(r) iCpXuatXMLChoBNVienPhi = 1 OrElse
                                  r("bhyt") = True).
                        Select(Function(r) r("madoituong").ToString).ToArray.StrJoin(", ")
                End If

                Select Case CType(cboLoaiNgay.SelectedValue, LoaiNgayLocBNs)
                    Case LoaiNgayLocBNs.NgayDangKy
                        lNgay = GetDsBnLoaiNgays.NgayDangKy
                    Case LoaiNgayLocBNs.NgayRaVien
                        lNgay = GetDsBnLoaiNgays.NgayRaVien
                    Case LoaiNgayLocBNs.NgayTheoDangDieuTri
                        lNgay = GetDsBnLoaiNgays.NgayXmlTheoDangDT
                    ' Any other value, NgayThanhToan included, filters by payment date.
                    Case Else
                        lNgay = GetDsBnLoaiNgays.NgayThanhToan
                End Select
                Dim excsql As String = ""
                If _hasMaCsChuaDuyetCap.Contains(LrSystemCore.ModThietLap.sMaCoSoKCB) Then
                    excsql = "EXEC spupdatedsbnxuatxml_bt @bobnchuaduyetcap = " & If(chkBoChuaDuyetCap.Checked, "1", "0")
                End If

                ' dakiemphoi is either DBNull or True, and never False.
                Dim loaiBnKienPhoi As Object = DBNull.Value
                If _hasMaCsKCBKiemPhoi.Contains(LrSystemCore.ModThietLap.sMaCoSoKCB) Then
                    If chkLoaiBnChuaKiemPhoi.Visible AndAlso chkLoaiBnChuaKiemPhoi.Checked Then
                        loaiBnKienPhoi = True
                    End If
                End If

                ' An all-selected filter sends an empty string. trangthaixml is DBNull when all or
                ' none of it is selected.
                tbBN = Database.StoredToDatatable(ProcNames.spgetdsbenhnhanxml, msg,
                                    "tungay", SqlDbType.DateTime, uctTuNgay.Value,
                                    "denngay", SqlDbType.DateTime, uctDenNgay.Value,
                                    "loaingay", SqlDbType.Int, lNgay.IntVal,
                                    "makhoas", SqlDbType.NVarChar, If(mtsKhoa.IsSelectedAll, String.Empty, mtsKhoa.SelectedString),
                                    "madoituong", SqlDbType.NVarChar, dsBN,
                                    "dangdieutri", SqlDbType.NVarChar, If(mtsDangDT.IsSelectedAll, String.Empty, mtsDangDT.SelectedString),
                                    "thanhtoan", SqlDbType.Int, ds_tt.IntVal,
                                    "manoicapthe", SqlDbType.NVarChar, If((mtsNoiCapThe.Visible AndAlso mtsNoiCapThe.IsSelectedAll = False), mtsNoiCapThe.SelectedString, String.Empty),
                                    "mathe", SqlDbType.NVarChar, If((mtsMaThe.Visible AndAlso mtsMaThe.IsSelectedAll = False), mtsMaThe.SelectedString, String.Empty),
                                    "matuyendangky", SqlDbType.NVarChar, If((mtsTuyenDangKy.Visible AndAlso mtsTuyenDangKy.IsSelectedAll = False), mtsTuyenDangKy.SelectedString, String.Empty),
                                    "trangthaixml", SqlDbType.NVarChar, If((mtsXML.Visible AndAlso (mtsXML.IsUnSelectedAll = False) AndAlso mtsXML.IsSelectedAll = False), mtsXML.SelectedString, DBNull.Value),
                                    "dakiemphoi", SqlDbType.Bit, loaiBnKienPhoi,
                                    "makcbexc", SqlDbType.NVarChar, truRa0,
                                    "excsql", SqlDbType.NVarChar, excsql,
                                    "loaixmlxuat", SqlDbType.NVarChar, mtsLoaiXML.SelectedString,
                                    "napcheckin130", SqlDbType.Bit, mtsLoaiXML.SelectedString.Contains(LoaiXmls.Xml130CheckIn.IntVal.ToString)
                                      )

                If Not msg.IsNullOrEmpty Then
                    ' Unlike the other steps, this error is returned without a prefix.
                    Exit Sub
                End If

                ' Now is read once, so every row is measured against the same moment.
                Dim ds As Date = Now
                Dim dsMaDoiTuong As String = mtsDoiTuong.DataSource.AsEnumerable.
                                                Where(Function(r) r("bhyt") = True).
                                                Select(Function(r) r("madoituong").ToString).
                                                ToArray.StrJoin(", ")

                Dim rowsBN() As DataRow = Nothing
                If chkXuatXMLVienPhi.Visible AndAlso chkXuatXMLVienPhi.Checked Then
                    rowsBN = tbBN.Rows.Cast(Of DataRow).ToArray
                Else
                    rowsBN = tbBN.Select("madoituong IN (" & dsMaDoiTuong.IsNullOrEmpty("-999") & ")")
                End If

                tbBN = If(rowsBN.Count = 0, tbBN.Clone, rowsBN.CopyToDataTable)

                Dim _hasNotNapTrocoso As New HashSet(Of String)({"38289"})
                If Not _hasNotNapTrocoso.Contains(LrSystemCore.ModThietLap.sMaCoSoKCB) Then
                    rowsBN = tbBN.AsEnumerable.
                                            Where(Function(r)
                                                      ' Only whole days count. With SoNgayNapBenhNhanTT 3,
                                                      ' a patient paid 2 days 23 hours ago gives Days = 2
                                                      ' and is left out until a later load.
                                                      Return (ds - CDate(r("ngaythanhtoan"))).Days >= XmlConfigs.SoNgayNapBenhNhanTT
                                                  End Function).
                                            ToArray
                    tbBN = If(rowsBN.Count = 0, tbBN.Clone, rowsBN.CopyToDataTable)
                End If
            End If

            ' The list is replaced only when every step succeeded. Any earlier Exit Sub keeps the
            ' previous list on screen.
            SrcDanhSachBN = tbBN
        End If

    End Sub

End Class
