' Splits the amount of one receipt or payment voucher, identified by MaThuChi, across money
' sources. Each source is a row of a DataTable loaded by the stored procedure spgetnguontienthuchi
' and shown in a grouped grid. The flow runs constructor, then Shown calling ReLoad, then
' DoGetData, which caches the special rows in the _r* fields and binds the table through
' SrcContent; SrcContent filters the rows and fills _hasVisible. Grid edits and the amount
' properties change those same cached rows. UpdateTienPhieu keeps the default source balancing the
' receipt amount, and in allocation mode UpdateTienThucThu first derives the collected amount from
' the detail total minus the deductions. Sua switches to edit mode; Luu validates, writes changed
' rows to thuchinguontien, logs the change, optionally rewrites the thuchi amount, and reloads.
Imports LrSystemCore

''' <summary>
''' Works either as a standalone dialog or embedded, depending on UsageMode: when embedded, the
''' footer with the save button is hidden and Escape does not close it.
''' </summary>
Public Class frmNguonTienThu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set during construction and during ReLoad so that CellValidating and CellValidated skip
    ''' their recalculations while data is being bound; ErrorMessage clears it by default.
    ''' </summary>
    Protected Friend _flgIgnore As Boolean = False
    ''' <summary>
    ''' Set by the public ReLoad so the Shown handler does not load a second time when the caller
    ''' has already loaded before showing the form.
    ''' </summary>
    Protected _flgReloaded As Boolean = False
    ''' <summary>
    ''' Recomputed by InitInterface, and true only for a Thu voucher with sdQtKhongChiHoanUng = 1.
    ''' It turns on the maximum checks in Luu and the collected-amount recalculation in
    ''' CellValidated. When it is off, Luu removes sources with negative manguontien from the stored
    ''' split.
    ''' </summary>
    Protected _flgSdPhanBoTien As Boolean = False
    ''' <summary>
    ''' Captured in CellValidating while the cell still reports dirty, so CellValidated can tell
    ''' whether the user actually changed the value before recalculating allocation amounts.
    ''' </summary>
    Protected _flgNgTienCellDurty As Boolean = False
    ''' <summary>
    ''' Grey pair used by CellFormatting for rows that ChkNgTienCoTheThaoTac rejects.
    ''' </summary>
    Protected Friend Shared _GrReadOnlyBkColor As Color = Color.FromArgb(230, 230, 230)
    Protected Friend Shared _GrReadOnlySelColor As Color = Color.FromArgb(215, 215, 215)
    ''' <summary>
    ''' Green pair used to mark the amount cell of an editable row, both by CellFormatting and when
    ''' SrcContent moves the current cell.
    ''' </summary>
    Protected Friend Shared _GrActivedBkColor As Color = Color.FromArgb(240, 255, 245)
    Protected Friend Shared _GrActivedSelColor As Color = Color.FromArgb(208, 255, 238)

    ''' <summary>
    ''' References into the bound source table, one per special manguontien, assigned by DoGetData.
    ''' Each becomes Nothing when the procedure returns no row for that source, which is why every
    ''' accessor checks for Nothing first.
    ''' </summary>
    Protected _rTienDef As DataRow = Nothing
    Protected _rTongChiTiet As DataRow = Nothing
    Protected _rDoiTruTamThu As DataRow = Nothing
    Protected _rTruTienGoi As DataRow = Nothing
    Protected _rDoiTruVoucherKM As DataRow = Nothing
    Protected _rDoiTruTienChi As DataRow = Nothing
    Protected _rDoiTruLechTienThu As DataRow = Nothing
    Protected _rVoucher As DataRow = Nothing
    Protected _rGiftCard As DataRow = Nothing
    Protected _rTichDiem As DataRow = Nothing
    ''' <summary>
    ''' Collected-amount row; UpdateTienThucThu writes its result here, and the TienPhieu setter
    ''' mirrors every new receipt amount into it.
    ''' </summary>
    Protected _rThucThu As DataRow = Nothing
    ''' <summary>
    ''' Pelrimex of the sources that pass the grid filter; rebuilt whenever SrcContent is set.
    ''' </summary>
    Protected _hasVisible As New HashSet(Of Integer)()

    ''' <summary>
    ''' Bit flags tested with IsSetBitOf in DoGetData; DuLieuTien is the only flag, so TatCa loads
    ''' the same data.
    ''' </summary>
    Protected Friend Enum Datas
        DuLieuTien = &H1
        TatCa = DuLieuTien
    End Enum
    ''' <summary>
    ''' Form shows the footer and lets Escape close the window; UserControl hides the footer.
    ''' </summary>
    Public Enum UsageModes
        Form = 1
        UserControl = 2
    End Enum
#Region " Web Form Designer Generated Code "
    Protected _flgShown As Boolean = False
    ''' <summary>
    ''' Editing control of the current grid cell, captured in EditingControlShowing. It receives a
    ''' context menu for some sources and is passed to the numeric-entry helper in DoProcessCmdKey.
    ''' </summary>
    Protected WithEvents _ctEditting As TextBox = Nothing


