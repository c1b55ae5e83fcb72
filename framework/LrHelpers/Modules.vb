Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>Barcode scanning and clock helpers.</summary>
    Public Module ModLinhHel
        Private _lastKeyTick As Integer
        Private Const _burstMs As Integer = 40

        Private _lechGioMay As TimeSpan
        Private _lanHoiGio As Date = Date.MinValue

        ''' <summary>
        ''' The database server's time: asked of db when given; for the working connection, its offset
        ''' to the local clock is asked at most once a minute. The local clock without a connection.
        ''' </summary>
        Public Function Now(Optional db As Object = Nothing) As Date
            Dim cnRieng As ConnectData = TryCast(db, ConnectData)
            If cnRieng IsNot Nothing Then Return cnRieng.Now()
            Dim cn As ConnectData = ModConnectData.duLieuLamViec_
            If cn Is Nothing Then Return Date.Now
            If (Date.Now - _lanHoiGio).TotalMinutes >= 1 Then
                _lechGioMay = cn.Now() - Date.Now
                _lanHoiGio = Date.Now
            End If
            Return Date.Now + _lechGioMay
        End Function

        Public Function get_Now(Optional db As Object = Nothing) As Date
            Return Now(db)
        End Function

        Public ReadOnly Property Now_ As Date
            Get
                Return Now(Nothing)
            End Get
        End Property

        ''' <summary>The patient code of a scanned text: the text up to the first separator (| ; tab), trimmed.</summary>
        Public Function getMaKCBfromBarcode(barcode As String) As String
            If barcode Is Nothing Then Return ""
            Dim i As Integer = barcode.IndexOfAny({"|"c, ";"c, ControlChars.Tab})
            Return If(i >= 0, barcode.Substring(0, i), barcode).Trim()
        End Function

        ''' <summary>
        ''' Barcode-wedge reader for ProcessCmdKey. A scanner types its characters faster than a person
        ''' (under 40 ms apart) and ends with Enter. Returns "" for an ordinary key, "-1" for a key that
        ''' belongs to a scan (the caller swallows it), and the patient code when Enter ends a scan.
        ''' buffer holds the scan in progress.
        ''' </summary>
        Public Function getMaKCBfromBarcode(keyData As Keys, ByRef buffer As String) As String
            Dim tick As Integer = Environment.TickCount
            Dim nhanh As Boolean = tick - _lastKeyTick < _burstMs
            _lastKeyTick = tick
            If buffer Is Nothing Then buffer = ""
            If keyData = Keys.Enter Then
                Dim s As String = buffer
                buffer = ""
                Return If(nhanh AndAlso s.Length >= 2, getMaKCBfromBarcode(s), "")
            End If
            Dim c As String = KyTu(keyData)
            If c = "" Then buffer = "" : Return ""
            If buffer <> "" AndAlso Not nhanh Then buffer = ""
            buffer &= c
            Return If(buffer.Length >= 2, "-1", "")
        End Function

        Private Function KyTu(keyData As Keys) As String
            Dim k As Keys = keyData And Keys.KeyCode
            Dim shift As Boolean = (keyData And Keys.Shift) = Keys.Shift
            If (keyData And (Keys.Control Or Keys.Alt)) <> 0 Then Return ""
            If k >= Keys.D0 AndAlso k <= Keys.D9 AndAlso Not shift Then Return ChrW(AscW("0"c) + (k - Keys.D0))
            If k >= Keys.NumPad0 AndAlso k <= Keys.NumPad9 Then Return ChrW(AscW("0"c) + (k - Keys.NumPad0))
            If k >= Keys.A AndAlso k <= Keys.Z Then Return If(shift, k.ToString(), k.ToString().ToLower())
            If k = Keys.OemMinus OrElse k = Keys.Subtract Then Return "-"
            If k = Keys.OemPeriod Then Return "."
            If k = Keys.Divide OrElse k = Keys.OemQuestion Then Return "/"
            Return ""
        End Function

        ''' <summary>The period key (ct) of the patient's registration: dangky.ct, else the registration month as yyyyMM.</summary>
        Public Function getNgayDKCT(maKCB As String) As Integer
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("dangky", msg, "makcb = @makcb", "makcb", SqlDbType.NVarChar, maKCB)
            If tb Is Nothing OrElse tb.Rows.Count = 0 Then Return 0
            Dim r As DataRow = tb.Rows(0)
            If tb.Columns.Contains("ct") AndAlso Not IsDBNull(r("ct")) Then Return CInt(r("ct"))
            If tb.Columns.Contains("ngaydangky") AndAlso Not IsDBNull(r("ngaydangky")) Then Return CInt(CDate(r("ngaydangky")).ToString("yyyyMM"))
            Return 0
        End Function

        ''' <summary>Recomputes the patient's money (billing library) after line maThanhToanCt changed, so its adjustments follow.</summary>
        Public Function TuDongDieuChinh(maThanhToanCt As Object) As Boolean
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("thanhtoanct", msg, "mathanhtoanct = @ma", "ma", SqlDbType.BigInt, CLng(maThanhToanCt))
            If tb Is Nothing OrElse tb.Rows.Count = 0 OrElse Not tb.Columns.Contains("makcb") Then Return False
            Return ClsThanhToan.TinhTienBN(tb.Rows(0)("makcb").ToString(), msg:=msg)
        End Function

        ''' <summary>True when the patient's object is health insurance (BHYT).</summary>
        Public Function IsBHYT(maKCB As String) As Boolean
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("dangky", msg, "makcb = @makcb", "makcb", SqlDbType.NVarChar, maKCB)
            If tb Is Nothing OrElse tb.Rows.Count = 0 OrElse Not tb.Columns.Contains("madoituong") Then Return False
            Dim dt As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("dmdoituong", msg, "madoituong = @ma", "ma", SqlDbType.Int, CInt(tb.Rows(0)("madoituong")))
            Return dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso dt.Columns.Contains("bhyt") AndAlso Not IsDBNull(dt.Rows(0)("bhyt")) AndAlso CBool(dt.Rows(0)("bhyt"))
        End Function

        ''' <summary>Font-style text (PrintSupport's DynModLinhHel): Bold/Italic/Underline wrap the text in the tags of that style.</summary>
        Public Function ChuyenKieuChu(sChuoi As String, iKieu As FontStyle) As String
            Dim s As String = If(sChuoi, "")
            If iKieu.HasFlag(FontStyle.Bold) Then s = "<b>" & s & "</b>"
            If iKieu.HasFlag(FontStyle.Italic) Then s = "<i>" & s & "</i>"
            If iKieu.HasFlag(FontStyle.Underline) Then s = "<u>" & s & "</u>"
            Return s
        End Function
    End Module

    ''' <summary>Clock of the pharmacy screens.</summary>
    Public NotInheritable Class ModSoldarenHel
        Private Sub New()
        End Sub
        Public Shared Function Now(Optional db As Object = Nothing) As Date
            Return ModLinhHel.Now(db)
        End Function
    End Class

    ''' <summary>User-activity audit (table luuvetnguoidung), grid layout and read-only helpers.</summary>
    Partial Public NotInheritable Class ModQuavoVia
        Private Sub New()
        End Sub

        ''' <summary>Writes one audit row through the data layer (db, else the working connection); idLuuVet gets its id.</summary>
        Public Shared Function LuuVetNguoiDungDb(ByVal db As ConnectData, luuVet As DuLieuLV, Optional diengiai As String = "",
                                                 Optional tenMenu As String = " ", Optional ByRef idLuuVet As Long = 0,
                                                 Optional ByVal thucHien As String = "") As Boolean
            Dim cn As ConnectData = If(db, ModConnectData.duLieuLamViec_)
            If cn Is Nothing Then Return False
            Return cn.LuuVetNguoiDungDb(luuVet, diengiai, tenMenu, idLuuVet, thucHien)
        End Function

        Public Shared Function LuuVetNguoiDung(luuVet As DuLieuLV, Optional diengiai As String = "", Optional tenMenu As String = " ",
                                               Optional ByRef idLuuVet As Long = 0, Optional ByVal thucHien As String = "") As Boolean
            Return LuuVetNguoiDungDb(Nothing, luuVet, diengiai, tenMenu, idLuuVet, thucHien)
        End Function

        Private Shared Function Bang(ten As String, loc As String, ParamArray thamSo() As Object) As DataTable
            Dim msg As String = ""
            Return ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo(ten, msg, loc, thamSo)
        End Function

        ''' <summary>Recomputes the patient's money (billing library) after a return, so the adjustments follow it.</summary>
        Public Shared Function dieuchinhtralai(maKCB As String) As Boolean
            Return ClsThanhToan.TinhTienBN(maKCB, msg:="")
        End Function

        ''' <summary>True when the patient has registered discharge (dangkyravien holds a row).</summary>
        Public Shared Function checkDangKyRaVien(maKCB As String) As Boolean
            Dim tb As DataTable = Bang("dangkyravien", "makcb = @makcb", "makcb", SqlDbType.NVarChar, maKCB)
            Return tb IsNot Nothing AndAlso tb.Rows.Count > 0
        End Function

        ''' <summary>checkDangKyRaVien, telling the user (message 90580, the discharge-registered message) when it holds.</summary>
        Public Shared Function checkDangKyRaVienTB(maKCB As String) As Boolean
            If Not checkDangKyRaVien(maKCB) Then Return False
            ThongBao.Hien(90580, maKCB)
            Return True
        End Function

        Public Shared Function layChuoiThongBao(ma As Integer) As String
            Return ThongBao.NoiDung(ma)
        End Function

        Private Shared ReadOnly _cotLuoi As New Dictionary(Of String, String)

        ''' <summary>Keeps the column widths/order of grid for form formName (read back by SetThongTinLuoi).</summary>
        Public Shared Sub LayThongTinLuoi(formName As String, grid As DataGridView)
            _cotLuoi(formName & "." & grid.Name) = String.Join(";", From c As DataGridViewColumn In grid.Columns Select c.Name & "," & c.DisplayIndex & "," & c.Width)
        End Sub

        Public Shared Sub SetThongTinLuoi(formName As String, grid As DataGridView, grouper As Object)
            Dim s As String = Nothing
            If Not _cotLuoi.TryGetValue(formName & "." & grid.Name, s) Then Return
            For Each p In s.Split(";"c)
                Dim a = p.Split(","c)
                If a.Length = 3 AndAlso grid.Columns.Contains(a(0)) Then grid.Columns(a(0)).DisplayIndex = CInt(a(1)) : grid.Columns(a(0)).Width = CInt(a(2))
            Next
        End Sub

        ''' <summary>Sets ReadOnly (or Enabled for controls without it) on the controls of container, except those named in boQua.</summary>
        Public Shared Sub SetReadOnlyCtrl(container As Control, giaTri As Boolean, boQua As String)
            For Each c As Control In container.Controls
                If Not String.IsNullOrEmpty(boQua) AndAlso ("," & boQua & ",").Contains("," & c.Name & ",") Then Continue For
                Dim p = c.GetType().GetProperty("ReadOnly")
                If p IsNot Nothing AndAlso p.CanWrite AndAlso p.PropertyType Is GetType(Boolean) Then
                    p.SetValue(c, giaTri)
                ElseIf TypeOf c Is ButtonBase OrElse TypeOf c Is ListControl Then
                    c.Enabled = Not giaTri
                ElseIf c.HasChildren Then
                    SetReadOnlyCtrl(c, giaTri, boQua)
                End If
            Next
        End Sub

        Public Shared Sub lockGrid(grid As DataGridView)
            grid.ReadOnly = True
        End Sub

        Public Shared Sub nolockGrid(grid As DataGridView)
            grid.ReadOnly = False
        End Sub
    End Class

    ''' <summary>"Ai làm" (who did it): the signature text of the user, and its display.</summary>
    Public NotInheritable Class ModJalnolioHel
        Private Sub New()
        End Sub

        ''' <summary>"manv|họ tên|ngày giờ|máy" of the logged-in user now.</summary>
        Public Shared Function AiLam() As String
            Return String.Join("|", ModSystem.iNguoiDungID_, ModSystem.sHoTenNguoiDung_, Date.Now.ToString("dd/MM/yyyy HH:mm:ss"), Environment.MachineName)
        End Function

        ''' <summary>The text of an AiLam value (or of the "Ai lấy số" list, entries separated by ;), one line each.</summary>
        Public Shared Function LayAiLam(ByVal s As String) As String
            If String.IsNullOrEmpty(s) Then Return ""
            Return String.Join(vbNewLine, From e In s.Split(";"c) Where e.Trim() <> "" Select String.Join(" - ", e.Split("|"c).Skip(1)))
        End Function

        Public Shared Sub ShowAiLam(ByVal s As String)
            ModMsgBox.MsgBox(LayAiLam(s))
        End Sub

        ''' <summary>Payment state of the patient: 0 open, 1 paid (thanhtoanrv holds a row), 2 discharge registered.</summary>
        Public Shared Function TrangThai(maKCB As String, Optional maDoiTuong As Object = Nothing, Optional hienThongBao As Boolean = True, Optional kiemTraRaVien As Boolean = False,
                                         Optional loai As Integer = 0, Optional ByRef msg As String = Nothing) As Integer
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("thanhtoanrv", msg, "makcb = @makcb", "makcb", SqlDbType.NVarChar, maKCB)
            Dim kq As Integer = If(tb IsNot Nothing AndAlso tb.Rows.Count > 0, 1, 0)
            If kq = 0 AndAlso kiemTraRaVien AndAlso ModQuavoVia.checkDangKyRaVien(maKCB) Then kq = 2
            If kq <> 0 AndAlso hienThongBao Then ThongBao.Hien(90580, maKCB)
            Return kq
        End Function
    End Class

    ''' <summary>The same helpers under the name the treatment screens use.</summary>
    Public NotInheritable Class ModHieuHel
        Private Sub New()
        End Sub

        ''' <summary>The date whose prices apply to the patient: the registration date when given, else ngay.</summary>
        Public Shared Function LayNgayLayGia(maDoiTuong As Object, ngayDangKy As Object, ngay As Object) As Date
            If ngayDangKy IsNot Nothing AndAlso Not IsDBNull(ngayDangKy) Then Return CDate(ngayDangKy)
            Return If(ngay Is Nothing OrElse IsDBNull(ngay), ModLinhHel.Now(Nothing), CDate(ngay))
        End Function

        ''' <summary>
        ''' True when diagnosis row r may be used for the patient's object: no rule (dmbenhtheodoituong)
        ''' names its ICD code, or a rule allows it for the patient's treatment type.
        ''' </summary>
        Public Shared Function KiemSoatBenhTheoDoiTuong(loai As Object, maKK As String, maKCB As String, dangDieuTri As Object, r As DataRow) As Boolean
            If r Is Nothing OrElse Not r.Table.Columns.Contains("maicd") Then Return True
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("dmbenhtheodoituong", msg, "maicd = @maicd", "maicd", SqlDbType.NVarChar, r("maicd").ToString())
            If tb Is Nothing OrElse tb.Rows.Count = 0 OrElse Not tb.Columns.Contains("dangdieutri") Then Return True
            Dim ok As Boolean = tb.Rows.Cast(Of DataRow).Any(Function(x) x("dangdieutri").ToString() = CStr(dangDieuTri))
            If Not ok Then ModMsgBox.MsgBox(r("maicd").ToString())
            Return ok
        End Function
        Public Shared Function AiLam() As String
            Return ModJalnolioHel.AiLam()
        End Function
        Public Shared Sub ShowAiLam(ByVal s As String)
            ModJalnolioHel.ShowAiLam(s)
        End Sub
        Public Shared Function TrangThai(maKCB As String, Optional maDoiTuong As Object = Nothing, Optional hienThongBao As Boolean = True, Optional kiemTraRaVien As Boolean = False,
                                         Optional loai As Integer = 0, Optional ByRef msg As String = Nothing) As Integer
            Return ModJalnolioHel.TrangThai(maKCB, maDoiTuong, hienThongBao, kiemTraRaVien, loai, msg)
        End Function
    End Class

    ''' <summary>Stock-closing checks of the pharmacy.</summary>
    Partial Public NotInheritable Class LanreNixHel
        Private Sub New()
        End Sub
        Public Shared ReadOnly Property DuocdateMinValue_ As Date = New Date(1900, 1, 1)
        Public Shared ReadOnly Property DuocdateMaxValue_ As Date = New Date(9998, 12, 31)

        ''' <summary>
        ''' One half of the paired guard around work whose events the handlers must skip: each call flips the flag
        ''' (bCo, the ignore flag the handlers test), so the first call of a pair raises it and the second puts it back;
        ''' bLuu (the caller's saved value, or a literal False) gets the flag's value before the call.
        ''' </summary>
        Public Shared Sub lanreNixChkFlag(ByRef bLuu As Boolean, ByRef bCo As Boolean)
            bLuu = bCo
            bCo = Not bCo
        End Sub

        ''' <summary>Places ctrl over the header of column col of grid (shifted by dx, dy).</summary>
        Public Shared Sub LocationControlInDTG(ctrl As Control, grid As DataGridView, col As DataGridViewColumn, Optional dx As Integer = 0, Optional dy As Decimal = 0D)
            Dim r As Rectangle = grid.GetCellDisplayRectangle(col.Index, -1, True)
            Dim p As Point = ctrl.Parent.PointToClient(grid.PointToScreen(New Point(r.Right - ctrl.Width, r.Top)))
            ctrl.Location = New Point(p.X + dx, p.Y + CInt(dy))
        End Sub

        ''' <summary>
        ''' True when the stock of makk is open at ngay (no closing in khoasoduoc reaches that date), so the
        ''' voucher may be written; False when it is closed, or when there is no date, stock or table to check.
        ''' </summary>
        Public Shared Function modTanchkKhoaSoDuoc(ngay As Object, makk As Object, Optional hienThongBao As Boolean = True, Optional db As Object = Nothing, Optional loai As Integer = 0) As Boolean
            If ngay Is Nothing OrElse IsDBNull(ngay) OrElse makk Is Nothing OrElse IsDBNull(makk) OrElse ModConnectData.duLieuLamViec_ Is Nothing Then Return False
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangThamSo("SELECT * FROM khoasoduoc WHERE makk = @makk", msg, "makk", SqlDbType.NVarChar, makk.ToString())
            If tb Is Nothing OrElse Not tb.Columns.Contains("ngaykhoa") Then Return False
            Return Not tb.Rows.Cast(Of DataRow).Any(Function(r) Not IsDBNull(r("ngaykhoa")) AndAlso CDate(ngay) <= CDate(r("ngaykhoa")))
        End Function
    End Class

End Namespace
