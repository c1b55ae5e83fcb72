' Exposes the state and bound tables of the payment form as properties and loads a voucher into
' it. Assigning MaThanhToanXa hands the id to NapPhieu, which fetches data through DoGetData with
' _bFlgIgnore raised and then rebuilds the interface. Table properties read and write the
' DataSource of their grids, and SrcChiTiet prepares column defaults and a row filter before
' binding. ReLoad refetches whichever data set matches the current view mode.
Imports LrSystemCore
Imports LrHelperCore
Imports LrConnectDataCore

Partial Public Class frmThanhToanXa
    Inherits System.Windows.Forms.Form

    Protected Friend WithEvents _ctEditing As System.Windows.Forms.Control
    Protected Friend WithEvents _exTextEditingCtr As LrSystemCore.ExTextComboBoxDataGridViewEditingControl
    Protected Friend WithEvents _ctrBorderRight, _ctrBorderBottom As Control

    Public Property AccessFlag() As AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(ByVal value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    Public ReadOnly Property IsViewMode() As Boolean
        Get
            ' Only ViewOnly counts as view mode; every other flag value allows editing.
            Return (_AccessFlag = AccessFlags.ViewOnly)
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
    Public Property MaThanhToanXa() As Integer
        Get
            Return _MaThanhToanXa
        End Get
        Set(ByVal value As Integer)
            NapPhieu(value)
        End Set
    End Property

    Public ReadOnly Property SoPhieu() As String
        Get
            ' Returns an empty string while no voucher row is loaded.
            Return If(_rDortalorPhieu Is Nothing, "", _rDortalorPhieu("sophieu").ToString)
        End Get
    End Property

    Public ReadOnly Property DaThanhToan() As Boolean
        Get
            ' Reads as not paid when no voucher row is loaded.
            Return CBool(If(_rDortalorPhieu Is Nothing, False, IsDBNull(_rDortalorPhieu("datt"), False)))
        End Get
    End Property

    Public ReadOnly Property QuyenCS() As String
        Get
            Return Quyens.CsThanhToanXa
        End Get
    End Property

    Public ReadOnly Property KeyLuuVet() As String
        Get
            Return "frmThanhToanXa"
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property MIniKey() As String
        Get
            Return "frmThanhToanXa"
        End Get
    End Property

    Protected Friend Property SrcDsPhieu() As DataTable
        Get
            Return dtgDsPhieu.DataSource
        End Get
        Set(ByVal value As DataTable)
            dtgDsPhieu.DataSource = value
        End Set
    End Property

    Protected Friend Property SrcChiTiet() As DataTable
        Get
            Return dtgChiTiet.DataSource
        End Get
        Set(ByVal value As DataTable)
            ' The table must contain the dulieuan, tyle and soluong columns, or the lookups below
            ' fail.
            If (Not value Is Nothing) Then
                With value
                    ' New rows get dulieuan False, tyle 100 and soluong 1, so they pass the filter
                    ' below and show in the grid. Rows with dulieuan True stay in the table but
                    ' are hidden.
                    .Columns("dulieuan").DefaultValue = False
                    .Columns("tyle").DefaultValue = 100
                    .Columns("soluong").DefaultValue = 1
                    .DefaultView.RowFilter = "dulieuan = FALSE"
                End With
            End If

            dtgChiTiet.DataSource = value
        End Set
    End Property

    Protected Friend Property SrcTongHop() As DataTable
        Get
            Return dtgTongHop.DataSource
        End Get
        Set(ByVal value As DataTable)
            dtgTongHop.DataSource = value
        End Set
    End Property

    Protected Friend ReadOnly Property DefaultViewDs() As DataView
        Get
            Return If(SrcDsPhieu Is Nothing, Nothing, SrcDsPhieu.DefaultView)
        End Get
    End Property

    Protected Friend ReadOnly Property DefaultViewCt() As DataView
        Get
            Return If(SrcChiTiet Is Nothing, Nothing, SrcChiTiet.DefaultView)
        End Get
    End Property

    Protected Friend ReadOnly Property DefaultViewTh() As DataView
        Get
            Return If(SrcTongHop Is Nothing, Nothing, SrcTongHop.DefaultView)
        End Get
    End Property

    Protected Friend Property SrcTienIch() As DataTable
        Get
            Return dtgLuoiTienIch.DataSource
        End Get
        Set(ByVal value As DataTable)
            ' If any row has a DBNull vierp_nguoidung_mahh, the lot, expiry, stock and content
            ' columns are shown and the grid grows from 655 to 815 pixels. Otherwise those four
            ' columns are hidden and the narrower width is used.
            If Not value Is Nothing AndAlso value.AsEnumerable().Where(Function(dr) IsDBNull(dr.Item("vierp_nguoidung_mahh"))).FirstOrDefault() IsNot Nothing Then
                SetPropertySameValue("Visible", True, dtcLoSX, dtcHanSD, dtcTonKho, dtcHamLuong)
                dtgLuoiTienIch.Width = 815
            Else
                SetPropertySameValue("Visible", False, dtcLoSX, dtcHanSD, dtcTonKho, dtcHamLuong)
                dtgLuoiTienIch.Width = 655
            End If
            _SrcTienIch = value
            ' The same table feeds the item lists of both the code and the name columns.
            dtcMaHH.DataSource = value
            dtcTenHH.DataSource = value
        End Set
    End Property

    Protected Friend ReadOnly Property DefaultViewTi() As DataView
        Get
            Return If(SrcTienIch Is Nothing, Nothing, SrcTienIch.DefaultView)
        End Get
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' All command-key handling is delegated to DoProcessCmdKey.
        Return DoProcessCmdKey(msg, keyData)
    End Function

    Public Sub ReLoad()
        ' If the view mode matches none of the three modes, nothing is reloaded.
        If _eFlgViewMode = Views.LapPhieu Then
            ReLoad(Datas.TatCaLapPhieu, True)
        ElseIf _eFlgViewMode = Views.XemPhieu Then
            ReLoad(Datas.TatCaXemPhieu, True)
        ElseIf _eFlgViewMode = Views.XemTongHop Then
            ReLoad(Datas.ChiPhiTongHop, True)
        End If
    End Sub

    Public Function NapPhieu(ByVal maThanhToanXa As Integer, Optional ByRef msg As String = "") As Boolean
        ' Keeps the caller's flag so that a nested call does not clear suppression too early; only
        ' the call that raised the flag lowers it.
        Dim bflgIgnored = _bFlgIgnore
        If Not bflgIgnored Then _bFlgIgnore = True
        DoGetData(maThanhToanXa, Datas.TatCaLapPhieu, True, msg)
        If Not bflgIgnored Then _bFlgIgnore = False

        ' The interface is rebuilt even when loading failed. Success means msg came back empty,
        ' and msg is passed ByRef so the caller sees the error text.
        InitInterface()
        Return IsNullOrEmpty(msg)
    End Function
End Class
