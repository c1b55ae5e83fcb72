' Checks and toggles the lock on the current order of a treatment sheet, and opens the record-copy
' form. YLenhDaKhoa asks the database through spchkdakhoaylenh whether the order under
' LrMaThanhToan is locked. The lock button writes a new state through spupdkhoamoylenh and then
' copies it into the row oDrDortalor_. The copy and lock buttons do nothing while the form is
' adding or editing.
Imports LrEnums
Imports LrEnums.ChucViec
Imports LrEnums.Dialog
Imports LrEnums.DuLieu
Imports LrEnums.Phim
Imports LrHelperCore

Partial Public Class frmToDieuTri
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Returns True when editing must be refused, which covers both a locked order and a failed
  ''' check; it returns False only when the procedure succeeds and reports code 0.
  ''' </summary>
  Private Function YLenhDaKhoa() As Boolean

    Cursor.Current = Cursors.WaitCursor
    ' Defaults to True, so a procedure error counts as locked.
    YLenhDaKhoa = True
    Dim sThongBao = ""
    Dim aOk As Object() = duLieuLamViec_.StoredExecReturn("spchkdakhoaylenh", sThongBao,
                                              {"thongbao1", "4", "thongbao2", "4000", "thongbao3", "4"},
                                              {"mathanhtoan", SqlDbType.BigInt, LrMaThanhToan,
                                               "thongbao1", SqlDbType.Int, CInt(0),
                                               "thongbao2", SqlDbType.NVarChar, "",
                                               "thongbao3", SqlDbType.Int, CInt(0)})

    If sThongBao <> "" Then
      ThongBao.Hien(51002, sThongBao)
    Else
      ' A nonzero first output is shown as a message code, with the second and third outputs as
      ' its arguments.
      If aOk(0) <> 0 Then
        ThongBao.Hien(aOk(0), aOk(1), aOk(2))
      Else
        YLenhDaKhoa = False
      End If
    End If
    Cursor.Current = Cursors.Default
  End Function

  ''' <summary>
  ''' Sao bệnh án, nếu cần
  ''' </summary>
  Private Sub btnSaoBenhAn_Click(sender As Object, e As EventArgs) Handles btnSaoBenhAn.Click
    Cursor = Cursors.WaitCursor
    ' Copying is skipped while a record is being added or edited.
    If Not (bThem_ OrElse bSua_) Then
      Dim frmSaoBenhAn As New LrSystemCore.WTrichSaoBenhAn

      frmSaoBenhAn.MaKCB = sMaKcb_

      ModOpenForm.OpenNewFormWBase(frmSaoBenhAn)
    End If
    Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' Mở khóa y lệnh cho Bác sĩ nhập
  ''' </summary>
  Private Sub btnNVKhoaMoYLenh_Click(sender As Object, e As EventArgs) Handles btnNVKhoaMoYLenh.Click
    Cursor.Current = Cursors.WaitCursor
    ' A setting of zero or less turns the whole lock feature off.
    If ModThietLap.iSoGioYLTuDongKhoa_ <= 0 OrElse bThem_ OrElse bSua_ Then
      Exit Sub
    End If

    If oDrDortalor_ Is Nothing Then
      ThongBao.Hien(52209, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
      Exit Sub
    End If

    ' The permission name depends on the current state: a locked order needs "MoKhoaYLenh", an
    ' unlocked one needs "KhoaYLenh".
    If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.YLenh, If(CBool(oDrDortalor_("dakhoa")), "Mo", "") & "KhoaYLenh", ChucNang.Them) Then
      Exit Sub
    End If

    Dim sThongBao As String = ""
    Dim blKhoa As Boolean
    Dim iSoPhut = 60
    Dim sSoPhieuYLenh = oDrDortalor_("sophieu").ToString & "-" & oDrDortalor_("ngay1").ToString
    If ValBoolean(oDrDortalor_("dakhoa")) Then
      If ThongBao.Hien(53195, sSoPhieuYLenh) = MsgBoxResult.Cancel Then
        Exit Sub
      End If
      ' When unlocking, the user picks how many minutes until the order locks itself again, with
      ' 60 as the default.
      Dim frm As New frmNhapGiaTri("Số phút tự động khóa lại:", NhapGiaTri.SoPhut, "Số phút:", iSoPhut, , ,
                                   , New Size(250, 100), False, True, Name & "_KhoaMoYLenh")
      If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
        Exit Sub
      End If
      iSoPhut = CInt(frm.GiaTri)
      blKhoa = False
    Else
      ' With a 24-hour setting, the limit is 1440 minutes; an order dated 600 minutes ago asks for
      ' confirmation before an early lock.
      If DateDiff(DateInterval.Minute, txtNgay.Value, Now) < ModThietLap.iSoGioYLTuDongKhoa_ * 60 Then
        If ThongBao.Hien(53196, sSoPhieuYLenh) = MsgBoxResult.Cancel Then
          Exit Sub
        End If
      End If
      blKhoa = True
    End If

    ' iSoPhut is sent even when locking, and it is still 60 then.
    If duLieuLamViec_.StoredExec("spupdkhoamoylenh", sThongBao, {
                                 "mathanhtoan", SqlDbType.BigInt, LrMaThanhToan,
                                 "khoa", SqlDbType.Bit, blKhoa,
                                 "sophut", SqlDbType.Int, iSoPhut}) Then
      oDrDortalor_("dakhoa") = blKhoa
      ' AcceptChanges keeps the local state change from being seen as a pending edit of the row.
      oDrDortalor_.AcceptChanges()
      LuuVetNguoiDung(DuLieuLV.YLenh, If(blKhoa, "Khóa", "Mở khóa") & " y lệnh " & sSoPhieuYLenh & "; " & AiLam, Name)
      ThongBao.Hien(51003)
    Else
      ThongBao.Hien(51002, sThongBao)
    End If
    Cursor.Current = Cursors.Default
  End Sub
End Class
