' Event handlers of the surgery form that manage the post-operative diagnosis grid, the patient's
' set of diagram images, and copying earlier surgery records onto services that have none yet.
' Diagram images live in bAnhLD under keys "Anh0" to "Anh8". The scrollbar hsbAnh picks the slot
' shown in ptbLuocDo, and the image handlers act only while bThem_ or bSua_ is set. Copying takes
' two steps: opening the btnSaoChep popup loads candidate service lines and source surgeries, then
' btnThucHien creates a new surgery for each line the user matched with a source. Deleting a
' diagnosis reaches the database only when chkDaLam is checked.
Imports LrSystemCore.LrDataGridView_BusinessLogicLayer
Imports Microsoft.VisualBasic.CompilerServices
Imports LrSystemCore
Imports LrHelperCore
Imports System.Xml.Linq

Partial Public Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the current post-operative diagnosis, refusing to remove the last remaining row or a
    ''' main diagnosis; the wait cursor is restored on every path, including the early exit.
    ''' </summary>
    Private Sub ptbXoaCDSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ptbXoaCDSM.Click
        Me.Cursor = Cursors.WaitCursor
        If dgvCDSauMo.CurrentRow Is Nothing OrElse dgvCDSauMo.CurrentRow.DataBoundItem Is Nothing Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim mRow As DataRow = CType(dgvCDSauMo.CurrentRow.DataBoundItem, DataRowView).Row
        ' A Detached row is a new row still being typed in the grid, so it is discarded by
        ' cancelling the edit and clearing the detail add/edit flags rather than deleted.
        If mRow.RowState = DataRowState.Detached Then
            bThemCT_ = False
            bSuaCT_ = False
            dgvCDSauMo.CancelEdit()
        ElseIf oDtSM_.Select("", "", DataViewRowState.CurrentRows).Length = 1 Then
            ThongBao.Hien(52398, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        ElseIf ModHieuSys.ValBoolean(mRow("benhchinh")) AndAlso oDtSM_.Select("", "", DataViewRowState.CurrentRows).Length > 1 Then
            ThongBao.Hien(52080, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        ElseIf CheckQuyen(LoaiQuyen.ChucNang, "PhauThuatToTrinh", ChucNang.Xoa, "", True, "", "", True) Then
            ' The confirmation shows "code-name" of the diagnosis; any answer other than Cancel
            ' goes ahead.
            If ThongBao.HienLap(52364, iSoLanHoiKhiXoa_, mRow("mabenh").ToString & "-" & mRow("tenbenh").ToString) <> MsgBoxResult.Cancel Then
                ' With chkDaLam checked, the delete goes through spdelchandoan by machandoan, and
                ' the row is removed locally only when the procedure succeeds; otherwise sError is
                ' shown.
                If chkDaLam.Checked Then
                    Dim sError As String = ""
                    If duLieuLamViec_.StoredExec("spdelchandoan", sError, "machandoan", SqlDbType.Int, mRow("machandoan")) Then
                        mRow.Delete()
                        ' The audit text is built after Delete and before AcceptChanges, while the
                        ' row is still in the Deleted state; AcceptChanges then drops it from the
                        ' table so no pending change is left behind.
                        Dim sCT As String = ModHieuSys.LayDuLieuLuuVet(mRow, "chẩn đoán sau mổ", CType(0, DataRowState), "", True)
                        ModQuavoVia.LuuVetNguoiDung(DuLieuLV.KHAM, sCT, Me.Name, 0, "")
                        mRow.AcceptChanges()
                    Else
                        ThongBao.Hien(52365, sError)
                    End If
                Else
                    ' Without chkDaLam the row is only marked Deleted and stays in the table as a
                    ' pending change.
                    mRow.Delete()
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens the description catalogue modally and reloads descriptions through NapMoTa only when
    ''' it closes with OK.
    ''' </summary>
    Private Sub ptbMoTa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbMoTa.Click
        Dim mDialogResult As DialogResult = DialogResult.Cancel
        OpenNewFormWBase(New WDMPhauThuatMoTa, "", "", True, Me, mDialogResult, False)
        If mDialogResult = DialogResult.OK Then
            NapMoTa()
        End If
    End Sub
    ''' <summary>
    ''' Ctrl+click changes how many diagram slots the patient has, and a plain click loads an image
    ''' file into the slot selected by hsbAnh.
    ''' </summary>
    Private Sub btnChonLuocDo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChonLuocDo.Click
        Dim i As Integer
        If bThem_ = False AndAlso bSua_ = False Then Exit Sub

        If My.Computer.Keyboard.CtrlKeyDown Then
            ' The count offered by default is the current number of slots, hsbAnh.Maximum + 1.
            Dim mnAnhLuocDo As Integer = hsbAnh.Maximum + 1
            Dim mo As Object = InputBox("Mời khai báo số lượng ảnh lược đồ cần dùng cho bệnh nhân:", "Xác định ảnh lược đồ", mnAnhLuocDo, -1, -1, FMstyle.Numeric, False, Nothing, "", "", "Đồng ý", "Bỏ qua", Nothing, Nothing, False, "", False, True, 340, False)
            ' Non-numeric input falls back to the current count, and the value is then clamped to
            ' 1..9, so slot keys run from Anh0 to at most Anh8.
            If IsNumeric(mo) = False Then mo = mnAnhLuocDo
            If mo < 1 Then mo = 1
            If mo > 9 Then mo = 9
            hsbAnh.Maximum = CInt(mo) - 1
            hsbAnh.Minimum = 0
            hsbAnh.Value = 0
            ' Existing slot images are kept, and only missing keys are added as empty.
            For i = hsbAnh.Minimum To hsbAnh.Maximum
                If bAnhLD.ContainsKey("Anh" & i.ToString) = False Then
                    bAnhLD.Add("Anh" & i.ToString, Nothing)
                End If
            Next
            ' Removes slots beyond the new count: with Anh0..Anh4 and a new count of 3, the loop
            ' above adds nothing, Count stays 5, and this loop removes Anh3 and Anh4.
            For i = hsbAnh.Maximum + 1 To bAnhLD.Count - 1
                If bAnhLD.ContainsKey("Anh" & i.ToString) Then
                    bAnhLD.Remove("Anh" & i.ToString)
                End If
            Next
            ' The label shows the 1-based position, for example "1/3".
            lblAnh.Text = String.Format("{0}/{1}", hsbAnh.Value + 1, hsbAnh.Maximum + 1)
        Else
            Dim mdlg As OpenFileDialog = New OpenFileDialog
            mdlg.Filter = "Image Files (*.jpg; *.bmp; *.gif; *.tif; *.jpeg; *.png)|*.jpg;*.bmp;*.gif;*.tif;*.jpeg;*.png"
            If mdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim mAnhCu As System.Drawing.Image = ptbLuocDo.BackgroundImage
                ' Loading from a MemoryStream of the file's bytes means the Image does not keep
                ' the file itself open after loading.
                ptbLuocDo.BackgroundImage = System.Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(mdlg.FileName)))
                ' The old image is disposed only after the new one is assigned, so the picture box
                ' never shows a disposed image.
                If mAnhCu IsNot Nothing Then mAnhCu.Dispose()
                ' Tag keeps the source path of the shown image.
                ptbLuocDo.Tag = mdlg.FileName
                If IsNothing(ptbLuocDo.BackgroundImage) = False Then

                    ' The slot's bytes come from ImageToByteArray, and the key is created if the
                    ' slot was never set up.
                    If bAnhLD.ContainsKey("Anh" & hsbAnh.Value.ToString) Then
                        bAnhLD("Anh" & hsbAnh.Value.ToString) = ImageToByteArray(ptbLuocDo.BackgroundImage)
                    Else
                        bAnhLD.Add("Anh" & hsbAnh.Value.ToString, ImageToByteArray(ptbLuocDo.BackgroundImage))
                    End If

                Else

                    If bAnhLD.ContainsKey("Anh" & hsbAnh.Value.ToString) Then
                        bAnhLD("Anh" & hsbAnh.Value.ToString) = Nothing
                    Else
                        bAnhLD.Add("Anh" & hsbAnh.Value.ToString, Nothing)
                    End If

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The Ctrl+click slot sizing matches btnChonLuocDo_Click; a plain click opens
    ''' frmQuanLyAnhLuocDo on the current image and stores the result in the current slot.
    ''' </summary>
    Private Sub btnChinhSuaLuocDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChinhSuaLuocDo.Click
        If bThem_ = False AndAlso bSua_ = False Then Exit Sub
        If My.Computer.Keyboard.CtrlKeyDown Then
            Dim mnAnhLuocDo As Integer = hsbAnh.Maximum + 1
            Dim mo As Object = InputBox("Mời khai báo số lượng ảnh lược đồ cần dùng cho bệnh nhân:", "Xác định ảnh lược đồ", mnAnhLuocDo, -1, -1, FMstyle.Numeric, False, Nothing, "", "", "Đồng ý", "Bỏ qua", Nothing, Nothing, False, "", False, True, 340, False)
            If IsNumeric(mo) = False Then mo = mnAnhLuocDo
            If mo < 1 Then mo = 1
            If mo > 9 Then mo = 9
            hsbAnh.Maximum = CInt(mo) - 1
            hsbAnh.Minimum = 0
            hsbAnh.Value = 0
            For i As Integer = hsbAnh.Minimum To hsbAnh.Maximum
                If bAnhLD.ContainsKey("Anh" & i.ToString) = False Then
                    bAnhLD.Add("Anh" & i.ToString, Nothing)
                End If
            Next
            For i As Integer = hsbAnh.Maximum + 1 To bAnhLD.Count - 1
                If bAnhLD.ContainsKey("Anh" & i.ToString) Then
                    bAnhLD.Remove("Anh" & i.ToString)
                End If
            Next
            lblAnh.Text = String.Format("{0}/{1}", hsbAnh.Value + 1, hsbAnh.Maximum + 1)
        Else
            ' The current image is passed to the editor as a Bitmap; on OK, the returned Bitmap
            ' and file replace the picture and its Tag.
            Using mf As New frmQuanLyAnhLuocDo(CType(ptbLuocDo.BackgroundImage, Bitmap))
                If mf.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ptbLuocDo.BackgroundImage = mf.Bitmap
                    ptbLuocDo.Tag = mf.File
                    If IsNothing(ptbLuocDo.BackgroundImage) = False Then

                        If bAnhLD.ContainsKey("Anh" & hsbAnh.Value.ToString) Then
                            bAnhLD("Anh" & hsbAnh.Value.ToString) = ImageToByteArray(ptbLuocDo.BackgroundImage)
                        Else
                            bAnhLD.Add("Anh" & hsbAnh.Value.ToString, ImageToByteArray(ptbLuocDo.BackgroundImage))
                        End If

                    Else

                        ' When the editor returns no image, the slot is kept but emptied.
                        If bAnhLD.ContainsKey("Anh" & hsbAnh.Value.ToString) Then
                            bAnhLD("Anh" & hsbAnh.Value.ToString) = Nothing
                        Else
                            bAnhLD.Add("Anh" & hsbAnh.Value.ToString, Nothing)
                        End If

                    End If
                End If
            End Using
            ' Brings this form back to the front after the modal editor closes.
            Me.Activate()
        End If
    End Sub
    ''' <summary>
    ''' Clears the shown image and empties the current slot; unlike the load paths, a missing key is
    ''' not created.
    ''' </summary>
    Private Sub btnXoaLuocDo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnXoaLuocDo.Click
        If bThem_ = False AndAlso bSua_ = False Then Exit Sub
        ptbLuocDo.BackgroundImage = Nothing
        ptbLuocDo.Tag = ""
        If bAnhLD.ContainsKey("Anh" & hsbAnh.Value.ToString) Then
            bAnhLD("Anh" & hsbAnh.Value.ToString) = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reloads the copy popup each time it opens: a grid of this visit's service lines that have no
    ''' surgery record, and a list of existing surgeries to copy from.
    ''' </summary>
    Private Sub btnSaoChep_PopupOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaoChep.PopupOpened
        Dim oDT As DataSet
        ' Temp tables are dropped first so a leftover from an earlier run on the same connection
        ' cannot make Select Into fail, and sMaKcb_ has its quotes doubled. Only service lines
        ' with ladichvu=1 whose service type has matldv 8 or 9 count. The first result prefills
        ' each unrecorded line with the latest surgery of the same mahh by ngaybatdaumo, or -1 if
        ' there is none. The second result lists all of them as "sophieu - dd/MM/yyyy HH:mm -
        ' service".
        Dim mSql As XElement = <Sql>
                                   Set Dateformat dmy
                                   If Object_ID(N'tempdb..[#phauthuat]',N'Table') Is Not Null Drop Table [#phauthuat]
                                   If Object_ID(N'tempdb..[#thanhtoan]',N'Table') Is Not Null Drop Table [#thanhtoan]
                                   If Object_ID(N'tempdb..[#thanhtoanct]',N'Table') Is Not Null Drop Table [#thanhtoanct]
                                   Select b1.makhambenh,b1.madieutri,b1.mathanhtoan,b1.sophieu,b1.ngay,b1.ngaythyl
                                   Into [#thanhtoan]
                                   From thanhtoan b1(Nolock)
                                   Where b1.makcb=N'<%= Replace(sMaKcb_, "'", "''") %>'
                                   
                                   Select b1.makhambenh,b1.madieutri,b1.mathanhtoan,b1.sophieu,b1.ngay,b1.ngaythyl
                                   ,b2.mathanhtoanct,b2.mahh
                                   ,b3.tendichvu
                                   Into [#thanhtoanct]
                                   From [#thanhtoan] b1(Nolock)
                                   Inner Join thanhtoanct b2(Nolock) On b1.mathanhtoan=b2.mathanhtoan And b2.ladichvu=1
                                   Inner Join dmdichvu b3(Nolock) On b2.mahh=b3.mahh
                                   Inner Join dmloaidichvu b4(Nolock) On b3.maloaidichvu=b4.maloaidichvu And b4.matldv In(8,9)
                                   
                                   Select b2.maphauthuat,b2.mahh,b2.ngaybatdaumo,(b2.sophieu+N' - '+Format(b2.ngaybatdaumo,N'dd/MM/yyyy HH:mm')+N' - '+b3.tendichvu)tendichvu
                                   Into [#phauthuat]
                                   From [#thanhtoanct] b1(Nolock)
                                   Inner Join phauthuat b2(Nolock) On b1.mathanhtoanct=b2.mathanhtoanct
                                   Inner Join dmdichvu b3(Nolock) On b2.mahh=b3.mahh

                                   Select b1.*,IsNull((Select Top 1 s1.maphauthuat From [#phauthuat] s1 Where s1.mahh=b1.mahh Order By s1.ngaybatdaumo Desc),-1)maphauthuat
                                   From [#thanhtoanct] b1
                                   Where Not Exists(Select Top 1 1 From phauthuat s1(Nolock) Where s1.mathanhtoanct=b1.mathanhtoanct)
                                   Order By b1.ngay,b1.ngaythyl

                                   Select b1.* 
                                   From [#phauthuat] b1
                                   Order By b1.mahh,b1.ngaybatdaumo Desc
                                   If Object_ID(N'tempdb..[#phauthuat]',N'Table') Is Not Null Drop Table [#phauthuat]
                                   If Object_ID(N'tempdb..[#thanhtoan]',N'Table') Is Not Null Drop Table [#thanhtoan]
                                   If Object_ID(N'tempdb..[#thanhtoanct]',N'Table') Is Not Null Drop Table [#thanhtoanct]
                               </Sql>
        ' Tables(0) feeds the grid and Tables(1) feeds the source combo.
        oDT = LayDLServer(mSql.Value, modReport.DL.DuLieuLamViec, "")
        dtgDVSC.DataSource = oDT.Tables(0)

        ' A row with maphauthuat -1 and all other columns null is put first so the user can choose
        ' "no source".
        Dim mRow As DataRow = oDT.Tables(1).NewRow
        mRow("maphauthuat") = -1
        oDT.Tables(1).Rows.InsertAt(mRow, 0)
        cbogmaphauthuat.ValueMember = "maphauthuat"
        cbogmaphauthuat.DisplayMember = "tendichvu"
        cbogmaphauthuat.DataSource = oDT.Tables(1)

    End Sub
    ''' <summary>
    ''' Creates a new surgery for every popup line that has a source chosen, copying the source's
    ''' details and performers, then refreshes the list.
    ''' </summary>
    Private Sub btnThucHien_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThucHien.Click
        Dim oDtChuaLam As DataTable = dtgDVSC.DataSource
        If IsNothing(oDtChuaLam) Then
            Exit Sub
        End If
        ' Lines left at -1 are skipped; if none has a source, the user is warned and nothing runs.
        Dim oDr() As DataRow = oDtChuaLam.Select("maphauthuat<>-1")
        If oDr.Length = 0 Then
            MsgBox("Chưa có dịch vụ nào được xác định ""Sao theo"" để thực hiện!", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            Exit Sub
        End If
        Dim mMaPTPTTD As String = ""
        Dim oDrptpt As DataRow = Nothing
        Dim oDs2 As DataSet = Nothing
        For Each row As DataRow In oDr
            ' One batch loads the source surgery (Tables(0)) and its performers (Tables(1)); a
            ' source that is no longer found is skipped.
            oDs2 = LayDLServer("Select b1.* From phauthuat b1(Nolock) Where b1.maphauthuat=" & CLng(row("maphauthuat")).ToString & " Select b1.* From phauthuatthuchien b1(Nolock) Where b1.maphauthuat=" & CLng(row("maphauthuat")).ToString, modReport.DL.DuLieuLamViec, "")
            If IsNothing(oDs2) OrElse oDs2.Tables(0).Rows.Count = 0 Then
                Continue For
            End If
            oDrptpt = oDs2.Tables(0).Rows(0)

            ' Performers are joined as "manv|manhomthuchien|mathuchien|stt|tyle|makkc|maailam",
            ' with entries separated by ";". Empty makkc or maailam becomes NULL, performers
            ' without manv are left out, and stt numbers only those kept.
            Dim str_thuchien As String = ""
            Dim istt As Integer = 1
            For Each tdr As DataRow In oDs2.Tables(1).Rows
                If tdr("manv").ToString = "" Then
                Else
                    str_thuchien = str_thuchien & ";" & tdr("manv").ToString & "|"
                    str_thuchien = str_thuchien & tdr("manhomthuchien").ToString & "|"
                    str_thuchien = str_thuchien & tdr("mathuchien").ToString & "|"
                    str_thuchien = str_thuchien & istt & "|"
                    ' Dots are removed and the comma becomes a dot, so "12,5" gives "12.5" and
                    ' "1.234,5" gives "1234.5".
                    str_thuchien = str_thuchien & tdr("tyle").ToString.Replace(".", "").Replace(",", ".") & "|"
                    str_thuchien = str_thuchien & If(tdr("makkc").ToString = "", "NULL", tdr("makkc").ToString) & "|"
                    str_thuchien = str_thuchien & If(tdr("maailam").ToString = "", "NULL", tdr("maailam").ToString)
                    istt += 1
                End If
            Next
            ' Drops the leading ";" that the first entry added.
            If str_thuchien <> "" Then str_thuchien = str_thuchien.Substring(1)
            ' The new key comes from fSinhMa for phauthuat.maphauthuat with a six-zero pattern.
            Dim maphauthuat_ = fSinhMa("phauthuat", "maphauthuat", "", "", New String("0", 6), False, False, "", "")
            ' Visit, treatment, payment line and date come from the service line; department,
            ' room, service, methods, description and signer come from the source. The new sophieu
            ' is the source's first two characters followed by the new code. Start, end and finish
            ' times use today's date with the source's hour and minute, so a source that started
            ' at 08:30 gives today at 08:30.
            If PTChuyenMoKhiThemMoi(CType(sCT, Integer), sMaKcb_, maphauthuat_, oDrptpt("sophieu").ToString.Substring(0, 2) & maphauthuat_, CLng(ValNothing(row("makhambenh"))), CLng(ValNothing(row("madieutri"))), row("ngay"),
                        row("mathanhtoan"), row("mathanhtoanct"), CInt(oDrptpt("makk")), CInt(oDrptpt("makkm")), CInt(oDrptpt("maphong")), CInt(oDrptpt("mahh")),
                        CBool(oDrptpt("taikhoa")), row("ngay"), CDate(LrHelperCore.ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy ") & CDate(oDrptpt("ngaybatdaumo")).ToString("HH:mm")),
                        CDate(LrHelperCore.ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy ") & CDate(oDrptpt("ngayketthucmo")).ToString("HH:mm")),
                        CDate(LrHelperCore.ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy ") & CDate(oDrptpt("ngayketthucth")).ToString("HH:mm")),
                        ValNothing(oDrptpt("instrumentid")), ValNothing(oDrptpt("mahinhthucpt")), ValNothing(oDrptpt("maphanloai")), ValNothing(oDrptpt("maphuongphappt")),
                        ValNothing(oDrptpt("maphuongphaptd")), ValNothing(oDrptpt("tyle")), Nothing, str_thuchien, 0, IsDBNull(row("madieutri")), True,
                        mMaPTPTTD, oDrptpt("quarimex"), oDrptpt("mota").ToString, oDrptpt("hoichan").ToString, oDrptpt("ghichu"), ValNothing(oDrptpt("nguoiky"))) Then
                ' Only after a successful insert is ngayduyetmo set to the service line's date;
                ' Set Dateformat dmy makes the server read the dd/MM/yyyy text day-first.
                modReport.ThucThiSQL("Set Dateformat dmy Update b1 Set ngayduyetmo=N'" & CDate(row("ngay")).ToString("dd/MM/yyyy HH:mm") & "' From phauthuat b1 Where b1.maphauthuat=" & CLng(maphauthuat_).ToString, modReport.DL.DuLieuLamViec, "")
            End If
        Next
        ' The list is reloaded and the popup closed once, after all lines are processed.
        LayDanhSach()
        btnSaoChep.HidePopup()
    End Sub
    ''' <summary>
    ''' Limits the source combo to surgeries of the entered line's service; the maphauthuat=-1
    ''' condition keeps the blank row, whose mahh is null.
    ''' </summary>
    Private Sub dtgDVSC_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDVSC.RowEnter
        Dim oRow As DataRow = ModDongBoLuoi.GetCurrentRow(dtgDVSC, e.RowIndex)
        If IsNothing(oRow) = False Then
            cbogmaphauthuat.RowFilter = "maphauthuat=-1 Or mahh=" & oRow("mahh").ToString
        Else
            cbogmaphauthuat.RowFilter = "maphauthuat=-1"
        End If
    End Sub
    Private Sub btnThuPhong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThuPhong.Click
        ' Tag holds the panel state: 0 means expanded at 300 pixels and 1 means collapsed to width
        ' 0, and the icon swaps to match.
        If btnThuPhong.Tag = 0 Then
            btnThuPhong.Tag = 1
            btnThuPhong.Image = My.Resources.Resources.r7
            pnBN.Width = 0
        Else
            btnThuPhong.Tag = 0
            btnThuPhong.Image = My.Resources.Resources.r5
            pnBN.Width = 300
        End If
    End Sub

End Class
