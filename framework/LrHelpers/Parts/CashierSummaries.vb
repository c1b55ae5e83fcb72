' LrHelperCore members that 027 TongHopThuChi / 028 / 021 call and no other file declares.
Namespace LrHelperCore

    ''' <summary>Opens the receipts/payments voucher window (part ThuChi) on a voucher number.</summary>
    Partial Public NotInheritable Class ThuChiHelper
        ''' <summary>
        ''' Calls ThuChi.frmThuChi.MoCuaSoNapPhieu (found by name among the loaded assemblies, else in ThuChi.dll), which loads the voucher
        ''' and shows its window; frm gets the window. False when the window is not built in.
        ''' </summary>
        Public Shared Function MoCuaSoNapPhieu(ByVal sophieu As String, Optional ByRef frm As Object = Nothing) As Boolean
            Return GoiMoCuaSoNapPhieu("ThuChi", "ThuChi.frmThuChi", sophieu, frm)
        End Function

        ''' <summary>The shared method ten of class tenLop, found among the loaded assemblies, else in assembly tenDll; Nothing when neither has it.</summary>
        Friend Shared Function TimHamChung(ByVal tenDll As String, ByVal tenLop As String, ByVal ten As String) As Reflection.MethodInfo
            Dim t As Type = AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetType(tenLop, False, True)).FirstOrDefault(Function(x) x IsNot Nothing)
            If t Is Nothing Then
                Try
                    t = Reflection.Assembly.Load(tenDll).GetType(tenLop)
                Catch ex As IO.IOException
                End Try
            End If
            Return If(t Is Nothing, Nothing, t.GetMethod(ten, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static))
        End Function

        ''' <summary>Calls tenLop.MoCuaSoNapPhieu(String, ByRef frm) of assembly tenDll; frm gets the window. False when it is not built in.</summary>
        Friend Shared Function GoiMoCuaSoNapPhieu(ByVal tenDll As String, ByVal tenLop As String, ByVal sophieu As String, ByRef frm As Object) As Boolean
            Dim m = TimHamChung(tenDll, tenLop, "MoCuaSoNapPhieu")
            If m Is Nothing Then Return False
            Dim args As Object() = {sophieu, Nothing}
            m.Invoke(Nothing, args)
            frm = args(1)
            Return True
        End Function
    End Class

    ''' <summary>The paper-print count of the printed form (021 warns on a second paper print without the right).</summary>
    Partial Public Class PrintResult
        ''' <summary>Which paper print this one is (1 = the first).</summary>
        Public Property LanInGiay As Integer
        Public Property SoLanDaInGiay As Integer
        Public Property NgayInGiayCuoi As Date
    End Class

    ''' <summary>What the shift-lock dialogs (frmKhoaCaThuChi, frmKhoaCaThuChiKhac) show as their active control.</summary>
    Public Interface IFrmKhoaCa
        Property Title As String
        Sub LoadDefaultValue(ByVal row As DataRow)
    End Interface

    ''' <summary>
    ''' The shift-lock dialog that the cashier summaries open once the khoaca record is written: its title names the
    ''' vouchers, the record's values are shown; Đồng ý answers OK (the summary then reloads).
    ''' </summary>
    Public Class frmKhoaCa
        Inherits Form
        Protected Friend ReadOnly ucNoiDung As New ucKhoaCa With {.Dock = DockStyle.Fill}
        Protected WithEvents btnDongY As New Button With {.Text = "Đồng ý", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        Protected WithEvents btnHuy As New Button With {.Text = "Hủy", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
        Public Sub New()
            Text = "Khóa ca"
            Size = New Size(420, 240)
            StartPosition = FormStartPosition.CenterParent
            Dim pnl As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
            pnl.Controls.AddRange({btnDongY, btnHuy})
            Controls.AddRange({ucNoiDung, pnl})
            AcceptButton = btnDongY : CancelButton = btnHuy
            ActiveControl = ucNoiDung
        End Sub
    End Class

    Public Class ucKhoaCa
        Inherits UserControl
        Implements IFrmKhoaCa
        Protected ReadOnly lblTitle As New Label With {.Dock = DockStyle.Top, .Height = 24}
        Protected ReadOnly txtThongTin As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .TabStop = False}
        Public Sub New()
            Controls.AddRange({txtThongTin, lblTitle})
        End Sub
        Public Property Title As String Implements IFrmKhoaCa.Title
            Get
                Return lblTitle.Text
            End Get
            Set(value As String)
                lblTitle.Text = value
            End Set
        End Property
        ''' <summary>Shows the khoaca record's columns (makhoaca, manv, ngay, ghichu), one per line.</summary>
        Public Sub LoadDefaultValue(ByVal row As DataRow) Implements IFrmKhoaCa.LoadDefaultValue
            txtThongTin.Text = String.Join(vbCrLf, row.Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName & ": " & row(c).ToString()))
        End Sub
    End Class

End Namespace
