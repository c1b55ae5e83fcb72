' Exposes the state of the receipt/payment form this partial class belongs to. Most read-only
' flags read the currently loaded slip row, _rDortalorPhieu, and return a default when no slip is
' loaded. MaKCB's setter loads a patient, and DB's setter passes the connection on to StInfo and
' btnThanhToan. The Src* properties wrap the list, detail and fund-source grid bindings, and the
' fund-source setter applies a row filter that depends on chkSauThanhToan.
Imports LrSystemCore.ModKn
Imports CommonComponents
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystemCore.ModValidate

Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared fields, so every instance of the form reads the same colors, and changing one affects
    ''' all open forms.
    ''' </summary>
    Protected Friend Shared _ColorActived As Color = Color.FromArgb(194, 213, 242)
    Protected Friend Shared _GrReadOnlyBkColor As Color = Color.FromArgb(230, 230, 230)
    Protected Friend Shared _GrReadOnlySelColor As Color = Color.FromArgb(215, 215, 215)
#Region " Cbb "
    Protected Friend Shared _GrActivedBkColor As Color = Color.FromArgb(240, 255, 245)
    Protected Friend Shared _GrActivedSelColor As Color = Color.FromArgb(208, 255, 238)
#End Region
    ' ucHanhChinh cho báo cáo được yêu cầu hiển thị trên form
    Protected WithEvents _ucHanhChinhRep As uc_HanhChinh
    Protected WithEvents _ctEditting As Control
    Protected Friend WithEvents _frmLocBN As DanhSachBN.frmDanhSachBn
