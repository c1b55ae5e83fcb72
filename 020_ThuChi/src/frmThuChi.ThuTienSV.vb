' ThuTienSV lets a caller with no user interface collect payment: it reads a parameter dictionary,
' builds one row per requested cost line holding the amount asked for each payment type, then
' drives a frmThuChi form to load the patient, open a new receipt, tick the matching lines and
' save. ThuTcTienBN, ThuTcTienCh, ThuTcTienDC and ThuTcThuocBH tick or untick one category across
' a grid group or the whole detail table. ThuTienSV and ThuTcTienBN, ThuTcTienCh and ThuTcTienDC
' use the same eligibility rules. Each routine saves the grid's IgnoreSourceChanging flag, turns
' it on while editing rows, and restores it afterwards.
Imports LrHelper.clsMoney


Imports LrHelperCore
Imports LrHelperCore.ClsFunctions
Imports LrEnums
Imports LrSystemCore
Imports LrSystemCore.ModGiapSys
Imports LrKhoaSoCore
Imports LrThietLapCore
Imports LrHelpersCore.ModData
Imports LrQuyenCore
Partial Public Class frmThuChi
Inherits System.Windows.Forms.Form


#Region "Công việc"
  ''' <summary>
  ''' Success is reported by msg staying empty. Every failure sets msg and jumps to a label, so the
  ''' hidden form is still disposed and the cursor restored. lstMaThuChiOut is assigned only after a
  ''' successful save.
  ''' </summary>
  Public Shared Sub ThuTienSV(ByVal frmAct As frmThuChi,
                              ByVal params As Dictionary(Of String, Object),
                              ByRef msg As String,
                              ByRef lstMaThuChiOut As List(Of Integer))
    ' The cursor is changed only when it is not already waiting, so the exit step restores it only
    ' if this call changed it.
    Dim chgWT = Not IsWaitCursor()
    If chgWT Then SetCursor(Cursors.WaitCursor)
    Dim manv = Integer.MinValue
    Dim ailam = ""

    If Not params.TryGetValue("manv", manv) Then msg = "Thiếu tham số [manv]." : GoTo lbl_Exit
    If Not params.TryGetValue("ailam", ailam) Then msg = "Thiếu tham số [ailam]." : GoTo lbl_Exit
    ' A blank ailam becomes a marker text, so the receipt still records that the call came from a
    ' service.
    If IsNullOrEmpty(ailam) Then ailam = "(Gọi từ Service)"

    Dim makcb As String = Nothing
    Dim chitietthu As List(Of Object) = Nothing
    If Not params.TryGetValue("makcb", makcb) Then msg = "Thiếu tham số [makcb]." : GoTo lbl_Exit
    If Not params.TryGetValue("chitietthu", chitietthu) Then msg = "Thiếu tham số [chitietthu]." : GoTo lbl_Exit


    Dim srcMtct As New Dictionary(Of Long, DataRow)
    Dim srcThuChi As New DataTable
    Dim tctr As DataRow = Nothing
    ' Each chitietthu entry adds one row with a separate amount column for each payment type.
    ' DBNull in a column means that type was not requested for the line.
    srcThuChi.Columns.Add(New DataColumn("mathanhtoanct", GetType(Long)))
    srcThuChi.Columns.Add(New DataColumn("tienthubn", GetType(Decimal)))
    srcThuChi.Columns.Add(New DataColumn("tienthuch", GetType(Decimal)))
    srcThuChi.Columns.Add(New DataColumn("tienthudc", GetType(Decimal)))

    Dim mathanhtoanct As Long = 0
    Dim maloaiTthu As Integer = 0
    Dim tienthu As Decimal = 0

    For Each it As Dictionary(Of String, Object) In chitietthu
      If Not it.TryGetValue("mathanhtoanct", mathanhtoanct) Then msg = "[chitietthu] thiếu tham số [mathanhtoanct]." : GoTo lbl_Exit
      If Not it.TryGetValue("maloaictthu", maloaiTthu) Then msg = "[chitietthu] thiếu tham số [maloaictthu]." : GoTo lbl_Exit
      If Not it.TryGetValue("sotienthu", tienthu) Then msg = "[chitietthu] thiếu tham số [sotienthu]." : GoTo lbl_Exit
      If Not srcMtct.TryGetValue(mathanhtoanct, tctr) Then
        tctr = srcThuChi.NewRow
        tctr("mathanhtoanct") = mathanhtoanct
        srcThuChi.Rows.Add(tctr)
      End If

      ' Code 1 fills the patient-share column, 2 the difference column and 3 the adjustment
      ' column. For example, {mathanhtoanct=5, maloaictthu=2, sotienthu=100} gives a row for 5
      ' with tienthuch=100. Any other code leaves the row's amounts DBNull, so nothing is ticked
      ' for it later.
      Select Case maloaiTthu
        Case 1 : tctr("tienthubn") = tienthu
        Case 2 : tctr("tienthuch") = tienthu
        Case 3 : tctr("tienthudc") = tienthu
      End Select
    Next

    ' These parameters are optional. A value of 0 is treated like an absent key through the
    ' Integer.MinValue sentinel, so the form's combo keeps its default.
    Dim mahinhthuctt As Integer = Integer.MinValue,
        malydotc As Integer = Integer.MinValue,
        noidungtc As String = ""
    If params.ContainsKey("mahinhthuctt") Then
      mahinhthuctt = CInt(params("mahinhthuctt"))
      If mahinhthuctt = 0 Then mahinhthuctt = Integer.MinValue
    End If
    If params.ContainsKey("malydotc") Then
      malydotc = CInt(params("malydotc"))
      If malydotc = 0 Then malydotc = Integer.MinValue
    End If
    If params.ContainsKey("noidungtc") Then
      noidungtc = params("noidungtc")
      If IsNullOrEmpty(noidungtc) Then noidungtc = ""
    End If

    ' A live frmAct is reused. Otherwise a form is created off-screen and run through its Load and
    ' Shown handlers by direct calls, because it is never displayed. frmAct is ByVal, so
    ' reassigning it has no effect for the caller.
    Dim frm As frmThuChi = frmAct
    Dim flgLoad As Boolean = False
    If frm Is Nothing OrElse frm.IsDisposed Then
      Console.WriteLine("Create New frmThuChi.")
      frm = New frmThuChi(MaLoaiTCs.PhieuThu) With {
        .Location = New Point(-9999, -9999),
        .StartPosition = FormStartPosition.Manual,
        ._flgTuDong = True,
        ._flgIgnoreActive = True}
      frm.Icon = TaoIconTien()
      frmAct = frm
      flgLoad = True
    End If
    frm.Opacity = 0.01
    ' Permission checks are turned off and the receipt's creator is set to manv, for reused forms
    ' as well as new ones.
    frm._flgKhongKtQuyen = True
    frm._maNVLapPhieu = manv
    If flgLoad Then
      frm.frmThuChi_Load(Nothing, Nothing)
      frm.frmThuChi_Shown(Nothing, Nothing)
    End If
    ' A form in the middle of another operation is refused rather than interrupted.
    If frm.AccessFlag <> AccessFlags.Free Then
      msg = "FrmThuChi đang ở trạng thái bận, xin vui lòng thử lại sau."
      GoTo lbl_Exit
    End If

    frm._aiLamRef = ailam

    ' The patient must be loaded before ThemPhieu opens the receipt. ThemPhieu reports failure
    ' through msg.
    frm.NapBenhNhan(makcb)
    frm.ThemPhieu(False, msg)
    If Not IsNullOrEmpty(msg) Then GoTo lbl_Exit

    If mahinhthuctt <> Integer.MinValue Then frm.txtHtThToan.SelectedValue = mahinhthuctt
    If malydotc <> Integer.MinValue Then frm.txtLyDoTK.SelectedValue = malydotc
    frm.txtNoiDung.Text = noidungtc

    ' ThuTcChiPhi is called with False before any requested line is ticked.
    frm.ThuTcChiPhi(False, Nothing)

    Dim srcMathanhtoanct As New Dictionary(Of Long, DataRow)

    ' Only rows that ChkCoTheThaoTac accepts are indexed by mathanhtoanct. Dictionary.Add throws
    ' if two of them share an id.
    Dim dr As DataRow() = (From drr As DataRow In frm.SrcChiTiet.Rows
                           Where frm.ChkCoTheThaoTac(drr)).ToArray

    For Each drr As DataRow In dr
      srcMathanhtoanct.Add(CLng(drr("mathanhtoanct")), drr)
    Next

    Dim drCp As DataRow = Nothing
    Dim ct_notav As String = ""

    ' Validation failures jump to lbl_EndUpdate rather than lbl_Exit, so the grid flag is restored
    ' on every path.
    Dim flgIgnoreUpdateGrid As Boolean = frm.grgChiTiet.IgnoreSourceChanging
    If Not flgIgnoreUpdateGrid Then frm.grgChiTiet.IgnoreSourceChanging = True
    For Each row As DataRow In srcThuChi.Rows
      mathanhtoanct = CLng(row("mathanhtoanct"))
      If Not srcMathanhtoanct.TryGetValue(mathanhtoanct, drCp) Then
        msg = "Chi phí có mathanhtoanct = " & row("mathanhtoanct").ToString & " không tồn tại, đã bị xóa, không còn tiền để thu hoặc không thể thu tại thời điểm hiện tại."
        GoTo lbl_EndUpdate
      Else
        With drCp
          If Not frm.ChkCoTheThaoTac(drCp, ct_notav) Then
            msg = "Không thể chọn thu trên chi phí có mathanhtoan = " & drCp("mathanhtoanct").ToString & ". " & ct_notav
            GoTo lbl_EndUpdate
          End If
          ' A requested amount must equal the cost line's current amount exactly, with DBNull read
          ' as 0. With tienbn 50000, a request of 50000 ticks thubn, while 40000 fails. A zero
          ' patient share is allowed when iCpThuChiPhi0Dong is 0. It is also allowed when
          ' iCpThuChiPhi0Dong is 1, chkSauThanhToan is checked and dathubn is false.
          If Not IsDBNull(row("tienthubn")) Then
            If IsDBNull(drCp("tienbn"), 0) <> row("tienthubn") Then
              msg = "Tiền thu BN trên chi phí " & ClsThanhToan.GetTenChiPhi(drCp, False, False) & " [" & CDec(IsDBNull(drCp("tienbn"), 0)).ToString("N2") & "] khác với số tiền được chỉ định thu [" & CDec(IsDBNull(row("tienthubn"), 0)).ToString("N2") & "]"
              GoTo lbl_EndUpdate
            ElseIf IsDBNull(drCp("tienbn"), 0) <> 0 OrElse iCpThuChiPhi0Dong = 0 OrElse (iCpThuChiPhi0Dong = 1 AndAlso frm.chkSauThanhToan.Checked AndAlso Not CBool(drCp("dathubn"))) Then
              drCp("thubn") = True
              frm.CongTongTien(drCp)
            Else
              ' This branch sets msg without leaving the loop. Later rows are still ticked, and
              ' the non-empty msg blocks the save after lbl_EndUpdate.
              msg = "Không thể thu Tiền BN trên chi phí " & ClsThanhToan.GetTenChiPhi(drCp, False, False) & " với số tiền [" & CDec(IsDBNull(row("tienthubn"), 0)).ToString("N2") & "]"
            End If
          End If
          ' For the difference amount, a zero value is never collectable.
          If Not IsDBNull(row("tienthuch")) Then
            If IsDBNull(drCp("tiench"), 0) <> row("tienthuch") Then
              msg = "Tiền thu chênh trên chi phí " & ClsThanhToan.GetTenChiPhi(drCp, False, False) & " [" & CDec(IsDBNull(drCp("tiench"), 0)).ToString("N2") & "] khác với số tiền được chỉ định thu [" & CDec(IsDBNull(row("tienthuch"), 0)).ToString("N2") & "]"
              GoTo lbl_EndUpdate
            ElseIf IsDBNull(drCp("tiench"), 0) <> 0 Then
              drCp("thuch") = True
              frm.CongTongTien(drCp)
            Else
              msg = "Không thể thu Tiền chênh trên chi phí " & ClsThanhToan.GetTenChiPhi(drCp, False, False) & " với số tiền [" & CDec(IsDBNull(row("tienthuch"), 0)).ToString("N2") & "]"
            End If
          End If
          ' For the adjustment amount, a zero value is collectable only when cotiendc is true.
          If Not IsDBNull(row("tienthudc")) Then
            If IsDBNull(drCp("tiendc"), 0) <> row("tienthudc") Then
              msg = "Tiền thu điều chỉnh trên chi phí " & ClsThanhToan.GetTenChiPhi(drCp, False, False) & " [" & CDec(IsDBNull(drCp("tiendc"), 0)).ToString("N2") & "] khác với số tiền được chỉ định thu [" & CDec(IsDBNull(row("tienthudc"), 0)).ToString("N2") & "]"
              GoTo lbl_EndUpdate
            ElseIf IsDBNull(drCp("tiendc"), 0) <> 0 OrElse CBool(IsDBNull(drCp("cotiendc"), False)) Then
              drCp("thudc") = True
              frm.CongTongTien(drCp)
            Else
              msg = "Không thể thu Tiền điều chỉnh trên chi phí " & ClsThanhToan.GetTenChiPhi(drCp, False, False) & " với số tiền [" & CDec(IsDBNull(row("tienthudc"), 0)).ToString("N2") & "]"
            End If
          End If
        End With
      End If
    Next

    ' Ticks and totals are refreshed only when every row passed. A jump to lbl_EndUpdate skips
    ' these three calls.
    frm.UpdateChkState()
    frm.UpdateTongTien(True)
    frm.grgChiTiet.UpdateContent()
lbl_EndUpdate:
    If Not flgIgnoreUpdateGrid Then frm.grgChiTiet.IgnoreSourceChanging = False
    If Not IsNullOrEmpty(msg) Then GoTo lbl_Exit

    Dim flgSendToKTC As Boolean = False
    Dim lstMaCpNgoai As List(Of Integer) = Nothing
    ' On a failed save the form is set back to Free, so a later call is not refused as busy.
    ' lstMaCpNgoai becomes the caller's output list.
    If Not frm.LuuPhieu(msg, flgSendToKTC, lstMaCpNgoai) Then
      frm.SetAccessFlag(AccessFlags.Free)
    End If
    If Not IsNullOrEmpty(msg) Then GoTo lbl_Exit

    lstMaThuChiOut = lstMaCpNgoai

lbl_Exit:
    If flgLoad Then frm.Dispose()
    If chgWT Then SetCursor(Nothing)
  End Sub

  ''' <summary>
  ''' This overload passes no form, so each call builds a hidden frmThuChi and disposes it at exit.
  ''' </summary>
  Public Shared Sub ThuTienSV(ByVal params As Dictionary(Of String, Object),
                              ByRef msg As String,
                              ByRef lstMaThuChiOut As List(Of Integer))
    ThuTienSV(Nothing, params, msg, lstMaThuChiOut)
  End Sub


  ''' <summary>
  ''' Sets thubn to chon on every row that passes ChkCoTheThaoTac, using the same zero-amount rule
  ''' as ThuTienSV, and adds each row through CongTongTien. Passing update=False lets a caller run
  ''' several of these routines and refresh the check state and totals once. UpdateContent runs
  ''' either way.
  ''' </summary>
  Private Sub ThuTcTienBN(Optional chon As Boolean = True, Optional gr As GridGroup = Nothing, Optional update As Boolean = True)
    Dim flgIgnoreUpdateGrid As Boolean = grgChiTiet.IgnoreSourceChanging
    If Not flgIgnoreUpdateGrid Then grgChiTiet.IgnoreSourceChanging = True
    For Each dr As DataRow In If(gr IsNot Nothing, gr.TableRows, SrcChiTiet.Rows)
      If Not ChkCoTheThaoTac(dr) Then Continue For
      If IsDBNull(dr("tienbn"), 0) <> 0 OrElse iCpThuChiPhi0Dong = 0 OrElse (iCpThuChiPhi0Dong = 1 AndAlso chkSauThanhToan.Checked AndAlso Not CBool(dr("dathubn"))) Then
        dr("thubn") = chon
        CongTongTien(dr)
      End If
    Next
    If update Then UpdateChkState() : UpdateTongTien()
    grgChiTiet.UpdateContent()
    If Not flgIgnoreUpdateGrid Then grgChiTiet.IgnoreSourceChanging = False
  End Sub

  ''' <summary>
  ''' Only rows with a non-zero difference amount are changed.
  ''' </summary>
  Private Sub ThuTcTienCh(Optional chon As Boolean = True, Optional gr As GridGroup = Nothing, Optional update As Boolean = True)
    Dim flgIgnoreUpdateGrid As Boolean = grgChiTiet.IgnoreSourceChanging
    If Not flgIgnoreUpdateGrid Then grgChiTiet.IgnoreSourceChanging = True
    For Each dr As DataRow In If(gr IsNot Nothing, gr.TableRows, SrcChiTiet.Rows)
      If Not ChkCoTheThaoTac(dr) Then Continue For
      If IsDBNull(dr("tiench"), 0) <> 0 Then
        dr("thuch") = chon
        CongTongTien(dr)
      End If
    Next
    If update Then UpdateChkState() : UpdateTongTien()
    grgChiTiet.UpdateContent()
    If Not flgIgnoreUpdateGrid Then grgChiTiet.IgnoreSourceChanging = False
  End Sub

  ''' <summary>
  ''' A row is changed when its adjustment amount is non-zero or when cotiendc is true.
  ''' </summary>
  Private Sub ThuTcTienDC(Optional chon As Boolean = True, Optional gr As GridGroup = Nothing, Optional update As Boolean = True)
    Dim flgIgnoreUpdateGrid As Boolean = grgChiTiet.IgnoreSourceChanging
    If Not flgIgnoreUpdateGrid Then grgChiTiet.IgnoreSourceChanging = True
    For Each dr As DataRow In If(gr IsNot Nothing, gr.TableRows, SrcChiTiet.Rows)
      If Not ChkCoTheThaoTac(dr) Then Continue For
      If IsDBNull(dr("tiendc"), 0) <> 0 OrElse CBool(IsDBNull(dr("cotiendc"), False)) Then
        dr("thudc") = chon
        CongTongTien(dr)
      End If
    Next
    If update Then UpdateChkState() : UpdateTongTien()
    grgChiTiet.UpdateContent()
    If Not flgIgnoreUpdateGrid Then grgChiTiet.IgnoreSourceChanging = False
  End Sub

  ''' <summary>
  ''' Acts only when StInfo.DoiTuongBHYT is set and the row's maloaik is 1 or 3. A missing maloaik
  ''' is read as Integer.MinValue, so it never matches. Each of the three flags is set only when its
  ''' amount is non-zero, and a row with no non-zero amount is skipped without calling CongTongTien.
  ''' </summary>
  Private Sub ThuTcThuocBH(Optional chon As Boolean = True, Optional gr As GridGroup = Nothing, Optional update As Boolean = True)
    Dim flgIgnoreUpdateGrid As Boolean = grgChiTiet.IgnoreSourceChanging
    If Not flgIgnoreUpdateGrid Then grgChiTiet.IgnoreSourceChanging = True
    For Each dr As DataRow In If(gr IsNot Nothing, gr.TableRows, SrcChiTiet.Rows)
      If Not ChkCoTheThaoTac(dr) Then Continue For
      If StInfo.DoiTuongBHYT AndAlso (IsDBNull(dr("maloaik"), Integer.MinValue) = 1 OrElse IsDBNull(dr("maloaik"), Integer.MinValue) = 3) Then
        Dim flgThu As Boolean = False
        If IsDBNull(dr("tienbn"), 0) <> 0 Then dr("thubn") = chon : flgThu = True
        If IsDBNull(dr("tiench"), 0) <> 0 Then dr("thuch") = chon : flgThu = True
        If IsDBNull(dr("tiendc"), 0) <> 0 Then dr("thudc") = chon : flgThu = True
        If Not flgThu Then Continue For
        CongTongTien(dr)
      End If
    Next
    If update Then UpdateChkState() : UpdateTongTien()
    grgChiTiet.UpdateContent()
    If Not flgIgnoreUpdateGrid Then grgChiTiet.IgnoreSourceChanging = False
  End Sub


#End Region
End Class
