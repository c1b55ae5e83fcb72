' Rebuilds the automatic bed charges. TaoDieuTri first removes generated charge rows from oDtCP_.
' It then lays out one dgvKhoa column per treatment among the selected stays and calls TaoChiPhi
' for each selected patient stay. TaoChiPhi appends charge rows to oDtCP_, built from stay rows in
' oDtXP_, per-day rows in oDtTN_ and template rows in oDtTL_, each placed under a bold header row
' whose makhoan matches a template. Every generated row carries a treatment code in mathanhtoan,
' which is how the next TaoDieuTri finds it again. Huy cancels a template or charge edit and
' reports whether anything was cancelled.
Imports LrSystemCore
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModGiaoDien
Imports LrSystemCore.ModHieuCom
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class frmTinhGiuongTuDong
    Inherits System.Windows.Forms.Form

    Private Sub TaoDieuTri()
        dgvKhoa.Rows.Clear()
        dgvKhoa.Columns.Clear()

        If oDtXP_ Is Nothing OrElse oDtCP_ Is Nothing Then Return

        bDangNap_ = True
        ' The filter matches only rows with a non-null, non-empty mathanhtoan, which are the rows
        ' TaoChiPhi creates. Header rows and other rows keep an empty mathanhtoan and survive, so
        ' running this again does not duplicate charges.
        For Each oDr In oDtCP_.Select("Convert(ISNULL(mathanhtoan, ''), System.String) <> ''")
            oDr.Delete()
        Next
        ' Delete only marks existing rows as Deleted. AcceptChanges removes them for good, so
        ' later Select calls and the grid no longer see them.
        oDtCP_.AcceptChanges()
        bDangNap_ = False

        Dim oFontCoSo As New Font(dgvKhoa.Font, FontStyle.Bold)
        ' The work is done on a copy, so the filter and sort do not change oDtXP_'s own
        ' DefaultView. ToTable turns the selected stays into a table ordered by ngayvk, oldest
        ' first.
        Dim oDtXPT As DataTable = oDtXP_.Copy
        oDtXPT.DefaultView.RowFilter = "chon = 1"
        oDtXPT.DefaultView.Sort = "ngayvk ASC"
        oDtXPT = oDtXPT.DefaultView.ToTable

        Dim sKham As String
        Dim oCot As DataGridViewLrTextBoxColumn
        Dim oOCT As DataGridViewLrTextBoxCell

        bDangNap_ = True
        ' sKham holds the treatment codes already given a column, wrapped in slashes. For example,
        ' after codes 5 and 7 it reads "/5/7/". A later 5 is then skipped, while 15 still gets its
        ' own column because "/15/" is not a substring.
        sKham = "/"
        For Each oDR As DataRow In oDtXPT.Rows
            If Not sKham.Contains("/" & oDR("madieutri") & "/") Then
                Dim sTenCot As String = oDR("id")
                If dgvKhoa.Columns.Contains(sTenCot) Then
                    oCot = dgvKhoa.Columns(sTenCot)
                    oOCT = dgvKhoa.Rows(0).Cells(oCot.Name)
                Else
                    oCot = New DataGridViewLrTextBoxColumn
                    oCot.Name = sTenCot
                    ' The column is sized to fit tenkk drawn in the bold copy of the grid font.
                    ' That font is disposed once the loop ends.
                    oCot.Width = TextRenderer.MeasureText(oDR("tenkk").ToString, oFontCoSo).Width
                    dgvKhoa.Columns.Add(oCot)
                    ' The grid only ever has one row, and each treatment's cell sits in row 0.
                    If dgvKhoa.Rows.Count = 0 Then dgvKhoa.Rows.Add()
                    oOCT = dgvKhoa.Rows(0).Cells(oCot.Name)
                End If
                ' The cell keeps its source stay row. Selecting the last column reads it back into
                ' oKP_.
                oOCT.LrBanGhiMR = oDR
                oOCT.Value = oDR("tenkk")
                oOCT.ToolTipText = oDR("makk").ToString & "-" & oDR("tenkk").ToString & " (" & oDR("madieutri").ToString & ")"

                sKham &= oDR("madieutri") & "/"
            End If

            ' A column is made for every selected treatment, but charges are built only from stays
            ' whose benhnhan is true.
            If Not ValBoolean(oDR("benhnhan")) Then Continue For
            TaoChiPhi(oDR)
        Next
        oFontCoSo.Dispose()

        hsKhoa.Minimum = 0
        ' There is one scroll position per dgvKhoa column.
        hsKhoa.Maximum = dgvKhoa.Columns.Count - 1

        bDangNap_ = False

        If dgvKhoa.CurrentCell IsNot Nothing Then
            Dim iZorder As Integer = dgvKhoa.Columns.GetLastColumn(DataGridViewElementStates.Visible,
                                                                       DataGridViewElementStates.None).Index
            ' A last visible column at index 0 means only the first column is visible, and the
            ' current cell is already there. Setting CurrentCell again would raise no CellEnter,
            ' so the handler is called directly.
            If iZorder = 0 Then
                dgvKhoa_CellEnter(dgvKhoa, New DataGridViewCellEventArgs(0, 0))
            Else
                oOCT = dgvKhoa.Rows(0).Cells(iZorder)
                oKP_ = oOCT.LrBanGhiMR
                dgvKhoa.CurrentCell = oOCT
            End If
        End If

        ' After the rebuild, focus moves to the charge grid. If that grid ends up focused and has
        ' rows, its first visible cell in row 0 is selected.
        ActiveControl = dgvCP
        If LayDieuKhienLuoi(ActiveControl) Is dgvCP Then
            If dgvCP.Rows.Count Then
                Dim oCot_ As DataGridViewColumn = dgvCP.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
                If oCot_ IsNot Nothing Then dgvCP.CurrentCell = dgvCP.Item(oCot_.Index, 0)
            End If
        End If
    End Sub

    Private Sub TaoChiPhi(ByVal oDr As DataRow)
        If oDr Is Nothing Then Return

        Dim iMaDieuTri As Long = 0
        ' The latest treatment is taken from all of oDtXP_, whether or not a row is selected. The
        ' comparison before the extras block depends on this.
        Dim oDrs_ As DataRow() = oDtXP_.Select("1 = 1", "ngayvk DESC")
        If oDrs_.Length Then iMaDieuTri = oDrs_(0)("madieutri")

        Dim oDrTL0_ As DataRow = Nothing
        Dim oDrTL1_ As DataRow = Nothing
        Dim oDrTLN() As DataRow = Nothing

        ' Templates with mathietlap 0 drive patient bed charges and those with 1 drive companion
        ' charges, using only the first match of each. Every template above 1 adds one fixed
        ' extra.
        oDrs_ = oDtTL_.Select("mathietlap = 0")
        If oDrs_.Length Then oDrTL0_ = oDrs_(0)

        oDrs_ = oDtTL_.Select("mathietlap = 1")
        If oDrs_.Length Then oDrTL1_ = oDrs_(0)

        oDrTLN = oDtTL_.Select("mathietlap > 1")

        Dim oDrCP_, oDrCP2_ As DataRow
        ' The stay is looked up again in oDtXP_ by id, because TaoDieuTri passes a row from its
        ' sorted copy.
        Dim oDrs As DataRow() = oDtXP_.Select("id = " & oDr("id"))
        For Each oDrXP As DataRow In oDrs
            If oDrTL0_ IsNot Nothing AndAlso oDrXP("benhnhan") Then
                ' A charge is written only when a bold header with the template's makhoan exists.
                ' The header's thutu, thutumakhoan, makhoan and maloaik are copied so the new row
                ' groups under it.
                oDrs_ = oDtCP_.Select("bold = 1 AND makhoan = " & oDrTL0_("makhoan"))
                If oDrs_.Length AndAlso Not IsDBNull(oDrXP("mahh")) Then
                    ' When tachtheongay is set, one row is written per oDtTN_ day entry for this
                    ' stay, using that entry's dongia and songay. Otherwise a single row covers
                    ' the whole stay.
                    If ValBoolean(oDrXP("tachtheongay")) Then
                        Dim oDrTNs As DataRow() = oDtTN_.Select("id = " & oDrXP("id"))
                        For Each oDrTN As DataRow In oDrTNs
                            oDrCP_ = oDtCP_.NewRow
                            oDrCP_("mathanhtoan") = oDrXP("madieutri")
                            oDrCP_("thutu") = oDrs_(0)("thutu")
                            oDrCP_("thutumakhoan") = oDrs_(0)("thutumakhoan")
                            oDrCP_("makhoan") = oDrs_(0)("makhoan")
                            oDrCP_("maloaik") = oDrs_(0)("maloaik")
                            oDrCP_("stt") = LayThuTuKe(2000, 1, 1)
                            oDrCP_("mahh") = oDrXP("mahh")
                            oDrCP_("maview") = oDrXP("maview")
                            oDrCP_("tenhh") = oDrXP("tenhh")
                            oDrCP_("tendonvitinh") = oDrXP("tendonvitinh")
                            oDrCP_("dongia") = oDrTN("dongia")
                            oDrCP_("soluong") = oDrTN("songay")
                            oDrCP_("tyle") = 100
                            ' tyle is always 100 here, so thanhtien equals soluong times dongia.
                            ' For example, 3 × 200000 × 100 / 100 gives 600000.
                            oDrCP_("thanhtien") = ThayTheRong(oDrCP_("soluong"), True) * ThayTheRong(oDrCP_("dongia"), True) * ThayTheRong(oDrCP_("tyle"), True) / 100
                            oDrCP_("ladichvu") = 1
                            oDrCP_("maxep") = oDrXP("maxep")
                            ' The day's date is joined with tungay's time of day. If that moment
                            ' is later than denngay, denngay is used instead, so the last day
                            ' never passes the discharge.
                            Dim dNgayTN As Date = CDate(oDrTN("ngay").ToString & CDate(oDrXP("tungay")).ToString(" HH:mm"))
                            ' ngay is stored as a dd/MM/yyyy HH:mm string. ngaysx keeps the same
                            ' moment as a Date, which later Select calls sort on.
                            oDrCP_("ngay") = CDate(If(dNgayTN > CDate(oDrXP("denngay")), oDrXP("denngay"), dNgayTN)).ToString("dd/MM/yyyy HH:mm")
                            oDrCP_("ngaysx") = CDate(If(dNgayTN > CDate(oDrXP("denngay")), oDrXP("denngay"), dNgayTN))
                            oDrCP_("phuthu") = oDrXP("phuthu")
                            oDtCP_.Rows.Add(oDrCP_)
                        Next
                    Else
                        oDrCP_ = oDtCP_.NewRow
                        oDrCP_("mathanhtoan") = oDrXP("madieutri")
                        oDrCP_("thutu") = oDrs_(0)("thutu")
                        oDrCP_("thutumakhoan") = oDrs_(0)("thutumakhoan")
                        oDrCP_("makhoan") = oDrs_(0)("makhoan")
                        oDrCP_("maloaik") = oDrs_(0)("maloaik")
                        oDrCP_("stt") = LayThuTuKe(2000, 1, 1)
                        oDrCP_("mahh") = oDrXP("mahh")
                        oDrCP_("maview") = oDrXP("maview")
                        oDrCP_("tenhh") = oDrXP("tenhh")
                        oDrCP_("tendonvitinh") = oDrXP("tendonvitinh")
                        oDrCP_("dongia") = oDrXP("dongia")
                        oDrCP_("soluong") = oDrXP("songay")
                        oDrCP_("tyle") = 100
                        oDrCP_("thanhtien") = ThayTheRong(oDrCP_("soluong"), True) * ThayTheRong(oDrCP_("dongia"), True) * ThayTheRong(oDrCP_("tyle"), True) / 100
                        oDrCP_("ladichvu") = 1
                        oDrCP_("maxep") = oDrXP("maxep")
                        oDrCP_("ngay") = CDate(oDrXP("tungay")).ToString("dd/MM/yyyy HH:mm")
                        oDrCP_("ngaysx") = CDate(oDrXP("tungay"))
                        oDrCP_("phuthu") = oDrXP("phuthu")
                        oDtCP_.Rows.Add(oDrCP_)
                    End If
                End If
            End If
        Next

        ' Companion and extra charges are added only when this stay's treatment is the one with
        ' the latest ngayvk across oDtXP_, whether or not that row is selected. They are added
        ' once, from the latest selected patient stay of that treatment.
        Dim oDrsCuoi As DataRow() = oDtXP_.Select("chon = 1 AND benhnhan <> 0 AND madieutri = " & iMaDieuTri, "ngayvk DESC")
        If oDrTL1_ IsNot Nothing AndAlso oDrs.Length AndAlso oDrs(0)("madieutri") = iMaDieuTri AndAlso (oDrsCuoi.Length = 0 OrElse oDrsCuoi(0)("id").ToString = oDr("id").ToString) Then
            ' The extras default to the stay's denngay. If charges for the latest treatment
            ' already exist, they take the latest ngaysx among them instead.
            Dim dNgay As Date = oDrs(0)("denngay")
            oDrs_ = oDtCP_.Select("mathanhtoan = " & iMaDieuTri, "ngaysx DESC")
            If oDrs_.Length Then dNgay = oDrs_(0)("ngaysx")

            oDrs_ = oDtCP_.Select("bold = 1 AND makhoan = " & oDrTL1_("makhoan"))
            If oDrs_.Length Then
                ' Every companion row (benhnhan = 0) with a mahh is charged once, using its own
                ' dongia and songay. The row is filed under the latest treatment's header and
                ' tagged with lblGiuongSytaNix.Text in ghichu.
                Dim oDrXPs = oDtXP_.Select("benhnhan = 0")
                For Each oDrXP As DataRow In oDrXPs
                    If IsDBNull(oDrXP("mahh")) Then Continue For

                    oDrCP_ = oDtCP_.NewRow
                    oDrCP_("mathanhtoan") = oDr("madieutri")
                    oDrCP_("thutu") = oDrs_(0)("thutu")
                    oDrCP_("thutumakhoan") = oDrs_(0)("thutumakhoan")
                    oDrCP_("makhoan") = oDrs_(0)("makhoan")
                    oDrCP_("maloaik") = oDrs_(0)("maloaik")
                    oDrCP_("stt") = LayThuTuKe(2000, 1, 1)
                    oDrCP_("mahh") = oDrXP("mahh")
                    oDrCP_("maview") = oDrXP("maview")
                    oDrCP_("tenhh") = oDrXP("tenhh")
                    oDrCP_("tendonvitinh") = oDrXP("tendonvitinh")
                    oDrCP_("dongia") = oDrXP("dongia")
                    oDrCP_("soluong") = oDrXP("songay")
                    oDrCP_("tyle") = 100
                    oDrCP_("thanhtien") = ThayTheRong(oDrCP_("soluong"), True) * ThayTheRong(oDrCP_("dongia"), True) * ThayTheRong(oDrCP_("tyle"), True) / 100
                    oDrCP_("ladichvu") = 1
                    oDrCP_("ghichu") = lblGiuongSytaNix.Text
                    oDrCP_("ngay") = dNgay.ToString("dd/MM/yyyy HH:mm")
                    oDrCP_("ngaysx") = dNgay
                    oDtCP_.Rows.Add(oDrCP_)
                Next
            End If

            For Each oDrTL_ As DataRow In oDrTLN
                oDrs_ = oDtCP_.Select("bold = 1 AND makhoan = " & oDrTL_("makhoan"))
                ' An extra is skipped when its header row is missing or the template has no mahh.
                If oDrs_.Length = 0 OrElse IsDBNull(oDrTL_("mahh")) Then Continue For

                oDrCP2_ = oDtCP_.NewRow
                oDrCP2_("mathanhtoan") = oDr("madieutri")
                oDrCP2_("thutu") = oDrs_(0)("thutu")
                oDrCP2_("thutumakhoan") = oDrs_(0)("thutumakhoan")
                oDrCP2_("makhoan") = oDrs_(0)("makhoan")
                oDrCP2_("maloaik") = oDrs_(0)("maloaik")
                oDrCP2_("stt") = LayThuTuKe(2000, 1, 1)
                oDrCP2_("mahh") = oDrTL_("mahh")
                oDrCP2_("maview") = oDrTL_("maview")
                oDrCP2_("tenhh") = oDrTL_("tenhh")
                oDrCP2_("tendonvitinh") = oDrTL_("tendonvitinh")
                oDrCP2_("dongia") = oDrTL_("dongia")
                ' The quantity for template extras comes from txtSoNgayBN, not from any stay row.
                oDrCP2_("soluong") = txtSoNgayBN.LrGiaTri
                oDrCP2_("tyle") = 100
                oDrCP2_("thanhtien") = ThayTheRong(oDrCP2_("soluong"), True) * ThayTheRong(oDrCP2_("dongia"), True) * ThayTheRong(oDrCP2_("tyle"), True) / 100
                oDrCP2_("ladichvu") = 1

                oDrCP2_("ngay") = dNgay.ToString("dd/MM/yyyy HH:mm")
                oDrCP2_("ngaysx") = dNgay

                oDtCP_.Rows.Add(oDrCP2_)
            Next
        End If
    End Sub

    Private Function Huy() As Boolean
        ' With the settings panel open, an active add or edit is cancelled first. Only when none
        ' is active does this close the panel. Both cases return True.
        If pnThietLap.Visible Then
            If bThemTL_ OrElse bSuaTL_ Then
                bThemTL_ = False
                bSuaTL_ = False

                If dgvTL.CurrentRow IsNot Nothing AndAlso dgvTL.CurrentRow.DataBoundItem IsNot Nothing Then
                    Dim oDrTL As DataRow = CType(dgvTL.CurrentRow.DataBoundItem, DataRowView).Row
                    ' The grid's pending edit is cancelled before the row is rejected.
                    ' RejectChanges removes a newly added row and restores an edited row to its
                    ' original values.
                    dgvTL.CancelEdit()
                    oDrTL.RejectChanges()
                End If
            Else
                pnThietLap.Visible = False
            End If

            Return True
        Else
            ' Outside the settings panel, only an active add or edit of a charge is cancelled.
            ' False tells the caller nothing was cancelled.
            If bThem_ OrElse bSua_ Then
                bThem_ = False
                bSua_ = False

                Dim oDr As DataRow = CType(dgvCP.CurrentRow.DataBoundItem, DataRowView).Row
                oDr.RejectChanges()

                Return True
            Else
                Return False
            End If
        End If
    End Function
End Class
