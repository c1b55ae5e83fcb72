' The screen wrappers (W*) the vital-signs sheet opens. Each names the screen it makes (WBase finds the class by
' name in the build): frmChiSoSinhTonChon stands in 009; frmDanhMucChung and frmQuariMexBenh are screens of the
' hospital program that stand in no part, so their wrappers open nothing (see README).

''' <summary>The vital-sign picker (009 frmChiSoSinhTonChon); once it closed with OK its readings are read from it.</summary>
Friend Class WChiSoSinhTonChon
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iNoiLayCSST As NoiLayCSST, ByVal oNgayKe As Date)
        MyBase.New("frmChiSoSinhTonChon", sMaKcb, iNoiLayCSST, oNgayKe)
    End Sub
    Private ReadOnly Property F As Object
        Get
            Return Form
        End Get
    End Property
    Public ReadOnly Property TLLayCaNgayLap As Boolean
        Get
            Return F.TLLayCaNgayLap
        End Get
    End Property
    Public ReadOnly Property Ngay As String
        Get
            Return F.Ngay
        End Get
    End Property
    Public ReadOnly Property MaNV As String
        Get
            Return F.MaNV
        End Get
    End Property
    Public ReadOnly Property HuyetAp As String
        Get
            Return F.HuyetAp
        End Get
    End Property
    Public ReadOnly Property Mach As String
        Get
            Return F.Mach
        End Get
    End Property
    Public ReadOnly Property NhietDo As String
        Get
            Return F.NhietDo
        End Get
    End Property
    Public ReadOnly Property NhipTho As String
        Get
            Return F.NhipTho
        End Get
    End Property
    Public ReadOnly Property CanNang As String
        Get
            Return F.CanNang
        End Get
    End Property
    Public ReadOnly Property ChieuCao As String
        Get
            Return F.ChieuCao
        End Get
    End Property
    Public ReadOnly Property BMI As String
        Get
            Return F.BMI
        End Get
    End Property
    Public ReadOnly Property SPO2 As String
        Get
            Return F.SPO2
        End Get
    End Property
End Class

''' <summary>The common catalog screen on table TableName (with the filter KeyMauIn).</summary>
Friend Class WDanhMucChung
    Inherits WBase
    Public Property TableName As String = ""
    Public Property KeyMauIn As String = ""
    Public Sub New()
        MyBase.New("frmDanhMucChung")
    End Sub
    Public Overrides Function TaoForm() As Form
        Dim f As Object = MyBase.TaoForm()
        If f IsNot Nothing Then f.TableName = TableName : f.KeyMauIn = KeyMauIn
        Return f
    End Function
End Class

''' <summary>The patient's daily progress screen on a day.</summary>
Friend Class WQuariMexBenh
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long, ByVal dNgay As Date, Optional ByVal iMaNV As Integer = 0)
        MyBase.New("frmQuariMexBenh", sMaKcb, iMaKhamBenh, iMaDieuTri, dNgay, iMaNV)
    End Sub
End Class
