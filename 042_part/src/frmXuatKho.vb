Imports CommonComponents
Imports LrSystemCore
Imports LrHelperCore
Imports LrConnectCore
Imports LrEnumsCore

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmXuatKho
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dgvLookUp As System.Windows.Forms.DataGridView
    Friend WithEvents labStatus As System.Windows.Forms.Label
    Friend WithEvents labTTChiTietPhieu As System.Windows.Forms.Label
    Friend WithEvents panThongTinTongHop As System.Windows.Forms.Panel
    Friend WithEvents panDS As System.Windows.Forms.Panel
    Friend WithEvents panDSPhieu As System.Windows.Forms.Panel
    Friend WithEvents panTrangThaiDuyet As System.Windows.Forms.Panel
    Friend WithEvents btnInPhieuXuat As LrHelperCore.BtnPrint
    Friend WithEvents picMoKhoaPhieu As System.Windows.Forms.PictureBox
    Friend WithEvents btnSua As LrSystemCore.ExPanelSplitButton
    Friend WithEvents btnSuaLoaiPhieu As System.Windows.Forms.Button
    Friend WithEvents txtloaiphieu As LrSystemCore.LrTextBox
    Friend WithEvents picDSInfo As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtghichu As LrSystemCore.LrTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents multichonkho As CommonComponents.MultiSelect
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picShowDS As System.Windows.Forms.PictureBox
    Friend WithEvents dgvDSPhieu As LrSystemCore.LrDataGridView
    Friend WithEvents chkChonDonGiaIn As System.Windows.Forms.CheckBox
    Friend WithEvents gsDanhSach As LrSystemCore.GridSearch
    Friend WithEvents btnSuaNgay As System.Windows.Forms.Button
    Friend WithEvents grslaytienichthuoc As LrSystemCore.GridSearch
    Friend WithEvents chkhiendongiaban As LrSystemCore.LrCheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents extbtnLocDS As LrSystemCore.ExPanelSplitButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents multichonbpn As CommonComponents.MultiSelect
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents multichonmahh As CommonComponents.MultiSelect
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents multilocloaidichvu As CommonComponents.MultiSelect
    Friend WithEvents txtLocSoPhieu As LrSystemCore.LrTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents multichondvg As CommonComponents.MultiSelect
    Friend WithEvents txtsohoadontra As LrSystemCore.LrTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents multiloaidichvu As CommonComponents.MultiSelect
    Friend WithEvents labdemds As System.Windows.Forms.Label
    Friend WithEvents txtSoPhieuDTMau As LrSystemCore.LrTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents panSoPhieuDTMau As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtmabpnmau As LrSystemCore.LrTextBox
    Friend WithEvents btnSuaHoiDongKiemNhap As System.Windows.Forms.Button
    Friend WithEvents pankyso As System.Windows.Forms.Panel
    ''' <summary>
    ''' The short type name compiles only because System.Windows.Forms comes from the project
    ''' imports, since this file does not import it.
    ''' </summary>
    Friend WithEvents picKySo As PictureBox
    Friend WithEvents exbtnXuTri As LrSystemCore.ExPanelSplitButton
    Friend WithEvents lblnguonthuoc As Label
    Friend WithEvents txtnguonthuoc As LrSystemCore.LrTextBox
    Friend WithEvents btngoimau As Button

    'các obj quản lý thông tin
    'các thuộc tính quản lý trạng thái làm việc
    Dim bNew_, bEdit_, bEditCP_, bNewCT_, bEditCT_ As Boolean

    'DataTable quản lý dữ liệu
    Dim dtDSPhieu_, dtPhieuChiTiet_ As DataTable 'để lưu Danh sách phiếu và chi tiết phiếu của phiếu đó
    ''' <summary>
    ''' Like every DataTable field here, these stay Nothing until they are filled, so any access
    ''' before loading throws NullReferenceException.
    ''' </summary>
    Dim dtDmloaiphieu_, dtDmthuocvattu_ As DataTable  'dùng để hiển thị lookup nên không thêm xóa trực tiếp vào nó.
    Dim dtDmkksd_ As DataTable
    Dim dtDmkk_, dtDmkkkho_ As DataTable
    Dim dtDmloaidichvu_, dtDmnhanvien_, dtdmnguoinhan_, dtdmnguoigiao_ As DataTable
    Dim dtTonXuat As DataTable

    Dim sErrMsg_, sAiLam_ As String ' sAiLam_ : lưu tên của người đang làm dở trên dortalor phiếu, mục đích để tránh việc 2 người cùng lưu trên 1 dortalor phiếu dở 
    ''' <summary>
    ''' A DataRow field holds a reference to a row of its table, so edits through it change that
    ''' table's data.
    ''' </summary>
    Dim oDrDortalorPhieu_ As DataRow 'Thuoc tinh de luu gia ra truyenfc khi dortalor pheiu

    Dim bNhaThuoc_ As Boolean 'Biến phục vụ cho nhà thuốc
    ''' <summary>
    ''' One As clause gives both names the Boolean type, and like every Boolean field here they
    ''' start False until code sets them.
    ''' </summary>
    Dim bLayGiaXuat As Boolean
    ''' <summary>
    ''' The elements are Object, so value types stored here are boxed and need a cast back when
    ''' read.
    ''' </summary>
    Dim oMaLoai_() As Object
End Class
