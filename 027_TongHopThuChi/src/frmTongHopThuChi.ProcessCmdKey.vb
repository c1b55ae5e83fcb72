' Part of a form class that holds the form's data-access and grid-binding properties and its
' keyboard shortcuts. Key presses go from ProcessCmdKey to DoProcessCmdKey, which matches shortcut
' keys to buttons and hands any other key to ModDiChuyenConTro.DiChuyenConTro and then to the base
' handler. Assigning SrcDsPhieu rebinds the receipts grid and calls CongTien.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmTongHopThuChi
    Inherits System.Windows.Forms.Form

#Region " Create & Override "

#End Region

#Region " Controls on form "
    Public Property DB() As LrSystemCore.ConnectData
        Get
            ' While _DB is Nothing, the shared ModConnectData.duLieuLamViec_ is returned, so
            ' setting Nothing restores that fallback.
            Return If(_DB Is Nothing, LrSystemCore.ModConnectData.duLieuLamViec_, _DB)
        End Get
        Set(ByVal value As LrSystemCore.ConnectData)
            _DB = value
        End Set
    End Property

    Protected Friend Property SrcDsPhieu() As DataTable
        Get
            Return CType(dtgDsPhieu.DataSource, DataTable)
        End Get
        Set(value As DataTable)
            dtgDsPhieu.DataSource = value
            ' CongTien runs after every assignment, including Nothing.
            CongTien()
        End Set
    End Property
    Protected Friend ReadOnly Property DfViewDsPhieu() As DataView
        Get
            ' Nothing is returned when the grid has no bound DataTable, instead of throwing.
            Return If(SrcDsPhieu Is Nothing, Nothing, SrcDsPhieu.DefaultView)
        End Get
    End Property
    Protected Friend Property SrcDsCaDaKhoa() As DataTable
        Get
            Return CType(dtgDsCaDaKhoa.DataSource, DataTable)
        End Get
        Set(value As DataTable)
            dtgDsCaDaKhoa.DataSource = value
        End Set
    End Property

    Public ReadOnly Property QuyenCS() As String
        Get
            Return LrSystemCore.Quyens.CsTongHopThuChi
        End Get
    End Property
    Public ReadOnly Property CfgSection() As String
        Get
            Return "TongHopThuChi"
        End Get
    End Property

#End Region

#Region " Code tắt trên form "
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return DoProcessCmdKey(msg, keyData)
    End Function

    Public Overloads Sub ReLoad()
        ' The state of rbbTongHopTC picks which Datas value is passed to the ReLoad overload.
        If rbbTongHopTC.Checked Then ReLoad(Datas.DoiChieu) Else ReLoad(Datas.TatCaCaDaKhoa)
    End Sub

    Protected Overridable Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim ctr As Object = Me.ActiveControl

        ' Descends through nested containers by reflection until it reaches a control with no
        ' ActiveControl property; ctr can end as Nothing.
        While Not (ctr Is Nothing) AndAlso Not (ctr.GetType.GetProperty("ActiveControl") Is Nothing)
            ctr = ctr.ActiveControl
        End While

        ' Ctrl+Shift+R reloads but does not return, so the key still goes on to the checks below.
        If keyData = (Keys.Control Or Keys.Shift Or Keys.R) Then
            ReLoad()
        End If

        ' keyData must match exactly, so Ctrl+Shift+P never counts as Ctrl+P below.
        If keyData = (Keys.Control Or Keys.Shift Or Keys.P) AndAlso ModSystem.bTaiKhoanPhanMem_ Then
            SetPropertySameValue("Enabled", True, btnInPhieu)
        ElseIf keyData = Keys.Escape Then
            btnThoat.PerformClick()
            Return True
        ElseIf keyData = Keys.F5 Then
            btnRefresh.PerformClick()
            Return True
        Else
            Select Case keyData
                Case Keys.F9, Keys.Control Or Keys.P
                    btnInPhieu.PerformClick()
                    Return True
                Case Keys.F10
                    btnExcel.PerformClick()
                    Return True
            End Select
        End If

        ' Unconsumed keys go to the innermost focused control's cursor movement; True means the
        ' key was handled.
        If ModDiChuyenConTro.DiChuyenConTro(keyData, ctr, False, Nothing, Nothing, Nothing, False, True) Then
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region

End Class
