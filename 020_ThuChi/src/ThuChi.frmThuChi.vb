' Partial form for thu/chi vouchers: properties expose the current voucher row _rDortalorPhieu as
' status flags, NapBenhNhan loads a patient through DoGetData in two passes, and shared helpers
' build log, print-template and permission keys from MaLoaiTc. Money totals and the DB connection
' are pushed on to _frmNguonTien, StInfo and btnThanhToan when set. _flgIgnore is raised while
' such pushes or loads run and is put back to its earlier value afterwards, so nested calls keep
' an outer True.
Imports System.Windows
Imports System.Drawing
Imports LrHelperCore
Imports LrModuleCore
Imports LrSystemCore

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Global Variants"
    ''' <summary>
    ''' Shared, so every instance of the form uses the same light blue (194, 213, 242).
    ''' </summary>
    Protected Friend Shared _ColorActived As Color = Color.FromArgb(194, 213, 242)

#End Region


#Region "Classes"
#Region "Frms`"
    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to whichever patient-list form is
    ''' assigned here.
    ''' </summary>
    Protected WithEvents _frmLocBN As DanhSachBN.frmDanhSachBn
#End Region

#Region "Properties"

    ''' <summary>
    ''' Only the form, its subclasses or the same assembly can change the access mode; others can
    ''' only read it.
    ''' </summary>
    Public Property AccessFlag As AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    Public ReadOnly Property IsViewMode As Boolean
        Get
            ' Only the HienThi flag counts as view mode; every other flag, TraSau included, is
            ' treated as editable.
            Return _AccessFlag = AccessFlags.HienThi
        End Get
    End Property

    <ComponentModel.Browsable(False)>
    Public Property MaLoaiTc As MaLoaiTCs
        Get
            Return _MaLoaiTc
        End Get
        Set(value As MaLoaiTCs)
            ' Before the form is shown only SetMaLoaiTC runs; once shown, the settings are re-read
            ' by ReadMIniData.
            SetMaLoaiTC(value, _flgShown)
            If _flgShown Then ReadMIniData()
        End Set
    End Property

    Public ReadOnly Property ThaoTacPhieu As Boolean
        Get
            ' True just for the LapPhieu and XemPhieu views, so the unpaid-charges view and any
            ' other view return False.
            Return {Views.LapPhieu, Views.XemPhieu}.Contains(_viewMode)
        End Get
    End Property

    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden),
        ComponentModel.Browsable(False)>
    Public Property MaKCB As String
        Get
            Return _MaKCB
        End Get
        Set(value As String)
            ' The setter stores nothing itself: NapBenhNhan sets _MaKCB from StInfo on success and
            ' shows any error, and in the designer no load is attempted.
            If Not DesignMode Then NapBenhNhan(value)
        End Set
    End Property

    Public ReadOnly Property MaThuChi As Integer
        Get
            Return _MaThuChi
        End Get
    End Property

    Public ReadOnly Property SoPhieu As String
        Get
            ' Returns Nothing when there is no current row.
            Return _rDortalorPhieu?("sophieu").ToString
        End Get
    End Property

    Public ReadOnly Property SoHoaDon As String
        Get
            ' Joins the two numbers, e.g. sohoadon "123" and sohdthue "45" give "123 / 45"; a null
            ' sohdthue gives just "123".
            Return If(_rDortalorPhieu Is Nothing, Nothing, _rDortalorPhieu("sohoadon").ToString & If(IsDBNull(_rDortalorPhieu("sohdthue")), "", " / " & _rDortalorPhieu("sohdthue").ToString))
        End Get
    End Property

    Public ReadOnly Property SauThanhToan As Boolean
        Get
            ' In TraSau mode the unsaved checkbox state wins over the stored row value.
            If AccessFlag = AccessFlags.TraSau Then Return chkSauThanhToan.Checked
            ' Nothing converts to False for a Boolean, so no row reads as False.
            Return If(_rDortalorPhieu Is Nothing, Nothing, IsDBNull(_rDortalorPhieu("sauthanhtoan"), False))
        End Get
    End Property

    Public ReadOnly Property DaKhoaPhieu As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, False, IsDBNull(_rDortalorPhieu("dakhoa"), False))
        End Get
    End Property

    Public ReadOnly Property DaKhoaCaPhieu As Boolean
        Get
            ' Any non-null makhoaca counts as locked; its value is not inspected.
            Return If(_rDortalorPhieu Is Nothing, False, If(IsDBNull(_rDortalorPhieu("makhoaca")), False, True))
        End Get
    End Property

    Public ReadOnly Property DaChotTonQuy As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, False, IsDBNull(_rDortalorPhieu("dachottonquy"), False))
        End Get
    End Property

    Public ReadOnly Property DaGuiLenThue As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, Nothing, IsDBNull(_rDortalorPhieu("guilenthue"), False))
        End Get
    End Property

    Public ReadOnly Property DaThanhToanKTM As Boolean
        Get
            ' Checks the column first because the row's table may lack dattkhongtienmat; a missing
            ' column reads as False.
            Return If(_rDortalorPhieu IsNot Nothing AndAlso _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat"), IsDBNull(_rDortalorPhieu("dattkhongtienmat"), False), False)
        End Get
    End Property

    Public ReadOnly Property DaGuiDuyetHuy As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, Nothing, IsDBNull(_rDortalorPhieu("daguiduyethuy"), False))
        End Get
    End Property


    Public ReadOnly Property DaDuyetHuy As Boolean
        Get
            Return If(_rDortalorPhieu Is Nothing, False, IsDBNull(_rDortalorPhieu("daduyethuy"), False))
        End Get
    End Property

    Public ReadOnly Property DaGenQR As Boolean
        Get
            ' True only when a row exists and its urlqr value is not null or empty.
            Return Not _rDortalorPhieu Is Nothing AndAlso Not IsNullOrEmpty(_rDortalorPhieu("urlqr"))
        End Get
    End Property

    Public ReadOnly Property KeyLuuVet As String
        Get
            Return LayKeyLuuVetTc(MaThuChi, MaKCB, MaLoaiTc)
        End Get
    End Property
#Region "Info"
    Public ReadOnly Property StInfo As TrangThaiBN
        Get
            ' Created lazily with an empty code, so the DB setter can hand it a connection before
            ' any patient is loaded.
            If _StInfo Is Nothing Then _StInfo = New TrangThaiBN("", CType(1023, LayTrangThaiBNOptions), Nothing)
            Return _StInfo
        End Get
    End Property
#End Region

    Public Property DB As ConnectData
        Get
            ' With no connection assigned, or after assigning Nothing, the getter falls back to
            ' duLieuLamViec_, while StInfo and btnThanhToan receive exactly the value set.
            Return If(_DB Is Nothing, duLieuLamViec_, _DB)
        End Get
        Set(value As ConnectData)
            _DB = value
            StInfo.DB = value
            btnThanhToan.Db = value
        End Set
    End Property

    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property MIniKey As String
        Get
            ' Thu gives "frmThuTien", Chi "frmChiTien", and any other type "frmTamUng".
            Return If(MaLoaiTc = MaLoaiTCs.Thu, "frmThuTien", If(MaLoaiTc = MaLoaiTCs.Chi, "frmChiTien", "frmTamUng"))
        End Get
    End Property

    Protected ReadOnly Property CfgSection As String
        Get
            Return "frmThuChi"
        End Get
    End Property

    Protected Friend Property SrcDsPhieu As DataTable
        Get
            Return dtgDsPhieu.DataSource
        End Get
        Set(value As DataTable)
            grgDsPhieu.DataSource = value
        End Set
    End Property

    Protected Friend Property SrcChiTiet As DataTable
        Get
            Return dtgChiTiet.DataSource
        End Get
        Set(value As DataTable)
            dtgChiTiet.DataSource = value
            ' Only Thu recomputes after binding: editable modes refresh check states and the
            ' total, view mode refreshes detail amounts only when sdQtKhongChiHoanUng is 1;
            ' InitInterface runs for every type.
            If MaLoaiTc = MaLoaiTCs.Thu Then
                If Not IsViewMode Then
                    UpdateChkState()
                    UpdateTongTien()
                ElseIf sdQtKhongChiHoanUng = 1 Then
                    UpdateTienChiTiet()
                End If
            End If
            InitInterface()
        End Set
    End Property

    Protected Friend Property SrcCpChuaThu As DataTable
        Get
            Return dtgCpChuaThu.DataSource
        End Get
        Set(value As DataTable)
            dtgCpChuaThu.DataSource = value
        End Set
    End Property

#Region "Qền cấp số"
    Protected Friend ReadOnly Property QuyenCs As String
        Get
            Return LayQuyenCs(MaLoaiTc)
        End Get
    End Property
#End Region

    Protected Property TienPhieu As Decimal
        Set(value As Decimal)
            _TienPhieu = value
            If _frmNguonTien IsNot Nothing Then
                ' Saves the flag and clears it only if this call raised it, so an outer caller
                ' that already set it keeps it set.
                Dim i As Boolean = _flgIgnore
                If Not i Then _flgIgnore = True
                _frmNguonTien.TienPhieu = value
                If Not i Then _flgIgnore = False
            End If
        End Set
        Get
            Return _TienPhieu
        End Get
    End Property

    Protected Property TongTienChiTiet As Decimal
        Set(value As Decimal)
            _TongTienChiTiet = value
            ' Mirrors the total into the current row's tongtienchitiet column, and _frmNguonTien
            ' is given the adjusted total rather than the raw one.
            If _rDortalorPhieu IsNot Nothing Then _rDortalorPhieu("tongtienchitiet") = value
            If _frmNguonTien IsNot Nothing Then
                _frmNguonTien.TongTienChiTiet = TongTienChiTietDc
            End If
        End Set
        Get
            Return _TongTienChiTiet
        End Get
    End Property

    Protected ReadOnly Property TongTienChiTietDc As Decimal
        Get
            Dim tt As Decimal = TongTienChiTiet
            ' Example: a total of 500,000 with tiendctong 20,000 gives 520,000 for Thu when
            ' chkGomDcTong is checked, and stays 500,000 for Chi or when unchecked; a null
            ' tiendctong adds 0.
            If MaLoaiTc = MaLoaiTCs.Thu AndAlso chkGomDcTong.Checked Then
                tt += If(_rDortalorPhieu Is Nothing, 0, IsDBNull(_rDortalorPhieu("tiendctong"), 0))
            End If
            Return tt
        End Get
    End Property

    Protected ReadOnly Property TienMat As Boolean
        Get
            ' With no voucher row, payment defaults to cash.
            If _rDortalorPhieu Is Nothing Then Return True
            Return IsDBNull(_rDortalorPhieu("tienmat"), True)
        End Get
    End Property

    Protected ReadOnly Property HienThongTinQN As Boolean
        Get
            ' True only when sMaCoSoKCB equals this one literal code.
            Return sMaCoSoKCB = "40026"
        End Get
    End Property

#End Region

#Region "Variants"

#End Region

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        ' Every command key goes through DoProcessCmdKey, whose result decides whether the key
        ' counts as handled.
        Return DoProcessCmdKey(msg, keyData)
    End Function

    Public Function NapBenhNhan(maKCB As String, ByRef msg As String) As Boolean
        ' Reset so data from the previous patient is not reused.
        _tbDeNghiTamUng = Nothing
        Dim ignore As Boolean
        ' Only the call that turned the wait cursor on turns it off again at the end.
        Dim waitCursor As Boolean = IsWaitCursor()
        Dim dataFlags As Datas
        If Not waitCursor Then SetCursor(System.Windows.Forms.Cursors.WaitCursor)
        ignore = _flgIgnore
        If Not ignore Then _flgIgnore = True
        ' First pass loads only the patient status, with Integer.MinValue as the voucher id; an
        ' error left in msg skips the second pass.
        DoGetData(maKCB, Integer.MinValue, Datas.TrangThaiBN, True, msg)
        If IsNullOrEmpty(msg) Then
            ' Keeps the code as StInfo resolved it rather than the raw argument.
            _MaKCB = StInfo.MaKCB
            If IsNullOrEmpty(msg) Then
                ' Switching to the unpaid-charges view before the flags are chosen makes the
                ' second pass load that view's data.
                If MaLoaiTc = MaLoaiTCs.Thu AndAlso bMdNapCpChuaThuCsThuTien AndAlso _viewMode <> Views.XemCpChuaThu Then
                    rbbXemCpChuaThu.Checked = True
                    _viewMode = Views.XemCpChuaThu
                    InitInterface()
                    Refresh()
                End If
                dataFlags = If(_viewMode = Views.LapPhieu, Datas.TatCaLapPhieu, If(_viewMode = Views.XemPhieu, Datas.TatCaXemPhieu, If(_viewMode = Views.XemCpChuaThu, Datas.TatCaXemCpChuaThu, Datas.TatCa)))
                ' In automatic mode bit 4 is always removed and bit 2 too unless the type is Chi,
                ' e.g. Thu loses both, Chi keeps bit 2.
                If _flgTuDong Then dataFlags = CType(dataFlags And Not (4 Or If(MaLoaiTc = MaLoaiTCs.Chi, 0, 2)), Datas)
                DoGetData(Me.MaKCB, Integer.MinValue, dataFlags, True, msg)
            End If
        End If
        ' The flag is restored and InitInterface runs whether or not loading failed.
        If Not ignore Then _flgIgnore = False
        InitInterface()
        If Not waitCursor Then SetCursor(Nothing)
        ' True only when no message was produced; this overload leaves showing it to the caller.
        Return IsNullOrEmpty(msg)
    End Function

    Public Function NapBenhNhan(maKCB As String) As Boolean
        Dim msg As String = ""
        NapBenhNhan(maKCB, msg)
        ' Shows the error itself, so callers just test the result.
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg, "", True, True)
        Return IsNullOrEmpty(msg)
    End Function

    Public Sub ReLoad()
        ' Same view-to-data mapping as NapBenhNhan, without the automatic-mode trimming.
        Dim dataFlags As Datas = If(_viewMode = Views.LapPhieu, Datas.TatCaLapPhieu, If(_viewMode = Views.XemPhieu, Datas.TatCaXemPhieu, If(_viewMode = Views.XemCpChuaThu, Datas.TatCaXemCpChuaThu, Datas.TatCa)))
        ReLoad(dataFlags)
    End Sub

    Public Shared Function LayKeyLuuVetTc(maThuChi As Integer, maKCB As String, maLoaiTc As MaLoaiTCs) As String
        Dim k As String
        Select Case maLoaiTc
            Case MaLoaiTCs.Thu
                k = "frmThuChi"
            Case MaLoaiTCs.Chi
                k = "frmChiTien"
            Case Else
                k = "frmTamUng"
        End Select

        ' The Thu prefix here is "frmThuChi", not MIniKey's "frmThuTien"; prefix, patient code and
        ' voucher id are joined by StrJoin with "~" and braces.
        Return StrJoin(New Object() {k, maKCB, maThuChi}, "~", "{", "}")
    End Function

    Public Shared Function LayKeyMauIn(maLoaiTc As MaLoaiTCs) As String

        ' Any type other than the three known ones yields an empty key.
        Select Case maLoaiTc
            Case MaLoaiTCs.Thu
                Return "InPhieuThu"
            Case MaLoaiTCs.Chi
                Return "InPhieuChi"
            Case MaLoaiTCs.TamUng
                Return "InPhieuUng"
        End Select
        Return ""

    End Function

    Public Shared Function LayKeyMIni(maLoaiTc As MaLoaiTCs) As String

        ' Returns the same keys as LayKeyMauIn for each type.
        Select Case maLoaiTc
            Case MaLoaiTCs.Thu
                Return "InPhieuThu"
            Case MaLoaiTCs.Chi
                Return "InPhieuChi"
            Case MaLoaiTCs.TamUng
                Return "InPhieuUng"
        End Select
        Return ""

    End Function

    Public Shared Function LayQuyenCs(maLoaiTc As MaLoaiTCs) As String
        Dim q As String
        ' Every value other than Thu and Chi, TamUng included, maps to the advance permission.
        Select Case maLoaiTc
            Case MaLoaiTCs.Thu
                q = Quyens.CsThuTien
            Case MaLoaiTCs.Chi
                q = Quyens.CsChiTien
            Case Else
                q = Quyens.CsTamUng
        End Select
        Return q
    End Function
#End Region


End Class
