' Drives the treatment form's copy, payment-display and printing actions. Payment figures load in
' the background: BGNapThanhToan starts oBgNapThanhToan, whose DoWork fills oDtCP_ and oDtCPTam_
' and whose completion hands their first rows to HienThanhToan. For the order print button,
' PrePrintAll first applies the signature gate. It then either prints by configured templates
' itself and cancels the button's own run, or stores a template table in the button's Tag.
' DefaultObjectNeeded turns that table into print objects, and PrintParamNeeded supplies the keys.
' Every handler reads the shared payment id iMaThanhToan_, visit LrMaKcb and header row
' ucHC.LrBanGhi.
Imports LrHelperCore
Imports System.ComponentModel

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the copy dropdown before showing the modal dialog, which receives the visit,
    ''' department, treatment, the header row's reason and LrCoThe; only an OK result reloads the
    ''' orders, so copied entries appear in the list.
    ''' </summary>
    Private Sub btnSCThuThuat_Click(sender As Object, e As EventArgs) Handles btnSCThuThuat.Click
        btnSaoChep.HidePopup()
        Dim oFrm As New frmSaoChepThuThuat(LrMaKcb, iMaKk_, LrMaDieuTri, ucHC.LrBanGhi.Item("malydo"), ucHC.LrCoThe)
        If oFrm.ShowDialog(Me) = DialogResult.OK Then
            LayYLenh(True)
        End If
    End Sub
    ''' <summary>
    ''' ModifierKeys is compared with =, so only a single modifier matches and Ctrl+Shift does
    ''' nothing. Ctrl clears the display by passing Nothing rows and then reloads in the background.
    ''' Shift and Alt pass the label name with True or False to ThietLapThanhToan.
    ''' </summary>
    Private Sub lblCPTong_Click(sender As Object, e As EventArgs) Handles lblCPTong.Click, lblCPTong.DoubleClick
        If (ModifierKeys = Keys.Control) Then
            HienThanhToan(Nothing, Nothing)
            BGNapThanhToan(True)
        ElseIf (ModifierKeys = Keys.Shift) Then
            ThietLapThanhToan(sender.Name, True)
        ElseIf (ModifierKeys = Keys.Alt) Then
            ThietLapThanhToan(sender.Name, False)
        End If
    End Sub
    ''' <summary>
    ''' Only an admin holding exactly Ctrl can edit the minimum advance; the value is kept per
    ''' department through SetRegedit keyed by iMaKk_.
    ''' </summary>
    Private Sub lblCPPhaiNop_Click(sender As Object, e As EventArgs) Handles lblCPPhaiNop.Click, lblCPPhaiNop.DoubleClick
        If (ModifierKeys = Keys.Control AndAlso IsAdmin()) Then
            Dim oFrm As New frmNhapGiaTri("Thiết lập số tiền tạm ứng tối thiểu", NhapGiaTri.So,
                                      "Phải nộp:", iTamUngToiThieu_, Nothing, "ma,ten,chon", , , False, True,
                                      "ToDieuTriPhaiNop")
            If (oFrm.ShowDialog(Me) = DialogResult.OK) Then
                ' CInt rounds half to even, so 1500.5 becomes 1500 and 1501.5 becomes 1502; the
                ' registry is written only when the rounded value differs from the current one.
                If (iTamUngToiThieu_.Equals(CInt(oFrm.GiaTri)) = False) Then
                    iTamUngToiThieu_ = CInt(oFrm.GiaTri)
                    SetRegedit("TamUngToiThieu", iMaKk_, iTamUngToiThieu_)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and passes the same argument to both loaders; the provisional cost
    ''' estimate is loaded only when bTamTinhChiPhi_ is set.
    ''' </summary>
    Private Sub oBgNapThanhToan_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles oBgNapThanhToan.DoWork
        NapThanhToan(e.Argument)
        If (bTamTinhChiPhi_ = True) Then
            NapTamTinh(e.Argument)
        End If
    End Sub
    ''' <summary>
    ''' Uses only the first row of each table; a null or empty table yields Nothing for that side,
    ''' the same input the Ctrl-click reset passes to HienThanhToan.
    ''' </summary>
    Private Sub oBgNapThanhToan_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles oBgNapThanhToan.RunWorkerCompleted
        Dim oBanGhiCP As DataRow = Nothing
        Dim oBanGhiCPTam As DataRow = Nothing

        If (oDtCP_ IsNot Nothing AndAlso oDtCP_.Rows.Count <> 0) Then
            oBanGhiCP = oDtCP_.Rows(0)
        End If

        If (oDtCPTam_ IsNot Nothing AndAlso oDtCPTam_.Rows.Count <> 0) Then
            oBanGhiCPTam = oDtCPTam_.Rows(0)
        End If

        HienThanhToan(oBanGhiCP, oBanGhiCPTam)

    End Sub

    ''' <summary>
    ''' Offers the visit, examination, treatment, parent treatment and payment keys by name to the
    ''' prescription template.
    ''' </summary>
    Private Sub btnNVInDonThuoc_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles btnNVInDonThuoc.PrintParamNeeded
        e.Params.TrySetValue("makcb", LrMaKcb)
        e.Params.TrySetValue("makhambenh", LrMaKhamBenh)
        e.Params.TrySetValue("madieutri", LrMaDieuTri)
        e.Params.TrySetValue("madieutridn", iMaDieuTriDN_)
        e.Params.TrySetValue("mathanhtoan", iMaThanhToan_)
    End Sub

    Private Sub btnNVInChiDinh_Click(sender As Object, e As EventArgs) Handles btnNVInChiDinh.Click
        ' Only Ctrl plus a fixed-template button goes straight to InPhieuKham for the frmKeDichVu
        ' print with this visit and payment; a plain click is left to the button's own print flow.
        If (ModifierKeys = Keys.Control AndAlso btnNVInChiDinh.InMauCung) Then
            InPhieuKham("frmKeDichVu", "", Me, sender, -1, "makcb", LrMaKcb, "mathanhtoan", iMaThanhToan_, "idmauin", 0, "BN100", 0)
        End If
    End Sub

    ''' <summary>
    ''' Works in three stages: cancel when drug ordering is checked, enforce the signature rule,
    ''' then print either through the configured templates here or through the button's template
    ''' list.
    ''' </summary>
    Private Sub btnNVInChiDinh_PrePrintAll(sender As Object, e As PrePrintAllEventArgs) Handles btnNVInChiDinh.PrePrintAll
        If chkKeThuoc.Checked = True Then
            e.Cancel = True
        End If
        Dim oData As DataTable, sSql As String
        ' LenhNapKySo is a SQL template whose {mathanhtoan} placeholder takes the payment id; its
        ' daky column holds the signatures separated by ';'. The query runs even when the drug
        ' check has already cancelled.
        oData = duLieuLamViec_.LayBangDL(btnNVInChiDinh.LenhNapKySo.Replace("{mathanhtoan}", iMaThanhToan_))

        ' iCamInChiDinhKhiChuaKy above 0 requires a non-empty daky; at 2 the number of signatures
        ' must also equal the count the form template expects.
        If e.Cancel = False AndAlso iCamInChiDinhKhiChuaKy > 0 Then
            e.Cancel = IsNothing(oData) OrElse oData.Rows.Count = 0 OrElse oData.Rows(0)("daky").ToString().Length = 0
            If e.Cancel = False AndAlso iCamInChiDinhKhiChuaKy = 2 Then
                'Cam kich phai du chu ky
                'Lay so to chu ky cuoi
                With New XElement("Sql")
                    ' The query reads the expected signature count from the generic template
                    ' record (idphieugoc null) or from records derived from it for the service
                    ' items in this payment. Descending idphieugoc puts derived records ahead of
                    ' the generic one, whose null sorts last.
                    .Add(
                    <![CDATA[Set Dateformat dmy
Select Top 1 b1.sochuky
From kyso_mauphieu b1
Where (b1.idphieugoc Is Null And b1.idphieu=3)Or(b1.idphieugoc=3 And b1.idphieu=Any(
Select b1.idphieu From kyso_mahh b1 Inner Join thanhtoanct b2 On b1.mahh=b2.mahh And b2.ladichvu=1 Where b2.mathanhtoan={0}
))
Order By b1.idphieugoc Desc]]>.Value)

                    sSql = String.Format(.Value, iMaThanhToan_)
                End With
                Dim oData3 As DataTable = LayBangDL(sSql)
                ' A null sochuky becomes -1, which never equals a split length of at least 1, so
                ' it always cancels; for example, daky "a;b" gives 2 parts and is cancelled when
                ' sochuky is 3.
                If IsNothing(oData3) OrElse oData3.Rows.Count = 0 OrElse
                    oData.Rows(0)("daky").ToString().Split(";"c).Length <> IsNullOrEmpty(oData3.Rows(0)("sochuky"), -1) Then
                    e.Cancel = True
                End If
            End If
            If e.Cancel Then
                ' In mode 2 the message adds that not all signatures are present.
                MsgBox("Phiếu chỉ định chưa ký" & If(iCamInChiDinhKhiChuaKy = 2, " đủ chữ ký", "") & ", không thể in chỉ định!",
                       MsgBoxStyle.Exclamation, "Thông báo")
            End If
        End If
        If e.Cancel Then
            Exit Sub
        End If

        '@2-----------------------------------------------------------------------------------------------
        Dim oData2 As DataTable, sSoPhieu As String = ""
        ' For a fixed-template button, unless the options dialog was chosen, the built-in print is
        ' cancelled and the templates are printed here; otherwise the template list is handed to
        ' the button.
        If btnNVInChiDinh.InMauCung AndAlso e.KeuIn <> KieuIns.MoTuyChon Then
            e.Cancel = True
            'chi dinh trong ngoai tru
            Dim iLoai As Integer
            ' The order type drives CreateBarcode: outpatient with the day-treatment box checked
            ' is 3, other outpatient is 1, and any other department is 2.
            If iKhoaDieuTri_ = KhoaDieuTri.NgoaiTru Then
                'ngoai tru tim Loai chi dinh tu CheckBox
                If ucHC.chkDTNT.Checked = True Then
                    iLoai = 3
                Else
                    iLoai = 1
                End If
            Else
                iLoai = 2
            End If
            ' Order sequence numbers are generated before any barcode or print call for this
            ' payment.
            SinhSoTTChiDinh(iMaThanhToan_)
            Dim sDangCls As String

            ' With iSudungQuyTrinhNBPMoi = 1, sample PelriMex come from GenerateSID using the keys
            ' makcb and mathanhtoans. Any other value uses CreateBarcode.
            If iSudungQuyTrinhNBPMoi = 1 Then
                Dim argsData = New Dictionary(Of String, Object)()
                argsData.Add("makcb", LrMaKcb)
                argsData.Add("mathanhtoans", iMaThanhToan_)

                clsSpecimensHelper.GenerateSID(argsData)
            Else
                CreateBarcode(iMaThanhToan_, iLoai, sSoPhieu)
            End If

            ' Service routing runs only when iPhanLuongCD is 1.
            If iPhanLuongCD = 1 Then
                '--------------------phan bo xu ly
                PhanLuongDV(iMaThanhToan_, 0)
                '--------------------
            End If

            sDangCls = "frmKeDichVu"

            ' The frmKeDichVu templates read here are passed to every Print1List call below.
            oData2 = duLieuLamViec_.LayBangTheoTen("dmformcreate", , "noisudung = '" & sDangCls & "'")
            ' Starts as Nothing; the preview at the end runs only if it is no longer Nothing after
            ' the Print1List calls.
            Dim cls As clsPrint = Nothing

            ' Signature info comes from the first daky value, or from an empty string when the
            ' query returned no rows or no daky column.
            If Not IsNothing(oData) AndAlso oData.Rows.Count > 0 AndAlso Not IsNothing(oData.Columns("daky")) Then
                ListCK = AddSignInfo(oData.Rows(0).Item("daky").ToString())
            Else
                ListCK = AddSignInfo("")
            End If
            ' With split printing on, a BHYT visit, or any visit when that flag is off, makes two
            ' passes: bn100 = 1 with " BN100" and True, then bn100 = 0 with " TT" and False. A
            ' non-BHYT visit with the flag on makes one unfiltered pass labelled " BN100".
            If bPhieuChiDinhInTachBN100_ Then
                If IsBHYT(LrMaKcb) OrElse bVienPhiInChiDinhVaoPhieuNgoaiBHYT_ = False Then
                    Dim oDt100 As DataTable = duLieuLamViec_.StoredToDatatable("getcauhinhincls", Nothing, "mathanhtoan", SqlDbType.Int, iMaThanhToan_, "bn100", SqlDbType.Int, 1)
                    ' Keeps distinct template ids, so rows with idmauin 5, 5 and 7 give two rows
                    ' and each template prints once.
                    Dim oDt100_2 As DataTable = oDt100.DefaultView.ToTable(True, "idmauin")
                    ' Barcodes are made only when enabled and the pass has rows, using the same
                    ' method switch as above, before that pass prints.
                    If bSinhBarcodeKhiInPhieu_ AndAlso oDt100.Rows.Count > 0 Then
                        If iSudungQuyTrinhNBPMoi = 1 Then
                            Dim argsData = New Dictionary(Of String, Object)()
                            argsData.Add("makcb", LrMaKcb)
                            argsData.Add("mathanhtoans", iMaThanhToan_)

                            clsSpecimensHelper.GenerateSID(argsData)
                        Else
                            CreateBarcode(iMaThanhToan_, GetDangDT(LrMaKcb))
                        End If

                    End If
                    Print1List(oDt100_2, cls, sender, oData2, " BN100", True, LrMaKcb, iMaThanhToan_, btnNVInChiDinh.chkInLuon.Checked)

                    ' Second pass over items that are not flagged bn100.
                    oDt100 = duLieuLamViec_.StoredToDatatable("getcauhinhincls", Nothing, "mathanhtoan", SqlDbType.Int, iMaThanhToan_, "bn100", SqlDbType.Int, 0)

                    oDt100_2 = oDt100.DefaultView.ToTable(True, "idmauin")
                    If bSinhBarcodeKhiInPhieu_ AndAlso oDt100.Rows.Count > 0 Then
                        If iSudungQuyTrinhNBPMoi = 1 Then
                            Dim argsData = New Dictionary(Of String, Object)()
                            argsData.Add("makcb", LrMaKcb)
                            argsData.Add("mathanhtoans", iMaThanhToan_)

                            clsSpecimensHelper.GenerateSID(argsData)
                        Else
                            CreateBarcode(iMaThanhToan_, GetDangDT(LrMaKcb))
                        End If
                    End If
                    Print1List(oDt100_2, cls, sender, oData2, " TT", False, LrMaKcb, iMaThanhToan_, btnNVInChiDinh.chkInLuon.Checked)
                Else
                    Dim oDt100 As DataTable = duLieuLamViec_.StoredToDatatable("getcauhinhincls", Nothing, "mathanhtoan", SqlDbType.Int, iMaThanhToan_)

                    Dim oDt100_2 As DataTable = oDt100.DefaultView.ToTable(True, "idmauin")
                    If bSinhBarcodeKhiInPhieu_ AndAlso oDt100.Rows.Count > 0 Then
                        If iSudungQuyTrinhNBPMoi = 1 Then
                            Dim argsData = New Dictionary(Of String, Object)()
                            argsData.Add("makcb", LrMaKcb)
                            argsData.Add("mathanhtoans", iMaThanhToan_)

                            clsSpecimensHelper.GenerateSID(argsData)
                        Else
                            CreateBarcode(iMaThanhToan_, GetDangDT(LrMaKcb))
                        End If
                    End If
                    Print1List(oDt100_2, cls, sender, oData2, " BN100", True, LrMaKcb, iMaThanhToan_, btnNVInChiDinh.chkInLuon.Checked)
                End If
            Else
                ' Without split printing, one pass over all items with an empty label and False.
                Dim oDt100 As DataTable = duLieuLamViec_.StoredToDatatable("getcauhinhincls", Nothing, "mathanhtoan", SqlDbType.Int, iMaThanhToan_)
                Dim oDt100_2 As DataTable = oDt100.DefaultView.ToTable(True, "idmauin")
                If bSinhBarcodeKhiInPhieu_ AndAlso oDt100.Rows.Count > 0 Then
                    If iSudungQuyTrinhNBPMoi = 1 Then
                        Dim argsData = New Dictionary(Of String, Object)()
                        argsData.Add("makcb", LrMaKcb)
                        argsData.Add("mathanhtoans", iMaThanhToan_)

                        clsSpecimensHelper.GenerateSID(argsData)
                    Else
                        CreateBarcode(iMaThanhToan_, GetDangDT(LrMaKcb))
                    End If
                End If

                Print1List(oDt100_2, cls, sender, oData2, "", False, LrMaKcb, iMaThanhToan_, btnNVInChiDinh.chkInLuon.Checked)
            End If

            ' When not printing immediately, everything collected is shown together in a preview
            ' carrying the advance-payment message.
            If btnNVInChiDinh.chkInLuon.Checked = False AndAlso Not IsNothing(cls) Then
                cls.Msg = DaTamUng()
                ShowReportMulti(cls)
            End If
        Else
            ' The non-template path asks the stored procedure for the other templates for this
            ' payment and patient type. sSoPhieu is passed in and later tested; a missing table or
            ' a non-empty sSoPhieu cancels and shows notice 51050 with it and the button's key.
            oData2 = duLieuLamViec_.StoredToDatatable("sp_getdsmauinkhacnt", sSoPhieu, "mathanhtoan", SqlDbType.BigInt, iMaThanhToan_, "madoituong", SqlDbType.BigInt, ucHC.LrMaDoiTuong)
            If oData2 Is Nothing OrElse sSoPhieu <> "" Then
                e.Cancel = True
                ThongBao.Hien(51050, sSoPhieu, btnNVInChiDinh.KeyMauIn)
            Else
                ' The table is kept in Tag for DefaultObjectNeeded.
                btnNVInChiDinh.Tag = oData2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns each row of the table left in Tag into a PrintObject from its id and loai; late
    ''' binding through Object. Nothing is added when Tag is empty.
    ''' </summary>
    Private Sub btnNVInChiDinh_DefaultObjectNeeded(sender As Object, ByRef e As DefaultObjectNeededEventArgs) Handles btnNVInChiDinh.DefaultObjectNeeded
        If sender.Tag IsNot Nothing Then
            For Each oRow As Object In sender.Tag.Rows
                e.ObjectList.Add(New PrintObject(oRow("id"), oRow("loai")))
            Next
        End If
    End Sub

    Private Sub btnNVInChiDinh_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles btnNVInChiDinh.PrintParamNeeded
        Dim oRow As DataRow, iMakk As Integer

        '@1
        If ",01939,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
            ' With service ordering checked, each service's attached form template opens in its
            ' own window unless a record for this visit and payment already exists.
            If chkKeDichVu.Checked Then
                Dim sSql As String = "Select b1.mauphieu,(Select tenmauphieu From dmmaugiaytokemtheo s1(Nolock) Where s1.mauphieu=b1.mauphieu)tenmauphieu From dmdichvu b1(Nolock) Inner Join thanhtoanct b2(Nolock) On b2.mathanhtoan=" & iMaThanhToan_ & " And b2.ladichvu=1 And b1.mahh=b2.mahh And IsNull(b1.mauphieu,N'')<>N''"
                Dim oData2 As DataTable = LayBangDL(sSql), dt As DataTable, frm As Form
                If IsNothing(oData2) = False AndAlso oData2.Rows.Count > 0 Then
                    For Each oRow2 As DataRow In oData2.Rows
                        ' An existence probe with quotes doubled; a Nothing result skips the form
                        ' just as an existing record does.
                        dt = LayBangDL("Select Top 1 1 From gtkt_danhsachphieutheobn where mauphieu=N'" & oRow2("mauphieu").ToString().Replace("'", "''") & "' and makcb=N'" & Replace(LrMaKcb, "'", "''") & "' And dieukienloc=N'mathanhtoan|" & iMaThanhToan_ & "'")
                        If IsNothing(dt) = False AndAlso dt.Rows.Count = 0 Then
                            frm = Nothing

                            Dim wMe = New WGiayToKemTheo _
                            With {
                                .mauphieu = oRow2("mauphieu").ToString(),
                                .sMakcbIn = LrMaKcb,
                                .sDieuKienLoc = "mathanhtoan|" & iMaThanhToan_
                            }
                            If wMe IsNot Nothing Then
                                ' The converted form is titled with the template name and named
                                ' "frm" plus the template code before opening.
                                frm = wMe.WBaseToObject(frm)
                                frm.Text = oRow2("tenmauphieu").ToString()
                                frm.Name = "frm" & wMe.mauphieu
                                OpenNewForm(frm)
                            End If
                        End If
                    Next
                End If
            End If
        End If
        '@1-------------------------------------------------

        '@2
        Dim oDtIncls As DataTable = duLieuLamViec_.StoredToDatatable("getcauhinhincls", Nothing, "mathanhtoan", SqlDbType.Int, iMaThanhToan_),
        oDtIncls_2 As DataTable = oDtIncls.DefaultView.ToTable(True, "idmauin")
        ' The same barcode step as in PrePrintAll, so parameters requested by any print path have
        ' barcodes when enabled.
        If bSinhBarcodeKhiInPhieu_ AndAlso oDtIncls.Rows.Count > 0 Then
            If iSudungQuyTrinhNBPMoi = 1 Then
                Dim argsData = New Dictionary(Of String, Object)()
                argsData.Add("makcb", LrMaKcb)
                argsData.Add("mathanhtoans", iMaThanhToan_)

                clsSpecimensHelper.GenerateSID(argsData)
            Else
                CreateBarcode(iMaThanhToan_, GetDangDT(LrMaKcb))
            End If
        End If
        '@2------------------------------
        If bPhongMo_ AndAlso cboPhauThuat.SelectedItem IsNot Nothing Then
            oRow = cboPhauThuat.SelectedItem
            iMakk = oRow("makkm")
        Else
            oRow = ucHC.LrBanGhi
            iMakk = oRow("makk")
        End If

        e.Params.TrySetValue("makcb", LrMaKcb)
        e.Params.TrySetValue("madieutri", LrMaDieuTri)
        e.Params.TrySetValue("madieutridn", iMaDieuTriDN_)
        e.Params.TrySetValue("mathanhtoan", iMaThanhToan_)
        ' The order line is the current grid row; with none selected mathanhtoanct is sent as 0.
        oRow = GetCurrentRow(dgvYLenh)
        Dim iMaThanhToancT As Integer = 0
        If (IsNothing(oRow) = False) Then
            iMaThanhToancT = ValNothing(oRow("mathanhtoanct"))
        End If

        e.Params.TrySetValue("mathanhtoanct", iMaThanhToancT)

        ' manhaplieu reuses the payment id.
        e.Params.TrySetValue("manhaplieu", iMaThanhToan_)
        e.Params.TrySetValue("msg", DaTamUng())
        e.Params.TrySetValue("makk", iMakk)
    End Sub

    Private Sub btnInTDT_PopupOpening(sender As Object, e As CancelEventArgs) Handles btnInTDT.PopupOpening
        ' Settings load into the sheet control as the popup opens; the selection is applied once
        ' it is open.
        ucTDT.NapThietLap(btnInTDT)
    End Sub
    Private Sub btnInTDT_PopupOpened(sender As Object, e As EventArgs) Handles btnInTDT.PopupOpened
        ucTDT.Chon()
    End Sub
    Private Sub btnInTDT_Click(sender As Object, e As EventArgs) Handles btnInTDT.Click
        Dim oRow As DataRow = ucHC.LrBanGhi
        ' Prints using the header row's department, visit and ma, the typed record number and the
        ' selected sheet number.
        ucTDT.InTDT(sender, oRow("makk"), oRow("makcb"), ucHC.txtSoBA.Text, oRow("ma"), cboSoPhieu.SelectedValue)
    End Sub

    Private Sub btnInTDDT_PopupOpening(sender As Object, e As CancelEventArgs) Handles btnInTDDT.PopupOpening
        ' Uses the same department choice as the order print, with LrCoThe sent as 1 or 0.
        Dim oRow As DataRow, iMaKk As Integer
        If bPhongMo_ AndAlso cboPhauThuat.SelectedItem IsNot Nothing Then
            oRow = cboPhauThuat.SelectedItem
            iMaKk = oRow("makkm")
        Else
            oRow = ucHC.LrBanGhi
            iMaKk = oRow("makk")
        End If
        ucTDDT.NapThietLap(btnInTDDT, , If(ucHC.LrCoThe, 1, 0), iMaKk)
    End Sub
    Private Sub btnInTDDT_PopupOpened(sender As Object, e As EventArgs) Handles btnInTDDT.PopupOpened
        ucTDDT.Chon()
    End Sub
    ''' <summary>
    ''' For a selected surgery, the keys and department come from that row. Otherwise ma fills
    ''' either the examination or the treatment key by khoa, and the other becomes 0: a NgoaiTru row
    ''' gives iMakhambenh 0 and iMaDieuTri = ma.
    ''' </summary>
    Private Sub btnInTDDT_PreProcessing(sender As Object, e As EventArgs) Handles btnInTDDT.PreProcessing
        Dim oRow As DataRow, iMakhambenh As Long, iMaDieuTri As Long, iMaKk As Integer, sTenKk As String
        If bPhongMo_ AndAlso cboPhauThuat.SelectedItem IsNot Nothing Then
            oRow = cboPhauThuat.SelectedItem
            iMakhambenh = ValNothing(oRow("makhambenh"))
            iMaDieuTri = ValNothing(oRow("madieutri"))
            iMaKk = oRow("makkm")
            sTenKk = oRow("tenkkm").ToString()
        Else
            oRow = ucHC.LrBanGhi
            iMakhambenh = If(oRow("khoa") = KhoaDieuTri.KhamBenh, ValNothing(oRow("ma")), Nothing)
            iMaDieuTri = If(oRow("khoa") = KhoaDieuTri.NgoaiTru, ValNothing(oRow("ma")), Nothing)
            iMaKk = oRow("makk")
            sTenKk = oRow("tenkk").ToString()
        End If
        ucTDDT.NapThamSo(sender, iMaKk, sTenKk, LrMaKcb, iMakhambenh, iMaDieuTri, LrNoiTru, If(chkKeDichVu.Checked, 1, 0), If(ucHC.LrCoThe, 1, 0), Nothing)
    End Sub

    ''' <summary>
    ''' Printing costs needs both add and view rights on cashiering; missing either one cancels the
    ''' print.
    ''' </summary>
    Private Sub btnPrint_PrePrintAll(sender As Object, e As PrePrintAllEventArgs) Handles btnInChiPhi.PrePrintAll
        If (CheckQuyen(LoaiQuyen.Chung, Quyens.CsThuTien, ChucNang.Them, , True) = False) OrElse
           (CheckQuyen(LoaiQuyen.Chung, Quyens.CsThuTien, ChucNang.Xem, , True) = False) Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The cost templates receive only the visit and payment keys.
    ''' </summary>
    Private Sub btnInChiPhi_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles btnInChiPhi.PrintParamNeeded
        e.Params.TrySetValue("makcb", LrMaKcb)
        e.Params.TrySetValue("mathanhtoan", iMaThanhToan_)
    End Sub
End Class
