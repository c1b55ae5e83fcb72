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

End Namespace