#Region " Const "
#End Region
#Region " Properties "
    Public Property AccessFlag() As LrHelperCore.AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(ByVal Value As LrHelperCore.AccessFlags)
            _AccessFlag = Value
        End Set
    End Property
    Public ReadOnly Property IsViewMode() As Boolean
        Get
            ' True only when the flag equals View exactly; any other flag value counts as not view
            ' mode.
            Return (_AccessFlag = AccessFlags.View)
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
    Public Property MaLoaiTc() As MaLoaiTCs
        Get
            Return _MaLoaiTc
        End Get
        Set(ByVal value As MaLoaiTCs)
            ' Assigning always throws, so the value can change only through the backing field
            ' _MaLoaiTc.
            Throw New Exception("Chức năng chưa hỗ trợ")
        End Set
    End Property

    Public ReadOnly Property ThaoTacPhieu() As Boolean
        Get
            ' True when _viewMode is LapPhieu or XemPhieu, and false for every other view.
            Return {Views.LapPhieu, Views.XemPhieu}.Contains(_viewMode)
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property MaKCB() As String
        Get
            Return _MaKCB
        End Get
        Set(ByVal value As String)

            ' Skipped at design time, so the designer never triggers a patient load through
            ' NapBenhNhan.
            If DesignMode = False Then
                NapBenhNhan(value)
            End If
        End Set
    End Property
    Public ReadOnly Property MaThuChi() As Integer
        Get
            Return (_MaThuChi)
        End Get
    End Property
    Public ReadOnly Property SoPhieu() As String
        Get
            Return If(_rDortalorPhieu Is Nothing, Nothing, _rDortalorPhieu("sophieu").ToString)
        End Get
    End Property
    Public ReadOnly Property SoHoaDon() As String
        Get
            ' Appends the tax invoice number only when that column is non-null; for example,
            ' sohoadon "123" with sohdthue "45" gives "123 / 45", and a null sohdthue gives "123".
            Return If(_rDortalorPhieu Is Nothing, Nothing, _rDortalorPhieu("sohoadon").ToString & If(IsDBNull(_rDortalorPhieu("sohdthue")), "", " / " & _rDortalorPhieu("sohdthue").ToString))
        End Get
    End Property
    Public ReadOnly Property SauThanhToan() As Boolean
        Get
            ' With no slip loaded, Nothing converts to False for the Boolean result; otherwise
            ' False is passed as the fallback for a DB null column.
            Return If(_rDortalorPhieu Is Nothing, Nothing, IsDBNull(_rDortalorPhieu.Item("sauthanhtoan"), False))
        End Get
    End Property
    Public ReadOnly Property DaKhoaSo() As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, False, IsDBNull(_rDortalorPhieu("dakhoa"), False))
        End Get
    End Property
    Public ReadOnly Property DaKhoaCaPhieu() As Boolean
        Get
            ' The 0/1 integers convert to Boolean, so the result is True exactly when a slip is
            ' loaded and its makhoaca is non-null.
            Return If(_rDortalorPhieu Is Nothing, 0, If(IsDBNull(_rDortalorPhieu("makhoaca")), 0, 1))
        End Get
    End Property
    Public ReadOnly Property DaGuiLenThue() As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, Nothing, IsDBNull(_rDortalorPhieu("guilenthue"), False))
        End Get
    End Property

    Public ReadOnly Property DaThanhToanMB() As Boolean
        Get
            ' The column check comes first because indexing a DataRow by a missing column name
            ' throws; tables without dattkhongtienmat therefore report False.
            Return If(_rDortalorPhieu Is Nothing OrElse Not _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat"), False, IsDBNull(_rDortalorPhieu("dattkhongtienmat"), False))
        End Get
    End Property
    Public ReadOnly Property DaGuiDuyetHuy() As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, Nothing, IsDBNull(_rDortalorPhieu("daguiduyethuy"), False))
        End Get
    End Property
    Public ReadOnly Property DaDuyetHuy() As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, Nothing, IsDBNull(_rDortalorPhieu("daduyethuy"), False))
        End Get
    End Property

    Public ReadOnly Property KeyLuuVet() As String
        Get
            ' Built from the slip id, the patient code and the slip type, so it changes whenever
            ' any of the three changes.
            Return LayKeyLuuVetTc(MaThuChi, MaKCB, MaLoaiTc)
        End Get
    End Property

    Public ReadOnly Property StInfo() As TrangThaiBN
        Get
            ' Created lazily on first read with an empty key and All options. DB's setter relies
            ' on this, because it assigns through this property.
            If _StInfo Is Nothing Then _StInfo = New TrangThaiBN("", LayTrangThaiBNOptions.All, Nothing)
            Return _StInfo
        End Get
    End Property

    Public Property DB() As LrSystemCore.ConnectData
        Get
            ' Falls back to the shared working connection LrSystemCore.duLieuLamViec_ until a
            ' connection is assigned.
            If _DB Is Nothing Then Return LrSystemCore.duLieuLamViec_ Else Return _DB
        End Get
        Set(ByVal value As LrSystemCore.ConnectData)
            _DB = value
            ' Keeps the status helper and the payment button on the same connection as the form.
            StInfo.DB = value
            btnThanhToan.Db = value
        End Set
    End Property

    Protected Friend ReadOnly Property QuyenCs() As String
        Get
            Return LayQuyenCs(MaLoaiTc)
        End Get
    End Property

    ''' <summary>
    ''' Is used on MiniMenu KeyCode
    ''' </summary>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <ComponentModel.Browsable(False)> _
    Public ReadOnly Property MIniKey() As String
        Get
            ' ThuTienDV maps to "frmThuTien" and ChiTienDV to "frmChiTien"; any other slip type
            ' maps to "frmTamUng".
            Return If(MaLoaiTc = MaLoaiTCs.ThuTienDV, _
             "frmThuTien", If(MaLoaiTc = MaLoaiTCs.ChiTienDV, "frmChiTien", "frmTamUng"))
        End Get
    End Property
#Region " Setting "
    Protected ReadOnly Property CfgSection() As String
        Get
            Return "frmThuChi"
        End Get
    End Property
#End Region
    Protected Friend Property SrcDsPhieu() As DataTable
        Get
            Return CType(dtgDsPhieu.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            grgDsPhieu.DataSource = value
        End Set
    End Property
    Protected Friend Property SrcChiTiet() As DataTable
        Get
            Return CType(dtgChiTiet.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            dtgChiTiet.DataSource = value
        End Set
    End Property
    Protected Friend Property SrcNguonTien() As DataTable
        Get
            Return CType(dtgNguonTien.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            ' The filter is set on the table's DefaultView before binding, so the grid shows only
            ' the filtered rows.
            If value Is Nothing = False Then
                If chkSauThanhToan.Checked Then
                    ' When chkSauThanhToan is checked, the fund sources -5 and -4 are allowed in
                    ' addition to those above 1; otherwise only manguontien > 1 is shown.
                    value.DefaultView.RowFilter = "manguontien IN (-5, -4) OR manguontien > 1"
                Else
                    value.DefaultView.RowFilter = "manguontien > 1"
                End If
            End If
            dtgNguonTien.DataSource = value
        End Set
    End Property
    Private ReadOnly Property DefViewNguonTien() As DataView
        Get
            ' Returns Nothing when no fund-source table is bound, so callers must check for it
            ' before filtering or iterating.
            Return If(SrcNguonTien Is Nothing, Nothing, SrcNguonTien.DefaultView)
        End Get
    End Property

    Protected Property TienPhieu() As Decimal
        Get
            Return _TienPhieu
        End Get
        Set(ByVal value As Decimal)
            _TienPhieu = value
        End Set
    End Property

    Protected Property TongTienChiTiet() As Decimal
        Get
            Return _TongTienChiTiet
        End Get
        Set(ByVal value As Decimal)
            _TongTienChiTiet = value
            ' Also writes the total into the loaded slip row, so the row and the field stay in
            ' step.
            If _rDortalorPhieu IsNot Nothing Then _rDortalorPhieu("tongtienchitiet") = value
        End Set
    End Property

    Public ReadOnly Property TongTienChiTietDc() As Decimal
        Get
            Dim rs As Decimal = TongTienChiTiet
            ' The adjustment is added only for ThuTienDV slips with chkGomDcTong checked. For
            ' example, a total of 100000 with tiendctong 5000 gives 105000, and a null tiendctong
            ' adds 0.
            If MaLoaiTc = MaLoaiTCs.ThuTienDV AndAlso chkGomDcTong.Checked Then
                rs += If(_rDortalorPhieu Is Nothing, 0, IsDBNull(_rDortalorPhieu("tiendctong"), 0))
            End If
            Return rs
        End Get
    End Property

#End Region
#Region " frmLocBN "
#End Region
#Region " Control  "
#Region " ucHanhChính "
#End Region
#End Region
End Class
