Imports System.ComponentModel
Imports LrSystemCore

Namespace LrHelperCore

    Public Enum KhoaHienThi
        Khoa = 0
        NoiTruNgoaiTru = 1
    End Enum

    ''' <summary>
    ''' The patient header of the clinical sheets: type a treatment code (makcb), the patient loads
    ''' through the data layer (dangky, benhnhan, dieutri/khambenh) and its fields are exposed as Lr*.
    ''' </summary>
    Public Class uc_HanhChinh
        Inherits UserControl

        Public Class KhoaChangedEventArgs
            Inherits EventArgs
            ''' <summary>The treatment/exam record of the chosen department.</summary>
            Public Property BanGhi As DataRow
        End Class

        Public Class MaKcbChangedEventArgs
            Inherits EventArgs
            ''' <summary>The registration row of the patient just loaded (raised only when the code changes).</summary>
            Public Property BanGhi As DataRow
        End Class

        Public Event KhoaChanged(sender As Object, e As KhoaChangedEventArgs)
        Public Event MaKcbChanged(sender As Object, e As MaKcbChangedEventArgs)

        Public WithEvents txtMaKCB As New TextBox With {.Name = "txtMaKCB", .Width = 110}
        Public txtSoBA As New TextBox With {.Name = "txtSoBA", .Width = 80, .ReadOnly = True}
        Public txtThe1 As New TextBox With {.Name = "txtThe1", .Width = 40, .ReadOnly = True}
        Public txtThe2 As New TextBox With {.Name = "txtThe2", .Width = 120, .ReadOnly = True}
        Public txtNgayDK As New LrSystemCore.uc_NgayGio With {.Name = "txtNgayDK"}
        Public chkDKRV As New CheckBox With {.Name = "chkDKRV", .Text = "ĐKRV", .AutoSize = True, .Enabled = False}
        Public chkDTNT As New CheckBox With {.Name = "chkDTNT", .Text = "ĐTNT", .AutoSize = True, .Enabled = False}
        Private ReadOnly _lblHoTen As New Label With {.Name = "lblHoTen", .AutoSize = True}
        Private ReadOnly _lblDiaChi As New Label With {.Name = "lblDiaChi", .AutoSize = True}
        Private ReadOnly _lblKhoa As New Label With {.Name = "lblKhoa", .AutoSize = True}
        Private _readOnly As Boolean

        Public Sub New()
            Dim fp As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = True}
            fp.Controls.AddRange(New Control() {txtMaKCB, _lblHoTen, txtSoBA, txtThe1, txtThe2, txtNgayDK, chkDKRV, chkDTNT, _lblKhoa, _lblDiaChi})
            Controls.Add(fp)
            Size = New Size(700, 60)
        End Sub

