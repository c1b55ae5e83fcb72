Imports LrSystemCore
Imports HDDTHelper

''' <summary>
''' Issues e-invoices (HDDT) for the slips of a patient (or one slip): lists the slips, and "Xuất hóa đơn" sends the
''' chosen slip to the e-invoice service and writes the number it answers back to the slip. Also run without a
''' window (New frmXuatHoaDon(True), XuatHDDTTuDong) right after a slip is saved.
''' </summary>
Public Class frmXuatHoaDon
    Inherits Form

    Public Property NoiSuDung As NoiSuDungs = NoiSuDungs.NULL
    Public Property NoiGoiCS As NoiGoiCSHDs = NoiGoiCSHDs.ThuChi
    Public Property MaKCBDef As String = ""
    Public Property MaThuChiDef As String = ""
    Public Property SoPhieuTcKhacDef As String = ""
    Public Property MaKCB As String = ""
    Public Property DB As ConnectData = duLieuLamViec_

    Private ReadOnly _tuDong As Boolean
    Protected WithEvents dtgPhieu As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Protected WithEvents btnXuat As New Button With {.Text = "Xuất hóa đơn", .AutoSize = True}
    Protected WithEvents btnThoat As New Button With {.Text = "Thoát", .AutoSize = True, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.New(False)
    End Sub

    ''' <param name="tuDong">True: no window is shown, the caller runs XuatHDDTTuDong.</param>
    Public Sub New(ByVal tuDong As Boolean)
        _tuDong = tuDong
        Text = "Xuất hóa đơn điện tử"
        Size = New Size(800, 450)
        Dim fpn As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        fpn.Controls.AddRange({btnThoat, btnXuat})
        Controls.Add(dtgPhieu)
        Controls.Add(fpn)
        CancelButton = btnThoat
    End Sub

    Private ReadOnly Property TbName As String
        Get
            Return If(NoiSuDung = NoiSuDungs.ThuChiKhac, "thuchikhac", "thuchi")
        End Get
    End Property

    ''' <summary>Issues the invoice of one slip; an error is thrown (the callers show it).</summary>
    Public Function XuatHDDTTuDong(ByVal maThuChi As String) As Boolean
        Dim msg = ""
        If Not ModHDDT.XuatHoaDon(DB, TbName, CInt(maThuChi), "", msg) Then Throw New Exception(msg)
        Return True
    End Function

    ''' <summary>Issues the invoice of a cashier slip without a window.</summary>
    Public Shared Sub XuatHoaDonPK(ByVal maKCB As String, ByVal maThuChi As Integer)
        Dim f As New frmXuatHoaDon(True) With {.MaKCB = maKCB}
        f.XuatHDDTTuDong(CStr(maThuChi))
    End Sub

    ''' <summary>Issues the invoice of an other-receipt slip (thuchikhac) without a window.</summary>
    Public Shared Sub XuatHoaDonKhacPK(ByVal soPhieu As String, ByVal maThuChi As Integer)
        Dim f As New frmXuatHoaDon(True) With {.NoiSuDung = NoiSuDungs.ThuChiKhac, .SoPhieuTcKhacDef = soPhieu}
        f.XuatHDDTTuDong(CStr(maThuChi))
    End Sub

    ''' <summary>Lists the slips: of MaKCBDef, or the one slip MaThuChiDef.</summary>
    Public Function NapDanhSach(ByRef msg As String) As DataTable
        Dim tb As DataTable
        If Not String.IsNullOrEmpty(MaKCBDef) AndAlso TbName = "thuchi" Then
            tb = DB.LayBangThamSo("SELECT * FROM thuchi WHERE makcb = @makcb", msg, "makcb", SqlDbType.NVarChar, MaKCBDef)
        Else
            tb = DB.LayBangThamSo("SELECT * FROM " & TbName & " WHERE mathuchi = @mathuchi", msg, "mathuchi", SqlDbType.Int, CInt(Val(MaThuChiDef)))
        End If
        dtgPhieu.DataSource = tb
        If tb IsNot Nothing AndAlso Not String.IsNullOrEmpty(MaThuChiDef) Then
            For Each row As DataGridViewRow In dtgPhieu.Rows
                If CStr(CType(row.DataBoundItem, DataRowView)("mathuchi")) = MaThuChiDef Then row.Selected = True : dtgPhieu.CurrentCell = row.Cells(0)
            Next
        End If
        Return tb
    End Function

    Private Sub frmXuatHoaDon_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim msg = ""
        NapDanhSach(msg)
        If Not String.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub btnXuat_Click(sender As Object, e As EventArgs) Handles btnXuat.Click
        If dtgPhieu.CurrentRow Is Nothing Then Return
        Dim msg = ""
        Try
            XuatHDDTTuDong(CStr(CType(dtgPhieu.CurrentRow.DataBoundItem, DataRowView)("mathuchi")))
            NapDanhSach(msg)
        Catch ex As Exception
            msg = ex.Message
        End Try
        If Not String.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
End Class