#End Region
#Region "Controls' Properties, Events"
#End Region
#Region "Local Variables"
#End Region
#Region "Properties"
    Protected _DB As LrSystemCore.ConnectData = Nothing
    Public Property DB() As LrSystemCore.ConnectData
        Get
            ' Falls back to the shared working connection when none has been assigned, so
            ' assigning Nothing restores that fallback.
            Return If(_DB IsNot Nothing, _DB, LrSystemCore.ModConnectData.duLieuLamViec_)
        End Get
        Set(ByVal value As LrSystemCore.ConnectData)
            _DB = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as ViewOnly. Setting it through SetAccessFlag also refreshes the interface; assigning
    ''' the property directly does not.
    ''' </summary>
    Protected _AccessFlag As LrHelperCore.AccessFlags = LrHelperCore.AccessFlags.ViewOnly
    Public Property AccessFlag() As LrHelperCore.AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(ByVal value As LrHelperCore.AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    Public ReadOnly Property IsViewMode() As Boolean
        Get
            ' Either flag alone puts the form in view mode, which locks the amount column, makes
            ' the button act as Sửa, and makes F4 rather than F2 active.
            Return Me.ReadOnly OrElse AccessFlag = LrHelperCore.AccessFlags.ViewOnly
        End Get
    End Property

    ''' <summary>
    ''' Read only by Luu, where it decides whether the thuchi record's own amount is also rewritten
    ''' after the sources are saved.
    ''' </summary>
    Protected _OwnerViewMode As Boolean = False
    Public Property OwnerViewMode() As Boolean
        Get
            Return _OwnerViewMode
        End Get
        Set(ByVal value As Boolean)
            _OwnerViewMode = value
        End Set
    End Property

    Protected _MaLoaiTC As LrHelperCore.MaLoaiTCs = LrHelperCore.MaLoaiTCs.Thu
    Public Property MaLoaiTC() As LrHelperCore.MaLoaiTCs
        Get
            Return _MaLoaiTC
        End Get
        Protected Friend Set(ByVal value As LrHelperCore.MaLoaiTCs)
            _MaLoaiTC = value
            InitFormHeight()
        End Set
    End Property

    ''' <summary>
    ''' Int32.MinValue means no voucher. InitInterface then keeps the amount column read-only and
    ''' the button disabled, double-click filling does nothing, and Luu skips the thuchi update.
    ''' </summary>
    Protected _MaThuChi As Integer = System.Int32.MinValue
    Public Property MaThuChi() As Integer
        Get
            Return _MaThuChi
        End Get
        Protected Friend Set(ByVal value As Integer)
            _MaThuChi = value
        End Set
    End Property

    Protected _MaKCB As String = ""
    Public Property MaKCB() As String
        Get
            Return _MaKCB
        End Get
        Set(ByVal value As String)
            _MaKCB = value
        End Set
    End Property

    Protected _SoPhieu As String = ""
    Public Property SoPhieu() As String
        Get
            Return _SoPhieu
        End Get
        Set(ByVal value As String)
            _SoPhieu = value
        End Set
    End Property

    ''' <summary>
    ''' Changes which sources the SrcContent filter shows for Thu vouchers; the setter refreshes
    ''' height and interface, but the filter is applied only when the table is rebound.
    ''' </summary>
    Protected _SauThanhToan As Boolean = False
    Public Property SauThanhToan() As Boolean
        Get
            Return _SauThanhToan
        End Get
        Protected Friend Set(ByVal value As Boolean)
            _SauThanhToan = value
            InitFormHeight()
            InitInterface()
        End Set
    End Property

    Protected Friend ReadOnly Property QuyenCs() As String
        Get
            ' Permission key that btnLuu_Click checks for update rights before either editing or
            ' saving.
            Return LrSystemCore.Quyens.CsNguonTienThu
        End Get
    End Property

    Protected Friend _KeyLuuVet As String = ""
    ''' <summary>
    ''' Audit key passed to LuuVetNguoiDung when Luu logs the new source split.
    ''' </summary>
    Public Property KeyLuuVet() As String
        Get
            Return _KeyLuuVet
        End Get
        Set(ByVal value As String)
            _KeyLuuVet = value
        End Set
    End Property

    Protected _TienPhieu As Decimal = 0
    Public Property TienPhieu() As Decimal
        Get
            Return _TienPhieu
        End Get
        Set(ByVal value As Decimal)
            ' The change test runs before the field is stored. The default source is rebalanced
            ' only when the amount really changes and the form is editable, but TienPhieuChanged
            ' is raised on every assignment. Example: setting 1,000,000 over 900,000 in edit mode
            ' rewrites the default row; setting 900,000 again only raises the event.
            Dim fChanged As Boolean = value <> TienPhieu AndAlso Not Me.IsViewMode
            _TienPhieu = value
            If _rThucThu IsNot Nothing Then _rThucThu.Item("sotien") = value
            If fChanged Then Me.UpdateTienPhieu()

            Me.OnTienPhieuChanged(New EventArgs)
        End Set
    End Property


    Protected _TongTienChiTiet As Decimal = 0
    ''' <summary>
    ''' Base amount from which UpdateTienThucThu and the two context-menu fills start; setting it
    ''' mirrors the value into the TongChiTiet row but recalculates nothing.
    ''' </summary>
    Public Property TongTienChiTiet() As Decimal
        Get
            Return _TongTienChiTiet
        End Get
        Set(ByVal value As Decimal)
            _TongTienChiTiet = value
            If _rTongChiTiet IsNot Nothing Then _rTongChiTiet.Item("sotien") = value
        End Set
    End Property

    Protected _TienDoiTruTamThuMax As Decimal = 0
    ''' <summary>
    ''' Upper limit for the advance offset, checked by Luu in allocation mode and used by the "take
    ''' advance" menu.
    ''' </summary>
    Public Property TienDoiTruTamThuMax() As Decimal
        Get
            Return _TienDoiTruTamThuMax
        End Get
        Set(ByVal value As Decimal)
            _TienDoiTruTamThuMax = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns 0 when the row is missing or its amount is empty. The setter writes only
    ''' the row and does not rerun UpdateTienThucThu, so callers must trigger the recalculation
    ''' themselves.
    ''' </summary>
    Public Property TienDoiTruTamThu() As Decimal
        Get
            Return If(_rDoiTruTamThu IsNot Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruTamThu.Item("sotien"), 0), 0)
        End Get
        Set(ByVal value As Decimal)
            ' Silently ignores the value when the row is missing or the source was filtered out of
            ' view, so a hidden source can never receive an amount.
            If _rDoiTruTamThu Is Nothing Then Exit Property
            If _hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.DoiTruTamThu)) = 0 Then Exit Property

            Dim fEnable As Boolean = False
            ' Zero is stored as an empty cell rather than 0, and an unchanged non-zero value is
            ' not written again. Example: with 200,000 stored, assigning 0 empties the cell and
            ' assigning 200,000 leaves the row untouched.
            If value = 0 AndAlso Not LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruTamThu.Item("sotien")) Then
                _rDoiTruTamThu.Item("sotien") = DBNull.Value
            ElseIf value <> 0 AndAlso LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruTamThu.Item("sotien"), 0) <> value Then
                _rDoiTruTamThu.Item("sotien") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Upper limit for the promotional voucher offset, enforced only by Luu in allocation mode.
    ''' </summary>
    Protected _TienDoiTruVoucherKMMax As Decimal = 0
    Public Property TienDoiTruVoucherKMMax() As Decimal
        Get
            Return _TienDoiTruVoucherKMMax
        End Get
        Set(ByVal value As Decimal)
            _TienDoiTruVoucherKMMax = value
        End Set
    End Property


    ''' <summary>
    ''' Package deduction amount. It follows the same missing-row, visibility and zero-as-empty
    ''' rules as TienDoiTruTamThu.
    ''' </summary>
    Public Property TruTienGoi() As Decimal
        Get
            Return If(_rTruTienGoi IsNot Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rTruTienGoi.Item("sotien"), 0), 0)
        End Get
        Set(ByVal value As Decimal)
            If _rTruTienGoi Is Nothing Then Exit Property
            If _hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.TruTienGoi)) = 0 Then Exit Property

            Dim fEnable As Boolean = False
            If value = 0 AndAlso Not LrSystemCore.ModPrirenorSys.IsDBNull(_rTruTienGoi.Item("sotien")) Then
                _rTruTienGoi.Item("sotien") = DBNull.Value
            ElseIf value <> 0 AndAlso LrSystemCore.ModPrirenorSys.IsDBNull(_rTruTienGoi.Item("sotien"), 0) <> value Then
                _rTruTienGoi.Item("sotien") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Luu checks the package deduction against both this limit and TienTruCtGoiMax, and the "take
    ''' package" menu fills the smaller of the two, further capped by the detail total.
    ''' </summary>
    Protected _TruTienGoiMax As Decimal = 0
    Public Property TruTienGoiMax() As Decimal
        Get
            Return _TruTienGoiMax
        End Get
        Set(ByVal value As Decimal)
            _TruTienGoiMax = value
        End Set
    End Property

    Protected _TienTruCtGoiMax As Decimal = 0
    Public Property TienTruCtGoiMax() As Decimal
        Get
            Return _TienTruCtGoiMax
        End Get
        Set(ByVal value As Decimal)
            _TienTruCtGoiMax = value
        End Set
    End Property

    ''' <summary>
    ''' Promotional voucher offset. It uses the same accessor rules as the other deduction
    ''' properties and is subtracted first in UpdateTienThucThu.
    ''' </summary>
    Public Property TienDoiTruVoucherKM() As Decimal
        Get
            Return If(_rDoiTruVoucherKM IsNot Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruVoucherKM.Item("sotien"), 0), 0)
        End Get
        Set(ByVal value As Decimal)
            If _rDoiTruVoucherKM Is Nothing Then Exit Property
            If _hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.VoucherKMTruocTT)) = 0 Then Exit Property

            Dim fEnable As Boolean = False
            If value = 0 AndAlso Not LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruVoucherKM.Item("sotien")) Then
                _rDoiTruVoucherKM.Item("sotien") = DBNull.Value
            ElseIf value <> 0 AndAlso LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruVoucherKM.Item("sotien"), 0) <> value Then
                _rDoiTruVoucherKM.Item("sotien") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Spending offset. ChkNgTienCoTheThaoTac never lets the grid edit it, so only code can change
    ''' it through this setter.
    ''' </summary>
    Public Property TienDoiTruTienChi() As Decimal
        Get
            Return If(_rDoiTruTienChi IsNot Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruTienChi.Item("sotien"), 0), 0)
        End Get
        Set(ByVal value As Decimal)
            If _rDoiTruTienChi Is Nothing Then Exit Property
            If _hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.DoiTruTienChi)) = 0 Then Exit Property

            Dim fEnable As Boolean = False
            If value = 0 AndAlso Not LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruTienChi.Item("sotien")) Then
                _rDoiTruTienChi.Item("sotien") = DBNull.Value
            ElseIf value <> 0 AndAlso LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruTienChi.Item("sotien"), 0) <> value Then
                _rDoiTruTienChi.Item("sotien") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Collection-difference offset. Like the spending offset it is locked in the grid and is
    ''' subtracted from the detail total in UpdateTienThucThu.
    ''' </summary>
    Public Property TienDoiTruLechTienThu() As Decimal
        Get
            Return If(_rDoiTruLechTienThu IsNot Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruLechTienThu.Item("sotien"), 0), 0)
        End Get
        Set(ByVal value As Decimal)
            If _rDoiTruLechTienThu Is Nothing Then Exit Property
            If _hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.DoiTruLechTienThu)) = 0 Then Exit Property

            Dim fEnable As Boolean = False
            If value = 0 AndAlso Not LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruLechTienThu.Item("sotien")) Then
                _rDoiTruLechTienThu.Item("sotien") = DBNull.Value
            ElseIf value <> 0 AndAlso LrSystemCore.ModPrirenorSys.IsDBNull(_rDoiTruLechTienThu.Item("sotien"), 0) <> value Then
                _rDoiTruLechTienThu.Item("sotien") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Voucher amount. When UpdateTienThucThu runs, it caps this amount to whatever remains after
    ''' points are applied.
    ''' </summary>
    Public Property TienVoucher() As Decimal
        Get
            Return If(_rVoucher IsNot Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rVoucher.Item("sotien"), 0), 0)
        End Get
        Set(ByVal value As Decimal)
            If _rVoucher Is Nothing Then Exit Property
            If _hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.Voucher)) = 0 Then Exit Property

            Dim fEnable As Boolean = False
            If value = 0 AndAlso Not LrSystemCore.ModPrirenorSys.IsDBNull(_rVoucher.Item("sotien")) Then
                _rVoucher.Item("sotien") = DBNull.Value
            ElseIf value <> 0 AndAlso LrSystemCore.ModPrirenorSys.IsDBNull(_rVoucher.Item("sotien"), 0) <> value Then
                _rVoucher.Item("sotien") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gift-card amount, applied after points and voucher in UpdateTienThucThu and capped the same
    ''' way.
    ''' </summary>
    Public Property TienGiftCard() As Decimal
        Get
            Return If(_rGiftCard IsNot Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rGiftCard.Item("sotien"), 0), 0)
        End Get
        Set(ByVal value As Decimal)
            If _rGiftCard Is Nothing Then Exit Property
            If _hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.GiftCard)) = 0 Then Exit Property

            Dim fEnable As Boolean = False
            If value = 0 AndAlso Not LrSystemCore.ModPrirenorSys.IsDBNull(_rGiftCard.Item("sotien")) Then
                _rGiftCard.Item("sotien") = DBNull.Value
            ElseIf value <> 0 AndAlso LrSystemCore.ModPrirenorSys.IsDBNull(_rGiftCard.Item("sotien"), 0) <> value Then
                _rGiftCard.Item("sotien") = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Loyalty-points amount, the first of the three capped sources consumed in UpdateTienThucThu.
    ''' </summary>
    Public Property TienTichDiem() As Decimal
        Get
            Return If(_rTichDiem IsNot Nothing, LrSystemCore.ModPrirenorSys.IsDBNull(_rTichDiem.Item("sotien"), 0), 0)
        End Get
        Set(ByVal value As Decimal)
            If _rTichDiem Is Nothing Then Exit Property
            If _hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.TichDiem)) = 0 Then Exit Property

            Dim fEnable As Boolean = False
            If value = 0 AndAlso Not LrSystemCore.ModPrirenorSys.IsDBNull(_rTichDiem.Item("sotien")) Then
                _rTichDiem.Item("sotien") = DBNull.Value
            ElseIf value <> 0 AndAlso LrSystemCore.ModPrirenorSys.IsDBNull(_rTichDiem.Item("sotien"), 0) <> value Then
                _rTichDiem.Item("sotien") = value
            End If
        End Set
    End Property

    Protected _ReadOnly As Boolean = False
    ''' <summary>
    ''' ReadOnly overrides AccessFlag: CellBeginEdit cancels every edit and the save button is
    ''' disabled even in edit mode.
    ''' </summary>
    Public Property [ReadOnly]() As Boolean
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As Boolean)
            If _ReadOnly = value Then Exit Property
            _ReadOnly = value
            InitInterface()
        End Set
    End Property

    Public ReadOnly Property SrcData() As DataTable
        Get
            ' A value still being typed is committed first, so callers read the amount the user
            ' sees.
            If dtgNguonTien.IsCurrentCellDirty Then dtgNguonTien.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Return grgNguonTien.DataSource
        End Get
    End Property

    Protected _UsageMode As UsageModes = UsageModes.Form
    ''' <summary>
    ''' Changing the mode reruns InitInterface, which shows the footer only in Form mode.
    ''' </summary>
    Public Overridable Property UsageMode() As UsageModes
        Get
            Return _UsageMode
        End Get
        Set(ByVal value As UsageModes)
            If _UsageMode = value Then Exit Property
            _UsageMode = value
            InitInterface()
        End Set
    End Property

    Protected _CpNhapNguonTien As Boolean = True
    ''' <summary>
    ''' Turning this off clears the amounts through XoaNguonTien, and ChkNgTienCoTheThaoTac then
    ''' locks every source whose manguontien is above 1.
    ''' </summary>
    Public Overridable Property CpNhapNguonTien() As Boolean
        Get
            Return _CpNhapNguonTien
        End Get
        Set(ByVal value As Boolean)
            If _CpNhapNguonTien = value Then Exit Property
            _CpNhapNguonTien = value

            If Not value Then XoaNguonTien()
        End Set
    End Property


    ''' <summary>
    ''' Reading returns the grid's bound table. Assigning rebuilds the row filter and the
    ''' visible-source set before binding, then puts the cursor on the first editable amount cell.
    ''' </summary>
    Private Property SrcContent() As DataTable
        Get
            Return dtgNguonTien.DataSource
        End Get
        Set(ByVal value As DataTable)
            ' Clearing first means that assigning Nothing leaves no visible sources, which turns
            ' every amount setter into a no-op.
            _hasVisible.Clear()
            If value IsNot Nothing Then
                Dim sql As String = ""
                ' The list gathers the ids for the enabled voucher, gift-card and points features.
                ' For Thu vouchers with sdQtKhongChiHoanUng = 1 it also adds the advance offset,
                ' plus the promotional voucher and detail total after payment. Outside those two
                ' Thu cases the list is built but the filter below does not use it.
                If ModThietLap.sdChucNangVoucher = 1 Then sql &= If(LrSystemCore.ModPrirenorSys.IsNullOrEmpty(sql), "", ", ") & LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.Voucher).ToString()
                If ModThietLap.sdChucNangGiftCard = 1 Then sql &= If(LrSystemCore.ModPrirenorSys.IsNullOrEmpty(sql), "", ", ") & LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.GiftCard).ToString()
                If ModThietLap.sdChucNangTichDiem = 1 Then sql &= If(LrSystemCore.ModPrirenorSys.IsNullOrEmpty(sql), "", ", ") & LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.TichDiem).ToString()
                If _MaLoaiTC = LrHelperCore.MaLoaiTCs.Thu AndAlso _SauThanhToan AndAlso ModThietLap.sdQtKhongChiHoanUng = 1 Then
                    sql &= If(LrSystemCore.ModPrirenorSys.IsNullOrEmpty(sql), "", ", ") & LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.DoiTruTamThu).ToString()
                    sql &= If(LrSystemCore.ModPrirenorSys.IsNullOrEmpty(sql), "", ", ") & LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.VoucherKMTruocTT).ToString()
                    sql &= If(LrSystemCore.ModPrirenorSys.IsNullOrEmpty(sql), "", ", ") & LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.TongChiTiet).ToString()

                ElseIf _MaLoaiTC = LrHelperCore.MaLoaiTCs.Thu AndAlso Not _SauThanhToan AndAlso ModThietLap.sdQtKhongChiHoanUng = 1 Then
                    sql &= If(LrSystemCore.ModPrirenorSys.IsNullOrEmpty(sql), "", ", ") & LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.DoiTruTamThu).ToString()
                End If
                ' Pelrimex above 1 are always shown; pelrimex of 1 and below only when listed above. Both
                ' listing branches add at least the advance offset, so the IN list is never empty
                ' there.
                If _MaLoaiTC = LrHelperCore.MaLoaiTCs.Thu AndAlso _SauThanhToan AndAlso ModThietLap.sdQtKhongChiHoanUng = 1 Then
                    value.DefaultView.RowFilter = "manguontien IN (" & sql & ") OR manguontien > 1"
                ElseIf _MaLoaiTC = LrHelperCore.MaLoaiTCs.Thu AndAlso Not _SauThanhToan AndAlso ModThietLap.sdQtKhongChiHoanUng = 1 Then
                    value.DefaultView.RowFilter = "manguontien IN (" & sql & ") OR manguontien > 1"
                Else
                    value.DefaultView.RowFilter = "manguontien > 1"
                End If
                ' The pelrimex are read back from the filtered view, so the set matches what is
                ' displayed.
                Dim visibles() As Integer = value.DefaultView.ToTable.AsEnumerable().Select(Function(r) CInt(r("manguontien"))).ToArray
                ' Every property setter and UpdateTienThucThu consult this set, so a source hidden
                ' by the filter is treated as absent even though its row still exists in the
                ' table.
                _hasVisible = New HashSet(Of Integer)(visibles)
            End If

            ' The table is bound only after its DefaultView filter is set, so the grid shows just
            ' the filtered rows.
            dtgNguonTien.DataSource = value
            Dim flg As Boolean = False
            ' The current cell is moved only when there is none or it is outside the amount
            ' column; a cursor already on an amount cell is left where it is.
            If dtgNguonTien.CurrentCell Is Nothing Then
                flg = True
            ElseIf dtgNguonTien.CurrentCell.ColumnIndex <> dtcSoTien.Index Then
                flg = True
            End If
            If flg Then
                ' Takes the first grid row that ChkNgTienCoTheThaoTac accepts. When none
                ' qualifies, for example in a fully locked split, the current cell is left
                ' unchanged.
                Dim row2 As DataGridViewRow = dtgNguonTien.Rows.Cast(Of DataGridViewRow).Where(Function(r) ChkNgTienCoTheThaoTac(CType(r.DataBoundItem, DataRowView).Row)).FirstOrDefault
                If row2 IsNot Nothing Then
                    dtgNguonTien.CurrentCell = row2.Cells(dtcSoTien.Index)
                    If row2.Cells(dtcSoTien.Index).Style.BackColor <> _GrActivedBkColor Then
                        row2.Cells(dtcSoTien.Index).Style.BackColor = _GrActivedBkColor
                        row2.Cells(dtcSoTien.Index).Style.SelectionBackColor = _GrActivedSelColor
                    End If
                End If
            End If

        End Set
    End Property

    Private ReadOnly Property DefaultView() As DataView
        Get
            ' Filtered view of the bound table. CellBeginEdit and CellFormatting index it with
            ' grid row indexes, relying on the grid showing the view's rows in the same order.
            Return If(SrcContent Is Nothing, Nothing, SrcContent.DefaultView)
        End Get
    End Property
#End Region
#Region "Events"
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' All keyboard handling goes through the overridable DoProcessCmdKey so subclasses can
        ' change it.
        Return DoProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Raised by Sua before entering edit mode; a handler that sets Cancel keeps the form in view
    ''' mode.
    ''' </summary>
    Public Event SuaThietLap As EventHandler(Of System.ComponentModel.CancelEventArgs)
    ''' <summary>
    ''' Raised by Luu before any check or write; cancelling aborts the save and leaves msg empty.
    ''' </summary>
    Public Event LuuThietLap As EventHandler(Of System.ComponentModel.CancelEventArgs)
    ''' <summary>
    ''' Raised from OnTienPhieuChanged on every TienPhieu assignment, including ones that do not
    ''' change the value.
    ''' </summary>
    Public Event TienPhieuChanged As EventHandler

    ''' <summary>
    ''' Raised only after a successful save and the reload that follows it.
    ''' </summary>
    Public Event DataChanged As EventHandler
#End Region
#Region "Events' Handles"
#End Region
#Region "Methods"
    Public Sub ReLoad()
        ' The flag is set even when the load reports an error, so Shown will not retry
        ' automatically.
        ReLoad(Datas.DuLieuTien)
        Me._flgReloaded = True
    End Sub
    ''' <summary>
    ''' Unless chkSuaPhieu is False, handlers of SuaThietLap may veto. On entry to edit mode the
    ''' default source is rebalanced at once against the receipt amount. msg is never assigned here.
    ''' </summary>
    Public Sub Sua(Optional ByRef msg As String = "", Optional ByVal chkSuaPhieu As Boolean = True)
        If chkSuaPhieu Then
            Dim ev As New System.ComponentModel.CancelEventArgs

            RaiseEvent SuaThietLap(Me, ev)
            If ev.Cancel Then Return
        End If

        Me.SetAccessFlag(LrHelperCore.AccessFlags.EditAccess)
        Me.UpdateTienPhieu()
    End Sub

    ''' <summary>
    ''' Each failed check sets msg and returns without writing; only the first failure is reported.
    ''' The four maximum checks apply only in allocation mode, while the total check below always
    ''' applies. suaLuon keeps the form in edit mode after a successful save.
    ''' </summary>
    Public Sub Luu(ByRef msg As String, ByVal chkLuuPhieu As Boolean, ByVal suaLuon As Boolean)
        If chkLuuPhieu Then
            Dim ev As New System.ComponentModel.CancelEventArgs

            RaiseEvent LuuThietLap(Me, ev)
            If ev.Cancel Then Return
        End If
        If _flgSdPhanBoTien AndAlso Me.TienDoiTruTamThu > TienDoiTruTamThuMax Then
            msg = "Tiền đối trừ tạm thu [" & Me.TienDoiTruTamThu.ToString("N2") & "] không được phép lớn hơn số tiền tối đa còn lại có thể đối trừ [" & Me.TienDoiTruTamThuMax.ToString("N2") & "]."
        ElseIf _flgSdPhanBoTien AndAlso Me.TruTienGoi > Me.TruTienGoiMax Then
            msg = "Tiền trừ từ gói [" & Me.TruTienGoi.ToString("N2") & "] không được phép lớn hơn số tiền tối đa còn lại có thể sử dụng [" & Me.TruTienGoiMax.ToString("N2") & "]."
        ElseIf _flgSdPhanBoTien AndAlso Me.TruTienGoi > Me.TienTruCtGoiMax Then
            msg = "Tiền trừ từ gói [" & Me.TruTienGoi.ToString("N2") & "] không được phép lớn hơn tiền phải nộp trên các chi phí thuộc gói [" & Me.TienTruCtGoiMax.ToString("N2") & "]."
        ElseIf _flgSdPhanBoTien AndAlso Me.TienDoiTruVoucherKM > Me.TienDoiTruVoucherKMMax Then
            msg = "Tiền đối trừ Voucher KM [" & Me.TienDoiTruVoucherKM.ToString("N2") & "], không được phép lớn hơn số tiền tối đa còn lại có thể đối trừ [" & Me.TienDoiTruVoucherKMMax.ToString("N2") & "]."
        Else
            ' Sums every visible content source whose manguontien is above 1, treating empty
            ' amounts as 0. Example: receipt 1,000,000 with voucher 600,000 and gift card 500,000
            ' gives 1,100,000, so the save is refused.
            Dim tienKhacMd As Decimal = Me.SrcContent.AsEnumerable().Where(Function(r) grgNguonTien.IsContentRow(r) AndAlso CInt(r.Item("manguontien")) > 1).Sum(Function(r) CDec(ModPrirenorSys.IsDBNull(r.Item("sotien"), 0)))
            If tienKhacMd > Me.TienPhieu Then
                msg = "Tổng các nguồn tiền (không tính nguồn tiền mặc định) " & ModJalnolioSys.FormatNumber(tienKhacMd, ModThietLap.iDinhDangTienThu, 0, False) & " không được phép lớn hơn số tiền trên phiếu " & ModJalnolioSys.FormatNumber(Me.TienPhieu, ModThietLap.iDinhDangTienThu, 0, False) & "."
            Else
                ' Loads the stored split for this voucher. Any load error ends the save with msg
                ' already set for the caller to show.
                Dim sc As DataTable = Me.DB.LayBangTheoTen(TbNames.thuchinguontien, msg,
                                "mathuchi = " & Me.MaThuChi, False, True, "", "")
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then Exit Sub

                ' Deletes stored rows whose source is now empty in the grid, except for the
                ' default source, which stays stored even at 0. Stored sources not present in the
                ' grid are kept.
                For n As Integer = 0 To sc.Rows.Count - 1
                    Dim row2 As DataRow = Me.SrcContent.AsEnumerable().Where(Function(r) grgNguonTien.IsContentRow(r)).FirstOrDefault(Function(r) r.Item("manguontien") = sc.Rows(n).Item("manguontien"))
                    If row2 IsNot Nothing AndAlso Not row2.Item("manguontien") = ModEnumUlt.IntVal(ThuChi.NguonTiens.MacDinh) AndAlso ModPrirenorSys.IsDBNull(row2.Item("sotien"), 0) = 0 Then sc.Rows(n).Delete()
                Next
                Dim row As DataRow = Nothing
                ' Unlike the checks above, this pass walks all table rows, including filtered-out
                ' ones. It skips group headers, empty amounts and manguontien 1, and updates the
                ' matching stored row or inserts a new one with the same source id and amount.
                For n As Integer = 0 To SrcContent.Rows.Count - 1
                    row = SrcContent.Rows(n)
                    Dim maNguonTien As Integer = CInt(ModPrirenorSys.IsDBNull(row.Item("manguontien"), -999))
                    If grgNguonTien.IsGroupHeader(row) OrElse ModPrirenorSys.IsDBNull(row.Item("sotien"), 0) = 0 OrElse maNguonTien = 1 Then Continue For
                    ' Rows already marked deleted by the first pass are excluded, so an emptied
                    ' source is not resurrected by a later match.
                    Dim row2 As DataRow = sc.AsEnumerable().FirstOrDefault(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.Item("manguontien") = maNguonTien)
                    ' With allocation off, sources with negative pelrimex are removed from the stored
                    ' split instead of saved.
                    If Not _flgSdPhanBoTien AndAlso maNguonTien < 0 Then
                        If row2 IsNot Nothing Then row2.Delete()
                    Else
                        If row2 IsNot Nothing Then
                            row2.Item("sotien") = row.Item("sotien")
                        Else
                            row2 = sc.NewRow
                            sc.Rows.Add(row2)
                            row2.Item("mathuchi") = Me.MaThuChi
                            row2.Item("manguontien") = row.Item("manguontien")
                            row2.Item("sotien") = row.Item("sotien")
                        End If
                    End If
                Next
                ' Audit text lists each non-deleted content row that is the default source or has
                ' an amount, one per line prefixed with "+ ", formatted with iDinhDangTienThu
                ' decimals.
                Dim chitiet As String = ModPrirenorSys.StrJoin(Me.SrcContent.AsEnumerable().Where(Function(r) grgNguonTien.IsContentRow(r) AndAlso r.RowState <> DataRowState.Deleted).
                                                           Where(Function(r) r.Item("manguontien") = ModEnumUlt.IntVal(ThuChi.NguonTiens.MacDinh) OrElse ModPrirenorSys.IsDBNull(r.Item("sotien"), 0) <> 0).
                                                           Select(Function(r) r.Item("tennguontien").ToString & ": " & CDec(ModPrirenorSys.IsDBNull(r.Item("sotien"), 0)).ToString("N" & ModThietLap.iDinhDangTienThu)).ToArray, vbNewLine, "+ ", "")

                ' The header and the list are built as the text of an XElement and converted back
                ' to a String for the log entry.
                Dim dulieu As String = New XElement("s", "{", Me.MaKCB, "} Thiết lập nguồn tiền trên phiếu thu [", Me.SoPhieu, "]" & vbLf, chitiet)
                chitiet = dulieu
                ' A failure here is reported through msg; the audit entry below is written either
                ' way, with the outcome appended.
                Me.DB.CNDatatable(sc, TbNames.thuchinguontien, msg, True)

                chitiet &= vbNewLine & If(ModPrirenorSys.IsNullOrEmpty(msg), "thành công.", "thất bại. Lỗi: " & vbNewLine & msg)
                LrHelperCore.ModQuavoVia.LuuVetNguoiDung(LrSystemCore.DuLieuLV.Sua, chitiet, Me.KeyLuuVet, 0, "")

                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi lưu dữ liệu nguồn tiền: " & msg
                Else
                    ' Only for Thu vouchers under sdQtKhongChiHoanUng = 1, embedded in an owner in
                    ' view mode, and with a real voucher id: the thuchi record's own amount is
                    ' rewritten to match TienPhieu. Example: a stored 1,200,000 becomes 1,000,000
                    ' and the log reads from 1,200,000 to 1,000,000.
                    If Me.MaLoaiTC = LrHelperCore.MaLoaiTCs.Thu AndAlso ModThietLap.sdQtKhongChiHoanUng = 1 AndAlso Me.OwnerViewMode AndAlso Me.MaThuChi <> Int32.MinValue Then
                        Dim mtc As DataTable = Me.DB.LayBangTheoTen(TbNames.thuchi, msg,
                                                                    "mathuchi = " & Me.MaThuChi, False, True, "", "")
                        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                            msg = "Lỗi khi nạp dữ liệu thu chi: " & msg : Exit Sub
                        ElseIf mtc.Rows.Count = 0 Then
                            msg = "Phiếu thu không tồn tại hoặc đã bị xóa: " & msg : Exit Sub
                        End If
                        ' Indexing row 0 is reached only after the empty-result case has returned.
                        Dim r As DataRow = mtc.Rows(0)
                        Dim sotien As Decimal = CDec(r.Item("sotien"))
                        r.Item("sotien") = Me.TienPhieu
                        Me.DB.CNDatatable(mtc, TbNames.thuchi, msg, True)

                        chitiet = "{" & r.Item("makcb").ToString & "} Cập nhật lại tiền trên phiếu thu [" & r.Item("sophieu").ToString & "]" & " từ " & ModJalnolioSys.FormatNumber(sotien, ModThietLap.iDinhDangTienThu, 0, False) & " thành " & ModJalnolioSys.FormatNumber(Me.TienPhieu, ModThietLap.iDinhDangTienThu, 0, False) & " theo dữ liệu nguồn tiền."
                        ' This change is logged under the voucher's own audit key rather than
                        ' KeyLuuVet, and only if the write succeeded.
                        If ModPrirenorSys.IsNullOrEmpty(msg) Then LrHelperCore.ModQuavoVia.LuuVetNguoiDung(LrSystemCore.DuLieuLV.Sua, chitiet, frmThuChi.LayKeyLuuVetTc(Me.MaThuChi, r.Item("makcb").ToString, Me.MaLoaiTC), 0, "")
                        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                            msg = "Lỗi khi cập nhật lại tiền trên phiếu thu: " & msg : Exit Sub
                        End If
                    End If
                    ' The reload replaces every cached row reference, so any DataRow obtained from
                    ' the grid before saving is stale afterwards.
                    If Not suaLuon Then Me.SetAccessFlag(LrHelperCore.AccessFlags.ViewOnly)
                    ReLoad()
                    RaiseEvent DataChanged(Me, New EventArgs)
                End If
            End If
        End If
    End Sub

    Public Sub Luu(ByRef msg As String)
        ' Default save path used by the button: raises LuuThietLap and returns to view mode on
        ' success.
        Luu(msg, True, False)
    End Sub

    ''' <summary>
    ''' The default source takes whatever the sources with pelrimex above 1 leave of the receipt amount.
    ''' Example: a receipt of 1,000,000 with voucher 300,000 sets the default to 700,000. The result
    ''' goes negative when the others exceed the receipt, and Luu refuses to save that.
    ''' </summary>
    Public Sub UpdateTienPhieu()
        Dim tienKhacMd As Decimal = Me.SrcContent.AsEnumerable().Where(Function(r) grgNguonTien.IsContentRow(r) AndAlso r.Item("manguontien") > 1).Sum(Function(r) CDec(ModPrirenorSys.IsDBNull(r.Item("sotien"), 0)))
        ' The default row belongs to the bound table, so the grid shows the new amount
        ' immediately.
        _rTienDef.Item("sotien") = Me.TienPhieu - tienKhacMd
    End Sub

    ''' <summary>
    ''' Starts from the detail total and subtracts the visible package, promotional voucher,
    ''' spending and difference offsets, floored at 0. Points, voucher and gift card are then
    ''' consumed in that order, and each one larger than the remainder is cut down to it. The
    ''' advance offset is subtracted last without being capped. The result goes to the collected row
    ''' and to TienPhieu, whose setter rebalances the default source.
    ''' </summary>
    Public Sub UpdateTienThucThu()
        Dim tongChiPhi As Decimal = Me.TongTienChiTiet
        If Me._rTruTienGoi IsNot Nothing AndAlso Me._hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.TruTienGoi)) Then tongChiPhi -= CDec(ModPrirenorSys.IsDBNull(Me._rTruTienGoi.Item("sotien"), 0))
        If Me._rDoiTruVoucherKM IsNot Nothing AndAlso Me._hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.VoucherKMTruocTT)) Then tongChiPhi -= CDec(ModPrirenorSys.IsDBNull(Me._rDoiTruVoucherKM.Item("sotien"), 0))
        If Me._rDoiTruTienChi IsNot Nothing AndAlso Me._hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.DoiTruTienChi)) Then tongChiPhi -= CDec(ModPrirenorSys.IsDBNull(Me._rDoiTruTienChi.Item("sotien"), 0))
        If Me._rDoiTruLechTienThu IsNot Nothing AndAlso Me._hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.DoiTruLechTienThu)) Then tongChiPhi -= CDec(ModPrirenorSys.IsDBNull(Me._rDoiTruLechTienThu.Item("sotien"), 0))
        ' The floor keeps the later caps from going negative when deductions exceed the detail
        ' total. Example: detail 500,000 with a package deduction of 600,000 leaves 0, so every
        ' capped source below is cut to 0.
        tongChiPhi = Math.Max(0, tongChiPhi)

        Dim tienTichDiem As Decimal = 0
        If Me._rTichDiem IsNot Nothing AndAlso Me._hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.TichDiem)) Then
            tienTichDiem = CDec(ModPrirenorSys.IsDBNull(Me._rTichDiem.Item("sotien"), 0))
            ' Example: detail 1,000,000, package 200,000 and points 100,000 leave 700,000; a
            ' voucher of 900,000 is rewritten to 700,000, and a later gift card of 50,000 is
            ' rewritten to 0.
            If tienTichDiem > tongChiPhi Then
                Me._rTichDiem.Item("sotien") = tongChiPhi : tongChiPhi = 0
            Else
                tongChiPhi -= CDec(ModPrirenorSys.IsDBNull(Me._rTichDiem.Item("sotien"), 0))
            End If
        End If
        Dim tienVoucher As Decimal = 0
        If Me._rVoucher IsNot Nothing AndAlso Me._hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.Voucher)) Then
            tienVoucher = CDec(ModPrirenorSys.IsDBNull(Me._rVoucher.Item("sotien"), 0))
            If tienVoucher > tongChiPhi Then
                Me._rVoucher.Item("sotien") = tongChiPhi : tongChiPhi = 0
            Else
                tongChiPhi -= CDec(ModPrirenorSys.IsDBNull(Me._rVoucher.Item("sotien"), 0))
            End If
        End If
        Dim tienGiftCard As Decimal = 0
        If Me._rGiftCard IsNot Nothing AndAlso Me._hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.GiftCard)) Then
            tienGiftCard = CDec(ModPrirenorSys.IsDBNull(Me._rGiftCard.Item("sotien"), 0))
            If tienGiftCard > tongChiPhi Then
                Me._rGiftCard.Item("sotien") = tongChiPhi : tongChiPhi = 0
            Else
                tongChiPhi -= CDec(ModPrirenorSys.IsDBNull(Me._rGiftCard.Item("sotien"), 0))
            End If
        End If

        ' The advance offset is never rewritten. If it exceeds the remainder, the final floor
        ' makes the collected amount 0 while the advance keeps its full value.
        If Me._rDoiTruTamThu IsNot Nothing AndAlso Me._hasVisible.Contains(LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.DoiTruTamThu)) Then tongChiPhi -= CDec(ModPrirenorSys.IsDBNull(Me._rDoiTruTamThu.Item("sotien"), 0))
        tongChiPhi = Math.Max(0, tongChiPhi)
        Me._rThucThu.Item("sotien") = tongChiPhi
        ' Going through the property rather than the field raises TienPhieuChanged and, in edit
        ' mode with a changed value, rebalances the default source.
        Me.TienPhieu = tongChiPhi
    End Sub


    ''' <summary>
    ''' Clears amounts on sources with id 1 or above, the default included; negative pelrimex keep
    ''' theirs.
    ''' </summary>
    Public Sub XoaNguonTien()
        If SrcContent Is Nothing Then Exit Sub
        ' Group header rows are excluded, so only real source rows are emptied.
        Dim rows() As DataRow = Me.SrcContent.AsEnumerable().Where(Function(r) grgNguonTien.IsContentRow(r) AndAlso r.Item("manguontien") >= 1).ToArray()
        For Each r As DataRow In rows
            r.Item("sotien") = DBNull.Value
        Next
    End Sub
