' Lets the user pick a new ChuyenKhoa value in a combo dialog, saves it with the stored procedure
' spupdlydochuyenkhoa, and reports the outcome. The dialog gates the database call, and the first
' row of the procedure's first table decides between success, a message, or a cost-detail form.
Imports LrSystemCore
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModJalnolioSys
Imports LrSystemCore.ThongBao
Imports LrSystemCore.ModOpenForm

Public Module ModSupportJalnolio
    Public Function SuaLyDoChuyenKhoa(ByVal owner As Form, ByVal sMaKcb As String, ByVal iMaDieuTri As Long, ByRef iMaLyDo As ChuyenKhoa, ByRef sLuuVet As String) As Boolean
        Dim mCapNhat As Boolean = False
        Dim _soFormName As String = ""
        If owner IsNot Nothing Then _soFormName = owner.Name

        Dim dtLyDo As DataTable = LayBangTuEnum(GetType(ChuyenKhoa))

        Dim frm As New frmNhapGiaTri("Chọn lý do chuyển", NhapGiaTri.cbo, "Lý do chuyển:", _
                                 iMaLyDo, dtLyDo, "ma,ten,chon", _
                                 "ma|H=Mã|W=90;ten|H=Tên|W=FILL;", Nothing, False, True, _soFormName & "SuaLyDoChuyenKhoa", "●", True)

        ' Returns False without calling the database when the dialog is cancelled or the chosen
        ' "ma" equals the current iMaLyDo.
        If frm.ShowDialog(owner) = Windows.Forms.DialogResult.Cancel OrElse _
           iMaLyDo = frm.GiaTri("ma") Then
            frm.Dispose()
            Return False
        End If

        Cursor.Current = Cursors.WaitCursor
        ' iMaLyDo is ByRef, so the caller keeps the new value even if the update below fails.
        iMaLyDo = frm.GiaTri("ma")
        frm.Dispose()
        Dim _ret As String = ""
        Dim _ds As DataSet = duLieuLamViec_.StoredToDataset("spupdlydochuyenkhoa", _ret, _
                           "makcb", SqlDbType.NVarChar, sMaKcb, _
                           "madieutri", SqlDbType.BigInt, iMaDieuTri, _
                           "malydo", SqlDbType.Int, iMaLyDo)

        ' A Nothing dataset or non-empty _ret means the call failed; message 51002 is shown and
        ' False is returned.
        If _ds Is Nothing OrElse _ret <> "" Then
            Hien(51002, _ret)
        ElseIf _ds.Tables.Count > 0 Then
            ' thongbao1 is the result code and thongbao2 its detail; only code 0 fills sLuuVet and
            ' returns True.
            Dim iMaLoi As Integer = _ds.Tables(0).Rows(0).Item("thongbao1")
            Dim sThongBao As String = _ds.Tables(0).Rows(0).Item("thongbao2").ToString
            Select Case iMaLoi
                Case 0
                    sLuuVet = sThongBao
                    mCapNhat = True

                Case 53171
                    ' For 53171, thongbao2 holds a ma that is looked up in dtLyDo to show its ten;
                    ' no match shows nothing.
                    Dim row() As DataRow = dtLyDo.Select("ma = " & sThongBao)
                    If Not row Is Nothing AndAlso row.Length <> 0 Then
                        Hien(iMaLoi, row(0).Item("ten").ToString)
                    End If

                Case 53172
                    'Chua thanh toan tien
                    _ds.Tables.RemoveAt(0)
                    Hien(iMaLoi, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                    OpenNewForm(New frmChiTietChiPhi(_ds), Nothing, True, owner, DialogResult.Cancel, False, False)

                Case Else
                    Hien(iMaLoi, sThongBao)
            End Select
        End If

        Cursor.Current = Cursors.Default
        Return mCapNhat
    End Function

End Module
