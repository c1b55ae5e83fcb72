' Declares the designer half of a Windows Forms class: its controls, its state flags, its data
' holders and three grid format strings. The constructor takes a string, builds the designer
' controls, and then copies the string into a text box. The format arrays each follow one layout:
' a column list first, then per-field settings, then an empty string.
Imports System.Windows.Forms
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTinhGiuongTuDong
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the component container
        ' throws.
        Try
            ' Components are released only on an explicit dispose (disposing is True); the null
            ' check covers a form that never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles clauses attach to these controls.
    ''' </summary>
    Friend WithEvents cboNgayLapPhieu As LrSystemCore.LrComboBox
    Friend WithEvents chkTatCa As LrSystemCore.LrCheckBox
    Friend WithEvents btnTinhToan As System.Windows.Forms.Button
    Friend WithEvents chkKhongThemChiPhi As LrSystemCore.LrCheckBox

    ''' <summary>
    ''' bDangNap_ starts True and the other four flags start False.
    ''' </summary>
    Dim bDangNap_ As Boolean = True
    Dim bThem_ As Boolean = False
    Dim bSua_ As Boolean = False
    Dim bThemTL_ As Boolean = False
    Dim bSuaTL_ As Boolean = False

    ''' <summary>
    ''' It starts as an empty string rather than Nothing, so it holds a String from construction.
    ''' </summary>
    Dim sMaKcb_ As String = ""
    ''' <summary>
    ''' The five tables and the row start as Nothing, so code that reads them must assign or check
    ''' them first.
    ''' </summary>
    Dim oDtBN_ As DataTable = Nothing
    Dim oDtXP_ As DataTable = Nothing
    Dim oDtCP_ As DataTable = Nothing
    Dim oDtTN_ As DataTable = Nothing
    Dim oDtTL_ As DataTable = Nothing
    Dim oKP_ As DataRow = Nothing
    ''' <summary>
    ''' Column entries are separated by semicolons. Each entry begins with a field name followed by
    ''' pipe-separated key=value items. For example, "songay|H=SN|...|W=45" pairs the field songay
    ''' with H=SN and W=45. The leading semicolon makes the first entry empty, and the second and
    ''' third elements are empty strings.
    ''' </summary>
    Dim sDinhDangXP_() As String = New String() _
       {String.Concat(";chon|H=C|I=0|R|W=30|Z|A=32|T=Chọn?;tungay|H=Từ ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|Z|A=32;denngay|H=Đến ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|Z|A=32;songay|H=SN|I=0|R|W=45|Z|A=64|T=Số ngày;tenkk|H=Khoa|I=0|R|W=300|Z|A=0;tenphong|H=Phòng|I=0|R|W=120|A=0;sogiuong|H=Giường|I=0|R|W=80|A=0;tenhh|H=Dịch vụ tiền giường|I=0|R|W=220|A=0;dongia|H=Đơn giá|I=0|F=ML0|R|W=95|A=64;ngayvk|H=Ngày vào khoa|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=32;benhnhan|H=BN|I=0|R|W=30|A=32|T=Bệnh nhân hay thân nhân?;"), String.Empty, String.Empty}
    ''' <summary>
    ''' The first element uses the same column layout as the array above. The second holds per-field
    ''' settings. Each field block ends with [$], its name is followed by [@], settings are split by
    ''' [|], and a setting name is split from its value by [:]. Some settings embed stored procedure
    ''' calls, and two of them carry a {0} placeholder. The third element is empty.
    ''' </summary>
    Dim sDinhDangCP_() As String = New String() _
       {String.Concat(";ngay|H=Ngày|I=0|V=0|R|W=110|A=32;maview|H=Mã dịch vụ|I=7|W=130|A=0|T=Mã dịch vụ;tenhh|H=Tên dịch vụ|I=7|W=FILL|A=0;tendonvitinh|H=ĐVT|I=0|R|W=50|A=32;soluong|H=SL|I=0|F=ML1|W=45|A=64|T=Số lượng;ghichu|H=Ghi chú|I=7|W=155|A=0;dongia|H=Đơn giá|I=0|F=ML0|R|W=90|A=64;tyle|H=TL|I=0|F=###|B|W=35|A=64|T=Tỷ lệ;thanhtien|H=Thành tiền|I=0|F=ML2|R|W=95|A=64;mahh|H=Mã|I=0|V=0|R|W=5|A=0;noithuchien|H=dgvcnoithuchien|I=0|V=0|R|W=5|A=0;phauthuat|H=dgvcphauthuat|I=0|V=0|R|W=5|A=0;makhoan|H=dgvcmakhoan|I=0|V=0|R|W=5|A=0;mathanhtoanct|H=dgvcmathanhtoanct|I=0|V=0|R|W=5|A=0;mathanhtoan|H=dgvcmathanhtoan|I=0|V=0|R|W=5|A=0;stt|H=dgvcstt|I=0|V=0|R|W=5|A=0;ailam|H=dgvcailam|I=0|V=0|R|W=5|A=0;dauphieu|H=dgvcdauphieu|I=0|V=0|R|W=5|A=0;phuthu|H=PT|I=0|V=0|R|W=30|A=32|T=Phụ thu;"), String.Concat("maview[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}[|]LrCotTimKiem[:]maview[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên dịch vụ|W=FILL;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=ML0;tienchenh|H=Chênh|W=100|A=64|F=ML2;tenloaipttt|H=Loại PTTT|W=120;[|]LrHienTieuDe[:]1[|]LrKichThuocLuoi[:]{Width=900, Height=133}[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmdichvu,dmdonvitinh,tienchenhdichvu[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,tenhh,tendonvitinh,dongia,noithuchien,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu[|]LrTenTruongDungLai[:]ghichu[|]LrTenTruongBatDau[:]maview[|]LrTuDinhKichThuoc[:]0[$]tenhh[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}[|]LrCotTimKiem[:]tenhh[|]LrCotTimKiemEn[:]tenhh[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên dịch vụ|W=FILL;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=ML0;tienchenh|H=Chênh|W=100|A=64|F=ML2;tenloaipttt|H=Loại PTTT|W=120;[|]LrHienTieuDe[:]1[|]LrKichThuocLuoi[:]{Width=900, Height=133}[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmdichvu,dmdonvitinh,tienchenhdichvu[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,tenhh,tendonvitinh,dongia,noithuchien,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu[|]LrTenTruongDungLai[:]ghichu[|]LrTenTruongBatDau[:]maview[|]LrTuDinhKichThuoc[:]0[$]ghichu[@][|]LrBatBuoc[:]0[|]LrCauLenhNguon[:]spgetdmghichudv @danhmuc = '0,2'[|]LrCotGiaTri[:]tendaydu[|]LrCotHienThi[:]tendaydu[|]LrCotTimKiem[:]tengotat,tendaydu[|]LrCotTimKiemEn[:]tengotat,tendaydu[|]LrDinhDangTieuDe[:]tengotat|H=Mã|W=50;tendaydu|H=Tên|W=FILL;[|]LrKhoaBoSung[:]02[|]LrKichThuocLuoi[:]{Width=350, Height=133}[|]LrNhapTuDo[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmgotat,dmghichudichvu[|]LrTenDieuKhien[:]dgvcghichu[|]LrTenTruongDuLieu[:]ghichu[|]LrTenTruongGoc[:]tendaydu[|]LrTenTruongBatDau[:]ghichu[|]LrTuDinhKichThuoc[:]0[|]LrTimDungTruoc[:]1[$]"), String.Empty}
    ''' <summary>
    ''' The second element follows the same nested layout as the array above, with blocks for the
    ''' fields tenkhoan, maview and tenhh.
    ''' </summary>
    Dim sDinhDangTL_() As String = New String() _
       {String.Concat(";mathietlap|H=Mã thiết lập|I=0|V=0|R|W=100|A=64;makhoan|H=Mã khoản|I=0|V=0|R|W=100|A=64;tenkhoan|H=Khoản|I=7|W=150|A=0;mahh|H=Mã dịch vụ|I=0|V=0|R|W=100|A=64;maview|H=Mã dịch vụ|I=7|W=100|A=0;tenhh|H=Tên dịch vụ|I=7|W=290|A=0;"), String.Concat("tenkhoan[@][|]LrBatBuoc[:]0[|]LrCauLenhNguon[:]spgetdmgoikm 1[|]LrCotTimKiem[:]makhoan,tenkhoan[|]LrCotTimKiemEn[:]tenkhoan[|]LrDinhDangTieuDe[:]tenkhoan|H=Tên khoản|W=FILL;makhoan|H=Mã khoản|W=50|A=32;[|]LrKichThuocLuoi[:]{Width=200, Height=133}[|]LrTenBang[:]dmkhoan[|]LrTenTruongDuLieu[:]makhoan,tenkhoan[|]LrTuDinhKichThuoc[:]0[$]maview[@][|]LrBatBuoc[:]0[|]LrCauLenhNguon[:]spgetdmdichvu[|]LrCotTimKiem[:]maview[|]LrCotTimKiemEn[:]maview[|]LrDinhDangTieuDe[:]maview|H=Mã|W=100;tenhh|H=Tên|W=300;[|]LrKichThuocLuoi[:]{Width=550, Height=133}[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmdichvu,dmkhoannhom,dmdonvitinh[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,tenhh[$]tenhh[@][|]LrBatBuoc[:]0[|]LrCauLenhNguon[:]spgetdmdichvu[|]LrCotTimKiem[:]maview[|]LrCotTimKiemEn[:]maview[|]LrDinhDangTieuDe[:]maview|H=Mã|W=100;tenhh|H=Tên|W=300;[|]LrKichThuocLuoi[:]{Width=550, Height=133}[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmdichvu,dmkhoannhom,dmdonvitinh[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,tenhh[$]"), String.Empty}

    ''' <summary>
    ''' InitializeComponent must run first because the controls exist only after it, so txtMaKCB
    ''' cannot be set before that call.
    ''' </summary>
    Sub New(ByVal sMaKcb As String)
        InitializeComponent()
        Me.txtMaKCB.Text = sMaKcb
        ' Tag keeps the value passed in even if the user later edits the text box, since typing
        ' changes only Text.
        Me.txtMaKCB.Tag = sMaKcb
    End Sub
End Class
