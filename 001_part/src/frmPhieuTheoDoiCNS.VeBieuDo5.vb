' Draws one page of a monitoring sheet as a bitmap: a vital-sign chart in the top band, a grid of
' note rows below it, and a wide column on the right that VeChanDoanDD fills. oDtDS supplies one
' page column per row, starting at iBatDau. oDtTD_ supplies note rows, which are first grouped by
' manhomtheodoi into ordered item lists in dicDtTD; those lists set both the bitmap height and the
' order of the rows. Layout, colours, fonts and which rows appear come from the form's controls,
' and the form-level table oDtC_ carries the extra columns c4 to c19. Plot points are gathered per
' series while the columns are drawn; the polylines, scale labels and row labels are drawn after
' that loop, and the finished bitmap is passed to SetAnh and returned.
Imports System.Data.SqlClient
Imports LrSystemCore
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModLocBien
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModHieuSys
Imports LrEnums
Imports LrQuyen
Imports LrHelperCore
Imports LrHelperCore.ModBenhAnHel
Imports LrHelperCore.ModSelteTroHel
Imports LrHelperCore.ModMauInNoiTru
Imports LrPhieuKham.ModPhieuKham
Imports LrPhieuKham.ModFunction
Imports LrSystemCore.clsEnums
Imports LrSystemCore.ModConnection

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

