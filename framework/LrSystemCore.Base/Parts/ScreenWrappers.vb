' Framework members that 023 (procedures worklist) and 025 (treatment sheet) need: the W* screen wrappers' base.
Namespace LrSystemCore

    ''' <summary>
    ''' A wrapper (W*) of a screen: it keeps the screen's class name and constructor arguments and makes the
    ''' screen when opened, finding the class by name in the loaded assemblies (and those the program
    ''' references), so a part opens a screen of another part without referencing it. A screen that stands in
    ''' no assembly of the build is not made: TaoForm gives Nothing and nothing opens.
    ''' </summary>
    Public Class WBase
        Public ReadOnly Property TenForm As String
        Public ReadOnly Property ThamSo As Object()
        ''' <summary>The screen, once made.</summary>
        Public Property Form As Form

        Public Sub New(ByVal tenForm As String, ByVal ParamArray thamSo() As Object)
            Me.TenForm = tenForm
            Me.ThamSo = thamSo
        End Sub

        ''' <summary>Makes the screen (once) and gives it; Nothing when its class is in no assembly here.</summary>
        Public Overridable Function TaoForm() As Form
            If Form IsNot Nothing Then Return Form
            Dim t As Type = TimKieu(TenForm)
            If t Is Nothing Then Return Nothing
            Form = CType(Activator.CreateInstance(t, Reflection.BindingFlags.CreateInstance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.OptionalParamBinding, Nothing, ThamSo, Nothing), Form)
            Return Form
        End Function

        ''' <summary>Makes the screen and gives it (the argument is the caller's variable for it).</summary>
        Public Function WBaseToObject(ByVal o As Object) As Form
            Return TaoForm()
        End Function

        ''' <summary>The Form class of that name in the loaded assemblies or those the program references.</summary>
        Public Shared Function TimKieu(ByVal ten As String) As Type
            Dim dsAsm As New List(Of Reflection.Assembly)(AppDomain.CurrentDomain.GetAssemblies())
            Dim goc = Reflection.Assembly.GetEntryAssembly()
            If goc IsNot Nothing Then
                For Each an In goc.GetReferencedAssemblies()
                    Try
                        dsAsm.Add(Reflection.Assembly.Load(an))
                    Catch ex As Exception
                    End Try
                Next
            End If
            For Each a In dsAsm
                Dim ds As Type()
                Try
                    ds = a.GetTypes()
                Catch ex As Reflection.ReflectionTypeLoadException
                    ds = ex.Types.Where(Function(x) x IsNot Nothing).ToArray()
                End Try
                Dim t = ds.FirstOrDefault(Function(x) x.Name = ten AndAlso GetType(Form).IsAssignableFrom(x) AndAlso Not x.IsAbstract)
                If t IsNot Nothing Then Return t
            Next
            Return Nothing
        End Function
    End Class

    Partial Public Module ModOpenForm
        ''' <summary>Opens the screen of a wrapper like OpenNewFormWBase opens a form; gives the screen (Nothing when it isn't here).</summary>
        Public Function OpenNewFormWBase(ByVal w As WBase, Optional ByVal name As String = "", Optional ByVal title As String = "", Optional ByVal dialog As Boolean = False,
                                         Optional ByVal owner As IWin32Window = Nothing, Optional ByRef ketQua As DialogResult = DialogResult.Cancel, Optional ByVal b1 As Boolean = False) As Object
            Return OpenNewFormWBase(CObj(w.TaoForm()), name, title, dialog, owner, ketQua, b1)
        End Function
    End Module

    ''' <summary>The kind of order sheet (kieuke, sent to the database as its number).</summary>
    Public Enum KeYLenh
        KeYLenh = 0
        ToDieuTri = 1
        ToNoiTru = 2
        ToNgoaiTru = 3
        ToHoiSuc = 4
        ToCAnTTC = 5
        ToPhauThuatThuThuat = 6
        ToCAnPhauThuatThuThuat = 7
        TinhNgayLuu = 8
        TinhNgayKhuyenLuu = 9
    End Enum

    ''' <summary>The store an order sheet issues from (TuTruc = 1: the ward cabinet, as the cabinet sheet is opened).</summary>
    Public Enum LoaiKhoXuat
        None = 0
        TuTruc = 1
        KhoaTuDung = 1
        KhoTuTruc = 1
        KhoaDieuTri = 2
        NhanHoSo = 3
        DonThuocBHYT = 4
        KyGui = 5
        KhoCu = 6
        KhoMoi = 7
        KhoLe = 8
        KhoKhac = 9
        TuKho = 10
        LoHanNhapKho = 11
        Vattutheolohan = 12
        Dich = 13
        Duoc = 14
        DuocKhoaPhong = 15
        DuocPham = 16
        KeNhanh = 17
        TuTrucNgoaiTru = 18
    End Enum

    ''' <summary>The kind of the shown record (column khoa of the patient header's record): exam or treatment.</summary>
    Public Enum KhoaDieuTri
        None = 0
        KhamBenh = 1
        Ngoai = 1
        KhoaKham = 1
        KhoaKhamBenh = 1
        KberNgoaiTru = 1
        DieuTri = 2
        Noi = 2
        NoiTru = 2
        KhoaNoiTru = 2
        KberNoiTru = 2
        NgoaiTru = 3
        KhoaNgoaiTru = 3
        DTNT = 3
        TatCa = 4
    End Enum

    ''' <summary>Why a consultation is asked for.</summary>
    Public Enum HoiChan
        ChiDintheoToa = 1
        Khongthoigiantaohochan = 2
    End Enum

    ''' <summary>The patients a service package is issued for.</summary>
    Public Enum DoiTuongKhoan
        NoiTru = 0
        NgoaiTru = 1
        NgoaiTruTheoCT = 2
    End Enum

    ''' <summary>The kind of service package.</summary>
    Public Enum LoaiGoi
        KhongKe = 0
    End Enum

    ''' <summary>
    ''' Message numbers of the treatment sheet, shown through ThongBao.Hien. IDnnnnn is message nnnnn; the named ones'
    ''' own numbers are not known, so they show the general error 51002 with the error text.
    ''' </summary>
    Public Enum LrMsgID
        IDError = 51002
        IDThanhToanLayDuLieuLoi = 51002
        IDThanhToanLayTamTinhLoi = 51002
        ID52285 = 52285
        ID52286 = 52286
        ID52287 = 52287
        ID52288 = 52288
        ID52335 = 52335
        ID52336 = 52336
        ID53100 = 53100
    End Enum

    ''' <summary>The screens' own words (statuses, labels, message parts), as the bilingual module names them.</summary>
    Partial Public Module ModSongNguHieu
        Public Const _THEM_ As String = "Thêm"
        Public Const _SUA_ As String = "Sửa"
        Public Const _PHAINOP_ As String = "Phải nộp:"
        Public Const _TRALAI_ As String = "Trả lại:"
        Public Const _HOANTATMO_ As String = "Hoàn tất mổ"
        Public Const _HUYHOANTAT_ As String = "Hủy hoàn tất"
        Public Const _TRABENHNHAN_ As String = "Trả bệnh nhân"
        Public Const _HUYTRABENHNHAN_ As String = "Hủy trả bệnh nhân"
        Public Const _KE_ As String = "Kê"
        Public Const _TON_ As String = "Tồn"
        Public Const _BCBCACHDUNG_ As String = "Cách dùng"
    End Module


    Partial Public Module ModHieuCom
        ''' <summary>The column names of a grid layout (";col|H=..|..;col2|..;") joined by commas.</summary>
        Public Function LayCotTrenLuoi(ByVal sDinhDang As String) As String
            Return String.Join(",", If(sDinhDang, "").Split({";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s.Split("|"c)(0).Trim()).Where(Function(s) s <> ""))
        End Function
    End Module

    Partial Public Module ModPrirenorSys
        Public Const WM_KEYDOWN As Integer = &H100

        ''' <summary>Window style WS_EX_COMPOSITED: the form and its children paint double-buffered.</summary>
        Public Function SetDoubleBuffered(ByVal cp As CreateParams) As CreateParams
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Function

        ''' <summary>Every control under ctl, depth first, added to ds (a new list when Nothing).</summary>
        Public Function GetAllChildren(ByVal ctl As Control, ByVal ds As List(Of Control)) As List(Of Control)
            If ds Is Nothing Then ds = New List(Of Control)
            For Each c As Control In ctl.Controls
                ds.Add(c)
                GetAllChildren(c, ds)
            Next
            Return ds
        End Function

        ''' <summary>True for the numeric types.</summary>
        Public Function LaKieuSo(ByVal t As Type) As Boolean
            Return {GetType(Byte), GetType(Short), GetType(Integer), GetType(Long), GetType(Single), GetType(Double), GetType(Decimal)}.Contains(t)
        End Function
    End Module

    ''' <summary>The colours of the screens' title bars (ModThietLap's settings).</summary>
    Public NotInheritable Class ModColor
        Private Sub New()
        End Sub
        Public Shared ReadOnly Property cColorTitle_ As Color
            Get
                Return ModThietLap.cColorTitle_
            End Get
        End Property
        Public Shared ReadOnly Property cColorTextTitle_ As Color
            Get
                Return ModThietLap.cColorTextTitle_
            End Get
        End Property
    End Class

    Partial Public Module ModThietLap
        ' Settings of the treatment sheet (025), named as their keys in thietlaphethong.
        Public bTDTTheoNgayTHYL As Boolean = False
        Public bKeDichVuTieuHaoPTTT_ As Boolean = False
        Public isCanhBaoHoatChatKeDonThuoc As Boolean = False
    End Module

    Partial Public Class ConnectData
        ''' <summary>A procedure with at most one (name, type, value) parameter, the error text left out when not wanted.</summary>
        Public Function StoredToDatatable(ByVal procName As String, Optional ByRef msg As String = "", Optional ByVal p1 As Object = Nothing,
                                          Optional ByVal t1 As Object = Nothing, Optional ByVal v1 As Object = Nothing) As DataTable
            If p1 Is Nothing Then Return StoredToDatatable(procName, msg, New Object() {})
            Return StoredToDatatable(procName, msg, New Object() {p1, t1, v1})
        End Function
    End Class

    ''' <summary>The kinds of account (maloaik) the order look-ups filter on: hc the patient-paid ones, mien the free ones.</summary>
    Public Enum LoaiKhoan
        hc = 2
        mien = 4
    End Enum

    Partial Public Module ModHieuSys
        ''' <summary>
        ''' The audit text of the changed rows of tbl: (0) the changed rows' key values (the columns named in sCotKhoa,
        ''' "/a/b/"), (1) sTieuDe followed by one line per row with its key values and each changed column (old-&gt;new);
        ''' (1) is empty when nothing changed.
        ''' </summary>
        Public Function GetChanges(ByVal tbl As DataTable, ByVal sTieuDe As String, ByVal sCotKhoa As String) As String()
            Dim khoa = If(sCotKhoa, "").Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim dsKhoa As New List(Of String), dsDong As New List(Of String)
            If tbl IsNot Nothing Then
                For Each r As DataRow In tbl.Rows
                    If r.RowState = DataRowState.Unchanged Then Continue For
                    Dim ban = If(r.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)
                    Dim k = String.Join(";", khoa.Where(Function(c) tbl.Columns.Contains(c)).Select(Function(c) "{" & c & "}={" & r(c, ban).ToString & "}"))
                    Dim thayDoi = tbl.Columns.Cast(Of DataColumn).Where(Function(c) Not khoa.Contains(c.ColumnName) AndAlso r.RowState = DataRowState.Modified AndAlso
                                                                        Not Equals(r(c, DataRowVersion.Original), r(c, DataRowVersion.Current))).
                                   Select(Function(c) "{" & c.ColumnName & "}={" & r(c, DataRowVersion.Original).ToString & "->" & r(c, DataRowVersion.Current).ToString & "}")
                    dsKhoa.Add(k)
                    dsDong.Add(k & If(thayDoi.Any(), ";" & String.Join(";", thayDoi), ""))
                Next
            End If
            Return {String.Join(vbCrLf, dsKhoa), If(dsDong.Count = 0, "", sTieuDe & vbCrLf & String.Join(vbCrLf, dsDong))}
        End Function
    End Module

    Partial Public Module ModSolvoNix
        ''' <summary>The install batch of an array of SQL steps, serialized (arrSql.JsonSerializeObject).</summary>
        <Runtime.CompilerServices.Extension()>
        Public Function JsonSerializeObject(ByVal arrSql As SQL()) As String
            Return JsonSerializeObject(CObj(arrSql))
        End Function
    End Module

    Partial Public Class clsFileServer
        ''' <summary>Stores the bytes at path on the server (folders created).</summary>
        Public Function SetFile(ByVal path As Object, ByVal data As Byte()) As Boolean
            Dim p = DuongDan(If(path, "").ToString())
            Dim dir = IO.Path.GetDirectoryName(p)
            If Not String.IsNullOrEmpty(dir) Then IO.Directory.CreateDirectory(dir)
            IO.File.WriteAllBytes(p, If(data, New Byte() {}))
            Return True
        End Function
    End Class

    Partial Public Module ModPrirenorSys
        ''' <summary>The image as PNG bytes (Nothing for no image).</summary>
        Public Function ImageToByteArray(ByVal img As Image) As Byte()
            If img Is Nothing Then Return Nothing
            Using ms As New IO.MemoryStream()
                img.Save(ms, Drawing.Imaging.ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>The bytes of a file read from the file server as a stream (e.g. for New Bitmap).</summary>
        Public Function fGetFile(ByVal data As Byte(), ByVal tenTep As String) As IO.Stream
            Return New IO.MemoryStream(If(data, New Byte() {}))
        End Function
    End Module

    ''' <summary>The rows a look-up procedure gives (DuLieu), for the tables it reads.</summary>
    Public Class DuLieuTienIch
        Public Property TenBang As String()
        Public Property DuLieu As DataTable
    End Class

    Partial Public Module ModHieuSys
        ''' <summary>Runs the look-up procedure (its (name, type, value) parameters in thamSo); Nothing when it fails.</summary>
        Public Function LayDuLieuTienIch(ByVal tenBang As String(), ByVal tenThuTuc As String, ByVal s1 As String, ByVal s2 As String, ByVal b As Boolean,
                                         ByVal s3 As String, ByVal thamSo As Object()) As DuLieuTienIch
            Dim msg As String = ""
            Dim dt As DataTable = ModConnectData.duLieuLamViec_.StoredToDatatable(tenThuTuc, msg, If(thamSo, New Object() {}))
            If dt Is Nothing OrElse msg <> "" Then Return Nothing
            Return New DuLieuTienIch With {.TenBang = tenBang, .DuLieu = dt}
        End Function

        ''' <summary>Gives tbl's columns the default values the database tables declare.</summary>
        Public Sub SetDefaultValueToTable(ByVal tbl As DataTable, ByVal tenBang As String())
            For Each t In If(tenBang, New String() {})
                LayGiaTriMacDinh(tbl, t)
            Next
        End Sub
    End Module

    Partial Public Module ModDiChuyenConTro
        ''' <summary>Makes current the first row of grid whose column sCot holds sGiaTri; False when none does.</summary>
        Public Function TimKiem(ByVal grid As DataGridView, ByVal sCot As String, ByVal sGiaTri As String) As Boolean
            If grid Is Nothing OrElse Not grid.Columns.Contains(sCot) Then Return False
            For Each r As DataGridViewRow In grid.Rows
                If Convert.ToString(r.Cells(sCot).Value) = sGiaTri AndAlso r.Cells(sCot).Visible Then
                    grid.CurrentCell = r.Cells(sCot)
                    Return True
                End If
            Next
            Return False
        End Function
    End Module

    Partial Public NotInheritable Class ThongBao
        ''' <summary>A message given as its text (the callers that write it out).</summary>
        Public Shared Function Hien(ByVal noiDung As String) As MsgBoxResult
            Return ModMsgBox.MsgBox(noiDung, MsgBoxStyle.OkOnly, ModMsgBox._THONGBAO_)
        End Function
    End Class

End Namespace
