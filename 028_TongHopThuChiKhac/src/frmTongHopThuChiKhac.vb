' Backs a form that lists slips in one grid and locked shifts in another, with keyboard shortcuts
' tied to its buttons. Assigning the slip table rebinds its grid and recalculates totals through
' CongTien. ReLoad picks which data set to load from the rbbTongHopTC option. Key presses go
' through the overridable DoProcessCmdKey, so a derived form can change the shortcuts.
Imports LrSystemCore

Partial Public Class frmTongHopThuChiKhac
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property QuyenCS() As String
        Get
            Return LrSystemCore.Quyens.CsTongHopThuChiKhac
        End Get
    End Property
    Protected Friend Property SrcDsPhieu() As DataTable
        Get
            Return dtgDsPhieu.DataSource
        End Get
        Set(ByVal value As DataTable)
            dtgDsPhieu.DataSource = value
            ' Runs after binding so the totals match the newly assigned table; it is called even
            ' when the value is Nothing.
            CongTien()
        End Set
    End Property
    Protected Friend ReadOnly Property DfViewDsPhieu() As DataView
        Get
            ' Returns Nothing instead of failing when no table is bound, so callers must check
            ' before filtering or sorting.
            Return If(SrcDsPhieu Is Nothing, Nothing, SrcDsPhieu.DefaultView)
        End Get
    End Property
    Protected Friend Property SrcDsCaDaKhoa() As DataTable
        Get
            Return dtgDsCaDaKhoa.DataSource
        End Get
        Set(ByVal value As DataTable)
            dtgDsCaDaKhoa.DataSource = value
        End Set
    End Property
    Public ReadOnly Property CfgSection() As String
        Get
            Return "TongHopThuChiKhac"
        End Get
    End Property
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Return DoProcessCmdKey(msg, keyData)
    End Function
    Public Overloads Sub ReLoad()
        ' When the option is checked, all records are loaded; otherwise only records of locked
        ' shifts are loaded.
        If rbbTongHopTC.Checked Then
            ReLoad(Datas.TatCa)
        Else
            ReLoad(Datas.TatCaCaDaKhoa)
        End If
    End Sub
    Protected Overridable Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        'Tìm Control đang chọn
        Dim aActiveControl As Object = Me.ActiveControl
        ' Descends through nested containers to the innermost focused control, stopping when the
        ' current object has no ActiveControl property or its value is Nothing.
        While (aActiveControl IsNot Nothing AndAlso aActiveControl.GetType().GetProperty("ActiveControl") IsNot Nothing)
            aActiveControl = aActiveControl.ActiveControl
        End While

        ' Matches the exact flag combination only. This branch and the next do not return, so the
        ' key still reaches arrow handling and the base class.
        If keyData = (Keys.Control + Keys.Shift + Keys.R) Then
            'Tải chứng từ, hóa đơn
            ReLoad()
        ElseIf keyData = (Keys.Control + Keys.Shift + Keys.P) AndAlso bTaiKhoanPhanMem_ Then
            'ẩn hiện nút in
            SetPropertySameValue(NameOf(btnInPhieu.Enabled), True, btnInPhieu)
        ElseIf keyData = Keys.Escape Then
            btnThoat.PerformClick()
            Return True

        ElseIf keyData = Keys.F5 Then
            btnRefresh.PerformClick()
            Return True
        ElseIf Keys.F9 = keyData OrElse Keys.Control + Keys.P = keyData Then
            btnInPhieu.PerformClick()
            Return True
        ElseIf keyData = Keys.F10 Then
            btnExcel.PerformClick()
            Return True
        End If

        'Di chuyển con trỏ bằng mũi tên
        If DiChuyenConTro(keyData, aActiveControl, False, Nothing, Nothing, Nothing, False, True) Then
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