#Region "Bieu do 5"
    ''' <summary>
    ''' Builds the page whose first oDtDS row has index iBatDau and that shows up to iSoNgay rows.
    ''' Each oDtDS row that is drawn needs ngay, gio, mach, nhietdo, spo2, huyetap, matheodoi, daky,
    ''' tennv, xoaytro and chamsocdieuduong, plus a column for every tencot kept in oDtC_. Note rows
    ''' in oDtTD_ need manhomtheodoi, maghichu, tenghichu, ghichu and matheodoi. Groups 2, 3, 4, 12
    ''' and 13 are read through the Dictionary indexer, so each must have at least one row in
    ''' oDtTD_, or KeyNotFoundException is thrown; group 0 is optional.
    ''' </summary>
    Private Function VeBieuDo5(ByVal iBatDau As Integer, ByVal oDtDS As DataTable,
                               ByVal oDtTD_ As DataTable, ByVal bTrangDau As Boolean) As Bitmap
        ' Holds one slot per oDtDS row, in the same order, so a row's signature table is found by
        ' its row index. A slot stays Nothing when the row has no daky value or when iSuDungKySo_
        ' is 0.
        Dim oDtHA As DataTable() = {}
        Dim oDtSeltaRo As DataTable = Nothing

        'Lay anh chu ky ma
        Dim oData As ConnectData = ModConnectData.duLieuLamViec_
        ' Lists the signing roles of form 5 ordered by thutuht, aliased tt. VaiKy is cotky, or,
        ' when that is null or empty, '_TrinhKy_' followed by mavai with its leading spaces
        ' removed. Only the role with tt = 1 is looked up later.
        Dim sSQL As String = "Select thutuht tt,(Case When ((cotky Is Null)Or(cotky=N'')) Then N'_TrinhKy_'+LTrim(mavai) Else cotky End)VaiKy From kyso_mauphieuct Where idphieu=" & 5 & " Order By thutuht"
        Dim oDt = oData.LayBangDL(sSQL)

        For Each drChuKy As DataRow In oDtDS.Rows
            ' The array starts empty (UBound −1), so the first ReDim gives one slot. It grows for
            ' every row, signed or not, which keeps its indices in step with oDtDS.
            ReDim Preserve oDtHA(UBound(oDtHA) + 1)
            If ModThietLap.iSuDungKySo_ <> 0 AndAlso drChuKy("daky").ToString() <> "" Then
                oDtHA(UBound(oDtHA)) = LayAnhChuKy(drChuKy("daky").ToString())
            End If
        Next


        ' fGiaSo holds the reading being placed for each series in turn; its starting value of 40
        ' is replaced before any use.
        Dim fGiaSo As Single = 40
        ' Row height in pixels for every text row and for the header bands; the chart starts this
        ' far down, and 40 is passed to LocBien as the default. fCachTren shifts the header texts
        ' down, and fLechNgang shifts every plotted point sideways.
        Dim fCaoDong As Single = LocBien(txtTLCaoDong.Text, Kieu.SoMuonDo, 40)
        Dim fCachTren As Single = LocBien(txtTLCachTren.Text, Kieu.SoMuonDo, 0)
        Dim fLechNgang As Single = LocBien(txtTLGiaSo.Text, Kieu.SoMuonDo, 0)
        ' colorMach colours the mach dots, their polyline and the rotated text used for a
        ' non-numeric mach. colorHa is the pen for the huyetap marks.
        Dim colorMach = Color.FromName(cboTLMauMach.Items(cboTLMauMach.SelectedIndex))
        Dim colorHa = Color.FromName(cboTLMauHA.Items(cboTLMauHA.SelectedIndex))
        Dim colorSpo2 = Color.FromName(cboTLMauSPO2.Items(cboTLMauSPO2.SelectedIndex))
        Dim colorNhietDo = Color.FromName(cboTLMauNhietDo.Items(cboTLMauNhietDo.SelectedIndex))

        ' Text drawn as the title of the first note block (group 2) in the left label area.
        Dim sTenDieuDuong As String = "Toàn thân"

        ' The two working columns are added to the form-level oDtC_ only when they are missing, so
        ' repeated renders reuse them and overwrite their values below.
        If Not oDtC_.Columns.Contains("tentieude") Then
            oDtC_.Columns.Add("tentieude", GetType(String))
        End If
        If Not oDtC_.Columns.Contains("jaldetro") Then
            oDtC_.Columns.Add("jaldetro", GetType(Boolean))
        End If

        Dim iDem As Integer = 0
        Dim sCot As String = ""
        ' The panel is forced to 936 × 566, and the chart width is twice the panel width, 1872
        ' pixels. The bitmap adds inWC on the right for the diagnosis column.
        pnHienThi.Width = 936
        pnHienThi.Height = 566

        Dim iChieuRong As Integer = pnHienThi.Width * 2

        ' Each extra column is left out (jaldetro true) unless its chkTLTenC box is checked, and iDem
        ' counts the ones kept. The title is the custom text plus its unit in parentheses, or the
        ' label text without colons when the custom text is blank, with a leading space.
        For Each r In oDtC_.Rows
            Dim s As String = r("tencot").ToString()
            ' Every row is first marked as left out; rows whose tencot is none of c4 to c19 stay
            ' that way.
            r("jaldetro") = 1
            Select Case s
                Case "c4"
                    If chkTLTenC4.Checked Then
                        iDem += 1
                        sCot = " "
                        ' For example, custom text "ABC" with unit "ml" gives " ABC (ml)". A blank
                        ' custom text with a label "XYZ:" gives " XYZ", and a blank unit drops the
                        ' parentheses.
                        r("tentieude") = sCot & If(Not chkTLTenC4.Checked OrElse txtTLTenC4.Text.Trim() = "", lblC4.Text.Replace(":", ""),
                                                       txtTLTenC4.Text.Trim() & If(txtTLTenC4DV.Text = "", "", " (" & txtTLTenC4DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c5"
                    If chkTLTenC5.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC5.Checked OrElse txtTLTenC5.Text.Trim() = "", lblC5.Text.Replace(":", ""),
                                                             txtTLTenC5.Text.Trim() & If(txtTLTenC5DV.Text = "", "", " (" & txtTLTenC5DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c6"
                    If chkTLTenC6.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC6.Checked OrElse txtTLTenC6.Text.Trim() = "", lblC6.Text.Replace(":", ""),
                                                             txtTLTenC6.Text.Trim() & If(txtTLTenC6DV.Text = "", "", " (" & txtTLTenC6DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c7"
                    If chkTLTenC7.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC7.Checked OrElse txtTLTenC7.Text.Trim() = "", lblC7.Text.Replace(":", ""),
                                                             txtTLTenC7.Text.Trim() & If(txtTLTenC7DV.Text = "", "", " (" & txtTLTenC7DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c8"
                    If chkTLTenC8.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC8.Checked OrElse txtTLTenC8.Text.Trim() = "", lblC8.Text.Replace(":", ""),
                                                             txtTLTenC8.Text.Trim() & If(txtTLTenC8DV.Text = "", "", " (" & txtTLTenC8DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c9"
                    If chkTLTenC9.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC9.Checked OrElse txtTLTenC9.Text.Trim() = "", lblC9.Text.Replace(":", ""),
                                                             txtTLTenC9.Text.Trim() & If(txtTLTenC9DV.Text = "", "", " (" & txtTLTenC9DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c10"
                    If chkTLTenC10.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC10.Checked OrElse txtTLTenC10.Text.Trim() = "", lblC10.Text.Replace(":", ""),
                                                             txtTLTenC10.Text.Trim() & If(txtTLTenC10DV.Text = "", "", " (" & txtTLTenC10DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c11"
                    If chkTLTenC11.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC11.Checked OrElse txtTLTenC11.Text.Trim() = "", lblC11.Text.Replace(":", ""),
                                                             txtTLTenC11.Text.Trim() & If(txtTLTenC11DV.Text = "", "", " (" & txtTLTenC11DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c12"
                    If chkTLTenC12.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC12.Checked OrElse txtTLTenC12.Text.Trim() = "", lblC12.Text.Replace(":", ""),
                                                             txtTLTenC12.Text.Trim() & If(txtTLTenC12DV.Text = "", "", " (" & txtTLTenC12DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c13"
                    If chkTLTenC13.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC13.Checked OrElse txtTLTenC13.Text.Trim() = "", lblC13.Text.Replace(":", ""),
                                                             txtTLTenC13.Text.Trim() & If(txtTLTenC13DV.Text = "", "", " (" & txtTLTenC13DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c14"
                    If chkTLTenC14.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC14.Checked OrElse txtTLTenC14.Text.Trim() = "", lblC14.Text.Replace(":", ""),
                                                             txtTLTenC14.Text.Trim() & If(txtTLTenC14DV.Text = "", "", " (" & txtTLTenC14DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c15"
                    If chkTLTenC15.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC15.Checked OrElse txtTLTenC15.Text.Trim() = "", lblC15.Text.Replace(":", ""),
                                                             txtTLTenC15.Text.Trim() & If(txtTLTenC15DV.Text = "", "", " (" & txtTLTenC15DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c16"
                    If chkTLTenC16.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC16.Checked OrElse txtTLTenC16.Text.Trim() = "", lblC16.Text.Replace(":", ""),
                                                             txtTLTenC16.Text.Trim() & If(txtTLTenC16DV.Text = "", "", " (" & txtTLTenC16DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c17"
                    If chkTLTenC17.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC17.Checked OrElse txtTLTenC17.Text.Trim() = "", lblC17.Text.Replace(":", ""),
                                                             txtTLTenC17.Text.Trim() & If(txtTLTenC17DV.Text = "", "", " (" & txtTLTenC17DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c18"
                    If chkTLTenC18.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC18.Checked OrElse txtTLTenC18.Text.Trim() = "", lblC18.Text.Replace(":", ""),
                                                             txtTLTenC18.Text.Trim() & If(txtTLTenC18DV.Text = "", "", " (" & txtTLTenC18DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
                Case "c19"
                    If chkTLTenC19.Checked Then
                        iDem += 1
                        sCot = " "
                        r("tentieude") = sCot & If(Not chkTLTenC19.Checked OrElse txtTLTenC19.Text.Trim() = "", lblC19.Text.Replace(":", ""),
                                                             txtTLTenC19.Text.Trim() & If(txtTLTenC19DV.Text = "", "", " (" & txtTLTenC19DV.Text & ")"))
                        r("jaldetro") = 0
                    End If
            End Select
        Next
        ' Base font for all text; its size comes from txtTLCoChu, with 18 passed as the default.
        ' The variable is replaced by new regular or bold copies as drawing goes on.
        Dim oFont As New Font("BaoCao", LocBien(txtTLCoChu.Text, Kieu.SoMuonDo, 18))
        Dim oPen As New Pen(Brushes.Blue, 2)

        ' Each series keeps its current run of points in the p array and its finished runs in the
        ' op array. When chkTLNgatMach is checked, a non-numeric reading closes the run, so the
        ' polyline breaks there; when it is unchecked, the next reading joins the previous one
        ' across the gap.
        Dim opHuyetDongMach() As Object = {}
        Dim pHuyetDongMach() As Point = {}

        Dim opHuyetDongNhietDo() As Object = {}
        Dim pHuyetDongNhietDo() As Point = {}

        Dim opHuyetDongSPO2() As Object = {}
        Dim pHuyetDongSPO2() As Point = {}

        ' pData is scratch space for the two-point strokes of the huyetap marks.
        Dim opData() As Object = {}
        Dim pData() As Point = {}


        ' Width of the left label area: four equal quarters, each as wide as the measured text
        ' plus 10 pixels. From the left, the quarters hold the spo2, mach, huyetap and nhietdo
        ' scale values.
        Dim fNgangLin As Single = (TextRenderer.MeasureText("Toàn thân", oFont).Width + 10) * 4
        Dim sChanDoan As String = "CHẨN ĐOÁN ĐIỀU DƯỠNG/ LƯỢNG GIÁ MỤC TIÊU"
        ' The right-hand column is as wide as sChanDoan measured in oFont, plus 30 pixels.
        Dim inWC As Single = TextRenderer.MeasureText(sChanDoan, oFont).Width + 30
        Dim soTrang As Integer = 0
        ' Each scale is its string split on spaces and converted with CSng, which gives nine
        ' ascending values for these literals; the lookups below rely on ascending order. Because
        ' the same literal is passed as both the value and the default, these are fixed lists.
        Dim giaTriMach() As Single = LocBien("40 60 100 120 140 160 180 200 220", Kieu.Chuoi, "40 60 100 120 140 160 180 200 220").ToString().Trim().Replace("  ", " ").Split().Select(Function(s) CSng(s)).ToArray()
        Dim giaTriNhietDo As Single() = LocBien("34 35 36 37 38 39 40 41 42", Kieu.Chuoi, "34 35 36 37 38 39 40 41 42").ToString().Trim().Replace("  ", " ").Split().Select(Function(s) CSng(s)).ToArray()
        Dim giaTriHA As Single() = LocBien("20 40 60 80 100 120 170 220 270", Kieu.Chuoi, "20 40 60 80 100 120 170 220 270").ToString().Trim().Replace("  ", " ").Split().Select(Function(s) CSng(s)).ToArray()
        Dim giaTriSPO2 As Single() = LocBien("80 82 84 86 88 90 92 96 100", Kieu.Chuoi, "80 82 84 86 88 90 92 96 100").ToString().Trim().Replace("  ", " ").Split().Select(Function(s) CSng(s)).ToArray()

        ' Columns per page, 32 by default. Every row index on this page is iBatDau plus a column
        ' index below this count.
        Dim iSoNgay As Integer = LocBien(txtTLSoCotA3.Text, Kieu.SoMuonDo, 32)
        Dim fBatDau As Single = fCaoDong
        ' Minor grid step: the height under the header band split into ten steps per scale value.
        ' With the 566-pixel panel and fCaoDong 40 this is 526 / 90 ≈ 5.84 pixels. It is also the
        ' dot diameter and the size of the huyetap marks.
        Dim fChieuCaoMotO As Single = (pnHienThi.Height - fCaoDong) / (giaTriMach.Length * 10)
        ' Column width: the chart width left after the label area, shared by iSoNgay columns. With
        ' fNgangLin 400 this is (1872 − 400) / 32 = 46 pixels.
        Dim fChieuRongMotO As Single = (iChieuRong - fNgangLin) / iSoNgay

        Dim iBatDauY As Integer = fCaoDong
        ' One scale step rounded to whole pixels, so 58.44 becomes 58. The mach, spo2 and huyetap
        ' positions use this rounded value, while nhietdo uses fChieuCaoMotO × 10, so the series
        ' can differ by a few pixels lower down.
        Dim iChieuCaoMotO As Integer = fChieuCaoMotO * 10
        ' Number of adjacent columns that share one date, so the date label can be centred across
        ' them; it resets to 1 after each label.
        Dim iSuDung As Integer = 1

        ' Height of the part below the chart, in fCaoDong rows: five fixed rows, one per kept
        ' extra column, plus the items of each note group added further down.
        Dim iDong As Integer = 5 + iDem
        ' Top of the note grid: two header rows plus eight scale steps. With fCaoDong 40 and a
        ' step of 5.84 this is 80 + 467.6 = 547.6.
        Dim fChieuCao As Single = fCaoDong * 2 + 8 * (fChieuCaoMotO * 10)
        ' Template for each group's item list: dong is the order of first appearance, maghichu the
        ' item code and tenghichu its name.
        Dim dtSapXep As New DataTable

        dtSapXep.Columns.Add("dong", GetType(Integer))
        dtSapXep.Columns.Add("maghichu", GetType(Integer))
        dtSapXep.Columns.Add("tenghichu", GetType(String))

        ' Date range passed to NapChanDoanDD; it starts as the form's range.
        Dim dNgayVao As Date = ValNothing(txtTuNgay.Value)
        Dim dNgayRa As Date = ValNothing(txtDenNgay.Value)
        Dim lstMaTD As New List(Of Integer)

        ' Tracking pelrimex of the rows on this page, from iBatDau to iBatDau + iSoNgay − 1.
        For i = 0 To iSoNgay - 1

            ' Past the last oDtDS row the page is shorter, so the last page can list fewer than
            ' iSoNgay codes.
            If oDtDS.Rows.Count > 0 AndAlso i + iBatDau < oDtDS.Rows.Count Then


                Dim dr = oDtDS.Rows(i + iBatDau)
                lstMaTD.Add(dr("matheodoi"))

            End If

        Next

        ' When chkTLInCDTrangIn is checked, the range narrows to the ngay of the first and last
        ' rows on this page, each found by its matheodoi. If a code repeats, the date of the first
        ' matching row is used.
        If lstMaTD.Count > 0 AndAlso chkTLInCDTrangIn.Checked Then
            dNgayVao = oDtDS.Select("matheodoi = " & lstMaTD(0))(0)("ngay")
            dNgayRa = oDtDS.Select("matheodoi = " & lstMaTD(lstMaTD.Count - 1))(0)("ngay")
        End If

        ' Maps a group code to its ordered item list. These lists set both the row counts and the
        ' order in which note values and labels are drawn.
        Dim dicDtTD As New Dictionary(Of Integer, DataTable)
        For Each r1 In oDtTD_.Rows
            ' Rows without a group code are ignored.
            If IsNullOrEmpty(r1("manhomtheodoi").ToString()) Then
                Continue For
            End If

            ' Only groups 0, 2, 3, 4, 12 and 13 are collected; no other code plays a part in this
            ' page.
            If {0, 2, 3, 4, 12, 13}.Contains(r1("manhomtheodoi")) Then
                ' A row without maghichu creates its group's list when the group is not listed
                ' yet. Otherwise it adds the blank item, once per group, after those already seen.
                If IsNullOrEmpty(r1("maghichu")) Then
                    If dicDtTD.ContainsKey(CInt(r1("manhomtheodoi"))) Then
                        Dim dtNhom = dicDtTD(CInt(r1("manhomtheodoi")))
                        If dtNhom.Select("maghichu is null").Length = 0 Then
                            ' dong takes the current row count, so items keep the order in which
                            ' they first appear in oDtTD_.
                            dtNhom.Rows.Add(dtNhom.Rows.Count, r1("maghichu"), r1("tenghichu"))
                        End If
                        Continue For
                    End If
                    Dim dt1 = dtSapXep.Clone()
                    dt1.Rows.Add(dt1.Rows.Count, r1("maghichu"), r1("tenghichu"))
                    dicDtTD.Add(r1("manhomtheodoi"), dt1)
                Else
                    If dicDtTD.ContainsKey(CInt(r1("manhomtheodoi"))) Then
                        Dim dt1 = dicDtTD(CInt(r1("manhomtheodoi")))
                        ' The filter is built from the code's text. A code already in this group's
                        ' list is skipped, so repeated rows for one item add nothing.
                        If dt1.Select("maghichu = " & r1("maghichu")).Length = 0 Then
                            dt1.Rows.Add(dt1.Rows.Count, r1("maghichu"), r1("tenghichu"))
                        End If
                    Else
                        Dim dt2 = dtSapXep.Clone()
                        If dt2.Select("maghichu = " & r1("maghichu")).Length = 0 Then
                            dt2.Rows.Add(dt2.Rows.Count, r1("maghichu"), r1("tenghichu"))
                        End If
                        dicDtTD.Add(r1("manhomtheodoi"), dt2)
                    End If
                End If

            End If

        Next


        ' Worked example: iDem is 1; groups 2, 3 and 4 have 3, 2 and 1 items; there is no group 0;
        ' group 12 has 1 item and group 13 has 2. This gives 6 + 3 + 2 + 1 + 1 + 1 spare + 2 = 16
        ' rows.
        For n As Integer = 0 To 13
            If dicDtTD.ContainsKey(n) Then
                iDong += dicDtTD(n).Rows.Count
                ' A group 12 or 13 with one item gets a spare row, so the two-line block title
                ' beside it has room. The label side and the value side add the same spare row.
                If (n = 12 OrElse n = 13) AndAlso dicDtTD(n).Rows.Count = 1 Then
                    iDong += 1
                End If
            End If
        Next

        ' When chkTLHienGhiChu is checked, one more fCaoDong band is reserved at the bottom for
        ' the lblTLGhiChu text, and every bottom-anchored position subtracts it.
        Dim heightGhiChu = 0
        If chkTLHienGhiChu.Checked Then
            heightGhiChu = fCaoDong
        End If

        ' Example: inWC 300, iDong 16, fCaoDong 40 and the note band shown give a bitmap of 2172 ×
        ' (566 + 640 + 40) = 2172 × 1246 pixels.
        Dim iBmp As New Bitmap(iChieuRong + CInt(inWC), CInt(pnHienThi.Height + (fCaoDong * iDong + heightGhiChu)))
        Dim oG As Graphics = Graphics.FromImage(iBmp)
        oG.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        oG.Clear(Color.White)
        ' Outer border, inset one pixel so the 2-pixel pen stays inside the bitmap.
        oG.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, iBmp.Width - 2, iBmp.Height - 2))

        ' Most text shares one StringFormat whose alignment is switched along the way, so each
        ' later DrawString depends on the alignment that was set last.
        Dim oStr As New StringFormat(StringFormatFlags.NoClip Or StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces)
        oStr.Trimming = StringTrimming.Character
        oStr.Alignment = StringAlignment.Center
        oStr.LineAlignment = StringAlignment.Center
        ' A pen width of 0 gives one-pixel grey lines for the column dividers.
        Dim oPenLuoi As New Pen(Color.FromArgb(150, 150, 150), 0)
        For iDo As Integer = 0 To iSoNgay - 1
            Dim bngat As Boolean = True

            ' bngat is True, so this tests whether the column shares its date, compared as
            ' yyyyMMdd, with the column before. A shared date starts the divider below the header
            ' row, which leaves the date cell open across those columns, and widens iSuDung.
            ' Otherwise the divider runs from the top.
            If bngat = (iDo > 0 AndAlso oDtDS.Rows.Count > 0 AndAlso iDo + iBatDau < oDtDS.Rows.Count AndAlso iDo + iBatDau > 0 AndAlso
                        CDate(oDtDS.Rows(iDo + iBatDau)("ngay")).ToString("yyyyMMdd") = CDate(oDtDS.Rows(iDo + iBatDau - 1)("ngay")).ToString("yyyyMMdd")) Then
                oG.DrawLine(oPenLuoi, fNgangLin + fChieuRongMotO * iDo, fCaoDong, fNgangLin + fChieuRongMotO * iDo, iBmp.Height - heightGhiChu)
                iSuDung += 1
            Else
                oG.DrawLine(oPenLuoi, fNgangLin + fChieuRongMotO * iDo, 0, fNgangLin + fChieuRongMotO * iDo, iBmp.Height - heightGhiChu)
            End If

            ' Closes the right edge of the last column; it is drawn again on every pass with the
            ' same coordinates.
            oG.DrawLine(oPenLuoi, fNgangLin + fChieuRongMotO * iSoNgay, 0, fNgangLin + fChieuRongMotO * iSoNgay, iBmp.Height)

            ' With iChieuCaoMotO 58 and fCaoDong 40 this is 18. It lifts the nhietdo points by the
            ' same amount that the scale lines are lifted, so the two line up.
            Dim fHienThiKhong As Single = iChieuCaoMotO - fCaoDong

            If oDtDS.Rows.Count > 0 AndAlso iDo + iBatDau < oDtDS.Rows.Count Then
                ' The font is rebuilt in regular style at the start of each column, because it may
                ' have been switched to bold for the previous column's note rows.
                Dim oFontCu As Font = oFont
                oFont = New Font(oFont.Name, oFont.Size, FontStyle.Regular)
                oFontCu.Dispose()
                Dim drTD = oDtDS.Rows(iDo + iBatDau)

                ' Signature table of this row, or Nothing when none was loaded.
                oDtSeltaRo = oDtHA(iDo + iBatDau)

                oStr.Alignment = StringAlignment.Center

                ' The date label is drawn once per run of same-date columns, at the run's last
                ' column: the last column on the page, the last row, or a column whose next row
                ' has another date. The OrElse order keeps the look-ahead inside oDtDS. Example:
                ' if columns 4, 5 and 6 share a date, iSuDung reaches 3 at column 6, and the label
                ' starts at column 4 and is three columns wide.
                If (iDo = iSoNgay - 1 OrElse iDo + iBatDau = oDtDS.Rows.Count - 1) OrElse CDate(drTD("ngay")).ToString("yyyyMMdd") <> CDate(oDtDS.Rows(iDo + iBatDau + 1)("ngay")).ToString("yyyyMMdd") Then
                    Dim sThu As String = CDate(drTD("ngay").ToString()).ToString("dd/MM")
                    oG.DrawString(sThu, oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo - fChieuRongMotO * (iSuDung - 1), fCachTren + fCaoDong * 0, fChieuRongMotO * iSuDung, fCaoDong * 1), oStr)
                    iSuDung = 1
                End If

                ' A non-numeric mach is written as text instead of plotted. The text is turned
                ' 270°, set in a font 1.2 times larger, and laid along the column inside the chart
                ' band. The rectangle swaps width and height around the column centre c so that,
                ' after rotation, it covers the column; the text is right-aligned in the rotated
                ' frame, with five trailing spaces as padding.
                If Not IsNumeric(drTD("mach").ToString()) Then

                    Dim ix As Integer = (fNgangLin + fChieuRongMotO * iDo)

                    Dim iy As Integer = fBatDau

                    Dim w As Integer = fChieuRongMotO
                    Dim h As Integer = Math.Min(giaTriMach.Length, giaTriNhietDo.Length) * 10 * fChieuCaoMotO

                    Dim c = New Point(ix + w / 2, iy + h / 2)

                    Dim drct = New Rectangle(New Point(c.X - h / 2, c.Y - w / 2), New Size(h, w))

                    Dim m = New Drawing2D.Matrix()
                    Dim sf = New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}

                    ' RotateAt turns the drawing about the column centre. The transform is reset
                    ' afterwards so that later drawing is not rotated.
                    m.RotateAt(270, c)

                    oG.Transform = m

                    Using oFontMach As New Font(oFont.Name, oFont.Size * 1.2), oBrushMach As New SolidBrush(colorMach)
                        oG.DrawString(drTD("mach").ToString() & Space(5), oFontMach, oBrushMach, drct, sf)
                    End Using
                    m.Dispose()
                    sf.Dispose()

                    oG.Transform = New Drawing2D.Matrix()
                    ' With the box checked, the current mach run is stored and a new, empty run is
                    ' started, so no line crosses this column.
                    If chkTLNgatMach.Checked Then
                        ReDim Preserve opHuyetDongMach(UBound(opHuyetDongMach) + 1)
                        opHuyetDongMach(UBound(opHuyetDongMach)) = pHuyetDongMach
                        ' ReDim Preserve to −1 gives a new empty array; the array just stored in
                        ' the op list is a separate object and keeps its points.
                        ReDim Preserve pHuyetDongMach(-1)
                    End If

                Else
                    'Mach
                    Dim iMin As Integer = 0

                    Dim iXuong As Integer = 0

                    ' Scale lookup: iMin is the index of the largest scale value below the
                    ' reading, and iXuong the index of the smallest value at or above it. A
                    ' reading at or below the lowest value has nothing below it, so it is moved to
                    ' that value; a reading above the highest value has nothing at or above it, so
                    ' it is moved to the highest.
                    fGiaSo = LocBien(drTD("mach").ToString(), Kieu.SoMuonDo, giaTriMach.Min)

                    Dim r = (From p In giaTriMach
                             Where p < fGiaSo
                             Order By p Descending
                             Select p).FirstOrDefault()

                    ' FirstOrDefault returns 0 when no value matches, which is why 0 means
                    ' "nothing below" here; the default scale values are all above 0.
                    If r <> 0 Then
                        iMin = Array.IndexOf(giaTriMach, r)
                    Else
                        iMin = 0
                        fGiaSo = giaTriMach(iMin)
                    End If

                    Dim r1 = (From p In giaTriMach
                              Where p >= fGiaSo
                              Order By p
                              Select p).FirstOrDefault()
                    If r1 <> 0 Then
                        iXuong = Array.IndexOf(giaTriMach, r1)
                    End If

                    ' Example: a reading of 250 finds 220 below it but nothing at or above it, so
                    ' iXuong becomes 8 and the reading becomes 220, which puts the dot on the top
                    ' line at y = 80. A reading of 30 becomes 40 with iXuong 0, which gives 80 + 8
                    ' × 58 = 544.
                    If r1 = 0 AndAlso fGiaSo > r1 Then
                        iXuong = giaTriMach.Length - 1
                        fGiaSo = giaTriMach(iXuong)
                    End If

                    ReDim Preserve pHuyetDongMach(UBound(pHuyetDongMach) + 1)
                    With pHuyetDongMach(UBound(pHuyetDongMach))
                        ' Centre of the column, shifted by fLechNgang.
                        .X = CInt(fNgangLin + fChieuRongMotO * iDo + fChieuRongMotO / 2 + fLechNgang)
                        ' Y is measured down from the line of the scale value at or above it by the
                        ' reading's share of the gap to the next-lower value. With defaults
                        ' (fCaoDong 40, iChieuCaoMotO 58), a pulse of 110 lies between 100 and 120
                        ' and gives 80 + (8 − 3) × 58 + (120 − 110) / (120 − 100) × 58 = 399. The
                        ' If avoids a division by zero when both bounds are equal.
                        .Y = CInt(fBatDau * 2 + ((giaTriMach.Length - 1) - iXuong) * iChieuCaoMotO +
                    ((giaTriMach(iXuong) - fGiaSo) / If(giaTriMach(iXuong) - giaTriMach(iMin) = 0, 1, giaTriMach(iXuong) - giaTriMach(iMin))) * iChieuCaoMotO)
                    End With
                    ' A filled circle one minor step across, centred on the point.
                    oG.FillPie(New SolidBrush(colorMach), pHuyetDongMach(UBound(pHuyetDongMach)).X - fChieuCaoMotO / 2, pHuyetDongMach(UBound(pHuyetDongMach)).Y - fChieuCaoMotO / 2, fChieuCaoMotO, fChieuCaoMotO, 0, 360)
                End If

                If Not IsNumeric(drTD("nhietdo").ToString()) Then
                    'Nhiet do
                    If chkTLNgatMach.Checked Then
                        ReDim Preserve opHuyetDongNhietDo(UBound(opHuyetDongNhietDo) + 1)
                        opHuyetDongNhietDo(UBound(opHuyetDongNhietDo)) = pHuyetDongNhietDo
                        ReDim Preserve pHuyetDongNhietDo(-1)
                    End If

                Else
                    ' nhietdo is not looked up in the scale. It is clamped to a range from one
                    ' step below the lowest value up to the highest, with an even step of (max −
                    ' min) / (count − 1): here (42 − 34) / 8 = 1, so the range is 33 to 42.
                    fGiaSo = LocBien(drTD("nhietdo").ToString(), Kieu.SoMuonDo, giaTriNhietDo.Min)

                    If fGiaSo < giaTriNhietDo.Min - (giaTriNhietDo.Max - giaTriNhietDo.Min) / (giaTriNhietDo.Length - 1) Then fGiaSo = giaTriNhietDo.Min - (giaTriNhietDo.Max - giaTriNhietDo.Min) / (giaTriNhietDo.Length - 1)
                    If fGiaSo > giaTriNhietDo.Max Then fGiaSo = giaTriNhietDo.Max

                    ReDim Preserve pHuyetDongNhietDo(UBound(pHuyetDongNhietDo) + 1)
                    With pHuyetDongNhietDo(UBound(pHuyetDongNhietDo))
                        .X = CInt(fNgangLin + fChieuRongMotO * iDo + fChieuRongMotO / 2 + fLechNgang)
                        ' Linear placement: the number of steps down from the top value, times ten
                        ' minor steps. Example: a reading of 37 gives 40 + 58 + (42 − 37) / 1 ×
                        ' 58.44 − 18 = 372.2, rounded to 372; a reading of 42 lands at 80, the
                        ' same top line as the other series.
                        .Y = CInt(fBatDau + iChieuCaoMotO +
                    ((giaTriNhietDo.Max - fGiaSo) / ((giaTriNhietDo.Max - giaTriNhietDo.Min) / (giaTriNhietDo.Length - 1))) * fChieuCaoMotO * 10 - fHienThiKhong)
                    End With
                    oG.FillPie(New SolidBrush(colorNhietDo), pHuyetDongNhietDo(UBound(pHuyetDongNhietDo)).X - fChieuCaoMotO / 2, pHuyetDongNhietDo(UBound(pHuyetDongNhietDo)).Y - fChieuCaoMotO / 2, fChieuCaoMotO, fChieuCaoMotO, 0, 360)
                End If



                'SPO2
                If Not IsNumeric(drTD("spo2").ToString()) Then
                    'Spo 2
                    If chkTLNgatMach.Checked Then
                        ReDim Preserve opHuyetDongSPO2(UBound(opHuyetDongSPO2) + 1)
                        opHuyetDongSPO2(UBound(opHuyetDongSPO2)) = pHuyetDongSPO2
                        ReDim Preserve pHuyetDongSPO2(-1)
                    End If

                Else
                    Dim iMin As Integer = 0

                    Dim iXuong As Integer = 0

                    ' spo2 is placed in the same way as mach. Example: 95 lies between 92 and 96
                    ' (indices 6 and 7), which gives 80 + (8 − 7) × 58 + (96 − 95) / (96 − 92) ×
                    ' 58 = 152.5; CInt rounds this to the even number 152.
                    fGiaSo = LocBien(drTD("spo2").ToString(), Kieu.SoMuonDo, giaTriSPO2.Min)

                    Dim r = (From p In giaTriSPO2
                             Where p < fGiaSo
                             Order By p Descending
                             Select p).FirstOrDefault()

                    If r <> 0 Then
                        iMin = Array.IndexOf(giaTriSPO2, r)
                    Else
                        iMin = 0
                        fGiaSo = giaTriSPO2(iMin)
                    End If

                    Dim r1 = (From p In giaTriSPO2
                              Where p >= fGiaSo
                              Order By p
                              Select p).FirstOrDefault()
                    If r1 <> 0 Then
                        iXuong = Array.IndexOf(giaTriSPO2, r1)
                    End If

                    If r1 = 0 AndAlso fGiaSo > r1 Then
                        iXuong = giaTriSPO2.Length - 1
                        fGiaSo = giaTriSPO2(iXuong)
                    End If
                    ReDim Preserve pHuyetDongSPO2(UBound(pHuyetDongSPO2) + 1)
                    With pHuyetDongSPO2(UBound(pHuyetDongSPO2))
                        .X = CInt(fNgangLin + fChieuRongMotO * iDo + fChieuRongMotO / 2 + fLechNgang)
                        .Y = CInt(fBatDau * 2 + ((giaTriSPO2.Length - 1) - iXuong) * iChieuCaoMotO +
                    ((giaTriSPO2(iXuong) - fGiaSo) / If(giaTriSPO2(iXuong) - giaTriSPO2(iMin) = 0, 1, giaTriSPO2(iXuong) - giaTriSPO2(iMin))) * iChieuCaoMotO)
                    End With
                    oG.FillPie(New SolidBrush(colorSpo2), pHuyetDongSPO2(UBound(pHuyetDongSPO2)).X - fChieuCaoMotO / 2, pHuyetDongSPO2(UBound(pHuyetDongSPO2)).Y - fChieuCaoMotO / 2, fChieuCaoMotO, fChieuCaoMotO, 0, 360)
                End If


                ' A huyetap text that contains "/" is split into parts. Marks are drawn only when
                ' there are exactly two non-empty numeric parts, and each part is placed on the
                ' huyetap scale in the same way as mach.
                If drTD("huyetap").ToString().Contains("/") Then
                    Dim mPen = New Pen(colorHa, 2)
                    Dim iMin As Integer = 0
                    Dim iXuong As Integer = 0
                    Dim sHuyetAp = drTD("huyetap").ToString().Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
                    If sHuyetAp.Length = 2 AndAlso IsNumeric(sHuyetAp(0).ToString()) AndAlso IsNumeric(sHuyetAp(1).ToString()) Then

                        fGiaSo = LocBien(sHuyetAp(0).ToString(), Kieu.SoMuonDo, giaTriHA.Min)

                        Dim r = (From p In giaTriHA
                                 Where p < fGiaSo
                                 Order By p Descending
                                 Select p).FirstOrDefault()

                        If r <> 0 Then
                            iMin = Array.IndexOf(giaTriHA, r)
                        Else
                            iMin = 0
                            fGiaSo = giaTriHA(iMin)
                        End If


                        Dim r1 = (From p In giaTriHA
                                  Where p >= fGiaSo
                                  Order By p
                                  Select p).FirstOrDefault()
                        If r1 <> 0 Then
                            iXuong = Array.IndexOf(giaTriHA, r1)
                        End If
                        If r1 = 0 AndAlso fGiaSo > r1 Then
                            iXuong = giaTriHA.Length - 1
                            fGiaSo = giaTriHA(iXuong)
                        End If

                        Dim oSF As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                        ' Example with the default scale: 120 matches index 5 exactly and lands at
                        ' 80 + (8 − 5) × 58 = 254; a second part of 80 matches index 3 and lands
                        ' at 370.
                        Dim iThu As Point = New Point(CInt(fNgangLin + fChieuRongMotO * iDo + fChieuRongMotO / 2 + fLechNgang), CInt(fBatDau * 2 + ((giaTriHA.Length - 1) - iXuong) * iChieuCaoMotO +
                                    ((giaTriHA(iXuong) - fGiaSo) / If(giaTriHA(iXuong) - giaTriHA(iMin) = 0, 1, giaTriHA(iXuong) - giaTriHA(iMin))) * iChieuCaoMotO))

                        ' The first part's mark is a caret: two strokes from its point, down to
                        ' the left and down to the right by one minor step.
                        ReDim Preserve pData(1)
                        pData(0) = iThu
                        pData(1) = New Point(iThu.X - fChieuCaoMotO, iThu.Y + fChieuCaoMotO)
                        oG.DrawLines(mPen, pData)
                        pData(1) = New Point(iThu.X + fChieuCaoMotO, iThu.Y + fChieuCaoMotO)
                        oG.DrawLines(mPen, pData)

                        fGiaSo = LocBien(sHuyetAp(1).ToString(), Kieu.SoMuonDo, giaTriHA.Min)

                        r = (From p In giaTriHA
                             Where p < fGiaSo
                             Order By p Descending
                             Select p).FirstOrDefault()
                        If r <> 0 Then
                            iMin = Array.IndexOf(giaTriHA, r)
                        Else
                            iMin = 0
                            fGiaSo = giaTriHA(iMin)
                        End If


                        r1 = (From p In giaTriHA
                              Where p >= fGiaSo
                              Order By p
                              Select p).FirstOrDefault()
                        If r1 <> 0 Then
                            iXuong = Array.IndexOf(giaTriHA, r1)
                        End If
                        If r1 = 0 AndAlso fGiaSo > r1 Then
                            iXuong = giaTriHA.Length - 1
                            fGiaSo = giaTriHA(iXuong)
                        End If
                        Dim iBien As Point = New Point(CInt(fNgangLin + fChieuRongMotO * iDo + fChieuRongMotO / 2 + fLechNgang), CInt(fBatDau * 2 + ((giaTriHA.Length - 1) - iXuong) * iChieuCaoMotO +
                                    ((giaTriHA(iXuong) - fGiaSo) / If(giaTriHA(iXuong) - giaTriHA(iMin) = 0, 1, giaTriHA(iXuong) - giaTriHA(iMin))) * iChieuCaoMotO))

                        ' The second part's mark is a V with its tip on the value: strokes from
                        ' its point, up to the left and up to the right.
                        ReDim Preserve pData(1)
                        pData(0) = iBien
                        pData(1) = New Point(iBien.X - fChieuCaoMotO, iBien.Y - fChieuCaoMotO)
                        oG.DrawLines(mPen, pData)
                        pData(1) = New Point(iBien.X + fChieuCaoMotO, iBien.Y - fChieuCaoMotO)
                        oG.DrawLines(mPen, pData)

                        ' A last stroke joins the two marks.
                        pData(1) = iThu
                        oG.DrawLines(mPen, pData)
                    End If
                End If

                ' gio sits in the second header row, under the date.
                oG.DrawString(drTD("gio").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCachTren + fCaoDong * 1, fChieuRongMotO, fCaoDong), oStr)

                'Dam
                If chkTLInDamCS1.Checked Then oFont = New Font(oFont.Name, oFont.Size, FontStyle.Bold)

                ' soTrang is the note row being filled, counted down from fChieuCao. The order
                ' here must match the order in which the labels are drawn after the loop, or
                ' values land beside the wrong label: groups 2, 3 and 4, then kept extra columns,
                ' group 0, group 12 with its total, group 13 with its total, xoaytro,
                ' chamsocdieuduong and the signature.
                soTrang = 0


                Dim dr() As DataRow = Nothing

                ' Note rows of group 2 that belong to this column's matheodoi or that have no
                ' matheodoi; rows without one appear in every column.
                dr = oDtTD_.Select("manhomtheodoi = 2 AND (matheodoi is null Or matheodoi = " & drTD("matheodoi") & ")")


                Dim dt1 = dicDtTD(2)
                ' soTrang advances for every item in the group list, whether or not this column
                ' has a value for it, which keeps the rows aligned with the labels.
                For i = 0 To dt1.Rows.Count - 1
                    If dr.Length > 0 Then
                        ' A null maghichu counts as −1 on both sides, so the group's blank item
                        ' matches note rows that have no code. The ghichu of the first match is
                        ' drawn.
                        Dim lstDataRow = dr.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt1.Rows(i)("maghichu")), -1, dt1.Rows(i)("maghichu")))
                        If lstDataRow.Length > 0 Then
                            oG.DrawString(lstDataRow(0)("ghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                        End If

                    End If
                    soTrang += 1
                Next

                dr = oDtTD_.Select("manhomtheodoi = 3 AND (matheodoi is null Or matheodoi = " & drTD("matheodoi") & ")")
                Dim dt2 = dicDtTD(3)
                For i = 0 To dt2.Rows.Count - 1
                    If dr.Length > 0 Then
                        Dim lstDataRow = dr.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt2.Rows(i)("maghichu")), -1, dt2.Rows(i)("maghichu")))
                        If lstDataRow.Length > 0 Then
                            oG.DrawString(lstDataRow(0)("ghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                        End If

                    End If
                    soTrang += 1
                Next

                dr = oDtTD_.Select("manhomtheodoi = 4 AND (matheodoi is null Or matheodoi = " & drTD("matheodoi") & ")")
                Dim dt3 = dicDtTD(4)
                For i = 0 To dt3.Rows.Count - 1
                    If dr.Length > 0 Then
                        Dim lstDataRow = dr.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt3.Rows(i)("maghichu")), -1, dt3.Rows(i)("maghichu")))
                        If lstDataRow.Length > 0 Then
                            oG.DrawString(lstDataRow(0)("ghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                        End If

                    End If
                    soTrang += 1
                Next

                If iDem > 0 Then
                    ' Values of the kept extra columns come straight from drTD, under the column
                    ' named by tencot, in oDtC_ order; the label side uses the same order.
                    For Each r1 In oDtC_.Rows

                        If Not r1("jaldetro") Then
                            oG.DrawString(drTD(r1("tencot").ToString()).ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                            soTrang += 1
                        End If
                    Next
                End If

                'Mất máu
                dr = oDtTD_.Select("manhomtheodoi = 0 ")
                ' For group 0, matheodoi is filtered inside the per-item filter. The block is
                ' skipped when group 0 has no rows, and the label side skips it in that case too.
                If dr.Length > 0 AndAlso dicDtTD.ContainsKey(0) Then
                    Dim dt = dicDtTD(0)
                    For i = 0 To dt.Rows.Count - 1
                        If dr.Length > 0 Then
                            Dim lstDataRow = dr.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt.Rows(i)("maghichu")), -1, dt.Rows(i)("maghichu")) & " AND (matheodoi is null Or matheodoi = " & drTD("matheodoi") & ")")
                            If lstDataRow.Length > 0 Then
                                oG.DrawString(lstDataRow(0)("ghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                            End If

                        End If
                        soTrang += 1
                    Next
                End If

                dr = oDtTD_.Select("manhomtheodoi = 12 And (matheodoi Is null Or matheodoi = " & drTD("matheodoi") & ")")
                Dim dt_TongXuat = dicDtTD(12)
                ' Running sums of the numeric ghichu values of group 12 and of group 13 in this
                ' column.
                Dim iDem_Xuat As Integer = 0
                Dim iDem_Nhap As Integer = 0
                For i = 0 To dt_TongXuat.Rows.Count - 1
                    If dr.Length > 0 Then
                        Dim lstDataRow = dr.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt_TongXuat.Rows(i)("maghichu")), -1, dt_TongXuat.Rows(i)("maghichu")))
                        If lstDataRow.Length > 0 Then
                            oG.DrawString(lstDataRow(0)("ghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                            ' Only numeric text is added, through CInt. For example, "200", "abc"
                            ' and "150" sum to 350, and "12.5" adds 12 after rounding to even.
                            If IsNumeric(lstDataRow(0)("ghichu").ToString()) Then
                                iDem_Xuat += CInt(lstDataRow(0)("ghichu").ToString())
                            End If
                        End If
                    End If
                    soTrang += 1
                Next
                ' The spare row that keeps the two-line block title inside a group with one item.
                If dt_TongXuat.Rows.Count = 1 Then
                    soTrang += 1
                End If
                ' Comparing an Integer with Nothing compares it with 0, so a total of 0 leaves the
                ' total cell blank.
                oG.DrawString(If(iDem_Xuat = Nothing, "", iDem_Xuat), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                soTrang += 1
                dr = oDtTD_.Select("manhomtheodoi = 13 And (matheodoi Is null Or matheodoi = " & drTD("matheodoi") & ")")
                Dim dt_TongNhap = dicDtTD(13)
                For i = 0 To dt_TongNhap.Rows.Count - 1
                    If dr.Length > 0 Then
                        Dim lstDataRow = dr.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt_TongNhap.Rows(i)("maghichu")), -1, dt_TongNhap.Rows(i)("maghichu")))
                        If lstDataRow.Length > 0 Then
                            oG.DrawString(lstDataRow(0)("ghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                            If IsNumeric(lstDataRow(0)("ghichu").ToString()) Then
                                iDem_Nhap += CInt(lstDataRow(0)("ghichu").ToString())
                            End If
                        End If
                    End If
                    soTrang += 1
                Next
                If dt_TongNhap.Rows.Count = 1 Then
                    soTrang += 1
                End If
                oG.DrawString(If(iDem_Nhap = Nothing, "", iDem_Nhap), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                soTrang += 1
                'Xoay tro
                oG.DrawString(drTD("xoaytro").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                soTrang += 1

                'Cham soc dieu duong
                oG.DrawString(drTD("chamsocdieuduong").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong), oStr)
                soTrang += 1

                'ky
                If chkTLInTenDieuDuong.Checked Then
                    ' Only the first signing role (tt = 1) is drawn. Rows.Find needs a primary key
                    ' on oDtSeltaRo and searches it with the VaiKy role name.
                    If oDt IsNot Nothing AndAlso oDtSeltaRo IsNot Nothing Then
                        Dim drowAnh = oDt.Select("tt=1")
                        Dim oRow As DataRow = Nothing
                        If drowAnh.Length <> 0 Then
                            oRow = oDtSeltaRo.Rows.Find(drowAnh(0)("VaiKy").ToString())
                        End If
                        If Not oRow Is Nothing Then
                            If Not oRow("AnhChuKy") Is Nothing Then
                                ' The image goes into the current soTrang row, one pixel right of
                                ' the column's left edge, one column wide and one row high;
                                ' soTrang is not advanced afterwards.
                                HienAnhChuKy(oG, oRow("AnhChuKy"), fNgangLin + fChieuRongMotO * iDo + 1, fCaoDong * soTrang + fChieuCao, fChieuRongMotO, fCaoDong, False)
                            End If
                        End If

                    End If
                End If


                'Ten
                oG.DrawString(If(chkHienHoTenDD.Checked, drTD("tennv").ToString(), TenDieuDuong(drTD("tennv").ToString())), oFont, Brushes.Black, New Rectangle(fNgangLin + fChieuRongMotO * iDo, iBmp.Height - fCaoDong + 10 - heightGhiChu, fChieuRongMotO, fCaoDong), oStr)

            End If
        Next
        ' Scale values and row labels start in regular style.
        oFont = New Font(oFont.Name, oFont.Size, FontStyle.Regular)
        ' Scale labels use a format that does not wrap and that aligns text to the bottom of its
        ' box, so each value sits just above its grid line.
        oStr = New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoClip Or
                                StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.None, .Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        oStr.LineAlignment = StringAlignment.Far

        oStr.Alignment = StringAlignment.Center
        ' Number of scale values drawn, 9 with the default lists. The spo2 and huyetap lists are
        ' indexed with the same count, so each needs at least this many entries.
        Dim Min As Integer = Math.Min(giaTriMach.Length, giaTriNhietDo.Length)
        ' Both lines lie at y = fCaoDong, under the first header row; the first line also crosses
        ' the right-hand column.
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong, iChieuRong + CInt(inWC), fCaoDong) 'Ngang ngoai bang
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fBatDau, iChieuRong, fBatDau) 'Ngang ngoai bang
        Dim iTamChanDoan As Integer = (Min * 10)
        ' i counts minor steps from the top, 1 to 90. A grid line lies at fBatDau + i × step − 18,
        ' so with the defaults i = 10 gives 80.4 and i = 90 gives 548.
        For i As Integer = 1 To iTamChanDoan
            ' Every tenth step is a labelled black line. The value index counts down from the top:
            ' i = 10 gives UBound − 1 + 1 = 8, the highest value, and i = 90 gives index 0.
            If i Mod 10 = 0 Then
                ' The band for spo2 96 is light grey, one step high, in the first quarter, at a
                ' fixed y of fCaoDong × 2. With the default list, 96 is the second value from the
                ' top, so the band lies just above its line.
                If giaTriSPO2(UBound(giaTriSPO2) - i / 10 + 1) = 96 Then
                    oG.FillRectangle(Brushes.LightGray, New Rectangle(2, fCaoDong * 2, fNgangLin / 4 - 3, iChieuCaoMotO - 2))
                    oG.DrawString(giaTriSPO2(UBound(giaTriSPO2) - i / 10 + 1), New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, fBatDau + i * fChieuCaoMotO - iBatDauY - (iChieuCaoMotO - fCaoDong), fNgangLin / 4, fCaoDong), oStr)
                Else
                    oG.DrawString(giaTriSPO2(UBound(giaTriSPO2) - i / 10 + 1), oFont, Brushes.Black, New Rectangle(0, fBatDau + i * fChieuCaoMotO - iBatDauY - (iChieuCaoMotO - fCaoDong), fNgangLin / 4, fCaoDong), oStr)
                End If

                ' For mach 60 (index 1, i = 80) the box starts at 80 + 60 × 5.84 ≈ 430.7, which is
                ' the i = 70 line, and is one step high, so the band ends at the line for 60.
                If giaTriMach(UBound(giaTriMach) - i / 10 + 1) = 60 Then
                    oG.FillRectangle(Brushes.LightGray, New Rectangle(fNgangLin / 4, fCaoDong * 2 + (i - 20) * fChieuCaoMotO, fNgangLin / 4, iChieuCaoMotO))
                    oG.DrawString(giaTriMach(UBound(giaTriMach) - i / 10 + 1), New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(fNgangLin / 4, fBatDau + i * fChieuCaoMotO - iBatDauY - (iChieuCaoMotO - fCaoDong), fNgangLin / 4, fCaoDong), oStr)
                Else
                    oG.DrawString(giaTriMach(UBound(giaTriMach) - i / 10 + 1), oFont, Brushes.Black, New Rectangle(fNgangLin / 4, fBatDau + i * fChieuCaoMotO - iBatDauY - (iChieuCaoMotO - fCaoDong), fNgangLin / 4, fCaoDong), oStr)
                End If

                ' The huyetap values 60, 80 and 100 get the same kind of band in the third
                ' quarter.
                If {60, 80, 100}.Contains(giaTriHA(UBound(giaTriHA) - i / 10 + 1)) Then
                    oG.FillRectangle(Brushes.LightGray, New Rectangle(fNgangLin / 2, fCaoDong * 2 + (i - 20) * fChieuCaoMotO, fNgangLin / 4, iChieuCaoMotO))
                    oG.DrawString(giaTriHA(UBound(giaTriHA) - i / 10 + 1), New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(fNgangLin / 2, fBatDau + i * fChieuCaoMotO - iBatDauY - (iChieuCaoMotO - fCaoDong), fNgangLin / 4, fCaoDong), oStr)
                Else
                    oG.DrawString(giaTriHA(UBound(giaTriHA) - i / 10 + 1), oFont, Brushes.Black, New Rectangle(fNgangLin / 2, fBatDau + i * fChieuCaoMotO - iBatDauY - (iChieuCaoMotO - fCaoDong), fNgangLin / 4, fCaoDong), oStr)
                End If

                oG.DrawString(giaTriNhietDo(UBound(giaTriNhietDo) - i / 10 + 1), oFont, Brushes.Black, New Rectangle(3 * fNgangLin / 4, fBatDau + i * fChieuCaoMotO - iBatDauY - (iChieuCaoMotO - fCaoDong), fNgangLin / 4, fCaoDong), oStr)
                oG.DrawLine(New Pen(Brushes.Black, 0), 0, fBatDau + fChieuCaoMotO * i - (iChieuCaoMotO - fCaoDong), iChieuRong, fBatDau + fChieuCaoMotO * i - (iChieuCaoMotO - fCaoDong)) 'Ngang bang
            ElseIf i > 10 Then
                oG.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), fNgangLin, fBatDau + fChieuCaoMotO * i - (iChieuCaoMotO - fCaoDong), iChieuRong, fBatDau + fChieuCaoMotO * i - (iChieuCaoMotO - fCaoDong)) 'Ngang bang
            End If

        Next
        ' Dividers between the four label quarters, drawn down to 8 steps plus two header rows
        ' plus 4 pixels: 464 + 80 + 4 = 548 with the defaults.
        For i As Integer = 1 To 3
            oG.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), i * fNgangLin / 4, 0, i * fNgangLin / 4, (iChieuCaoMotO * 8) + fCaoDong * 2 + 4)
        Next
        oStr.LineAlignment = StringAlignment.Center
        '-------------------------------------------1
        ReDim Preserve opHuyetDongMach(UBound(opHuyetDongMach) + 1)
        opHuyetDongMach(UBound(opHuyetDongMach)) = pHuyetDongMach

        ' The loop variable reuses the point-array name. DrawLines needs at least two points, so a
        ' run with a single point has that point doubled. mach runs are dashed, nhietdo runs solid
        ' and spo2 runs dotted.
        For Each pHuyetDongMach In opHuyetDongMach
            If pHuyetDongMach.Length > 0 Then
                oPen.Color = colorMach
                oPen.DashStyle = Drawing2D.DashStyle.Dash
                If pHuyetDongMach.Length = 1 Then
                    ReDim Preserve pHuyetDongMach(UBound(pHuyetDongMach) + 1)
                    pHuyetDongMach(pHuyetDongMach.Length - 1) = pHuyetDongMach(pHuyetDongMach.Length - 2)
                End If
                oG.DrawLines(oPen, pHuyetDongMach)
            End If
        Next

        '-------------------------------------------2
        ReDim Preserve opHuyetDongNhietDo(UBound(opHuyetDongNhietDo) + 1)
        opHuyetDongNhietDo(UBound(opHuyetDongNhietDo)) = pHuyetDongNhietDo
        For Each pHuyetDongNhietDo In opHuyetDongNhietDo
            If pHuyetDongNhietDo.Length > 0 Then
                oPen.Color = colorNhietDo
                oPen.DashStyle = Drawing2D.DashStyle.Solid

                If pHuyetDongNhietDo.Length = 1 Then
                    ReDim Preserve pHuyetDongNhietDo(UBound(pHuyetDongNhietDo) + 1)
                    pHuyetDongNhietDo(pHuyetDongNhietDo.Length - 1) = pHuyetDongNhietDo(pHuyetDongNhietDo.Length - 2)
                End If

                oG.DrawLines(oPen, pHuyetDongNhietDo)
            End If
        Next
        '--------------------
        ReDim Preserve opHuyetDongSPO2(UBound(opHuyetDongSPO2) + 1)
        opHuyetDongSPO2(UBound(opHuyetDongSPO2)) = pHuyetDongSPO2
        For Each pHuyetDongSPO2 In opHuyetDongSPO2
            If pHuyetDongSPO2.Length > 0 Then
                oPen.Color = colorSpo2
                oPen.DashStyle = Drawing2D.DashStyle.Dot

                If pHuyetDongSPO2.Length = 1 Then
                    ReDim Preserve pHuyetDongSPO2(UBound(pHuyetDongSPO2) + 1)
                    pHuyetDongSPO2(pHuyetDongSPO2.Length - 1) = pHuyetDongSPO2(pHuyetDongSPO2.Length - 2)
                End If

                oG.DrawLines(oPen, pHuyetDongSPO2)
            End If
        Next
        oStr.Alignment = StringAlignment.Center
        ' Column titles in the first header row, in bold: one over each label quarter, and
        ' sChanDoan over the right-hand column.
        oG.DrawString(lblTLSPO2TD.Text, New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, fCachTren + fCaoDong * 0, fNgangLin / 4, fCaoDong), oStr)
        oG.DrawString(lblTLMachTD.Text, New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(fNgangLin / 4, fCachTren + fCaoDong * 0, fNgangLin / 4, fCaoDong), oStr)
        oG.DrawString(lblTLHuyetApTD.Text, New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(2 * fNgangLin / 4, fCachTren + fCaoDong * 0, fNgangLin / 4, fCaoDong), oStr)
        oG.DrawString(lblTLNhietDoTD.Text, New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(3 * fNgangLin / 4, fCachTren + fCaoDong * 0, fNgangLin / 4, fCaoDong), oStr)
        oG.DrawString(sChanDoan, New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(iChieuRong, fCachTren + fCaoDong * 0, inWC, fCaoDong), oStr)

        ' Row labels follow the same bold setting as the note values.
        If chkTLInDamCS1.Checked Then oFont = New Font(oFont.Name, oFont.Size, FontStyle.Bold)
        oStr.Alignment = StringAlignment.Near
        Dim j As Integer = 0
        Dim iDem4 As Integer = 0
        ' In each group block, the block title sits at the left of the label area and the item
        ' names in its right three quarters, each item with a line above it starting at the
        ' quarter mark. After the block, a full-width line closes it, and a vertical line
        ' separates the title from the items over the block's rows.
        oG.DrawString(sTenDieuDuong, oFont, Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
        Dim dtTD = dicDtTD(2)
        For k As Integer = 0 To dtTD.Rows.Count - 1
            oG.DrawString(dtTD(k)("tenghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin / 4, fCaoDong * j + fChieuCao, fNgangLin * 3 / 4, fCaoDong), oStr)
            oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
            j += 1
        Next
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
        oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fChieuCao, fNgangLin / 4, j * fCaoDong + fChieuCao)
        ' iDem4 holds the first row of the next block, where that block's vertical separator
        ' starts.
        iDem4 = j

        oG.DrawString("Hô hấp", oFont, Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
        dtTD = dicDtTD(3)
        For k As Integer = 0 To dtTD.Rows.Count - 1
            oG.DrawString(dtTD(k)("tenghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin / 4, fCaoDong * j + fChieuCao, fNgangLin * 3 / 4, fCaoDong), oStr)
            oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
            j += 1
        Next
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
        oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fChieuCao + iDem4 * fCaoDong, fNgangLin / 4, j * fCaoDong + fChieuCao)
        iDem4 = j

        oG.DrawString("Tuần hoàn", oFont, Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
        dtTD = dicDtTD(4)
        For k As Integer = 0 To dtTD.Rows.Count - 1
            oG.DrawString(dtTD(k)("tenghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin / 4, fCaoDong * j + fChieuCao, fNgangLin * 3 / 4, fCaoDong), oStr)
            oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
            j += 1
        Next
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
        oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fChieuCao + iDem4 * fCaoDong, fNgangLin / 4, j * fCaoDong + fChieuCao)
        ' Kept extra columns get full-width rows labelled with tentieude, in oDtC_ order, as on
        ' the value side.
        If iDem > 0 Then
            For Each r In oDtC_.Rows
                If Not r("jaldetro") Then
                    oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
                    oG.DrawString(r("tentieude").ToString(), oFont, Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
                    j += 1
                End If
            Next
        End If

        ' Group 0 items use the whole label width and have no block title.
        If dicDtTD.ContainsKey(0) Then
            dtTD = dicDtTD(0)
            For k As Integer = 0 To dtTD.Rows.Count - 1
                oG.DrawString(dtTD(k)("tenghichu").ToString(), oFont, Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
                oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang

                j += 1
            Next
        End If
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang

        iDem4 = j

        oStr.Alignment = StringAlignment.Center
        'Nuoc
        oG.DrawString("NƯỚC", oFont, Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin / 4, fCaoDong), oStr)
        oG.DrawString("NHẬP", oFont, Brushes.Black, New Rectangle(0, fCaoDong * (j + 1) + fChieuCao, fNgangLin / 4, fCaoDong), oStr)
        dtTD = dicDtTD(12)

        oStr.Alignment = StringAlignment.Near
        For k As Integer = 0 To dtTD.Rows.Count - 1
            oG.DrawString(dtTD(k)("tenghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin / 4, fCaoDong * j + fChieuCao, fNgangLin * 3 / 4, fCaoDong), oStr)
            oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
            j += 1
        Next
        ' Adds the spare blank row counted for a group with one item, with its line, so both title
        ' rows fit inside the block.
        If dtTD.Rows.Count = 1 Then
            oG.DrawString("", oFont, Brushes.Black, New Rectangle(fNgangLin / 4, fCaoDong * j + fChieuCao, fNgangLin * 3 / 4, fCaoDong), oStr)
            oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
            j += 1
        End If
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
        oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fChieuCao + iDem4 * fCaoDong, fNgangLin / 4, j * fCaoDong + fChieuCao)

        ' Total row; on the value side, the group's numeric sum is drawn in this row.
        oG.DrawString("TỔNG NHẬP", New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
        j += 1
        iDem4 = j
        oStr.Alignment = StringAlignment.Center
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
        oG.DrawString("NƯỚC", oFont, Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin / 4, fCaoDong), oStr)
        oG.DrawString("XUẤT", oFont, Brushes.Black, New Rectangle(0, fCaoDong * (j + 1) + fChieuCao, fNgangLin / 4, fCaoDong), oStr)
        dtTD = dicDtTD(13)
        oStr.Alignment = StringAlignment.Near
        For k As Integer = 0 To dtTD.Rows.Count - 1
            oG.DrawString(dtTD(k)("tenghichu").ToString(), oFont, Brushes.Black, New Rectangle(fNgangLin / 4, fCaoDong * j + fChieuCao, fNgangLin * 3 / 4, fCaoDong), oStr)
            oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
            j += 1
        Next

        If dtTD.Rows.Count = 1 Then
            oG.DrawString("", oFont, Brushes.Black, New Rectangle(fNgangLin / 4, fCaoDong * j + fChieuCao, fNgangLin * 3 / 4, fCaoDong), oStr)
            oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
            j += 1
        End If
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
        oG.DrawLine(New Pen(Brushes.Black, 0), fNgangLin / 4, fChieuCao + iDem4 * fCaoDong, fNgangLin / 4, j * fCaoDong + fChieuCao)
        oG.DrawString("TỔNG XUẤT", New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang

        j += 1
        oG.DrawString("XOAY TRỞ NB: (N, P, T), TỰ DO (TD)", New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
        j += 1
        oG.DrawString("CHĂM SÓC ĐIỀU DƯỠNG", New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang
        j += 1
        oG.DrawString("TÊN ĐIỀU DƯỠNG", New Font(oFont.Name, oFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, fCaoDong * j + fChieuCao, fNgangLin, fCaoDong), oStr)
        oG.DrawLine(New Pen(Brushes.Black, 0), 0, fCaoDong * j + fChieuCao, iChieuRong, fChieuCao + fCaoDong * j) 'Ngang ngoai bang

        '------------
        oFont = New Font(oFont.Name, oFont.Size, FontStyle.Regular)
        ' Loads the rows for the right-hand column from ucHC.LrMaKCB and the date range set above,
        ' passing the column width, the page rows and the note rows. VeChanDoanDD then draws them
        ' over the full bitmap height.
        Dim oDs As DataTable = NapChanDoanDD(ucHC.LrMaKCB, dNgayVao, dNgayRa, inWC, oDtDS, oDtTD_, oFont, 1)
        ' The page number is iBatDau / iSoNgay + 1, so with 32 columns the page that starts at row
        ' 32 is page 2.
        VeChanDoanDD(oDs, oG, oFont, oStr, iChieuRong, iBmp.Height, inWC, fCaoDong, fCaoDong, iBatDau / iSoNgay + 1, 1)
        ' The note band sits below the grid at 566 + fCaoDong × iDong, to the left of the
        ' right-hand column.
        If heightGhiChu <> 0 Then
            oStr.Alignment = StringAlignment.Near
            oG.DrawLine(New Pen(Brushes.Black, 0), 0, pnHienThi.Height + fCaoDong * iDong, iBmp.Width - inWC, pnHienThi.Height + fCaoDong * iDong)
            oG.DrawString(lblTLGhiChu.Text, oFont, Brushes.Black, New Rectangle(0, fCachTren + pnHienThi.Height + fCaoDong * iDong, pnHienThi.Width, fCaoDong), oStr)
        End If

        ' The pen and the Graphics are released here. The bitmap is kept, because the same object
        ' goes to SetAnh and back to the caller.
        oPenLuoi.Dispose()
        oG.Dispose()
        bInNgang = True

        Call SetAnh(iBmp)
        Return iBmp
    End Function
#End Region
End Class
