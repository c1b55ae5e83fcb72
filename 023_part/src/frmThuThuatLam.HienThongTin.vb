' Fills the form's editing controls from one record row, or clears them when no row is given, and
' prepares a scrollbar-driven viewer for diagram images fetched through clsFileServer_.
' HienThongTin loads the image paths into tblAnhLD and their bytes into bAnhLD under keys "Anh0",
' "Anh1" and so on, then sets the range of hsbAnh. hsbAnh_ValueChanged later draws the entry whose
' key matches the scrollbar value, so it relies on HienThongTin having filled bAnhLD first.
' LayChanDoanPhauThuat joins the rows of oDtTM_ or oDtSM_ into one semicolon-separated text.
Option Explicit On
Imports LrSystemCore
Imports LrHelperCore
Imports LrSystemCore.ModApControl
Imports LrSystemCore.ModOnTapMacDinh
Imports System.IO
Imports LrSystemCore.ModHangDoi

Partial Public Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

#Region "#Bien module"

#End Region

#Region "Lra"
    ''' <summary>
    ''' Passing Nothing resets every field and table to an empty state; passing a row loads its
    ''' columns, its image list, its signing state and its related rows through NapThucHien and
    ''' NapChanDoan.
    ''' </summary>
    Private Sub HienThongTin(Optional oDr As DataRow = Nothing)


        If Not ((Not bDangNap_) AndAlso (Not bThem_)) Then Return
        If bSua_ Then
            Return
        End If

        Dim iMaHangHoa As Integer = 0
        If Not IsNothing(oDr) AndAlso IsNumeric(oDr("mahh")) Then
            iMaHangHoa = CInt(oDr("mahh"))
        End If


        If oDr Is Nothing Then

            txtMaHinhThucPT.LrGiaTri(False) = ""
            txtmaphanloai.LrGiaTri(False) = ""
            txtMaCalralixPhapPT.LrGiaTri(False) = ""
            txtMaCalralixPhapTD.LrGiaTri(False) = ""
            txtNgayBatDauMo.Text = ""
            txtNgayKetThucMo.Text = ""
            txtNgayKetThucTH.Text = ""
            cboKhongTinhPhuCap.SelectedValue = 0
            cboInstrumentID.SelectedValue = ""
            chkHoanTatMo.Checked = False
            txtDanLuu.Text = ""
            txtBac.Text = ""
            txtNgayRutDanLuu.Text = ""
            txtNgayCatChi.Text = ""
            txtNguoiKy.LrGiaTri(False) = ""
            txtMoTa.Text = ""
            txtQuariMex.Text = ""
            txtHoiChan.Text = ""
            txtGhiChu.Text = ""

            lblAiLam.Tag = ""


            btnHoanTat.Image = My.Resources.Ok
            btnHoanTat.Text = ModSongNguHieu._HOANTATMO_
            btnHoanTat.Tag = 0

            btnTraBenhNhan.Image = My.Resources.Ok
            btnTraBenhNhan.Text = ModSongNguHieu._TRABENHNHAN_
            btnTraBenhNhan.Tag = 0


            bAnhLD = New Dictionary(Of String, Byte())


            ' The (1=0) condition returns no rows but still gives the table its columns, so
            ' tblAnhLD has a schema and a row count of zero.
            tblAnhLD = ModConnectData.duLieuLamViec_.LayBangDL("Select * From duongdanluocdo b1 Where (1=0)", "", False)

            ptbLuocDo.BackgroundImage = Nothing
            ptbLuocDo.Tag = ""

            ModWKySo.KySoTrangThai(ptbKySo, "")


            ' Only rows with bold = 1 are kept. CopyToDataTable throws on an empty array, which is
            ' why the empty case clears the table instead.
            If Not IsNothing(oDtTH_) Then
                Dim aKq() As DataRow = oDtTH_.Select("bold = 1")
                If aKq.Length <> 0 Then
                    oDtTH_ = aKq.CopyToDataTable
                Else
                    oDtTH_.Clear()
                End If
                oDtTH_.Columns("bold").DefaultValue = False
                oDtTH_.Columns("sapxep").DefaultValue = 0
                oDtTH_.Columns("tyle").DefaultValue = 100

                ' The view shows only rows whose bold is 0. The kept bold = 1 rows stay in the
                ' table but are hidden in the grid, while new rows default to bold False and
                ' appear.
                oDtTH_.DefaultView.RowFilter = "bold = 0"

                oGridGrouper.DataSource = oDtTH_
            End If


            If Not IsNothing(oDtTM_) Then
                oDtTM_.Clear()
            End If
            If Not IsNothing(oDtSM_) Then
                oDtSM_.Clear()
            End If
        Else


            txtMaHinhThucPT.LrGiaTri(False) = oDr("mahinhthucpt").ToString
            txtmaphanloai.LrGiaTri(False) = oDr("maphanloai").ToString
            txtMaCalralixPhapPT.LrGiaTri(False) = oDr("maphuongphappt").ToString
            txtMaCalralixPhapTD.LrGiaTri(False) = oDr("maphuongphaptd").ToString
            txtNgayBatDauMo.Value = ValDate(oDr("ngaybatdaumo"))
            txtNgayKetThucMo.Value = ValDate(oDr("ngayketthucmo"))
            txtNgayKetThucTH.Value = ValDate(oDr("ngayketthucth"))
            cboKhongTinhPhuCap.SelectedValue = oDr("khongtinhphucap")
            cboInstrumentID.SelectedValue = oDr("InstrumentID").ToString
            chkHoanTatMo.Checked = ValBoolean(oDr("hoantatmo"))

            txtDanLuu.Text = oDr("danluu").ToString.Trim
            txtBac.Text = oDr("bac").ToString.Trim


            txtNgayRutDanLuu.Value = ValDate(oDr("ngayrutdanluu"))
            txtNgayCatChi.Value = ValDate(oDr("ngaycatchi"))
            txtNguoiKy.LrDieuKienLoc = ""
            txtNguoiKy.LrGiaTri(False) = oDr("nguoiky").ToString
            txtMoTa.Text = oDr("mota").ToString.Trim
            txtQuariMex.Text = oDr("quarimex").ToString.Trim
            txtHoiChan.Text = oDr("hoichan").ToString.Trim
            txtGhiChu.Text = oDr("ghichu").ToString.Trim

            lblAiLam.Tag = oDr("ailam").ToString


            If ValBoolean(oDr("hoantatmo")) Then
                btnHoanTat.Image = My.Resources.Huy
                btnHoanTat.Text = ModSongNguHieu._HUYHOANTAT_
                btnHoanTat.Tag = 1
            Else
                btnHoanTat.Image = My.Resources.Ok
                btnHoanTat.Text = ModSongNguHieu._HOANTATMO_
                btnHoanTat.Tag = 0
            End If


            If ValBoolean(oDr("datra")) Then
                btnTraBenhNhan.Image = My.Resources.Huy
                btnTraBenhNhan.Text = ModSongNguHieu._HUYTRABENHNHAN_
                btnTraBenhNhan.Tag = 1
            Else
                btnTraBenhNhan.Image = My.Resources.Ok
                btnTraBenhNhan.Text = ModSongNguHieu._TRABENHNHAN_
                btnTraBenhNhan.Tag = 0
            End If

            ' The maphauthuat value is joined straight into the SQL text without quotes.
            tblAnhLD = ModConnectData.duLieuLamViec_.LayBangDL("Select * From duongdanluocdo b1 Where b1.maphauthuat=" & oDr("maphauthuat"), "", False)

            ' When no path rows exist, a row with id 0 is built from this record's own
            ' duongdanluocdo, so the viewer always has at least one slot, even if that path is
            ' empty.
            If tblAnhLD.Rows.Count = 0 Then
                Dim oDao As DataRow = tblAnhLD.NewRow
                oDao("id") = 0
                oDao("maphauthuat") = oDr("maphauthuat")
                oDao("duongdanluocdo") = oDr("duongdanluocdo")
                tblAnhLD.Rows.Add(oDao)
            End If


            If oDr("duongdanluocdo").ToString = "" Then
                ptbLuocDo.BackgroundImage = Nothing
            Else
                Dim data As Byte() = (clsFileServer_.GetFile(oDr("duongdanluocdo").ToString, 0, -1))
                If data IsNot Nothing Then
                    ' The bytes are copied into a new Bitmap before the stream is disposed. An
                    ' image made by Image.FromStream needs its stream to stay open, and the copy
                    ' does not.
                    Using stream As New System.IO.MemoryStream(data, 0, data.Length)
                        stream.Write(data, 0, data.Length)
                        stream.Position = 0
                        Using img As System.Drawing.Image = System.Drawing.Image.FromStream(stream)
                            ptbLuocDo.BackgroundImage = New System.Drawing.Bitmap(img)
                        End Using
                    End Using
                End If
            End If

            ' Keys follow row order, so the row at index i is stored as "Anh" & i, matching the
            ' scrollbar value used in hsbAnh_ValueChanged.
            bAnhLD = New Dictionary(Of String, Byte())
            For i As Integer = 0 To tblAnhLD.Rows.Count - 1
                bAnhLD.Add("Anh" & i.ToString, clsFileServer_.GetFile(tblAnhLD.Rows(i).Item("duongdanluocdo").ToString, 0, -1))
            Next

            ModWKySo.KySoTrangThai(ptbKySo, oDr("daky").ToString)

            NapThucHien(CLng(oDr("maphauthuat")))

            NapChanDoan(CLng(oDr("maphauthuat")))
        End If

        ' For example, three path rows give Maximum 2 and the label "1/3". Setting Value to 0
        ' raises ValueChanged only if the value changes, which is why the first image is also
        ' drawn directly above.
        hsbAnh.Maximum = tblAnhLD.Rows.Count - 1
        hsbAnh.Minimum = 0
        hsbAnh.Value = 0
        lblAnh.Text = String.Format("{0}/{1}", hsbAnh.Value + 1, hsbAnh.Maximum + 1)

        ptbKySo.Visible = chkDaLam.Checked

        ' Chooses between two state codes passed to NutBam, depending on chkChuaLam.
        If chkChuaLam.Checked Then
            NutBam("11020103")
        Else
            NutBam("10121113")
        End If


        If cboMau.Visible Then
            ' Single quotes in sMaKcb_ are doubled so that the value stays inside the N'...'
            ' literal.
            tblMauInBA = ModConnectData.duLieuLamViec_.LayBangDL("Select * From thongtinmauinbenhan Where makcb=N'" & Replace(sMaKcb_, "'", "''") & "'", "", False)

            Dim oDRTable() As DataRow = Nothing
            If Not IsNothing(tblMauInBA) Then
                oDRTable = tblMauInBA.Select("keymauin='InToTrinhPhauThuat_" & CStr(iMaPhauThuat_) & "'")
            End If

            If Not IsNothing(oDRTable) AndAlso oDRTable.Length > 0 Then
                ' The value is built as "InToTrinhPhauThuat-{maloaimauin}-{idmauin}". For example,
                ' maloaimauin 3 and idmauin 15 give "InToTrinhPhauThuat-3-15". Only the first
                ' matching row is used.
                cboMau.SelectedValue = String.Format("InToTrinhPhauThuat-{0}-{1}", oDRTable(0)("maloaimauin").ToString, oDRTable(0)("idmauin").ToString)
            Else
                cboMau.SelectedValue = ""

            End If
        End If

    End Sub

    ''' <summary>
    ''' The picture is cleared first, so an index with no entry or with null bytes leaves the box
    ''' empty.
    ''' </summary>
    Private Sub hsbAnh_ValueChanged(sender As Object, e As EventArgs) Handles hsbAnh.ValueChanged

        ptbLuocDo.BackgroundImage = Nothing

        ' Indexes outside 0 to bAnhLD.Count - 1 stop before the dictionary lookup, which also
        ' leaves the label unchanged.
        If hsbAnh.Value < 0 OrElse Not (hsbAnh.Value < bAnhLD.Count) Then Return

        If bAnhLD.ContainsKey("Anh" & CStr(hsbAnh.Value)) Then
            Dim data As Byte() = (bAnhLD("Anh" & CStr(hsbAnh.Value)))
            If data IsNot Nothing Then
                Using stream As New System.IO.MemoryStream(data, 0, data.Length)
                    stream.Write(data, 0, data.Length)
                    stream.Position = 0
                    Using img As System.Drawing.Image = System.Drawing.Image.FromStream(stream)
                        ptbLuocDo.BackgroundImage = New System.Drawing.Bitmap(img)
                    End Using
                End Using
            End If
        End If

        lblAnh.Text = String.Format("{0}/{1}", hsbAnh.Value + 1, hsbAnh.Maximum + 1)
    End Sub

    ''' <summary>
    ''' bTruocMo selects oDtTM_ when True and oDtSM_ when False. Returns Nothing when the chosen
    ''' table has no usable rows.
    ''' </summary>
    Private Function LayChanDoanPhauThuat(bTruocMo As Boolean) As String

        Dim sKq As String = ""
        Dim sDau As String = ";"
        Dim oTblCD_ As DataTable

        If bTruocMo Then
            oTblCD_ = oDtTM_.Copy()
        Else
            oTblCD_ = oDtSM_.Copy()
        End If

        ' AcceptChanges on the copy drops rows marked Deleted, since reading their fields would
        ' throw. The original table's row states are left as they were.
        oTblCD_.AcceptChanges()
        For Each dr As DataRow In oTblCD_.Rows
            ' Each entry is prefixed with ";". For example, rows (A01, X) and (B02, Y) build ";A01
            ' - X;B02 - Y".
            sKq = sKq & sDau & dr("mabenh").ToString & " - " & dr("tenbenh").ToString
        Next

        If sKq = "" Then
            Return Nothing
        End If

        ' Removing the leading separator turns ";A01 - X;B02 - Y" into "A01 - X;B02 - Y".
        Return sKq.Substring(sDau.Length)
    End Function
#End Region
End Class