#Region "Settings"
        Public Property LrDungPhimNong As Boolean = True
        Public Property LrHienCPPM As Boolean
        Public Property LrHienChanBenh As Boolean = True
        Public Property LrHienKiemTra As Boolean = True
        Public Property LrHienPhongBenh As Boolean = True
        Public Property LrHienTheSo As Boolean = True
        Public Property LrHienVien As String = ""
        Public Property LrHienKhoa As Boolean
            Get
                Return _lblKhoa.Visible
            End Get
            Set(value As Boolean)
                _lblKhoa.Visible = value
            End Set
        End Property
        Public Property LrHienTheDiaChi As Boolean
            Get
                Return _lblDiaChi.Visible
            End Get
            Set(value As Boolean)
                _lblDiaChi.Visible = value
            End Set
        End Property
        <Browsable(False)>
        Public Property LrKhoaHienThi As KhoaHienThi
        ''' <summary>A read-only header does not take a typed code.</summary>
        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                txtMaKCB.ReadOnly = value
            End Set
        End Property
#End Region

#Region "Patient"
        <Browsable(False)> Public ReadOnly Property LrMaKCB As String = ""
        ''' <summary>Registration row (dangky) joined with the patient's own columns (benhnhan).</summary>
        <Browsable(False)> Public ReadOnly Property LrBN As DataRow
        ''' <summary>The current treatment record (dieutri, else khambenh, else the registration), with khoa (KhoaDieuTri:
        ''' KhamBenh for an exam, NoiTru or NgoaiTru for a treatment, None for the registration) and ma (its key).</summary>
        <Browsable(False)> Public ReadOnly Property LrBanGhi As DataRow
        ''' <summary>The diagnoses (chanbenh) of the patient; empty, never Nothing, when none is loaded.</summary>
        <Browsable(False)> Public ReadOnly Property LrChanBenh As DataTable = New DataTable("chanbenh")
        <Browsable(False)> Public ReadOnly Property LrMaBN As String
            Get
                Return Cot(LrBN, "mabn").ToString()
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property LrCT As Object
            Get
                Return Cot(LrBN, "ct")
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property LrMaDoiTuong As String
            Get
                Return Cot(LrBN, "madoituong").ToString()
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property LrMaTuyenDangKy As String
            Get
                Return Cot(LrBN, "matuyendangky").ToString()
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property LrDangDieuTri As Object
            Get
                Return Cot(LrBN, "dangdieutri")
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property LrCoThe As Boolean
            Get
                Return txtThe1.Text <> "" OrElse Cot(LrBN, "mabhyt").ToString() <> ""
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property LrMienPhi As Boolean
            Get
                Return CoDanh(LrBN, "mienphi")
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property LrKeChungChi As Boolean
            Get
                Return CoDanh(LrBN, "kechungchi")
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property LrKeGia0 As Boolean
            Get
                Return CoDanh(LrBN, "kegia0")
            End Get
        End Property
        ''' <summary>The diagnoses joined as text ("maicd - tenicd; ...").</summary>
        <Browsable(False)> Public ReadOnly Property LrChanBenhDu As String
            Get
                If LrChanBenh Is Nothing Then Return ""
                Return String.Join("; ", From r As DataRow In LrChanBenh.Rows Select (Cot(r, "maicd").ToString() & " - " & Cot(r, "tenicd").ToString()).Trim(" "c, "-"c))
            End Get
        End Property
