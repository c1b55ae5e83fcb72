Imports LrSystemCore.SysCoreConvert
Imports LrPhieuKham.LRVienPhiModule
Imports LrQuyen
Imports LrComponents
Imports LrHelpersKySo
Imports LrBilingual

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This control is Private, unlike the Friend controls, so other classes in the assembly cannot
    ''' reach it.
    ''' </summary>
    Private WithEvents ptbHuyChuyenMo As System.Windows.Forms.PictureBox

    'biến tổng quát của form

#Region "Các thuộc tính"

    ''' <summary>
    '''kieudangky=1 thì lrmakcb= sobhtn
    '''kieudangky=0 thì knxn=True thì lrmakcb= Sobhnt
    '''kieudangky=0 thì knxn=False thì lrmakcb= Sothe
    ''' Browsable(False) hides this from the designer's property grid, so it can only be set from
    ''' code at runtime. The same applies to the other code properties.
    ''' </summary>
    <System.ComponentModel.Category("PRIRATEC Properties")> _
    <System.ComponentModel.Description("Mã khám chữa bệnh đang làm việc.")> _
    <System.ComponentModel.Browsable(False)> _
    Public Property LrMaKcb() As String
        Get
            Return sMaKcb_
        End Get
        Set(ByVal value As String)
            ' While a record is being added or edited, assignments are dropped without any error.
            ' The caller keeps reading the old code until bThem_ and bSua_ are both cleared.
            If bThem_ OrElse bSua_ Then
                Return
            End If
            'thực hiện các lệnh xử lý khi LrMaKcb được gán
            sMaKcb_ = value
        End Set
    End Property

    <System.ComponentModel.Category("PRIRATEC Properties")> _
<System.ComponentModel.Description("Mã khám bệnh khoa đang thao tác hiện tại.")> _
<System.ComponentModel.Browsable(False)> _
    Public Property LrMaKhamBenh() As Long
        Get
            Return iMaKhamBenh_
        End Get
        Set(ByVal value As Long)
            ' This uses the same add/edit lock as LrMaKcb. A new visit code assigned mid-edit is
            ' lost, not queued.
            If bThem_ OrElse bSua_ Then
                Return
            End If
            'thực hiện các lệnh xử lý khi LrMaKhamBenh được gán
            iMaKhamBenh_ = value
        End Set
    End Property

    <System.ComponentModel.Category("PRIRATEC Properties")> _
<System.ComponentModel.Description("Mã điều trị khoa đang thao tác hiện tại.")> _
<System.ComponentModel.Browsable(False)> _
    Public Property LrMaDieuTri() As Long
        Get
            Return iMaDieuTri_
        End Get
        Set(ByVal value As Long)
            ' This uses the same add/edit lock. Changing treatment codes has no effect until the
            ' add or edit ends.
            If bThem_ OrElse bSua_ Then
                Return
            End If
            'thực hiện các lệnh xử lý khi LrMaDieuTri được gán
            iMaDieuTri_ = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other codes, this one has no add/edit lock, so it can change while a record is
    ''' open.
    ''' </summary>
    <System.ComponentModel.Category("PRIRATEC Properties")> _
<System.ComponentModel.Description("Mã thanh toán y lệnh hiện tại.")> _
<System.ComponentModel.Browsable(False)> _
    Public Property LrMaThanhToan() As Long
        Get
            ' The value is held as Integer and widened back to Long here. A value set as 5 reads
            ' back as 5.
            Return iMaThanhToan_
        End Get
        Set(ByVal value As Long)
            'thực hiện các lệnh xử lý khi LrMaThanhToan được gán
            iMaThanhToan_ = CInt(value)
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Mã chi tiết phẫu thuật
    ''' </summary>
    <System.ComponentModel.Category("PRIRATEC Properties")> _
    <System.ComponentModel.Description("Mã chi tiết phẫu thuật (kê y lệnh phòng mổ).")> _
    <System.ComponentModel.Browsable(False)> _
    Public Property LrMaCTPT() As Long


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Kê tiêu hao
    ''' </summary>
    <System.ComponentModel.Category("PRIRATEC Properties")> _
<System.ComponentModel.Description("Kê tiêu hao hay y lệnh?")> _
<System.ComponentModel.Browsable(False)> _
    Public Property LrTieuHao() As Boolean


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Nội trú hoặc ngoại trú
    ''' </summary>
    <System.ComponentModel.Category("PRIRATEC Properties")> _
    <System.ComponentModel.Description("Nội trú sử dụng?")> _
     <System.ComponentModel.Browsable(True)> _
    Public Property LrNoiTru() As Boolean = True


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Thuốc hay dịch vụ
    ''' </summary>
    <System.ComponentModel.Category("PRIRATEC Properties")> _
<System.ComponentModel.Description("Y lệnh thuốc hay dịch vụ?")> _
    <System.ComponentModel.Browsable(False)> _
    Public Property LrThuoc() As Boolean = True

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Ngày lập phiếu mặc định
    ''' </summary>
    <System.ComponentModel.Category("PRIRATEC Properties")> _
<System.ComponentModel.Description("Ngày lập phiếu mặc định khi lập phiếu mới?")> _
<System.ComponentModel.Browsable(False)> _
    Public Property LrNgayLP() As Date


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Kiểm tra khoa kèm tủ trực
    ''' </summary>
    <System.ComponentModel.Category("PRIRATEC Properties")> _
<System.ComponentModel.Description("Kiểm tra khoa kèm tủ trực?")> _
<System.ComponentModel.Browsable(False)> _
    Public Property LrKiemTraKhoa() As Boolean = True

#End Region


End Class
