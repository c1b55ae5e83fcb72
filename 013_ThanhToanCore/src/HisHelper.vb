' Gives the payment code one static entry point to the host system: every member forwards to the
' HisSupport instance stored in ThanhToanConfigs.HisHelper. Clock, user and machine data, number
' formats, user tracing, code generation, permission checks and payment checks pass straight to
' the agent. Each named setting is fetched by key through LayThietLap and converted to the
' property's declared type on return. No state is kept here, so the agent must be assigned in
' ThanhToanConfigs before any member is used.
Imports System.Windows.Forms

Friend Class HisHelper
    ''' <summary>
    ''' ThanhToanConfigs.HisHelper is read again on every access, so replacing it takes effect at
    ''' once; while it is Nothing, every member of this class throws NullReferenceException.
    ''' </summary>
    Public Shared ReadOnly Property Agent As HisSupport
        Get
            Return ThanhToanConfigs.HisHelper
        End Get
    End Property


    ''' <summary>
    ''' The agent computes the time on each read, so two reads in one operation can differ; copy it
    ''' to a local when one timestamp must be shared by several rows.
    ''' </summary>
    Public Shared ReadOnly Property Now As Date
        Get
            Return Agent.Now()
        End Get
    End Property
    Public Shared ReadOnly Property sIdMay_ As String
        Get
            Return Agent.sIdMay_
        End Get
    End Property
    Public Shared ReadOnly Property iNguoiDungID_ As Integer
        Get
            Return Agent.iNguoiDungID_
        End Get
    End Property
    Public Shared ReadOnly Property bTaiKhoanPhanMem_ As Boolean
        Get
            Return Agent.bTaiKhoanPhanMem_
        End Get
    End Property
    Public Shared ReadOnly Property bTaiKhoanQuanTri_ As Boolean
        Get
            Return Agent.bTaiKhoanQuanTri_
        End Get
    End Property
    ''' <summary>
    ''' This value comes from the setting key through LayThietLap, not from the agent's abstract
    ''' sMaCoSoKCB property, so the two can differ if an implementation fills them from different
    ''' sources.
    ''' </summary>
    Public Shared ReadOnly Property sMaCoSoKCB As String
        Get
            Return Agent.LayThietLap("sMaCoSoKCB")
        End Get
    End Property

    ''' <summary>
    ''' The three format values come from agent properties, not from LayThietLap settings.
    ''' </summary>
    Public Shared ReadOnly Property iDinhDangGia_ As Integer
        Get
            Return Agent.iDinhDangGia_
        End Get
    End Property
    Public Shared ReadOnly Property iDinhDangSoLuong_ As Integer
        Get
            Return Agent.iDinhDangSoLuong_()
        End Get
    End Property
    Public Shared ReadOnly Property iDinhDangThanhTien_ As Integer
        Get
            Return Agent.iDinhDangThanhTien_
        End Get
    End Property
    Public Shared ReadOnly Property DatabaseHIS As String
        Get
            Return Agent.LayThietLap("DatabaseHIS")
        End Get
    End Property
    ''' <summary>
    ''' LayThietLap returns Object and the conversion to Boolean happens implicitly on return, so a
    ''' stored value that cannot convert throws InvalidCastException here; a Nothing result becomes
    ''' False. The Integer properties below follow the same rule and turn Nothing into 0.
    ''' </summary>
    Public Shared ReadOnly Property bBbChiHoanUngTruocTt As Boolean
        Get
            Return Agent.LayThietLap("bBbChiHoanUngTruocTt")
        End Get
    End Property
    ''' <summary>
    ''' Despite the b prefix this is converted to Integer, so callers must compare it as a number,
    ''' not test it as a flag.
    ''' </summary>
    Public Shared ReadOnly Property bBbThuHetBnVpTruocTt As Integer
        Get
            Return Agent.LayThietLap("bBbThuHetBnVpTruocTt")
        End Get
    End Property
    Public Shared ReadOnly Property bCpTinhTyLeTienKhamBnVp As Boolean
        Get
            Return Agent.LayThietLap("bCpTinhTyLeTienKhamBnVp")
        End Get
    End Property
    Public Shared ReadOnly Property iChiInVtKtcVao10x As Integer
        Get
            Return Agent.LayThietLap("iChiInVtKtcVao10x")
        End Get
    End Property
    Public Shared ReadOnly Property bSdKhoaThanhToan As Boolean
        Get
            Return Agent.LayThietLap("bSdKhoaThanhToan")
        End Get
    End Property
    Public Shared ReadOnly Property iKhongTdKhoaThanhToan As Integer
        Get
            Return Agent.LayThietLap("iKhongTdKhoaThanhToan")
        End Get
    End Property
    Public Shared ReadOnly Property luuAiLamThanToanRvTheo As Integer
        Get
            Return Agent.LayThietLap("luuAiLamThanToanRvTheo")
        End Get
    End Property
    Public Shared ReadOnly Property bSdSTTThanhToan As Boolean
        Get
            Return Agent.LayThietLap("bSdSTTThanhToan")
        End Get
    End Property
    ''' <summary>
    ''' With no As clause the property is Object and returns the raw setting value unconverted, so
    ''' each caller must convert it.
    ''' </summary>
    Public Shared ReadOnly Property iKieuSinhSoHoaDon
        Get
            Return Agent.LayThietLap("iKieuSinhSoHoaDon")
        End Get
    End Property
    ''' <summary>
    ''' A missing setting stays Nothing after conversion to String rather than becoming an empty
    ''' string.
    ''' </summary>
    Public Shared ReadOnly Property sDinhDangSoHoaDon As String
        Get
            Return Agent.LayThietLap("sDinhDangSoHoaDon")
        End Get
    End Property
    Public Shared ReadOnly Property iCpChuyenKhoanChuyenGiaCpDaThu As Integer
        Get
            Return Agent.LayThietLap("iCpChuyenKhoanChuyenGiaCpDaThu")
        End Get
    End Property
    Public Shared ReadOnly Property iSinhLaiSTTThanhToan As Integer
        Get
            Return Agent.LayThietLap("iSinhLaiSTTThanhToan")
        End Get
    End Property
    Public Shared ReadOnly Property bKhongKiemSoatGiaCpDaThu As Boolean
        Get
            Return Agent.LayThietLap("bKhongKiemSoatGiaCpDaThu")
        End Get
    End Property
    Public Shared ReadOnly Property iCpChuyenKhoanChuyenGiaCpCu As Integer
        Get
            Return Agent.LayThietLap("iCpChuyenKhoanChuyenGiaCpCu")
        End Get
    End Property
    Public Shared ReadOnly Property bSdNguonChiTraKhac As Boolean
        Get
            Return Agent.LayThietLap("bSdNguonChiTraKhac")
        End Get
    End Property
    Public Shared ReadOnly Property bCpVpCoTienChenh As Boolean
        Get
            Return Agent.LayThietLap("bCpVpCoTienChenh")
        End Get
    End Property
    Public Shared ReadOnly Property iAnPhieuChiHUTrenTongHopTc As Integer
        Get
            Return Agent.LayThietLap("iAnPhieuChiHUTrenTongHopTc")
        End Get
    End Property
    Public Shared ReadOnly Property sdQtKhongChiHoanUng As Integer
        Get
            Return Agent.LayThietLap("sdQtKhongChiHoanUng")
        End Get
    End Property
    Public Shared ReadOnly Property iCanhBaoKeThuocCamBenh_ As Integer
        Get
            Return Agent.LayThietLap("iCanhBaoKeThuocCamBenh_")
        End Get
    End Property
    Public Shared ReadOnly Property iChuyenDtGiuEvrofenKhoanCpDaThu As Integer
        Get
            Return Agent.LayThietLap("iChuyenDtGiuEvrofenKhoanCpDaThu")
        End Get
    End Property
    Public Shared ReadOnly Property iNhanPtHuongVaoTienGoiKTCPhoi6556 As Integer
        Get
            Return Agent.LayThietLap("iNhanPtHuongVaoTienGoiKTCPhoi6556")
        End Get
    End Property
    Public Shared ReadOnly Property khongKtKySoKhiHuyTt As Integer
        Get
            Return Agent.LayThietLap("khongKtKySoKhiHuyTt")
        End Get
    End Property

    Public Shared ReadOnly Property khongTlTienChenhDaCo As Integer
        Get
            Return Agent.LayThietLap("khongTlTienChenhDaCo")
        End Get
    End Property
    ''' <summary>
    ''' Returned as text; any date parsing and its failure handling happen in the caller.
    ''' </summary>
    Public Shared ReadOnly Property sNgayMaxGiaCu_ As String
        Get
            Return Agent.LayThietLap("sNgayMaxGiaCu_")
        End Get
    End Property

    Public Shared Function AiLam() As String
        Return Agent.AiLam()
    End Function

    Public Shared Function LayAiLam(aiLam As String) As String
        Return Agent.LayAiLam(aiLam)
    End Function

    Public Shared Sub LuuVetNguoiDungDb(db As CommonComponents.IDatabaseAccess, luuVet As DuLieuLV, dienGiai As String, tenMenu As String)
        Agent.LuuVetNguoiDungDb(db, luuVet, dienGiai, tenMenu)
    End Sub

    ''' <summary>
    ''' The optional defaults match the agent's signature, so omitted arguments reach the agent
    ''' unchanged; msgErr is ByRef on both sides, so error text set by the agent flows back to the
    ''' caller.
    ''' </summary>
    Public Shared Function fSinhMaDb(db As CommonComponents.IDatabaseAccess, tableName As String, columnName As String, Optional chuoiNoiThem As String = "", Optional dieuKien As String = "", Optional dinhDang As String = "", Optional bonho As Boolean = False, Optional boxonglay As Boolean = False, Optional ByRef msgErr As String = "", Optional chuoiNoiThem1 As String = "") As String
        Return Agent.fSinhMaDb(db, tableName, columnName, chuoiNoiThem, dieuKien, dinhDang, bonho, boxonglay, msgErr, chuoiNoiThem1)
    End Function

    ''' <summary>
    ''' Unlike msgErr above, msg is passed ByVal, so no text comes back from the permission check;
    ''' only the Boolean result reports the outcome.
    ''' </summary>
    Public Shared Function CheckQuyen(loaiQuyen As LoaiQuyen, maQuyen As String, chucNang As ChucNang, Optional msg As String = "", Optional showMsg As Boolean = True, Optional sMaKk As String = "", Optional sMaPhong As String = "", Optional bRefreshCache As Boolean = True) As Boolean
        Return Agent.CheckQuyen(loaiQuyen, maQuyen, chucNang, msg, showMsg, sMaKk, sMaPhong, bRefreshCache)
    End Function

    ''' <summary>
    ''' With the base HisSupport implementation, nothing is shown: the prompt is logged and OK is
    ''' returned whatever buttons are requested. Code that tests for Yes or No therefore takes the
    ''' non-Yes branch.
    ''' </summary>
    Public Shared Function MsgBox(Prompt As String, Title As String, Optional Buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional Icon As MessageBoxIcon = MessageBoxIcon.Exclamation, Optional DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, Optional mButtonText() As String = Nothing, Optional TimerClose As Integer = 0) As DialogResult
        Return Agent.MsgBox(Prompt, Title, Buttons, Icon, DefaultButton, mButtonText, TimerClose)
    End Function

    ''' <summary>
    ''' dtThanhToanCt is handed to the agent as is; any error text the agent sets comes back through
    ''' msg.
    ''' </summary>
    Public Shared Function CapNhatThanhToanCt(ByVal dtThanhToanCt As DataTable, ByVal maDoiTuong As Integer, Optional ByRef msg As String = "") As Boolean
        Return Agent.CapNhatThanhToanCt(dtThanhToanCt, maDoiTuong, msg)
    End Function

    Public Shared Function DaKyTheoBenhNhan(ByVal oMakcb As String) As Boolean
        Return Agent.DaKyTheoBenhNhan(oMakcb)
    End Function

    Public Shared Function KiemTraTraDoChua(ByVal makcb As String, Optional ByRef msg As String = "") As Boolean
        Return Agent.KiemTraTraDoChua(makcb, msg)
    End Function
    ''' <summary>
    ''' Kiểm tra yêu cầu phòng, nếu các yêu cầu phòng chưa thu tiền thì ko cho phép đủ điều kiện thanh toán
    ''' </summary>
    ''' <param name="makcb"></param>
    ''' <returns></returns>
    Public Shared Function KiemSoatTienPhongYC(ByVal makcb As String, ByRef sMsg As String) As Boolean
        Return Agent.KiemSoatTienPhongYC(makcb, sMsg)
    End Function
    ''' <summary>
    ''' kiểm tra kết thúc khám bệnh ở HIS 8, nếu chưa có thì tự động tạo
    ''' </summary>
    ''' <param name="makcb"></param>
    Public Shared Function TuDongTaoKetThucKhamBenhDb(db As CommonComponents.IDatabaseAccess, ByVal makcb As String, ngayRaVien As Date, Optional ByRef msg As String = "", Optional ByVal khongKiemTra As Boolean = False, Optional manhanvienkham As Integer = -1) As Boolean
        ' The -1 default for manhanvienkham and the False default for khongKiemTra are passed on
        ' unchanged, so the agent decides what they mean.
        Return Agent.TuDongTaoKetThucKhamBenhDb(db, makcb, ngayRaVien, msg, khongKiemTra, manhanvienkham)
    End Function

    ''' <summary>
    ''' This goes through the overridable agent method, so a subclass override applies; the base
    ''' version returns True when either account flag is set.
    ''' </summary>
    Public Shared Function IsAdmin() As Boolean
        Return Agent.IsAdmin()
    End Function

    ''' <summary>
    ''' The constructor is private and every member is Shared, so the class is only ever used as a
    ''' static facade.
    ''' </summary>
    Private Sub New()
    End Sub
End Class
