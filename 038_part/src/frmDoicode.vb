' Dialog for changing the barcode of a service record: it shows the dtBarcode rows in msSID,
' requires exactly one selection and, after confirmation, sends that barcode with sMaTTCT to
' usp_CLS_DoiBarCode. The caller sets sMaTTCT and dtBarcode before opening it. On success the
' dialog returns OK; on failure it stays open.
Imports LrSystemCore
Imports System.Data.SqlClient
Imports System.IO.Ports
Public Class frmDoicode
    Public sMaTTCT As String = ""
    Public dtBarcode As DataTable
    Dim sMsg As String = ""
    Private Sub frmDoicode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clears the chon flag so that nothing starts selected. This edits the caller's table in
        ' place, and the table must have a chon column.
        If dtBarcode IsNot Nothing Then
            For Each row In dtBarcode.Rows
                row("chon") = False
            Next
        End If
        msSID.DataSource = dtBarcode
    End Sub
    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub
    Private Sub btnDoiBarcode_Click(sender As Object, e As EventArgs) Handles btnDoiBarcode.Click
        Dim sBarCode = msSID.SelectedString
        If sBarCode = "" Then
            MsgBox("Vui lòng chọn bệnh phẩm cần đổi", vbExclamation + vbOKOnly, "Thông báo", Nothing, 0)
            Return
        End If
        ' A comma in the selected string is taken to mean more than one item.
        If (sBarCode.Contains(",")) Then
            MsgBox("Vui lòng chỉ chọn 1 bệnh phẩm cần đổi", vbExclamation + vbOKOnly, "Thông báo", Nothing, 0)
            Return
        End If
        If MessageBox.Show("Bạn có chắc muốn đổi barcode cho các dịch vụ đã chọn?", "Xác nhận", MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> System.Windows.Forms.DialogResult.Yes Then Return

        If Not duLieuLamViec_.StoredExec("usp_CLS_DoiBarCode", sMsg, New Object() {"barcode", SqlDbType.NVarChar, sBarCode,
                                                       "mathanhtoanct", SqlDbType.NVarChar, sMaTTCT}) Then
            MsgBox("Có lỗi khi đổi bệnh phẩm: " + sMsg, vbExclamation + vbOKOnly, "Thông báo", Nothing, 0)
            Return
        Else
            ' Setting DialogResult closes a modal form and tells the caller that the change
            ' succeeded.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
