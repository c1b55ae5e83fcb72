' Saves the cost rows of a form's detail grid and the header record they belong to. LuuChiPhi
' takes one DataRow. Rows flagged ladichvu are mirrored into a ThanhToanXaCt detail row and
' committed through duLieuLamViec_, while other rows go to the spduocxuatxathanhtoanxa procedure
' with their new and original values. Each save that gets past loading and the procedure call
' writes an audit entry. LuuPhieu saves the header through LuuDortalorPhieu and then has the
' database recompute its amounts, and ValidateDataRow checks a row's required grid columns.
' LuuChiPhi throws until the header exists, so the header must be saved before any cost row.
Imports LrSystemCore, LrHelperCore

Partial Public Class frmThanhToanXa
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Returns True only when msg ends up empty. Failures put text in msg and return False, either
   ''' through Exit Function, which yields the Boolean default, or at the end. A Nothing row or a
   ''' missing header throws instead.
   ''' </summary>
   Protected Friend Function LuuChiPhi(rChiPhi As DataRow, Optional ByRef msg As String = "") As Boolean
      If rChiPhi Is Nothing Then Throw New Exception("DataRow chi phí không được phép Nothing.")
      If _rDortalorPhieu Is Nothing OrElse MaThanhToanXa = Integer.MinValue Then Throw New Exception("Cuống phiếu thanh toán xã chưa được tạo.")
      ' An unchanged row has nothing to save, so the result only reflects msg as passed in. A
      ' successful save calls AcceptChanges, so a second call on the same row does nothing.
      If rChiPhi.RowState = DataRowState.Unchanged Then Return IsNullOrEmpty(msg)
      ' A null mathanhtoanxa marks a row not yet tied to the header. It is stamped with the header
      ' key, the SoPhieu value and the uctNgayLap date, and with the group fields shown in the
      ' grid.
      If IsDBNull(rChiPhi("mathanhtoanxa")) Then
         ' The first content row of this row's group in grgChiTiet supplies makhoangr, maloaik and
         ' tenkhoan.
         Dim rGroup = grgChiTiet.GetGroupByRow(rChiPhi, False).FirstContentRow

         rChiPhi("mathanhtoanxa") = MaThanhToanXa
         rChiPhi("sophieu") = SoPhieu
         rChiPhi("ngay") = uctNgayLap.Value
         rChiPhi("makhoan") = rGroup("makhoangr")
         rChiPhi("maloaik") = rGroup("maloaik")
         rChiPhi("tenkhoan") = rGroup("tenkhoan")
         ' An empty quantity defaults to 1.
         If IsDBNull(rChiPhi("soluong")) Then rChiPhi("soluong") = 1
      End If

      Dim dtChiTiet As DataTable = Nothing, rChiTiet As DataRow = Nothing
      Dim sNoiDungLuuVet As String = ""

      If rChiPhi("ladichvu") Then
         ' Loads the detail table filtered by the row's mathanhtoanxact. A null key is replaced
         ' with Long.MinValue in the filter.
         dtChiTiet = duLieuLamViec_.LayBangTheoTen(TbNames.ThanhToanXaCt, msg, "mathanhtoanxact = " & IsDBNull(rChiPhi("mathanhtoanxact"), Long.MinValue), False, True, "", "")
         ' A Nothing table or any message stops the save before anything is written or logged.
         If dtChiTiet Is Nothing OrElse Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp dữ liệu chi phí: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.") : Exit Function
      End If

      If rChiPhi("ladichvu") Then
         ' With no matching detail row, a new one is added. It is keyed by the row's existing
         ' mathanhtoanxact or by a fresh key from fSinhMa, and that key is written back to rChiPhi
         ' so the next save loads the same detail row.
         If dtChiTiet.Rows.Count = 0 Then
            rChiTiet = dtChiTiet.NewRow
            dtChiTiet.Rows.Add(rChiTiet)

            rChiTiet("mathanhtoanxact") = IsDBNull(rChiPhi("mathanhtoanxact"), fSinhMa(TbNames.ThanhToanXaCt, "mathanhtoanxact", "", "", "", False, False, "", ""))
            rChiTiet("soluong") = rChiPhi("soluong")
            rChiTiet("ailam") = AiLam()

            rChiPhi("mathanhtoanxact") = rChiTiet("mathanhtoanxact")
            CopyDataTo(rChiPhi, rChiTiet, "mathanhtoanxa", Nothing)
         Else
            rChiTiet = dtChiTiet.Rows(0)
         End If

         ' The shared columns are copied on every save, so edits to the grid row reach the detail
         ' row, and thanhtien is then recomputed there.
         CopyDataTo(rChiPhi, rChiTiet, "makhoan, mahh, tyle, dongia, thanhtien, ladichvu, ghichu", Nothing)

         rChiTiet("soluong") = rChiPhi("soluong")
         ' For example, soluong 2, dongia 50000 and tyle 80 give 2*50000*80/100 = 80000. Without
         ' the flag the amount would be 2*50000 = 100000.
         rChiTiet("thanhtien") = If(rChiTiet("ladichvu"),
                                    rChiTiet("soluong") * rChiTiet("dongia") * rChiTiet("tyle") / 100, rChiTiet("soluong") * rChiTiet("dongia"))
         rChiPhi("soluong") = rChiTiet("soluong")
      Else
         ' Non-service rows are saved directly by the stored procedure. An added row is sent with
         ' state 1 and only its current values.
         If rChiPhi.RowState = DataRowState.Added Then
            ' handung is sent as dd/MM/yyyy text when it is not empty, otherwise unchanged. sOut
            ' and oOut are output parameters of size 4000.
            Dim aResult As Object() = duLieuLamViec_.StoredExecReturn("spduocxuatxathanhtoanxa", msg,
                                                          New String() {"sOut", "4000", "oOut", "4000"},
                                                          "mathanhtoanxa", SqlDbType.Int, MaThanhToanXa,
                                                          "ngay", SqlDbType.DateTime, _rDortalorPhieu("ngay"),
                                                          "mahh", SqlDbType.Int, rChiPhi("mahh"),
                                                          "makkx", SqlDbType.Int, _rDortalorPhieu("matuyenduoi"),
                                                          "makhoan", SqlDbType.Int, rChiPhi("makhoan"),
                                                          "soluong", SqlDbType.Decimal, rChiPhi("soluong"),
                                                          "dongia", SqlDbType.Decimal, rChiPhi("dongia"),
                                                          "losx", SqlDbType.NVarChar, rChiPhi("losx"),
                                                          "handung", SqlDbType.NVarChar, If(Not IsNullOrEmpty(rChiPhi("handung")), CDate(rChiPhi("handung")).ToString("dd/MM/yyyy"), rChiPhi("handung")),
                                                          "ailam", SqlDbType.NVarChar, rChiPhi("ailam"),
                                                          "ghichu", SqlDbType.NVarChar, rChiPhi("ghichu"),
                                                          "state", SqlDbType.Int, 1,
                                                          "sOut", SqlDbType.NVarChar, "",
                                                          "oOut", SqlDbType.NVarChar, "")
            ' An error can come back through msg or as text in the first element of the returned
            ' array. Either one exits before logging.
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi lưu chi phí: " & msg : Exit Function
            If aResult IsNot Nothing AndAlso IsNullOrEmpty(aResult(0).ToString) = False Then msg = "Lỗi khi lưu chi phí: " & aResult(0).ToString : Exit Function
         ElseIf rChiPhi.RowState = DataRowState.Modified Then
            ' A modified row is sent with state 0, and each field is paired with its Original
            ' version in the matching cu parameter.
            Dim aResult As Object() = duLieuLamViec_.StoredExecReturn("spduocxuatxathanhtoanxa", msg,
                                                          New String() {"sOut", "4000", "oOut", "4000"},
                                                          "mathanhtoanxa", SqlDbType.Int, MaThanhToanXa,
                                                          "ngay", SqlDbType.DateTime, _rDortalorPhieu("ngay"),
                                                          "mahh", SqlDbType.Int, rChiPhi("mahh"),
                                                          "mahhcu", SqlDbType.Int, rChiPhi("mahh", DataRowVersion.Original),
                                                          "makkx", SqlDbType.Int, _rDortalorPhieu("matuyenduoi"),
                                                          "makhoan", SqlDbType.Int, rChiPhi("makhoan"),
                                                          "makhoancu", SqlDbType.Int, rChiPhi("makhoan", DataRowVersion.Original),
                                                          "soluong", SqlDbType.Decimal, rChiPhi("soluong"),
                                                          "soluongcu", SqlDbType.Decimal, rChiPhi("soluong", DataRowVersion.Original),
                                                          "dongia", SqlDbType.Decimal, rChiPhi("dongia"),
                                                          "dongiacu", SqlDbType.Decimal, rChiPhi("dongia", DataRowVersion.Original),
                                                          "losx", SqlDbType.NVarChar, rChiPhi("losx"),
                                                          "losxcu", SqlDbType.NVarChar, rChiPhi("losx", DataRowVersion.Original),
                                                          "handung", SqlDbType.NVarChar, If(Not IsNullOrEmpty(rChiPhi("handung")), CDate(rChiPhi("handung")).ToString("dd/MM/yyyy"), rChiPhi("handung")),
                                                          "handungcu", SqlDbType.NVarChar, rChiPhi("handung", DataRowVersion.Original),
                                                          "ailam", SqlDbType.NVarChar, rChiPhi("ailam"),
                                                          "ailamcu", SqlDbType.NVarChar, rChiPhi("ailam", DataRowVersion.Original),
                                                          "ghichu", SqlDbType.NVarChar, rChiPhi("ghichu"),
                                                          "ghichucu", SqlDbType.NVarChar, rChiPhi("ghichu", DataRowVersion.Original),
                                                          "state", SqlDbType.Int, 0,
                                                          "sOut", SqlDbType.NVarChar, "",
                                                          "oOut", SqlDbType.NVarChar, "")
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi lưu chi phí: " & msg : Exit Function
            If aResult IsNot Nothing AndAlso IsNullOrEmpty(aResult(0).ToString) = False Then msg = "Lỗi khi lưu chi phí: " & aResult(0).ToString : Exit Function
         End If
      End If

      ' The audit text is built while RowState and the Original versions still hold the pre-save
      ' values, since the AcceptChanges below would erase them.
      sNoiDungLuuVet = (If(rChiPhi.RowState = DataRowState.Added, "Thêm", "Sửa") & " chi phí [" & rChiPhi("tenhh").ToString &
                    "] (MaThanhToanXa: " & rChiPhi("mathanhtoanxa").ToString &
                    "; MaThanhToanXaCt = " & rChiPhi("mathanhtoanxact").ToString &
                    "; MaView: " & rChiPhi("maview").ToString &
                    "; MaHH: " & rChiPhi("mahh").ToString &
                    ") trên phiếu thanh toán xã {" & SoPhieu & "}.")
      ' For edits, the old item is listed only when mahh changed. The old quantity, price, rate
      ' and amount appear only for edits, each followed by the new value.
      sNoiDungLuuVet &= vbCrLf & If(rChiPhi.RowState = DataRowState.Added OrElse rChiPhi("mahh", DataRowVersion.Original).Equals(rChiPhi("mahh")), "", "Chi phí cũ: [" & rChiPhi("tenhh", DataRowVersion.Original).ToString & "] (" & "MaView: " & rChiPhi("maview", DataRowVersion.Original) & "; MaHH: " & rChiPhi("mahh", DataRowVersion.Original) & "); ") &
If(rChiPhi.RowState = DataRowState.Added, "", "Số lượng cũ: " & FormatNumber(rChiPhi("soluong", DataRowVersion.Original), iDinhDangSoLuong_, 0, True) & " - ") & "Số lượng mới: " & FormatNumber(rChiPhi("soluong"), iDinhDangSoLuong_, 0, True) & "; " &
If(rChiPhi.RowState = DataRowState.Added, "", "Đơn giá cũ: " & FormatNumber(rChiPhi("dongia", DataRowVersion.Original), iDinhDangGia_, 0, True) & " - ") & "Đơn giá mới: " & FormatNumber(rChiPhi("dongia"), iDinhDangGia_, 0, False) & "; " &
If(rChiPhi.RowState = DataRowState.Added, "", "Tỷ lệ cũ: " & FormatNumber(rChiPhi("tyle", DataRowVersion.Original), iDinhDangGia_, 0, True) & " - ") & "Tỷ lệ mới: " & FormatNumber(rChiPhi("tyle"), iDinhDangGia_, 0, False) & "; " &
If(rChiPhi.RowState = DataRowState.Added, "", "Thành tiền cũ: " & FormatNumber(rChiPhi("thanhtien", DataRowVersion.Original), iDinhDangGia_, 0, True) & " - ") & "Thành tiền mới: " & FormatNumber(rChiPhi("thanhtien"), iDinhDangGia_, 0, False)

      ' Only service rows have their detail table committed, and this happens after the log text
      ' is built.
      If rChiPhi("ladichvu") Then duLieuLamViec_.CNDatatable(dtChiTiet, TbNames.ThanhToanXaCt, msg, True)

      ' The outcome is appended and the entry is recorded whether the commit succeeded or failed.
      sNoiDungLuuVet &= vbCrLf & If(IsNullOrEmpty(msg), "thành công.", "thất bại. Lỗi: " & msg)
      ModQuavoVia.LuuVetNguoiDung(DuLieuLV.NghiepVuGhi, sNoiDungLuuVet, KeyLuuVet, 0L, "")

      ' AcceptChanges runs only on success, so a failed row keeps its RowState and Original values
      ' for a later retry.
      If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi lưu dữ liệu chi phí: " & msg Else rChiPhi.AcceptChanges()
      Return IsNullOrEmpty(msg)
   End Function

   ''' <summary>
   ''' Saves the header and recalculates its totals, and returns True when msg stays empty.
   ''' </summary>
   Protected Friend Function LuuPhieu(Optional chiThanhToan As Boolean = False, Optional ByRef msg As String = "") As Boolean
      ' The wait cursor is restored at Thoat on every path, including the early GoTo exits.
      SetCursor(Cursors.WaitCursor)

      ' msg is cleared so that leftover text from the caller does not count as a failure.
      msg = ""

      ' Date.MinValue is treated as no date entered, and focus moves to the date control.
      If uctNgayLap.Value = Date.MinValue Then
         msg = "Ngày lập phiếu không được phép để trống." : uctNgayLap.Focus() : GoTo Thoat
      End If

      ' The header is saved first, and if that fails the recalculation is skipped.
      LuuDortalorPhieu(chiThanhToan, False, msg)
      If Not IsNullOrEmpty(msg) Then GoTo Thoat

      ' Recomputes the header's amounts for MaThanhToanXa with updatechitiet set to True. It runs
      ' only after the header save succeeds.
      duLieuLamViec_.StoredExec("spupdatetienthanhtoanxa", msg, "mathanhtoanxa", SqlDbType.Int, MaThanhToanXa, "updatechitiet", SqlDbType.Bit, True)
      If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi tính tiền: " & msg
