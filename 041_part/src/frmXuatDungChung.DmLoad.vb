' Handles keyboard shortcuts, loads the lookup tables and cancels edits for this form.
' ProcessCmdKey turns Tab into Enter, sends function keys to the form's buttons or to XoaDong, and
' passes Escape to HuyThaotac. dmLoad fills four lookup tables from one batch query, taking them
' in the order the procedures run. HuyThaotac checks bEditCT_ first, then bEdit_, to decide
' whether to undo a detail edit, leave header edit mode or close the form.
Imports LrQuyen.ModQuyen
Imports LrSystemCore
Imports LrHelperCore
Imports LrSystemCoreBase

Partial Public Class frmXuatDungChung
    Inherits System.Windows.Forms.Form

    Public WriteOnly Property makkxuat() As Integer
        Set(ByVal value As Integer)
            imakk_ = value
        End Set
    End Property

    Protected NotOverridable Overloads Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal KeyData As Keys) As Boolean
        Select Case KeyData
            Case Keys.Tab
                ' Enter matches no case below, so the recursive call reaches the base handler and
                ' Tab behaves like Enter.
                KeyData = Keys.Return
                Return ProcessCmdKey(msg, KeyData)
            Case Keys.Shift Or Keys.Tab
                KeyData = Keys.Shift Or Keys.Return
                Return ProcessCmdKey(msg, KeyData)
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F4
                btnSua.PerformClick()
                Return True
            Case Keys.F7
                XoaDong()
                Return True
            Case Keys.F8
                btnXoa.PerformClick()
                Return True
            Case Keys.Left, Keys.Right
                Return MyBase.ProcessCmdKey(msg, KeyData)
            ' Ctrl+F7 is consumed with no action, unlike plain F7, which calls XoaDong.
            Case Keys.F7 Or Keys.Control
                Return True
            Case Keys.F11
                Dim frm As New frmDichThuat(Me, "")

                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here.
                frm.Dispose()
                Return True
            Case Keys.F12 Or Keys.Control
                ' For non-admins the key is consumed and nothing happens.
                If Not LrSystemCore.ModSystem.IsAdmin() Then Return True

                ' Which grid's format is updated depends on the focused control; any other control
                ' does nothing.
                Select Case Me.ActiveControl.Name
                    Case "dgvdsphieu"
                        ModHieuCom.CapNhatDinhDang(dgvdsphieu, dtDSPhieu_, Name & "_" & dgvdsphieu.Name, sDinhDangDSPhieu_, 0UI, "dgvc", True)
                    Case "dgvchitiet"
                        ModHieuCom.CapNhatDinhDang(dgvchitiet, dtChiTiet_, Name & "_" & dgvchitiet.Name, sDinhDangChiTiet_, 0UI, "dgvc", True)
                End Select

                Return True
            Case Keys.Escape

                Dim msg_ As String = ""
                Return HuyThaotac(msg_)
        End Select

        Return MyBase.ProcessCmdKey(msg, KeyData)
    End Function

    Public Function dmLoad() As Boolean
        Dim xml As XElement = <pre>
SET DATEFORMAT dmy
--Danh mục loại phiếu
EXEC spgetdmloaiphieu
--Danh mục nhân viên
EXEC getdmnhanvien
--Lấy danh mục khoa kho
EXEC spgetdmkk
--Lấy danh mục loại dịch vụ
EXEC getdmloaidichvu '12,13,14'
</pre>
        ' When LayDataset returns Nothing, the message shown comes from sErrMsg_.
        Dim ds As DataSet = duLieuLamViec_.LayDataset(xml, sErrMsg_)
        If IsNothing(ds) Then
            ThongBao.Hien(70000, sErrMsg_)
            Return False
        End If

        ' Table indexes follow the EXEC order in the batch, so reordering the procedures shifts
        ' these assignments.
        dtDmloaiphieu_ = ds.Tables(0)
        dtDmnhanvien_ = ds.Tables(1)
        dtdmkk_ = ds.Tables(2)
        dtdmloaidichvu_ = ds.Tables(3)

        Return True
    End Function

    Public Function HuyThaotac(Optional ByRef _msg As String = "") As Boolean
        ' A pending detail edit is undone first and False is returned, so Escape is not marked
        ' handled. If bEdit_ is also set, a second Escape is needed to leave header edit mode.
        If bEditCT_ Then
            bIgnoreFlag_ = True
            dgvchitiet.EndEdit()
            ' RejectChanges reverts every changed row of the detail table, not only the current
            ' one.
            CType(dgvchitiet.DataSource, DataTable).RejectChanges()
            bEditCT_ = False
            bIgnoreFlag_ = False
            Return False
        End If

        ' This restores the browse state: Save is disabled, Add, Edit and Delete are enabled, and
        ' the list panel is unlocked.
        If bEdit_ Then
            bEdit_ = False
            bNew_ = False

            btnThem.Enabled = True
            btnSua.Enabled = True
            btnLuu.Enabled = False
            btnXoa.Enabled = True
            btnClose.Text = "Thoát (Esc)"

            pandsphieu.Enabled = True

            labStatus.Visible = False
            txtloaiphieu.ReadOnly = True

            If Not IsNothing(dgvdsphieu.CurrentRow) Then
                Me.ActiveControl = dgvdsphieu

            Else
                ' With no selected list row, the detail rows are cleared so the grid shows
                ' nothing.
                If Not IsNothing(dtChiTiet_) Then
                    dtChiTiet_.Clear()
                End If
            End If
            _msg = ""
            Return True
        Else
            ' Escape outside any edit mode closes the form.
            Me.Close()
            Return True
        End If
    End Function
End Class
