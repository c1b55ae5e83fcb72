' Declares the form's controls, grid columns and working state for frmTongHopTraLai, a Windows
' Forms form: grids, check boxes, radio buttons, a multi-select, combo boxes, buttons and a tab
' control with two pages. The form's other partial declarations share the private DataTable,
' DataRow and Integer fields below as common state.
Imports Dalnotro.Data.Models
Imports Dalnotro.Data.Models.QuanLyNoiTru.TraLaiThuoc
Imports Dalnotro.Data.Providers.QuanLyNoiTru.TraLaiThuoc
Imports Dalnotro.Helper
Imports Dalnotro.Data.Models.QuanLyNoiTru.HoSoBenhAn
Imports Dalnotro.Data.Models.QuanTriHeThong
Imports Dalnotro.Data.Providers.QuanLyNoiTru.HoSoBenhAn
Imports Quadero.Data.Models.PhongKham
Imports Quadero.Data.Providers.PhongKham

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These three checkbox columns are declared without WithEvents, so no Handles clause can bind
    ''' their events; any handler for them must be attached with AddHandler.
    ''' </summary>
    Friend chonCot As LrSystemCore.MakeGridView.CheckboxColumn
    Friend duyet As LrSystemCore.MakeGridView.CheckboxColumn
    Friend chon As LrSystemCore.MakeGridView.CheckboxColumn
    ''' <summary>
    ''' Columns declared WithEvents can have their events handled by methods with a Handles clause
    ''' in any partial declaration of this form.
    ''' </summary>
    Friend WithEvents amakcb As DataGridViewTextBoxColumn
    Friend WithEvents ahovaten As DataGridViewTextBoxColumn
    Friend WithEvents sophieutralai As DataGridViewTextBoxColumn
    Friend WithEvents ngaylap As DataGridViewTextBoxColumn
    Friend WithEvents dgvcghichu As DataGridViewTextBoxColumn
    Friend WithEvents palky As Panel
    Friend WithEvents rdodaky As RadioButton
    Friend WithEvents rdochuaky As RadioButton
    Friend WithEvents rdotatca As RadioButton
    Friend WithEvents multichonkho As LrSystemCore.MultiSelect
    Friend WithEvents btnluudk As Button
    Friend WithEvents cbokhoxuat As ComboBox
    Friend WithEvents btncaidat As CommonComponents.ExPanelSplitButton
    Friend WithEvents chkngayduyetlangayth As CommonComponents.CheckBoxX
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPageTH As TabPage
    Friend WithEvents TabPageCT As TabPage
    Friend WithEvents dtgTH As LrSystemCore.LrDataGridView
    Friend WithEvents chkchonldkhiduyettra As CommonComponents.CheckBoxX
    Friend WithEvents DataGridViewTextBoxColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As DataGridViewTextBoxColumn
    Friend WithEvents maview As DataGridViewTextBoxColumn
    Friend WithEvents tenhh As DataGridViewTextBoxColumn
    Friend WithEvents soluong As DataGridViewTextBoxColumn
    Friend WithEvents dongia As DataGridViewTextBoxColumn
    Friend WithEvents thanhtien As DataGridViewTextBoxColumn
    Friend WithEvents tendonvitinh As DataGridViewTextBoxColumn
    Friend WithEvents cltllosx As DataGridViewTextBoxColumn
    Friend WithEvents cltlhandung As DataGridViewTextBoxColumn
    Friend WithEvents sophieulinh As DataGridViewTextBoxColumn
    Friend WithEvents angayduyet As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Like the checkbox columns above, this combo box column has no WithEvents, so its events can
    ''' only be wired with AddHandler.
    ''' </summary>
    Friend makkxuat As LrSystemCore.MakeGridView.ComboboxColumn
    Friend WithEvents chkkhoxuat As CheckBox
    Friend WithEvents DataGridViewTextBoxColumn37 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn38 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' A Dim at class level makes these fields Private to frmTongHopTraLai and visible to every
    ''' method in all its partial declarations; each DataTable is Nothing until some method assigns
    ''' it, so code that reads one before it is loaded must allow for Nothing.
    ''' </summary>
    Dim dtPhieuTraLai As DataTable
    Dim dtthuocVatTu, dtdmkk_ As DataTable
    Dim dtTongPhieuTra, dtPhieuTraLaiTH, dtChiTietThuocTH, dtThuocBanLe As DataTable
    Dim dtTongHop As DataTable
    Dim dtPhieuDuyetTraLai, dtPhieuDuyetTraLaiCT, dtChiTietPhieuTongHop As DataTable
    Dim oDgvc As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' A DataRow belongs to the DataTable it came from, so this row's values reflect that table's
    ''' current contents.
    ''' </summary>
    Dim oDrPhieuTH As DataRow
    Dim dtTongNo As DataTable
    ''' <summary>
    ''' An Integer field starts at 0 until assigned, so a stored 0 cannot be told apart from a value
    ''' never set.
    ''' </summary>
    Dim matralaiID As Integer
    Dim dtChiTietNo As DataTable
End Class
