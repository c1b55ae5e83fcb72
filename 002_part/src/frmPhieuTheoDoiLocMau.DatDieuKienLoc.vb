' Supplies print parameters for the form and lets an admin pick which places of execution filter
' the instrument box. Ctrl-clicking the label loads the place list, shows a multi-select picker,
' saves the choice in the registry under the form's name, and then calls DatDieuKienLoc. That
' method turns the saved list into the filter on txtInstrumentID.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Linq

Imports LrSystemCore
Imports LrHelperCore
Imports LrQuyenCore
Imports LrPhieuKhamCore
Imports LrThietLapCore
Imports LrControlCore
Imports LrSystemBilingualCore
Imports LrEnumsCore

Partial Public Class frmPhieuTheoDoiLocMau

    Inherits System.Windows.Forms.Form

    Private Sub btnInPhieu_PrintParamNeeded(ByVal sender As Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) _
Handles btnInPhieu.PrintParamNeeded
        ' Clearing first keeps stale values out. The chart image for the current _iMaLocMau is
        ' passed under the key anhluocdo.
        e.Params.Clear()
        e.Params.TrySetValue("makcb", LrMaKcb)
        e.Params.TrySetValue("malocmau", _iMaLocMau)
        Dim imagesDictionary As New Dictionary(Of String, Drawing.Image)
        imagesDictionary.Add("anhluocdo", VeBieuDo(_iMaLocMau))
        e.Images = imagesDictionary

    End Sub

    Private Sub lblMayLoc_Click(sender As Object, e As EventArgs) Handles lblMayLoc.Click
        If (ModSystem.IsAdmin() = False) Then
            ThongBao.Hien(51009) ' Bạn không có quyền thực hiện dữ liệu
            Return
        End If

        'Giữ Ctrl khi nhấn để thiết lập lại nơi thực hiện
        If (ModifierKeys = Keys.Control) Then
            Dim _sError = ""
            ' The constant chon column starts every row unchecked in the picker.
            Dim _dataNoiThucHien As DataTable = _
              ModConnectData.duLieuLamViec_.LayBangDL("Select *, Cast(0 as bit) chon from dmnoithuchien",
                                                      _sError)

            ' Either a null table or any error text stops here.
            If (_dataNoiThucHien Is Nothing OrElse _sError <> "") Then
                ThongBao.Hien(52511, _sError)
                Return
            End If

            Dim InsRef As New frmNhapGiaTri("Thiết lập nơi thực hiện", NhapGiaTri.GiaTriNhieu,
                                            "Chọn:",
                                            sNoiThucHien, _dataNoiThucHien,
                                            "manoithuchien,tennoithuchien,chon",
                                            "", New Drawing.Size(), False, True,
                                            CStr(Me.Name & sender.Name), "●", True)

            If (InsRef.ShowDialog() = DialogResult.OK) Then
                ' This only runs on OK, so Cancel keeps the previous selection.
                sNoiThucHien = InsRef.GiaTri.ToString
                SetRegedit(Name, "NoiThucHien", sNoiThucHien)
                DatDieuKienLoc()
            End If
            InsRef.Dispose()
        End If
    End Sub

    Private Sub DatDieuKienLoc()
        ' An empty selection leaves any existing filter in place. The value goes into the IN list
        ' as is, so a value of "1,3" gives "manoithuchien IN (1,3)".
        If sNoiThucHien <> "" Then
            txtInstrumentID.LrKhoaBoSung = sNoiThucHien
            txtInstrumentID.LrDieuKienLoc = "manoithuchien IN (" & sNoiThucHien & ")"
        End If
    End Sub

End Class
