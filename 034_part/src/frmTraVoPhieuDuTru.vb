Imports LrTypeCore
Imports LrSystemCore
Imports LrHelperCore
Imports LrHelperCore.DataGridHelper
Imports LrConnectData
Imports LrThietLapCore

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTraVoPhieuDuTru
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents ttInfo As System.Windows.Forms.ToolTip
    Friend WithEvents btnDuyet As System.Windows.Forms.Button
    Friend WithEvents btnThem As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents panbtn As System.Windows.Forms.Panel
    Friend WithEvents panbtnAll As System.Windows.Forms.Panel
    Friend WithEvents panDortalorPhieu As System.Windows.Forms.Panel
    Friend WithEvents txtnguoitra As LrSystemCore.LrTextBox
    Friend WithEvents txtkhoatra As LrSystemCore.LrTextBox
    Friend WithEvents ucdatengaylap As LrSystemCore.uc_NgayGio
    Friend WithEvents labStatus As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents labSoPhieu As System.Windows.Forms.Label
    Friend WithEvents labGhiChu As System.Windows.Forms.Label
    Friend WithEvents labNgay As System.Windows.Forms.Label
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents txtSoPhieu As System.Windows.Forms.TextBox
    Friend WithEvents lanNguoiLap As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gsrChiTiet As LrSystemCore.GridSearch
    Friend WithEvents grsDSPhieu As LrSystemCore.GridSearch
    Friend WithEvents dgvDSPhieu As System.Windows.Forms.DataGridView
    Friend WithEvents ucdatedenngay As LrSystemCore.uc_NgayGio
    Friend WithEvents labDSvachngan As System.Windows.Forms.Label
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents ucdatetungay As LrSystemCore.uc_NgayGio
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents panDS1 As System.Windows.Forms.Panel
    Friend WithEvents picShowDS As System.Windows.Forms.PictureBox
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents panDS2 As System.Windows.Forms.Panel
    Friend WithEvents panDSPhieu As System.Windows.Forms.Panel
    Friend WithEvents txtnguoinhan As LrSystemCore.LrTextBox
    Friend WithEvents txtkhonhan As LrSystemCore.LrTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents multichonkho As LrSystemCore.MultiSelect
    Friend WithEvents chkDaDuyet As LrSystemCore.LrCheckBox
    Friend WithEvents chkChuaDuyet As LrSystemCore.LrCheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dgvChiTietTheoDuTru As LrSystemCore.LrDataGridView
    Friend WithEvents picChitietInfo As System.Windows.Forms.PictureBox
    Friend WithEvents grgChiTiet As LrSystemCore.GridGrouper
    Friend WithEvents ucdatengayduyet As LrSystemCore.uc_NgayGio
    Friend WithEvents labngayduyet As System.Windows.Forms.Label
    Friend WithEvents panbtnchucnangsua As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    '***************************************************************************************
    '       Khai bao bien chung
    '***************************************************************************************
    Private bIgnoreFlag_ As Boolean         'Cờ được kiểm tra để bỏ qua 1 yêu cầu thi hành của sự kiện
    Private bCancelFlag_ As Boolean         'Cờ báo trạng thái hủy bỏ
    ''' <summary>
    ''' Starts True so that events raised while the form and its data are first being set up can see
    ''' the loading state. Until this is cleared, handlers that test it will treat the form as still
    ''' loading.
    ''' </summary>
    Private bLoading_ As Boolean = True     'Cờ báo trạng thái đang lấy dữ liệu
    Private bNew_ As Boolean                'Cờ báo trạng thái đang thêm mới phiếu
    Private bEdit_ As Boolean               'Cờ báo trạng thái đang sửa thông tin cường phiếu
    Private bEditCP_ As Boolean             'Cờ báo trạng thái đang sửa thông tin cường phiếu
    Private bNewCT_ As Boolean                'Cờ báo trạng thái đang thêm mới chi tiết phiếu
    Private bEditCT_ As Boolean               'Cờ báo trạng thái đang sửa chi tiết thông tin cường phiếu
    Private bMenuDuyet_ As Boolean      'Cờ báo trạng thái đang sửa ở menu duyệt
    '-----------------------------------------------------------------------------------------------------------
    '   Message của form 
    '-----------------------------------------------------------------------------------------------------------
    Private sErrMsg_ As String = ""

    '-----------------------------------------------------------------------------------------------------------
    '   Bien Datatable cho du lieu
    '-----------------------------------------------------------------------------------------------------------
    Private dtDSPhieu_ As DataTable               'du lieu danh sach cac phieu theo kho
    Private dtPhieuChiTiet_ As DataTable        'du lieu chi tiet phieu
    Private dtDmloaidichvu_ As DataTable
    Private dtDmnhanvien_ As DataTable
    Private dtDmkk_ As DataTable          'danh muc khoa phong
    Private dtDmkkkho_ As DataTable
    Private dtTimPhieu_ As DataTable
    '------------------------------------------------------------------------------------------------------
    '   Cac bien cuc bo
    '------------------------------------------------------------------------------------------------------
    Private oDrDortalorPhieu_ As DataRow           'Dong du lieu nhap xuat
    Private oDrChiTiet_ As DataRow        'Dong du lieu chi tiet nhap xuat
    Private bDangTimTheoPhieu_ As Boolean = False
    Private sNoidungLuuVet_ As String = ""
    '-------------------------------------------------------
    'Bien dung voi gridview
    '-------------------------------------------------------
    Private colLookUp_ As Boolean = False       'Bien bat su kien cho collumn thay the trong datagridview

    ''' <summary>
    ''' Each entry starts with ";" followed by the data column name, then "|"-separated settings for
    ''' that grid column. The column names must match the fields in the slip list data, or the entry
    ''' has no column to apply to.
    ''' </summary>
    Private sDinhDangDSPhieu_() As String = {";daduyet|H=ĐD|I=0|R|W=32|Z|A=32|T=Đã duyệt" _
                                             & ";sophieu|H=Số phiếu|I=0|W=90|Z|A=32" _
                                             & ";ngay|H=Ngày|I=0|F=dd/MM/yyyy|R|W=75|A=0|T=Ngày" _
                                             & ";ghichu|H=Ghi chú|I=0|R|W=100|A=0" _
                                             & ";tenkhonhap|H=Kho nhập|I=0|W=150|R|A=0", "", ""}

    ''' <summary>
    ''' The column names must match the fields of the detail data. "soluongnhan" is the quantity
    ''' drawn on the requisition slip, per its tooltip, and "soluong" is the number of empty
    ''' containers returned, so each row shows both side by side. The header of "tenhh" tells the
    ''' user that F7 deletes a row, so any handler that binds that key has to stay consistent with
    ''' this text.
    ''' </summary>
    Private sDinhDangCTPhieu_() As String = {";matravoct|H=dgvcmatravoct|I=0|V=0|R|W=32|A=64" _
                                             & ";mahh|H=dgvcmahh|I=0|V=0|R|W=32|A=64" _
                                             & ";maview|H=Mã Số|W=150|A=0|R|T=Mã số" _
                                             & ";tenhh|H=Tên thuốc - vật tư (F7: Xóa dòng)|W=FILL|A=0|R|T=Tên hàng hóa" _
                                             & ";tendonvitinh|H=ĐVT|I=0|R|W=120|A=0|T=Đơn vị tính" _
                                             & ";soluongnhan|H=SL lĩnh|I=9|F=###,###,##0.##|W=100|R|A=64|T=Số lượng lĩnh từ phiếu dự trù" _
                                             & ";soluong|H=Số lượng|I=9|F=###,###,##0.##|W=100|A=64|T=Số lượng vỏ trả lại" _
                                             & ";ghichu|H=Ghi chú|W=150|T=Ghi chú" _
                                             & ";ailam|H=dgvcailam|I=0|V=0|R|W=5|A=0;", "", ""}

    ''' <summary>
    ''' InitializeComponent has to run before any code touches the controls declared above. Until it
    ''' runs, those fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form is disposed even if disposing the designer
        ' components throws.
        Try
            ' components is only created when the designer adds a component that needs it, so it
            ' can be Nothing. It is disposed only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