#End Region

        Private Shared Function Cot(r As DataRow, col As String) As Object
            If r Is Nothing OrElse Not r.Table.Columns.Contains(col) OrElse IsDBNull(r(col)) Then Return ""
            Return r(col)
        End Function

        Private Shared Function CoDanh(r As DataRow, col As String) As Boolean
            Dim v = Cot(r, col)
            Return v IsNot "" AndAlso CBool(v)
        End Function

        ''' <summary>The rows of table ten matching loc, whose values come as (name, SqlDbType, value) parameter triples.</summary>
        Private Shared Function Bang(ten As String, loc As String, ParamArray thamSo() As Object) As DataTable
            Dim msg As String = ""
            If ModConnectData.duLieuLamViec_ Is Nothing Then Return Nothing
            Return ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo(ten, msg, loc, thamSo)
        End Function

        ''' <summary>
        ''' Loads the patient of maKCB (a barcode is reduced to its code first); maKhamBenh / maDieuTri
        ''' pick the record, 0 the latest. False (header cleared) when the code is not registered.
        ''' </summary>
        Public Function NapBenhNhan(maKCB As String, Optional maKhamBenh As Long = 0, Optional maDieuTri As Long = 0) As Boolean
            Dim ma As String = ModLinhHel.getMaKCBfromBarcode(If(maKCB, ""))
            Dim tb As DataTable = If(ma = "", Nothing, Bang("dangky", "makcb = @makcb", "makcb", SqlDbType.NVarChar, ma))
            If tb Is Nothing OrElse tb.Rows.Count = 0 Then
                XoaBenhNhan()
                Return False
            End If
            Dim bn As DataRow = tb.Rows(0)
            Dim tbBn As DataTable = Bang("benhnhan", "mabn = @mabn", "mabn", SqlDbType.NVarChar, Cot(bn, "mabn").ToString())
            If tbBn IsNot Nothing AndAlso tbBn.Rows.Count > 0 Then
                For Each c As DataColumn In tbBn.Columns
                    If Not tb.Columns.Contains(c.ColumnName) Then tb.Columns.Add(c.ColumnName, c.DataType) : bn(c.ColumnName) = tbBn.Rows(0)(c)
                Next
            End If
            Dim doiMa As Boolean = ma <> LrMaKCB
            _LrMaKCB = ma
            _LrBN = bn
            _LrChanBenh = If(Bang("chanbenh", "makcb = @makcb", "makcb", SqlDbType.NVarChar, ma), New DataTable("chanbenh"))
            txtMaKCB.Text = ma
            txtSoBA.Text = Cot(bn, "sobenhan").ToString()
            Dim the As String = Cot(bn, "mabhyt").ToString()
            txtThe1.Text = If(the.Length > 3, the.Substring(0, 3), the)
            txtThe2.Text = If(the.Length > 3, the.Substring(3), "")
            If TypeOf Cot(bn, "ngaydangky") Is Date Then txtNgayDK.Value = CDate(bn("ngaydangky"))
            chkDKRV.Checked = CoDanh(bn, "dangkyravien")
            chkDTNT.Checked = CoDanh(bn, "dieutringoaitru")
            _lblHoTen.Text = Cot(bn, "hoten").ToString()
            _lblDiaChi.Text = Cot(bn, "diachi").ToString()
            If doiMa Then RaiseEvent MaKcbChanged(Me, New MaKcbChangedEventArgs With {.BanGhi = bn})
            ChonKhoa(maKhamBenh, maDieuTri)
            Return True
        End Function

        ''' <summary>Picks the treatment record (dieutri), else the exam (khambenh), gives it khoa and ma (where it has
        ''' none) and the columns the handlers read (makk, manv, madieutridn, madonnguyen) and raises KhoaChanged.</summary>
        Public Sub ChonKhoa(maKhamBenh As Long, maDieuTri As Long)
            Dim r As DataRow = Nothing
            Dim khoa As KhoaDieuTri = KhoaDieuTri.None, cotMa As String = ""
            Dim tb As DataTable = Bang("dieutri", "makcb = @makcb" & If(maDieuTri > 0, " and madieutri = @ma", ""), "makcb", SqlDbType.NVarChar, LrMaKCB, "ma", SqlDbType.BigInt, maDieuTri)
            If tb IsNot Nothing AndAlso tb.Rows.Count > 0 AndAlso maKhamBenh <= 0 Then
                r = tb.Rows(tb.Rows.Count - 1) : cotMa = "madieutri"
                khoa = If(CoDanh(LrBN, "dieutringoaitru"), KhoaDieuTri.NgoaiTru, KhoaDieuTri.NoiTru)
            End If
            If r Is Nothing Then
                tb = Bang("khambenh", "makcb = @makcb" & If(maKhamBenh > 0, " and makhambenh = @ma", ""), "makcb", SqlDbType.NVarChar, LrMaKCB, "ma", SqlDbType.BigInt, maKhamBenh)
                If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then r = tb.Rows(tb.Rows.Count - 1) : cotMa = "makhambenh" : khoa = KhoaDieuTri.KhamBenh
            End If
            _LrBanGhi = If(r, LrBN)
            If _LrBanGhi IsNot Nothing AndAlso Not _LrBanGhi.Table.Columns.Contains("khoa") Then
                _LrBanGhi.Table.Columns.Add("khoa", GetType(Integer)) : _LrBanGhi("khoa") = CInt(khoa)
            End If
            If _LrBanGhi IsNot Nothing AndAlso Not _LrBanGhi.Table.Columns.Contains("ma") Then
                _LrBanGhi.Table.Columns.Add("ma", GetType(Object)) : _LrBanGhi("ma") = If(cotMa = "", DBNull.Value, _LrBanGhi(cotMa))
            End If
            ' The handlers of KhoaChanged also read these: a record without one takes the registration's value, else DBNull.
            For Each cot As String In {"makk", "manv", "madieutridn", "madonnguyen"}
                If _LrBanGhi IsNot Nothing AndAlso Not _LrBanGhi.Table.Columns.Contains(cot) Then
                    _LrBanGhi.Table.Columns.Add(cot, GetType(Object)) : _LrBanGhi(cot) = If(LrBN.Table.Columns.Contains(cot), LrBN(cot), DBNull.Value)
                End If
            Next
            _lblKhoa.Text = Cot(_LrBanGhi, "tenkk").ToString()
            RaiseEvent KhoaChanged(Me, New KhoaChangedEventArgs With {.BanGhi = _LrBanGhi})
        End Sub

        ''' <summary>Reloads the department record of the code typed in txtMaKCB.</summary>
        Public Sub NapKhoaDieuTri()
            NapBenhNhan(txtMaKCB.Text)
        End Sub

        ''' <summary>Clears the header; raises no MaKcbChanged (its handlers read the row of e).</summary>
        Public Sub XoaBenhNhan()
            _LrMaKCB = "" : _LrBN = Nothing : _LrBanGhi = Nothing : _LrChanBenh = New DataTable("chanbenh")
            For Each t As TextBox In {txtSoBA, txtThe1, txtThe2}
                t.Text = ""
            Next
            _lblHoTen.Text = "" : _lblDiaChi.Text = "" : _lblKhoa.Text = ""
            chkDKRV.Checked = False : chkDTNT.Checked = False
        End Sub

        ''' <summary>
        ''' True (after message 'thongBao' when asked) when the patient has moved on from the shown
        ''' record: it was discharged (registered discharge), or a later treatment record exists.
        ''' </summary>
        Public Function DaChuyenKhoa(noiTru As Boolean, Optional hienThongBao As Boolean = False, Optional ByRef thongBao As String = "", Optional kiemTraRaVien As Boolean = False) As Boolean
            If LrBanGhi Is Nothing Then Return False
            Dim da As Boolean = kiemTraRaVien AndAlso chkDKRV.Checked
            If Not da AndAlso noiTru AndAlso LrBanGhi.Table.Columns.Contains("madieutri") Then
                Dim tb As DataTable = Bang("dieutri", "makcb = @makcb and madieutri > @ma", "makcb", SqlDbType.NVarChar, LrMaKCB, "ma", SqlDbType.BigInt, CLng(Cot(LrBanGhi, "madieutri")))
                da = tb IsNot Nothing AndAlso tb.Rows.Count > 0
            End If
            If da AndAlso hienThongBao Then ModMsgBox.MsgBox(If(String.IsNullOrEmpty(thongBao), CObj(LrMaKCB), thongBao))
            Return da
        End Function

        ''' <summary>
        ''' True when ngay lies in the shown record's stay: not before its admission (ngay/ngayvao) and,
        ''' when asked, not after its discharge (ngayra), nor after now.
        ''' </summary>
        Public Function NgayHopLe(ngay As Date, Optional theoKhamBenh As Boolean = False, Optional hienThongBao As Boolean = True,
                                  Optional theoKhoa As Boolean = True, Optional kiemTraNgayRa As Boolean = True, Optional thongBao As String = "") As Boolean
            Dim r As DataRow = If(theoKhoa, LrBanGhi, LrBN)
            Dim vao = Cot(r, If(r IsNot Nothing AndAlso r.Table.Columns.Contains("ngayvao"), "ngayvao", If(theoKhamBenh, "ngay", "ngaydangky")))
            Dim ra = Cot(r, "ngayra")
            Dim hopLe As Boolean = ngay <= ModLinhHel.Now(Nothing) AndAlso Not (TypeOf vao Is Date AndAlso ngay < CDate(vao)) AndAlso
                Not (kiemTraNgayRa AndAlso TypeOf ra Is Date AndAlso ngay > CDate(ra))
            If Not hopLe AndAlso hienThongBao Then ModMsgBox.MsgBox(If(String.IsNullOrEmpty(thongBao), CObj(ngay.ToString("dd/MM/yyyy HH:mm")), thongBao))
            Return hopLe
        End Function

        ''' <summary>The room (maphong) of treatment maDieuTri on ngay, from the bed moves (chuyengiuong).</summary>
        Public Function LayPhongBenh(maDieuTri As Long, ngay As Date, ByRef maPhong As Object) As Boolean
            Dim tb As DataTable = Bang("chuyengiuong", "madieutri = @ma", "ma", SqlDbType.BigInt, maDieuTri)
            maPhong = DBNull.Value
            If tb Is Nothing Then Return False
            For Each r As DataRow In tb.Select("", "ngay")
                If TypeOf Cot(r, "ngay") Is Date AndAlso CDate(r("ngay")) <= ngay Then maPhong = r("maphong")
            Next
            Return True
        End Function

        ''' <summary>Enter in the code box loads the typed patient.</summary>
        Public Function ControlProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If LrDungPhimNong AndAlso keyData = Keys.Enter AndAlso txtMaKCB.Focused AndAlso Not [ReadOnly] Then
                NapBenhNhan(txtMaKCB.Text)
                Return True
            End If
            Return False
        End Function
    End Class

End Namespace