#End Region
#Region "Methods - Overrides"
#End Region
#Region "Methods'Events"
    ''' <summary>Raises the <see cref="TienPhieuChanged" /> event.</summary>
    Protected Overridable Sub OnTienPhieuChanged(ByVal e As System.EventArgs)
        RaiseEvent TienPhieuChanged(Me, New EventArgs)
    End Sub


#End Region
#Region "Procedures"
    ''' <summary>
    ''' First follows ActiveControl down through nested containers, found by reflection, to the
    ''' innermost focused control; the numeric and cursor helpers act on that control. Ctrl+Shift+R
    ''' reloads, and F11 opens the translation dialog and re-translates the form when it returns OK.
    ''' </summary>
    Protected Overridable Function DoProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim ctrlActive As Object = Me.ActiveControl
        While ctrlActive IsNot Nothing AndAlso ctrlActive.GetType.GetProperty("ActiveControl") IsNot Nothing
            ctrlActive = ctrlActive.ActiveControl
        End While

        If keyData = (Keys.R Or Keys.Shift Or Keys.Control) Then Me.ReLoad() : Return True
        If keyData = Keys.F11 Then
            Dim frm As New LrSystemCore.frmDichThuat(Me, "")
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then LrSystemCore.CuaSo.Dich(Me, "")
            frm.Dispose()
            Return True
        Else
            Select Case keyData
                Case Keys.Escape
                    ' In UserControl mode Escape is not consumed here and falls through to the
                    ' numeric, cursor and base handlers.
                    If Me.UsageMode = UsageModes.Form Then Me.Close() : Return True
                Case Keys.F2
                    ' F2 saves only in edit mode. Focusing the button first takes focus out of the
                    ' grid so the pending cell edit is validated before the click, and the click
                    ' happens only if the focus actually moved.
                    If btnLuu.Visible AndAlso Not Me.IsViewMode Then
                        If Not btnLuu.ContainsFocus Then btnLuu.Focus()
                        If btnLuu.ContainsFocus Then btnLuu.PerformClick()
                        Return True
                    End If
                Case Keys.F4
                    ' F4 clicks the same button, which in view mode calls Sua.
                    If btnLuu.Visible AndAlso Me.IsViewMode Then
                        btnLuu.PerformClick()
                        Return True
                    End If
            End Select

            ' Keys not consumed above go to the numeric-entry helper for the editing control, then
            ' to the cursor-movement helper bounded to the amount column, and finally to the base
            ' form.
            If LrSystemCore.ModKeyEvent.NhapSo(True, False, False, keyData, ctrlActive, _ctEditting) Then Return True
            If LrSystemCore.ModDiChuyenConTro.DiChuyenConTro(keyData, ctrlActive, False, dtcSoTien.Name, dtcSoTien.Name, Nothing, Nothing, True) Then Return True

            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function
    Private Sub DoGetData(Optional ByVal data As Datas = Datas.DuLieuTien,
                          Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")
        ' The cursor is switched and restored here only when it was not already a wait cursor, so
        ' an outer caller's wait cursor survives.
        Dim fWaitCursor As Boolean = LrSystemCore.ModPrirenorSys.IsWaitCursor()
        If Not fWaitCursor Then LrSystemCore.ModPrirenorSys.SetCursor(Cursors.WaitCursor)
        msg = ""

        'Bindding
        If LrSystemCore.ModEnumUlt.IsSetBitOf(Datas.DuLieuTien, data) Then

            Dim ds As DataSet = Me.DB.StoredToDataset("spgetnguontienthuchi", msg,
                                                       "mathuchi", SqlDbType.Int, _MaThuChi)

            ' A load error or an empty dataset leaves all cached rows and the bound table as they
            ' were.
            If Not ModPrirenorSys.IsNullOrEmpty(msg) OrElse ds.Tables.Count = 0 Then
                msg = "Lỗi khi nạp dữ liệu nguồn tiền: " & LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            Else
                Dim dt As DataTable = ds.Tables(0)
                ' Total of all returned source amounts, empties counted as 0. It becomes the
                ' receipt amount when the procedure returns no second table, and is otherwise
                ' compared with that table's tienphieu below.
                Dim sotien As Decimal = dt.AsEnumerable().Sum(Function(r) CDec(ModPrirenorSys.IsDBNull(r.Item("sotien"), 0)))
                If ds IsNot Nothing AndAlso ds.Tables.Count <> 0 Then
                    If ds.Tables.Count = 1 Then
                        _TienPhieu = sotien
                    Else
                        _TienPhieu = CDec(LrSystemCore.ModPrirenorSys.IsDBNull(ds.Tables(1).Rows(0).Item("tienphieu"), 0))
                    End If
                Else
                    _TienPhieu = 0
                End If

                ' ToDictionary throws if the procedure returns two rows with the same manguontien,
                ' so each source must appear at most once.
                Dim dic As Dictionary(Of NguonTiens, DataRow) = dt.AsEnumerable().ToDictionary(Function(r) CType(CInt(r.Item("manguontien")), NguonTiens),
                                                                                               Function(r) r)
                ' TryGetValue sets the field to Nothing for a missing source, clearing any
                ' reference left over from the previous load.
                dic.TryGetValue(NguonTiens.MacDinh, _rTienDef)
                dic.TryGetValue(NguonTiens.TongChiTiet, _rTongChiTiet)
                dic.TryGetValue(NguonTiens.DoiTruTamThu, _rDoiTruTamThu)
                dic.TryGetValue(NguonTiens.TruTienGoi, _rTruTienGoi)
                dic.TryGetValue(NguonTiens.VoucherKMTruocTT, _rDoiTruVoucherKM)
                dic.TryGetValue(NguonTiens.DoiTruTienChi, _rDoiTruTienChi)
                dic.TryGetValue(NguonTiens.DoiTruLechTienThu, _rDoiTruLechTienThu)
                dic.TryGetValue(NguonTiens.Voucher, _rVoucher)
                dic.TryGetValue(NguonTiens.GiftCard, _rGiftCard)
                dic.TryGetValue(NguonTiens.TichDiem, _rTichDiem)
                dic.TryGetValue(NguonTiens.ThucThu, _rThucThu)

                ' Without a default row the table is not bound, so the grid keeps whatever it
                ' showed before, and the error is returned through msg.
                If _rTienDef Is Nothing Then
                    msg = "Không tìm thấy bản ghi nguồn tiền mặc định."
                Else
                    ' Relabels the advance row in memory only; the stored source name is not
                    ' changed.
                    If _MaLoaiTC = LrHelperCore.MaLoaiTCs.Thu AndAlso ModThietLap.sdQtKhongChiHoanUng = 1 AndAlso _rDoiTruTamThu IsNot Nothing Then
                        _rDoiTruTamThu.Item("tennguontien") = "Nguồn tiền tạm ứng"
                    End If
                    ' Binding must come first, because UpdateTienPhieu sums the sources through
                    ' SrcContent.
                    SrcContent = dt
                    ' In edit mode, a receipt amount that differs from the stored split is
                    ' absorbed by the default source. Example: sources summing to 900,000 on a
                    ' 1,000,000 receipt add 100,000 to the default row.
                    If AccessFlag <> LrHelperCore.AccessFlags.ViewOnly AndAlso _TienPhieu <> sotien Then Me.UpdateTienPhieu()
                    If _rThucThu IsNot Nothing Then _rThucThu.Item("sotien") = _TienPhieu
                    If _rTongChiTiet IsNot Nothing Then _rTongChiTiet.Item("sotien") = _TongTienChiTiet
                End If
            End If
        End If

        If Not fWaitCursor Then LrSystemCore.ModPrirenorSys.SetCursor(Cursors.Default)
    End Sub

    Private Sub InitInterface()
        ' The amount column is editable only in edit mode and only for a real voucher id.
        dtcSoTien.ReadOnly = Not (Not IsViewMode AndAlso MaThuChi <> Int32.MinValue)

        ' The button stays enabled in view mode so it can switch to editing; only ReadOnly or a
        ' missing voucher id disables it.
        btnLuu.Enabled = Not Me.ReadOnly AndAlso MaThuChi <> Int32.MinValue
        btnLuu.Image = If(IsViewMode, My.Resources.Sua, My.Resources.Luu)
        btnLuu.Text = If(IsViewMode, "&Sửa (F4)", "&Lưu (F2)")
        ToolTip.SetToolTip(btnLuu, If(IsViewMode, "Sửa thiết lập", "Lưu thiết lập"))

        pnlFooter.Visible = Me.UsageMode = UsageModes.Form


        ' Any other setting value on a Thu voucher matches neither branch, so the allocation flag
        ' keeps its previous value.
        If _MaLoaiTC = LrHelperCore.MaLoaiTCs.Thu AndAlso ModThietLap.sdQtKhongChiHoanUng = 1 Then
            _flgSdPhanBoTien = True
        ElseIf _MaLoaiTC <> LrHelperCore.MaLoaiTCs.Thu OrElse ModThietLap.sdQtKhongChiHoanUng = 0 Then
            _flgSdPhanBoTien = False
        End If

        ' With iAnSo0VoNghiaTienTrenCacCs the decimals use "#", which hides trailing zeros;
        ' otherwise they are fixed. Example: with two decimals, 1500.5 shows as 1,500.5 under
        ' "###,###,##0.##" and as 1,500.50 under "N2".
        LrSystemCore.ModPrirenorSys.SetPropertySameValue("Format",
                                              If(ModThietLap.iAnSo0VoNghiaTienTrenCacCs,
                                                 "###,###,##0." & "".PadLeft(ModThietLap.iDinhDangThanhTien_, "#"c),
                                                 "N" & ModThietLap.iDinhDangThanhTien_),
                                              dtcSoTien.DefaultCellStyle)
    End Sub
    Protected Sub InitFormHeight()
        ' The taller height goes with the only configuration in which SrcContent can show the
        ' allocation sources.
        If Not (ModThietLap.sdQtKhongChiHoanUng = 1 AndAlso MaLoaiTC = LrHelperCore.MaLoaiTCs.Thu) Then
            Me.Height = 250
        Else
            Me.Height = 350
        End If
    End Sub
    ''' <summary>
    ''' Resets the cursor and, by default, the ignore flag before showing the message, so a failed
    ''' operation does not leave grid validation disabled.
    ''' </summary>
    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "",
                             Optional ByVal resetIgnoreFlag As Boolean = True,
                             Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        LrSystemCore.ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _flgIgnore = False


    End Sub
    ''' <summary>
    ''' The ignore flag is raised only if it was clear and is lowered only in that case, so a caller
    ''' that already set it keeps it set. The interface is refreshed even after a failed load.
    ''' Returns True only when no error was reported.
    ''' </summary>
    Protected Friend Function ReLoad(ByVal data As Datas) As Boolean
        Dim fWaitCursor As Boolean = LrSystemCore.ModPrirenorSys.IsWaitCursor()
        If Not fWaitCursor Then LrSystemCore.ModPrirenorSys.SetCursor(Cursors.WaitCursor)

        Dim oldIgnoreValue As Boolean = _flgIgnore
        If Not oldIgnoreValue Then _flgIgnore = True
        Dim msg As String = ""

        Me.DoGetData(data, True, msg)

        If Not oldIgnoreValue Then _flgIgnore = False
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then Me.ErrorMessage(msg)

        Me.InitInterface()

        If Not fWaitCursor Then LrSystemCore.ModPrirenorSys.SetCursor()

        Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg)
    End Function
    ''' <summary>
    ''' Goes through the property and then refreshes the controls, unlike a direct AccessFlag
    ''' assignment.
    ''' </summary>
    Private Sub SetAccessFlag(Optional ByVal val As LrHelperCore.AccessFlags = LrHelperCore.AccessFlags.ViewOnly)
        Me.AccessFlag = val
        Me.InitInterface()
    End Sub
    ''' <summary>
    ''' Decides whether a grid row's amount may be edited and how it is coloured. Group headers are
    ''' never editable. Sources above 1 are locked while CpNhapNguonTien is off. The collected,
    ''' detail-total, difference and spending rows and the default source are always locked. Every
    ''' other source is editable.
    ''' </summary>
    Private Function ChkNgTienCoTheThaoTac(ByVal row As DataRow) As Boolean
        If Not grgNguonTien.IsContentRow(row) Then Return False
        If Not Me.CpNhapNguonTien AndAlso CInt(row.Item("manguontien")) > 1 Then Return False
        Dim enumval As NguonTiens = CInt(LrSystemCore.ModPrirenorSys.IsDBNull(row.Item("manguontien"), system.Int32.MinValue))
        Select Case enumval
            Case NguonTiens.ThucThu, NguonTiens.TongChiTiet, NguonTiens.DoiTruLechTienThu, NguonTiens.DoiTruTienChi
                Return False
            Case Else
                Return enumval <> NguonTiens.MacDinh
        End Select
    End Function
#End Region
#Region "Constructor"
    ''' <summary>
    ''' Construction does not load data; loading happens on Shown unless the caller runs ReLoad
    ''' first. The ignore flag stays raised for the whole setup.
    ''' </summary>
    Public Sub New(ByVal maLoaiTC As LrHelperCore.MaLoaiTCs, ByVal mathuchi As Integer, ByVal soPhieu As String,
                   ByVal maKCB As String, ByVal keyLuuVet As String)
        _flgIgnore = True

        InitializeComponent()

        Me.Icon = CommonComponents.ImageUlt.IconFromBitmap(My.Resources.NguonTien)

        Call ModDongBoLuoi.DongBoLuoi(dtgNguonTien)
        LrSystemCore.clsUltPrirenor.SuaLoiDongBoLuoi(dtgNguonTien)
        dtgNguonTien.BorderStyle = BorderStyle.None

        pnlFooter.Padding = New Padding(0, 1, 0, 0)
        fpnButons.Padding = New Padding(fpnButons.Padding.Left, fpnButons.Padding.Top - 1, fpnButons.Padding.Right, fpnButons.Padding.Bottom)

        InitFormHeight()

        Dim ctrl As Control = Nothing

        ' Three 1-pixel silver strips docked right, left and bottom and brought to the front draw
        ' the form's border; the footer paints its own top edge.
        ctrl = New Control
        ctrl.Width = 1
        ctrl.BackColor = Color.Silver
        ctrl.Dock = DockStyle.Right
        With ctrl : .Parent = Me : .BringToFront() : End With

        ctrl = New Control
        ctrl.Width = 1
        ctrl.BackColor = Color.Silver
        ctrl.Dock = DockStyle.Left
        With ctrl : .Parent = Me : .BringToFront() : End With

        ctrl = New Control
        ctrl.Height = 1
        ctrl.BackColor = Color.Silver
        ctrl.Dock = DockStyle.Bottom
        With ctrl : .Parent = Me : .BringToFront() : End With

        ' Fields are assigned directly so the property setters do not resize the form or refresh
        ' the interface before loading. The height is recomputed because the voucher type has only
        ' just been set.
        _MaLoaiTC = maLoaiTC
        InitFormHeight()
        _MaThuChi = mathuchi
        _SoPhieu = soPhieu

        _MaKCB = maKCB
        _KeyLuuVet = keyLuuVet
        _flgIgnore = False
    End Sub
    Public Sub New()
        ' Creates a Thu form with no voucher id, so the amount column stays read-only and the save
        ' button disabled.
        Me.New(LrHelperCore.MaLoaiTCs.Thu, Int32.MinValue, "", "", "")
    End Sub
#End Region

#Region "Controls' Events Handlers"
    Private Sub frmNguonTienThu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skipped in the designer; otherwise it only translates the form's texts under a wait
        ' cursor.
        If LrSystemCore.ModPrirenorCom.ChkDesignMode() Then Return
        Dim fWaitCursor As Boolean = LrSystemCore.ModPrirenorSys.IsWaitCursor()
        If Not fWaitCursor Then LrSystemCore.ModPrirenorSys.SetCursor(Cursors.WaitCursor)

        LrSystemCore.CuaSo.Dich(Me, "")

        If Not fWaitCursor Then LrSystemCore.ModPrirenorSys.SetCursor()
    End Sub

    Private Sub frmNguonTienThu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Painting before the load keeps the window drawn while DoGetData runs.
        Me.Refresh()
        _flgShown = True
        If Not _flgReloaded Then Me.ReLoad()
    End Sub

    Private Sub frmNguonTienThu_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        ' Checks update permission before either switching to edit mode or saving. The same button
        ' calls Sua in view mode and Luu in edit mode, and any message is shown afterwards.
        If Not LrSystemCore.Soldaren_ModPhanQuyen.CheckQuyen(LrSystemCore.LoaiQuyen.CapNhat, Me.QuyenCs, LrSystemCore.ChucNang.Sua, "", True, "", "", True) Then Return

        LrSystemCore.ModPrirenorSys.SetCursor(Cursors.WaitCursor)
        Dim msg As String = ""
        If Me.IsViewMode Then
            Me.Sua(msg)
        Else
            Me.Luu(msg)
        End If
        LrSystemCore.ModPrirenorSys.SetCursor()

        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then Me.ErrorMessage(msg)
    End Sub

    ''' <summary>
    ''' The grid reuses its editing control across cells, so the menu is set or cleared every time
    ''' editing starts; otherwise the advance or package menu would carry over to other rows.
    ''' </summary>
    Private Sub dtgNguonTien_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtgNguonTien.EditingControlShowing
        _ctEditting = e.Control
        If grgNguonTien.IsContentRow(dtgNguonTien.CurrentCell.RowIndex) Then
            Dim r As DataRow = dtgNguonTien.Rows(dtgNguonTien.CurrentCell.RowIndex).DataBoundItem.Row
            If r.Item("manguontien") = LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.DoiTruTamThu) Then
                _ctEditting.ContextMenuStrip = Me.cmsNguonTamThu
            ElseIf r.Item("manguontien") = LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.TruTienGoi) Then
                _ctEditting.ContextMenuStrip = Me.cmsTruTienGoi
            Else
                _ctEditting.ContextMenuStrip = Nothing
            End If
        End If
    End Sub

    Private Sub dtgNguonTien_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgNguonTien.CellBeginEdit


        ' The row index maps to the filtered DefaultView, so the check runs against the same row
        ' the user sees.
        If Me.ReadOnly Then
            e.Cancel = True
        Else
            Dim row As DataRow = Me.DefaultView.Item(e.RowIndex).Row
            e.Cancel = Not ChkNgTienCoTheThaoTac(row)
        End If
    End Sub

    Private Sub dtgNguonTien_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgNguonTien.CellEndEdit
    End Sub

    Private Sub dtgNguonTien_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgNguonTien.CellFormatting
        If Me.DefaultView IsNot Nothing AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < Me.DefaultView.Count Then
            Dim row As DataRow = Me.DefaultView.Item(e.RowIndex).Row
            Dim fEnable As Boolean = ChkNgTienCoTheThaoTac(row)
            ' The style is compared before it is set, so the row style is written once rather than
            ' on every formatting pass.
            If Not fEnable AndAlso dtgNguonTien.Rows(e.RowIndex).DefaultCellStyle.BackColor <> _GrReadOnlyBkColor Then
                dtgNguonTien.Rows(e.RowIndex).DefaultCellStyle.BackColor = _GrReadOnlyBkColor
                dtgNguonTien.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = _GrReadOnlySelColor
            ElseIf fEnable AndAlso e.ColumnIndex = Me.dtcSoTien.Index AndAlso e.RowIndex >= 0 AndAlso _
                    dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor <> _GrActivedBkColor Then
                dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = _GrActivedBkColor
                dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.SelectionBackColor = _GrActivedSelColor
            End If
        End If
    End Sub

    Private Sub dtgNguonTien_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dtgNguonTien.CellValidating
        If _flgIgnore OrElse Me.IsViewMode Then Exit Sub
        ' Skipped while data is being bound or in view mode, matching the guard in CellValidated.
        _flgNgTienCellDurty = dtgNguonTien.IsCurrentCellDirty
    End Sub

    Private Sub dtgNguonTien_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgNguonTien.CellValidated
        If _flgIgnore OrElse Me.IsViewMode Then Exit Sub
        Dim r As DataRow = CType(dtgNguonTien.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

        ' Rows with negative manguontien other than the detail total are recalculated only in
        ' allocation mode and only after a real edit. An edited collected row syncs TienPhieu, and
        ' an empty collected row is refilled from it; other deductions rerun UpdateTienThucThu.
        ' Sources above 1 rebalance the default on every validation.
        If ChkNgTienCoTheThaoTac(r) Then
            Dim nguontien As Integer = CInt(LrSystemCore.ModPrirenorSys.IsDBNull(r.Item("manguontien"), -999))
            If nguontien < 0 AndAlso nguontien <> LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.TongChiTiet) Then
                If _flgSdPhanBoTien AndAlso _flgNgTienCellDurty Then
                    If nguontien = LrSystemCore.ModEnumUlt.IntVal(ThuChi.NguonTiens.ThucThu) Then
                        If LrSystemCore.ModPrirenorSys.IsDBNull(_rThucThu.Item("sotien")) Then
                            _rThucThu.Item("sotien") = TienPhieu
                        Else
                            TienPhieu = CDec(_rThucThu.Item("sotien"))
                        End If
                    Else
                        Me.UpdateTienThucThu()
                    End If
                End If
            ElseIf nguontien > 1 Then
                Me.UpdateTienPhieu()
            End If
        End If

    End Sub

    Private Sub dtgNguonTien_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dtgNguonTien.CellToolTipTextNeeded
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex <> dtcSoTien.Index Then Exit Sub
        ' Empty and zero amounts get no tooltip; other amounts are passed to DocSo for the tooltip
        ' text.
        If LrSystemCore.ModPrirenorSys.IsDBNull(dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, 0) <> 0 Then
            e.ToolTipText = LrSystemCore.ModDocSo.DocSo(dtgNguonTien.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString(), True)
        End If
    End Sub

    Private Sub dtgNguonTien_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgNguonTien.CellDoubleClick
        If Me.IsViewMode Then Exit Sub
        ' Needs edit mode, a click on a data cell of the amount column, and a real voucher id.
        If e.ColumnIndex <> Me.dtcSoTien.Index OrElse e.RowIndex < 0 OrElse Me.MaThuChi = Int32.MinValue Then Exit Sub

        Dim row As DataRow = CType(dtgNguonTien.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' Double-clicking an editable source above 1 gives it what the other sources above 1
        ' leave of the receipt and zeroes the default. Example: with a receipt of 1,000,000,
        ' voucher 300,000 and the gift card empty, double-clicking the gift card sets it to 700,000.
        If grgNguonTien.IsContentRow(row) AndAlso ChkNgTienCoTheThaoTac(row) AndAlso row.Item("manguontien") > 1 Then
            Dim sotien As Decimal = SrcContent.AsEnumerable().Where(Function(r) grgNguonTien.IsContentRow(r) AndAlso r IsNot row AndAlso r.Item("manguontien") > 1).Sum(Function(r) CDec(ModPrirenorSys.IsDBNull(r.Item("sotien"), 0)))
            row.Item("sotien") = Me.TienPhieu - sotien
            Me._rTienDef.Item("sotien") = 0
        End If
    End Sub

    Private Sub dtgNguonTien_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgNguonTien.DataSourceChanged


    End Sub

    Private Sub dtgNguonTien_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgNguonTien.SelectionChanged

    End Sub

    Private Sub mnuLayTamThu_Click(sender As Object, e As EventArgs) Handles mnuLayTamThu.Click
        Dim msg As String = ""
        ' Fills the advance offset with the smaller of its maximum and the detail total, refreshes
        ' the open editor so it shows the new value, and recalculates. Example: maximum 300,000
        ' with detail 1,000,000 fills 300,000.
        Me._rDoiTruTamThu.Item("sotien") = Math.Min(Me.TienDoiTruTamThuMax, Me.TongTienChiTiet)
        dtgNguonTien.RefreshEdit()
        Me.UpdateTienThucThu()
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then Me.ErrorMessage(msg)
    End Sub

    Private Sub mnuLayTienGoi_Click(sender As Object, e As EventArgs) Handles mnuLayTienGoi.Click
        Dim msg As String = ""
        ' Fills the package deduction with the smallest of its two limits and the detail total.
        ' Example: limits 400,000 and 250,000 with detail 1,000,000 fill 250,000, after which
        ' UpdateTienThucThu recomputes the collected amount.
        Me._rTruTienGoi.Item("sotien") = Math.Min(Me.TienTruCtGoiMax, Math.Min(Me.TruTienGoiMax, Me.TongTienChiTiet))
        dtgNguonTien.RefreshEdit()
        Me.UpdateTienThucThu()
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then Me.ErrorMessage(msg)
    End Sub

    Private Sub pnlFooter_Paint(sender As Object,
                                e As System.Windows.Forms.PaintEventArgs) Handles pnlFooter.Paint
        ' Only the top edge gets a width of 1, drawing a single separator line above the footer.
        ControlPaint.DrawBorder(
            e.Graphics,
            CType(sender.ClientRectangle, Rectangle),
            Color.Silver, 0, ButtonBorderStyle.Solid,
            Color.Silver, 1, ButtonBorderStyle.Solid,
            Color.Silver, 0, ButtonBorderStyle.Solid,
            Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    Private Sub grgNguonTien_GroupDisplayedTextNeeded(ByVal sender As Object, ByVal e As CommonComponents.GridGroupTextNeededEventArgs) Handles grgNguonTien.GroupDisplayedTextNeeded
        ' The group key arrives as the source type's integer text; the allocation group gets the
        ' "Trong đó" header and every other group gets "Các loại tiền".
        If e.Text = LrSystemCore.ModEnumUlt.IntVal(LoaiNguonTiens.PhanBo).ToString() Then
            e.Text = "Trong đó"
        Else
            e.Text = "Các loại tiền"
        End If
    End Sub


#End Region

    Private Sub _ctEditting_TextChanged(sender As Object, e As EventArgs) Handles _ctEditting.TextChanged

    End Sub
End Class
