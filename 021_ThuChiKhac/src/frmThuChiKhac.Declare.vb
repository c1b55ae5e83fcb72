Imports CoreConstants.ThuChiKhacs
Imports CoreConstants.NhomNguoiBenhs
Imports CoreConstants.ThuChiKhacs.FormShowingParameters
Imports CoreConstants.MaKhoangCachDichVuGoiThais
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.LrCaches
Imports CoreConstants.DanhMucs
Imports CoreConstants.HiepThuongs
Imports LrHelperCore.LrMsgBoxHelper
Imports LrKhamBenh122.LrThuNganHelperUi
Imports LrKhamBenh122.Thieu.clsThieuHelperUi
Imports LrQuyen.Quyens
Imports LrBenhNhan122.LrBenhNhanHelperUi
Imports LrSystemCore
Imports LrSystemCore.ExceptionHelpers
Imports LrSystemCore.LrHotkeyHelper
Imports CoreConstants.Quyens
Imports CoreConstants

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

#Region "Declare"

    ''' <summary>
    ''' Shared, so changing it recolours the active state for every instance of this form.
    ''' </summary>
    Protected Shared _ColorActived As Color = Color.FromArgb(194, 213, 242)

    Protected WithEvents _uctHanhChinh As LrHelperCore.uc_HanhChinh_TT

    Protected WithEvents _ctrEditingNoiDungTc As LrSystemCore.ExTextComboBox

    Protected WithEvents _ctrEditingSoTien As TextBox

    Protected WithEvents _frmNguonTien As frmNguonTienThu

    ''' <summary>
    ''' Callers can read the access level, but only this form and its subclasses can change it.
    ''' </summary>
    Private Const AcFlagThem As LrHelperCore.AccessFlags = LrHelperCore.AccessFlags.Them

    Public Property AccessFlag As LrHelperCore.AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Set(ByVal value As LrHelperCore.AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Only the View flag counts as view mode; every other AccessFlags value reads as editable
    ''' here.
    ''' </summary>
    Public ReadOnly Property IsViewMode As Boolean
        Get
            Return _AccessFlag = LrHelperCore.AccessFlags.View
        End Get
    End Property

    Public Property MaLoaiTcKhac As MaLoaiTcKhacs
        Get
            Return _MaLoaiTcKhac
        End Get
        Set(ByVal value As MaLoaiTcKhacs)
            ' The setter also passes whether the form has been shown, so changing the type before
            ' and after Show can take different paths in SetMaLoaiTCKhac.
            SetMaLoaiTCKhac(value, _flgShown)
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer so it is never written into the form's designer code, where the
    ''' setter would load a voucher during form construction.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public Property MaThuChi As Integer
        Get
            Return _MaThuChi
        End Get
        Set(ByVal value As Integer)
            ' Assigning loads the whole voucher through NapPhieu instead of storing the number, so
            ' every set, even to the same value, repeats the load.
            NapPhieu(value, "")
        End Set
    End Property

    Public ReadOnly Property DaKhoaSo As Boolean
        Get
            ' Reads False until a voucher row is loaded, so code that checks the lock before
            ' loading never sees a locked state.
            Return If(_rDortalorPhieu Is Nothing, _
                              False, IsDBNull(_rDortalorPhieu!dakhoa, False))
        End Get
    End Property

    Public ReadOnly Property DaKhoaCaPhieu As Boolean
        Get
            ' The shift counts as locked whenever makhoaca holds any value; only a database null
            ' means the voucher is still open to the shift.
            Return If(_rDortalorPhieu Is Nothing, _
                              False, Not IsDBNull(_rDortalorPhieu!makhoaca))
        End Get
    End Property

    Public ReadOnly Property DaGuiLenThue As Boolean
        Get
            ' When no voucher is loaded, the Nothing here becomes False for a Boolean, so this and
            ' the two properties below read False like DaKhoaSo, not raise an error.
            Return If(_rDortalorPhieu Is Nothing, _
                              Nothing, IsDBNull(_rDortalorPhieu!guilenthue, False))
        End Get
    End Property

    Public ReadOnly Property DaGuiDuyetHuy As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, _
                              Nothing, IsDBNull(_rDortalorPhieu!daguiduyethuy, False))
        End Get
    End Property

    Public ReadOnly Property DaDuyetHuy As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, _
                              Nothing, IsDBNull(_rDortalorPhieu!daduyethuy, False))
        End Get
    End Property

    Public ReadOnly Property SoPhieu As String
        Get
            ' Nothing when no voucher is loaded, so callers must allow for a missing number.
            Return If(_rDortalorPhieu Is Nothing, _
                              Nothing, _rDortalorPhieu!sophieu.ToString())
        End Get
    End Property
    ''' <summary>
    ''' True only in the create and view voucher screens; every other view counts as not working on
    ''' a single voucher.
    ''' </summary>
    Public ReadOnly Property ThaoTacPhieu As Boolean
        Get
            Return New Views() {Views.LapPhieu, Views.XemPhieu}.Contains(_viewMode)
        End Get
    End Property

    ''' <summary>
    ''' Permission code checked for the current voucher type; the two maternity package codes come
    ''' from the imported constants, not from LrSystemCore.Quyens.
    ''' </summary>
    Public ReadOnly Property QuyenCS As String
        Get
            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac Then
                Return LrSystemCore.Quyens.CsThuKhac
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.ChiKhac Then
                Return LrSystemCore.Quyens.CsChiKhac
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                Return LrSystemCore.Quyens.CsThuTienNhaThuoc
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.ChiNhaThuoc Then
                Return LrSystemCore.Quyens.CsChiNhaThuoc
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.TamThuNhaThuoc Then
                Return LrSystemCore.Quyens.CsTamThuNhaThuoc
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.ThuGoiThaiSan Then
                Return QuyenCsThuGoiThaiSan
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.ChiGoiThaiSan Then
                Return QuyenCsChiGoiThaiSan
            Else
                ' Any type not listed falls back to the form name as its permission code, so a
                ' newly added type needs its own branch here.
                Return "frmThuChiKhac"
            End If
        End Get
    End Property
#End Region

End Class
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
