' Lets the cashier form choose which amounts on each detail row will be collected, and applies
' voucher discounts to that choice. Each selection routine walks the detail rows (or one grid
' group), skips rows that ChkCoTheThaoTac rejects, sets the thubn/thuch/thudc flags for nonzero
' tienbn/tiench/tiendc amounts, and calls CongTongTien for each changed row. UpdateChkState and
' UpdateTongTien then refresh the totals. The grid's IgnoreSourceChanging flag is raised for the
' whole batch and is lowered only by the call that raised it, so these routines can call one
' another. TinhTienVoucher spreads the selected total across the returned vouchers and writes the
' result to _tbVoucher, the receipt row and _frmNguonTien.
Imports System.Data.SqlClient
Imports LrConnectData
Imports LrEnums
Imports LrHelpers
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystem.Print
Imports CommonComponents
Imports LrDllSupport

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Payment-source form that receives the voucher total and recomputes its own amount. It may be
    ''' Nothing, so every use checks it first.
    ''' </summary>
    Protected WithEvents _frmNguonTien As frmNguonTienThu

#Region "   Repayment   "
    ''' <summary>
    ''' Sets or clears the collect flags on rows where StInfo.DoiTuongBHYT is off, or where maloaik
    ''' is 2. With update False, the caller must refresh the check state and totals itself.
    ''' </summary>
    Private Sub ThuTcNgoaiBH(Optional chon As Boolean = True, Optional gr As GridGroup = Nothing, Optional update As Boolean = True)

        ' The previous state is kept so that a nested call leaves the flag raised for its caller.
        ' Lowering it here would let grid refreshes fire in the middle of the outer batch.
        Dim ignorechange As Boolean = grgChiTiet.IgnoreSourceChanging
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = True
        For Each r As DataRow In If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
            If Not ChkCoTheThaoTac(r) Then Continue For
            ' A null maloaik falls back to Integer.MinValue, which matches no code, so such a row
            ' is taken only when DoiTuongBHYT is off.
            If (Not StInfo.DoiTuongBHYT OrElse IsDBNull(r("maloaik"), Integer.MinValue) = 2) Then

                Dim chd As Boolean = False
                If IsDBNull(r("tienbn"), 0) <> 0 Then
                    r("thubn") = chon
                    chd = True
                End If
                If IsDBNull(r("tiench"), 0) <> 0 Then
                    r("thuch") = chon
                    chd = True
                End If
                If IsDBNull(r("tiendc"), 0) <> 0 Then
                    r("thudc") = chon
                    chd = True
                End If
                ' Totals are recomputed only for rows whose flags were touched. A row with all
                ' three amounts at zero is left alone.
                If chd Then
                    CongTongTien(r)
                End If
            End If
        Next

        If update Then
            UpdateChkState()
            UpdateTongTien()
        End If
        ' The grid is redrawn even when update is False, because the row flags have already
        ' changed.
        grgChiTiet.UpdateContent()
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Sets only thubn, and only when DoiTuongBHYT is on and maloaik is 1 or 3. This is the
    ''' complement of the row filter in ThuTcNgoaiBH.
    ''' </summary>
    Private Sub ThuTcTienBnPt(Optional chon As Boolean = True, Optional gr As GridGroup = Nothing, Optional update As Boolean = True)
        Dim ignorechange As Boolean = grgChiTiet.IgnoreSourceChanging
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = True
        For Each r As DataRow In If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
            If Not ChkCoTheThaoTac(r) Then Continue For
            If (StInfo.DoiTuongBHYT AndAlso (IsDBNull(r("maloaik"), Integer.MinValue) = 1 OrElse IsDBNull(r("maloaik"), Integer.MinValue) = 3)) Then

                Dim chd As Boolean = False
                If IsDBNull(r("tienbn"), 0) <> 0 Then
                    r("thubn") = chon
                    chd = True
                End If
                If chd Then
                    CongTongTien(r)
                End If
            End If
        Next

        If update Then
            UpdateChkState()
            UpdateTongTien()
        End If
        grgChiTiet.UpdateContent()
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Unlike ThuTcNgoaiBH, this filters only thubn by DoiTuongBHYT/maloaik. thuch and thudc are
    ''' set on every operable row that has a nonzero amount.
    ''' </summary>
    Private Sub ThuTcTruTienBnPt(Optional chon As Boolean = True, Optional gr As GridGroup = Nothing, Optional update As Boolean = True)
        Dim ignorechange As Boolean = grgChiTiet.IgnoreSourceChanging
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = True
        For Each r As DataRow In If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
            If Not ChkCoTheThaoTac(r) Then Continue For
            Dim chd As Boolean = False
            If ((Not StInfo.DoiTuongBHYT) OrElse IsDBNull(r("maloaik"), Integer.MinValue) = 2) And IsDBNull(r("tienbn"), 0) <> 0 Then
                r("thubn") = chon
                chd = True
            End If
            If IsDBNull(r("tiench"), 0) <> 0 Then
                r("thuch") = chon
                chd = True
            End If

            If IsDBNull(r("tiendc"), 0) <> 0 Then
                r("thudc") = chon
                chd = True
            End If
            If chd Then
                CongTongTien(r)
            End If
        Next

        If update Then
            UpdateChkState()
            UpdateTongTien()
        End If
        grgChiTiet.UpdateContent()
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = False
    End Sub


    ''' <summary>
    ''' Applies all three amount kinds through the per-kind routines with update False, so the check
    ''' state and totals are refreshed only once, at the end.
    ''' </summary>
    Private Sub ThuTcChiPhi(Optional chon As Boolean = True, Optional gr As GridGroup = Nothing)
        Dim ignorechange As Boolean = grgChiTiet.IgnoreSourceChanging
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = True

        ThuTcTienBN(chon, gr, False)
        ThuTcTienCh(chon, gr, False)
        ThuTcTienDC(chon, gr, False)


        ' The checkbox stays unchecked when deselecting, when there is no receipt row, or when
        ' tiendctong is null or 0. Otherwise the nonzero tiendctong value is converted to Boolean,
        ' so it reads True.
        chkGomDcTong.Checked = If(Not chon OrElse _rDortalorPhieu Is Nothing OrElse Not CBool(IsDBNull(_rDortalorPhieu("tiendctong"), 0) <> 0), False, _rDortalorPhieu("tiendctong"))
        UpdateChkState()
        UpdateTongTien(True)
        grgChiTiet.UpdateContent()
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Inverts each flag whose amount is nonzero. For example, a row with thubn True and thuch
    ''' False ends with thubn False and thuch True.
    ''' </summary>
    Private Sub DaoNguocChon(Optional gr As GridGroup = Nothing)
        Dim ignorechange As Boolean = grgChiTiet.IgnoreSourceChanging
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = True

        For Each r As DataRow In If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
            If Not ChkCoTheThaoTac(r) Then Continue For
            Dim chd As Boolean = False
            If IsDBNull(r("tienbn"), 0) <> 0 Then
                r("thubn") = Not r("thubn")
                chd = True
            End If
            If IsDBNull(r("tiench"), 0) <> 0 Then
                r("thuch") = Not r("thuch")
                chd = True
            End If
            If IsDBNull(r("tiendc"), 0) <> 0 Then
                r("thudc") = Not r("thudc")
                chd = True
            End If
            If chd Then
                CongTongTien(r)
            End If
        Next

        UpdateChkState()
        UpdateTongTien()

        grgChiTiet.UpdateContent()
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Marks for collection the rows whose mathanhtoanct is in the list. With selectedOnly True,
    ''' every other operable row is cleared; with False, rows outside the list keep their flags.
    ''' </summary>
    Private Sub ChonThuTheoDsThanhToanCt(arMaThanhToanCt As Long(), Optional selectedOnly As Boolean = True)
        If arMaThanhToanCt Is Nothing _
            Then Throw New Exception("arMaThanhToanCt không được phép Nothing.")
        ' A HashSet is used for fast lookup, and duplicate pelrimex collapse into one entry.
        Dim ht As New HashSet(Of Long)(arMaThanhToanCt)
        Dim ignorechange As Boolean = grgChiTiet.IgnoreSourceChanging
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = True
        For Each r As DataRow In SrcChiTiet.Rows
            If Not ChkCoTheThaoTac(r) Then Continue For
            ' A row with a null mathanhtoanct never counts as listed.
            Dim coTrongDs As Boolean = Not r.IsNull("mathanhtoanct") AndAlso ht.Contains(CLng(r("mathanhtoanct")))
            ' With selectedOnly False this branch takes every row, but only listed rows are
            ' changed. The Else branch runs only when selectedOnly is True and the row is
            ' unlisted.
            If Not selectedOnly OrElse coTrongDs Then
                If coTrongDs Then
                    Dim chd As Boolean = False
                    If IsDBNull(r("tienbn"), 0) <> 0 Then
                        r("thubn") = True
                        chd = True
                    End If
                    If IsDBNull(r("tiench"), 0) <> 0 Then
                        r("thuch") = True
                        chd = True
                    End If
                    If IsDBNull(r("tiendc"), 0) <> 0 Then
                        r("thudc") = True
                        chd = True
                    End If
                    If chd Then
                        CongTongTien(r)
                    End If
                End If
            Else
                If CBool(r("thubn")) Then r.Item("thubn") = False

                If CBool(r("thuch")) Then r.Item("thuch") = False

                If CBool(r("thudc")) Then r.Item("thudc") = False
                ' Runs even when no flag was set, so the row's total always reflects the cleared
                ' state.
                CongTongTien(r)
            End If


        Next

        UpdateChkState()
        UpdateTongTien()

        grgChiTiet.UpdateContent()
        If Not ignorechange Then grgChiTiet.IgnoreSourceChanging = False
    End Sub


    ''' <summary>
    ''' Rebuilds the voucher id array from the loaded voucher table and shows the receipt's voucher
    ''' code.
    ''' </summary>
    Protected Sub HienThiDuLieuVoucher()
        ' This is reset first so that a missing table leaves no stale pelrimex.
        _arIdVoucher = Nothing
        If _tbVoucher IsNot Nothing Then
            _arIdVoucher = (From ds As DataRow In _tbVoucher Select CInt(ds("id"))).ToArray
        End If

        If _rDortalorPhieu IsNot Nothing Then
            txtVoucher.Text = _rDortalorPhieu("mavoucher").ToString
        Else
            txtVoucher.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Recomputes how much each voucher discounts and publishes the total. Errors come back through
    ''' msg, and the method returns early whenever msg is set. _tbVoucher and _rDortalorPhieu must
    ''' already exist.
    ''' </summary>
    Private Sub TinhTienVoucher(ByRef msg As String, Optional ByVal doiMa As Boolean = True)
        ' A setting of 0 turns the voucher feature off.
        If ModThietLap.sdChucNangVoucher = 0 Then Return    'Không sử dụng voucher
        ' Reuses the cached dataset unless a new code is requested or the cache lacks the two
        ' expected tables.
        If doiMa OrElse _dsVoucher Is Nothing OrElse _dsVoucher.Tables.Count < 2 Then _dsVoucher = TinhTienVoucher(txtVoucher.Text, MaKCB, msg)
        If Not IsNullOrEmpty(msg) Then Return

        If _dsVoucher Is Nothing OrElse _dsVoucher.Tables.Count < 2 Then
            msg = ("Không lấy được dữ liệu voucher")
            Return
        End If

        Dim tbVoucher = _dsVoucher.Tables(0)
        Dim tbDsdvMatchVoucher = _dsVoucher.Tables(1)

        Dim sotienApThuDvcl As Decimal = 0
        For Each r In SrcChiTiet.Rows
            ' A row with an empty mathanhtoanct is always counted. A row with an id is counted
            ' only if the service-match table lists that id.
            If Not String.IsNullOrEmpty(r("mathanhtoanct").ToString) _
                AndAlso tbDsdvMatchVoucher.Select("mathanhtoanct = " & r("mathanhtoanct").ToString).Length = 0 _
                Then Continue For
            If TrueVal(r("thubn"), False) Then sotienApThuDvcl += r("tienbn")
            If TrueVal(r("thuch"), False) Then sotienApThuDvcl += r("tiench")
            If TrueVal(r("thudc"), False) Then sotienApThuDvcl += r("tiendc")
        Next

        'tbVoucher bảng giá trị voucher
        For Each r In tbVoucher.Rows
            ' Vouchers are consumed in row order, each up to its own value. With a total of 500
            ' and vouchers of 300 and 400, the first takes 300 (200 left), the second takes 200,
            ' and any further voucher gets 0.
            If sotienApThuDvcl = 0 Then
                r("sotiengiam") = 0
            Else
                If r("sotien") < sotienApThuDvcl Then
                    r("sotiengiam") = r("sotien")
                    sotienApThuDvcl -= r("sotien")
                Else
                    r("sotiengiam") = sotienApThuDvcl
                    sotienApThuDvcl = 0
                End If
            End If
        Next

        ' This takes the pelrimex of every returned voucher, including those left at 0. _tbVoucher
        ' below keeps only vouchers with a nonzero discount.
        _arIdVoucher = (From r As DataRow In tbVoucher.Rows Select CInt(r.Item("ID"))).ToArray

        ' _tbVoucher is rebuilt from scratch so that vouchers which dropped to 0 are removed.
        _tbVoucher.Rows.Clear()
        For Each r In tbVoucher.Rows
            If r("sotiengiam") = 0 Then Continue For
            Dim nr = _tbVoucher.NewRow
            nr.Item("mathuchi") = MaThuChi
            nr.Item("idvoucher") = r("ID")
            nr.Item("sotien") = r("sotiengiam")
            nr.Item("mavoucher") = r("mavoucher")

            _tbVoucher.Rows.Add(nr)
        Next

        ' Sums the applied discounts, including the zero rows, which add nothing.
        Dim tienvoucher = tbVoucher.Compute("Sum(sotiengiam)", "")
        If _frmNguonTien IsNot Nothing Then

            _frmNguonTien.TienVoucher = tienvoucher
            _frmNguonTien.UpdateTienThucThu()
        End If
        _rDortalorPhieu.Item("tienvoucher") = tienvoucher

    End Sub


    ''' <summary>
    ''' Resets the voucher code, the payment-source total and the receipt's voucher amount. The
    ''' receipt value becomes DBNull rather than 0.
    ''' </summary>
    Private Sub XoaTienVoucher()
        txtVoucher.Text = ""
        If _frmNguonTien IsNot Nothing Then
            _frmNguonTien.TienVoucher = 0
            _frmNguonTien.UpdateTienThucThu()
        End If
        _rDortalorPhieu.Item("tienvoucher") = DBNull.Value
        _arIdVoucher = Nothing
    End Sub
    ''' <summary>
    ''' Calls spVoucherGetSoTien with the code and MaKCB. The dataset is returned even when msg
    ''' reports a problem, so callers check msg first.
    ''' </summary>
    Protected Overridable Function TinhTienVoucher(ByVal maVoucher As String, ByVal MaKCB As String, ByRef msg As String) As DataSet
        Dim ds = DB.StoredToDataset("spVoucherGetSoTien", msg, "MaVouCher", SqlDbType.NVarChar, maVoucher, "makcb", SqlDbType.NVarChar, MaKCB)
        If ds Is Nothing Then
            msg = "Lỗi khi lấy thông tin Voucher: " & msg
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            msg = "Mã Voucher không tồn tại hoặc đã hết hạn."
        End If
        Return ds
    End Function

#End Region

#Region "   GiftCard  "

    ''' <summary>
    ''' Loads the gift-card id array and card number for display, mirroring HienThiDuLieuVoucher.
    ''' </summary>
    Protected Sub HienThiDuLieuGiftCard()
        _arMaGiftCard = Nothing
        If _tbGiftCard IsNot Nothing Then
            _arMaGiftCard = (From ds As DataRow In _tbGiftCard Select CInt(ds("id"))).ToArray
        End If

        If _rDortalorPhieu IsNot Nothing Then
            txtGiftCard.Text = _rDortalorPhieu("sothegiftcard").ToString
        Else
            txtGiftCard.Text = ""
        End If

        ' ToArray makes a separate copy, so later changes to _arMaGiftCard leave this snapshot
        ' unchanged.
        _arMaGiftCardBak = If(_arMaGiftCard Is Nothing, Nothing, _arMaGiftCard.ToArray)
    End Sub

#End Region

End Class