Thoat:
      SetCursor(Cursors.Default)
      Return IsNullOrEmpty(msg)
   End Function

   Protected Friend Function ValidateDataRow(rChiPhi As DataRow, Optional ByRef msg As String = "") As Boolean
      ' The grid row is matched by reference between its Tag and the DataRow. If the row is not
      ' displayed the result is Nothing, and only msg is set.
      Dim rGrouped = dtgChiTiet.Rows.Cast(Of DataGridViewRow).Where(Function(row) DirectCast(row.Tag, DataRow) Is rChiPhi).FirstOrDefault

      ' The columns are checked in this order. The loop stops at the first empty one, so msg names
      ' a single field, and a DBNull value counts as empty because its ToString is "".
      For Each col As DataGridViewColumn In New DataGridViewColumn() {dtcMaHH, dtcTenHH, dtcSoLuong, dtcDonGia, dtcTyLe}
         If rChiPhi(col.DataPropertyName).ToString = "" Then
            ' The field is named by its ToolTipText, falling back to HeaderText, and the grid's
            ' current cell moves to that column.
            msg = "[" & Coalesce(col.ToolTipText, col.HeaderText) & "] không được phép để trống."
            If rGrouped IsNot Nothing Then dtgChiTiet.CurrentCell = rGrouped.Cells(col.Index)
            Exit For
         End If
      Next

      ' msg is not cleared on entry, so text already in it also makes the result False.
      Return IsNullOrEmpty(msg)
   End Function

End Class
