' Declares, as the designer-generated half of a Windows Forms partial class, the form's controls
' and one integer field. Every control field is Friend WithEvents, so any part of the class can
' attach handlers with Handles clauses, and assigning a new instance to a field moves those
' handlers to it. The controls are panels, buttons, date-time inputs, text boxes, combo boxes from
' LrSystemCore, a tab control with two pages, a DataGridView with typed column fields, and fifteen
' MultiSelect controls. Only the private field ithemsua holds non-control state.
Imports LrComponents.Controls
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports LrHelpers
Imports LrComponents
Imports LrSystemCore
Imports System.Data.SqlClient
Imports LrQuyen
Imports LrSystem30

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDuyetSuCoMoi
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field starts as Nothing. Touching a control's members before the designer
    ''' code creates it raises NullReferenceException.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The Tick event of a WithEvents Timer can be bound with Handles Timer1.Tick. Nothing here
    ''' sets its interval or starts it.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Unlike the other buttons, btnInPhieu is typed as LrHelperCore.BtnPrint. Its behaviour
    ''' therefore comes from that library rather than from System.Windows.Forms.Button.
    ''' </summary>
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnNap As System.Windows.Forms.Button
    ''' <summary>
    ''' dtgDS is the form's only standard DataGridView. The column fields further down are the ones
    ''' a grid like it would hold.
    ''' </summary>
    Friend WithEvents dtgDS As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' txtdenngay and txttungay share the uc_NgayGio type, so code that reads one can read the
    ''' other the same way.
    ''' </summary>
    Friend WithEvents txtdenngay As LrSystemCore.uc_NgayGio
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txttungay As LrSystemCore.uc_NgayGio
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboPhanTich As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblThongBao As System.Windows.Forms.Label
    Friend WithEvents txtmasuco As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' uc_NhapNhieuDong is used again for txtDeXuat, txtKhacNorbera, txtYLenh and
    ''' txtchuyengiadanhgia. All five multi-line inputs share one control type.
    ''' </summary>
    Friend WithEvents txtmota As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents txtngaysuco As LrSystemCore.uc_NgayGio
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtvitri As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txttensuco As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtmakcb As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txthoten As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' TabControl1 owns the two TabPage fields declared right after it. The fields that follow sit
    ''' on either page, but these declarations do not show which.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabChuyenVien As System.Windows.Forms.TabPage
    Friend WithEvents tabLanhDao As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' dtgKyThuat is the first of fifteen fields typed LrSystemCore.MultiSelect. Their names carry
    ''' no shared suffix, so any code that loops over them must list each one.
    ''' </summary>
    Friend WithEvents dtgKyThuat As LrSystemCore.MultiSelect
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' cbodmphong and cbodonnguyen use LrSystemCore.ExTextComboBox, not the standard ComboBox used
    ''' by cboPhanTich.
    ''' </summary>
    Friend WithEvents cbodmphong As LrSystemCore.ExTextComboBox
    Friend WithEvents cbodonnguyen As LrSystemCore.ExTextComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents dtgTaiLieu As LrSystemCore.MultiSelect
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dtgNguonLuc As LrSystemCore.MultiSelect
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents dtgHaTang As LrSystemCore.MultiSelect
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents dtgTaiNan As LrSystemCore.MultiSelect
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents dtgHanhVi As LrSystemCore.MultiSelect
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents dtgThietBiYTe As LrSystemCore.MultiSelect
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dtgMau As LrSystemCore.MultiSelect
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtgThuoc As LrSystemCore.MultiSelect
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtgNhiemKhuan As LrSystemCore.MultiSelect
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' These five generically named column fields are kept apart from the named columns declared
    ''' later. Renaming them means updating every reference in the class by hand.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtDeXuat As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtKhacNorbera As LrSystemCore.uc_NhapNhieuDong
    ''' <summary>
    ''' The five MultiSelect fields that start with dtgNNN form their own group, declared between
    ''' multi-line inputs and two "khac" text boxes.
    ''' </summary>
    Friend WithEvents dtgNNNBenNgoai As LrSystemCore.MultiSelect
    Friend WithEvents dtgNNNToChuc As LrSystemCore.MultiSelect
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents dtgNNNMoiTruong As LrSystemCore.MultiSelect
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents dtgNNNNguoiBenh As LrSystemCore.MultiSelect
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents dtgNNNNhanVien As LrSystemCore.MultiSelect
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtYLenh As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtngayphantich As LrSystemCore.uc_NgayGio
    ''' <summary>
    ''' sosuco through maphantich are text columns, and duyet is a DataGridViewCheckBoxColumn. Its
    ''' cells hold a check state rather than text, so code reading it should expect a Boolean-like
    ''' value.
    ''' </summary>
    Friend WithEvents sosuco As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hoten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngaysuco As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tensuco As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents masuco As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maphantich As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents duyet As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtptkhac As System.Windows.Forms.TextBox
    Friend WithEvents txtnnnkhac As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtchuyengiadanhgia As LrSystemCore.uc_NhapNhieuDong
    ''' <summary>
    ''' cbophuhop, cbocgthaoluan, cbotttochuc and the three cbott_NC combos all use ExTextComboBox.
    ''' </summary>
    Friend WithEvents cbophuhop As LrSystemCore.ExTextComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cbocgthaoluan As LrSystemCore.ExTextComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cbotttochuc As LrSystemCore.ExTextComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents cbott_NC3 As LrSystemCore.ExTextComboBox
    Friend WithEvents cbott_NC2 As LrSystemCore.ExTextComboBox
    Friend WithEvents cbott_NC1 As LrSystemCore.ExTextComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    ''' <summary>
    ''' chktt_NC0 is a CheckBox, while its siblings cbott_NC1 to cbott_NC3 are combo boxes. Reading
    ''' the "NC" group therefore needs two kinds of access.
    ''' </summary>
    Friend WithEvents chktt_NC0 As System.Windows.Forms.CheckBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtkhuyencao As System.Windows.Forms.TextBox
    ''' <summary>
    ''' btnDuyet is a plain Button. Its click logic has to be attached through its WithEvents field.
    ''' </summary>
    Friend WithEvents btnDuyet As System.Windows.Forms.Button
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtLocDonEvrofen and txtLocKhoaPhong are ExTextComboBox controls despite their txt prefix.
    ''' </summary>
    Friend WithEvents txtLocDonEvrofen As LrSystemCore.ExTextComboBox
    Friend WithEvents txtLocKhoaPhong As LrSystemCore.ExTextComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' cbomaphongnoi is typed LrSystemCore.LrTextBox, not a combo box, despite its cbo prefix.
    ''' </summary>
    Friend WithEvents cbomaphongnoi As LrSystemCore.LrTextBox

    ''' <summary>
    ''' ithemsua is the one field here that is not a control. As a VB Integer it starts at 0, and
    ''' being Private it is reachable only from inside frmDuyetSuCoMoi.
    ''' </summary>
    Private ithemsua As Integer
End Class
