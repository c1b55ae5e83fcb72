' Framework members that 020 ThuChi's own missing forms (frmXuatHoaDon, frmDieuChinhHoaDon, KhoaSo.frmKhoaSo,
' DanhSachBN.frmDanhSachBn, DieuChinhTong.frmDieuChinhTong) and its callers need.
Namespace LrSystemCore

    Partial Public Class ConnectData
        ''' <summary>The rows of a SELECT text whose values come as (name, SqlDbType, value) parameter triples.</summary>
        Public Function LayBangThamSo(ByVal sql As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataTable
            Return Chay(msg, Function(cn) DocBang(Lenh(cn, Nothing, sql, CommandType.Text, params)))
        End Function
    End Class

    ''' <summary>Prints the CLS orders of a receipt. Its screen (frmInChiDinhCLS) stands in no part, so nothing opens.</summary>
    Public Class WInChiDinhCLS
        Inherits WBase
        Public Sub New(ByVal maKCB As String, ByVal maThuChi As Integer)
            MyBase.New("frmInChiDinhCLS", maKCB, maThuChi)
        End Sub
    End Class

    ''' <summary>
    ''' Cashless payment (QR / MB Bank) of a slip. Its screen is the bank's own, in ThanhToanKhongTienMat.dll beside the
    ''' program (on this machine the billing stand-in stubs/ThanhToanKhongTienMat), loaded by file name when opened.
    ''' </summary>
    Public Class WThanhToanKhongThienMat
        Inherits WBase
        Public Sub New(ByVal ma As Object, ByVal soPhieu As String, ByVal laChi As Boolean, Optional ByVal khac As Boolean = False)
            MyBase.New("frmThanhToanKhongTienMat", ma, soPhieu, laChi, khac)
        End Sub
        Public Overrides Function TaoForm() As Form
            NapThanhToanKhongTienMat()
            Return MyBase.TaoForm()
        End Function

        ''' <summary>Loads ThanhToanKhongTienMat.dll from the program's folder (once), so its screens can be found by name.</summary>
        Public Shared Sub NapThanhToanKhongTienMat()
            If AppDomain.CurrentDomain.GetAssemblies().Any(Function(a) a.GetName().Name = "ThanhToanKhongTienMat") Then Return
            Dim f = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ThanhToanKhongTienMat.dll")
            If IO.File.Exists(f) Then Reflection.Assembly.LoadFrom(f)
        End Sub
    End Class

    ''' <summary>Cashless payment of a fee slip (chi hộ); the bank's screen, as WThanhToanKhongThienMat.</summary>
    Public Class WChiHoKhongThienMat
        Inherits WBase
        Public Sub New(ByVal ma As Object, ByVal soPhieu As String)
            MyBase.New("frmChiHoKhongTienMat", ma, soPhieu)
        End Sub
        Public Overrides Function TaoForm() As Form
            WThanhToanKhongThienMat.NapThanhToanKhongTienMat()
            Return MyBase.TaoForm()
        End Function
    End Class

    ''' <summary>The general helpers under the names the cashier screen calls: ModGiapSys's (IsDBNull, IsNullOrEmpty...) and Round.</summary>
    Public NotInheritable Class PelsaNia
        Inherits ModGiapSys
        Private Sub New()
        End Sub
        Public Shared Function Round(ByVal value As Decimal, Optional ByVal digits As Integer = 0) As Decimal
            Return ModPrirenorSys.Round(value, digits)
        End Function
    End Class

    Public NotInheritable Class ZalveVik
        Private Sub New()
        End Sub
        Public Shared Function FormatNumber(ByVal value As Object, Optional ByVal digits As Integer = -1, Optional ByVal leadingDigit As Integer = -2, Optional ByVal giuSo0 As Boolean = True) As String
            Return ModHieuSys.FormatNumber(value, digits, leadingDigit, giuSo0)
        End Function
    End Class

    Partial Public Module ModHieuCom
        ''' <summary>Gives each column of tb that takes no NULL a default value of its type (0, False, "", now), so new rows
        ''' of tableName can be written before every column is filled.</summary>
        Public Sub LayGiaTriMacDinh(ByVal tb As DataTable, ByVal tableName As String)
            If tb Is Nothing Then Return
            For Each c As DataColumn In tb.Columns
                If c.AllowDBNull OrElse c.AutoIncrement OrElse Not (c.DefaultValue Is DBNull.Value) Then Continue For
                If c.DataType Is GetType(String) Then
                    c.DefaultValue = ""
                ElseIf c.DataType Is GetType(Boolean) Then
                    c.DefaultValue = False
                ElseIf c.DataType Is GetType(Date) Then
                    c.DefaultValue = Date.Now
                ElseIf c.DataType.IsPrimitive OrElse c.DataType Is GetType(Decimal) Then
                    c.DefaultValue = Convert.ChangeType(0, c.DataType)
                End If
            Next
        End Sub
    End Module

    Partial Public Module ModThietLap
        ''' <summary>The automatic refund slips print the responsibility note (020 reads it as ThietLap.bPhieuThuChiInTrachNhiem).</summary>
        Public bPhieuThuChiInTrachNhiem As Boolean = False
        ''' <summary>The invoice-book symbol prefixes of the automatic transfer invoices (020 frmThuTienV2).</summary>
        Public sKyHieu_QuyenHoaDon_TuDong_HDCK1 As String = ""
        Public sKyHieu_QuyenHoaDon_TuDong_HDCK2 As String = ""
        Public KyHieuMauHD_Quyen As String = ""
    End Module

    ''' <summary>The code generator under the name the older cashier screen calls (ModConnectData.fSinhMaDb).</summary>
    Public NotInheritable Class ModHeThong
        Private Sub New()
        End Sub
        Public Shared Function fSinhMaDb(ByVal db As CommonComponents.IDatabaseAccess, ByVal tableName As String, ByVal columnName As String, Optional ByVal chuoiNoiThem As String = "",
                                         Optional ByVal dieuKien As String = "", Optional ByVal dinhDang As String = "", Optional ByVal bonho As Boolean = False,
                                         Optional ByVal boxonglay As Boolean = False, Optional ByRef msgErr As String = "", Optional ByVal chuoiNoiThem1 As String = "") As String
            Return ModConnectData.fSinhMaDb(db, tableName, columnName, chuoiNoiThem, dieuKien, dinhDang, bonho, boxonglay, msgErr, chuoiNoiThem1)
        End Function
    End Class

    Partial Public Module ModEnumUlt
        ''' <summary>The name of payment source ma (dmnguontien.tennguontien); the code itself when the catalog has none.</summary>
        Public Function TenNguonTien(ByVal ma As Object) As String
            Dim msg = ""
            Dim tb = If(duLieuLamViec_ Is Nothing, Nothing, duLieuLamViec_.LayBangThamSo("SELECT * FROM dmnguontien WHERE manguontien = @ma", msg, "ma", SqlDbType.Int, CInt(ma)))
            If tb Is Nothing OrElse tb.Rows.Count = 0 OrElse Not tb.Columns.Contains("tennguontien") Then Return CStr(ma)
            Return tb.Rows(0)("tennguontien").ToString()
        End Function
    End Module

    Partial Public Module ModMsgBox
        ''' <summary>A message with its title and an OK button (022's ErrorMessage).</summary>
        Public Function MsgBox(ByVal text As Object, ByVal title As String) As DialogResult
            Return MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.None)
        End Function
    End Module

    Partial Public Module ModOpenForm
        ''' <summary>Opens the screen of a wrapper as a dialog; its result goes to rd.</summary>
        Public Function OpenNewFormWBase(ByVal w As WBase, ByRef rd As DialogResult) As Object
            Return OpenNewFormWBase(w, "", "", True, Nothing, rd, False)
        End Function
    End Module

End Namespace

Namespace CommonComponents
    Partial Public NotInheritable Class ComUlt
        ''' <summary>Binds the controls of the containers to the row (ModPrirenorCom.BindingPullData).</summary>
        Public Shared Sub BindingPullData(ByVal row As DataRow, ByVal recursive As Boolean, ByVal b2 As Boolean, ByVal ParamArray containers() As Control)
            LrSystemCore.ModPrirenorCom.BindingPullData(row, recursive, b2, containers)
        End Sub
    End Class
End Namespace
