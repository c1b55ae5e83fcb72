' Splits one cost row's amount between insurer and patient, and supplies rounding helpers and
' small predicate classes for picking related rows. ApDungMucChuyenTuyen reads the card row's
' percentage and cap and adjusts pthuong for stent and over-100 cases. It then writes tienbh,
' tienbn, tienbncct and pthuong back into the cost row, depending on maloaik. All rounding uses
' the dinhDangGia, dinhDangSoLuong and dinhDangThanhTien fields, so these must be set before any
' calculation. Each filter class keeps its reference row or key in public fields that callers fill
' first, and its methods test one candidate DataRow.
Imports System.Data
Imports CommonComponents.ModEnumUlt
Imports CommonComponents.ModSystem
Imports CommonComponents.ModMath
Imports CommonComponents.ModXML
Imports CommonComponents.TransXml

Partial Public Class ThanhToanHelper

    Partial Friend Class TinhTienBHHelper
        ''' <summary>
        ''' dinhDangGia, dinhDangSoLuong and dinhDangThanhTien are the decimal places for unit
        ''' price, quantity and amount respectively.
        ''' </summary>
        Public dinhDangGia, dinhDangSoLuong, dinhDangThanhTien As Integer

        ''' <summary>
        ''' A Nothing card row gives ptthe 0, pthuong 0, no cap and not dung_tuyen.
        ''' </summary>
        Public Sub ApDungMucChuyenTuyen(ByVal rChiPhi As DataRow, ByVal rTheBH As DataRow)
            Dim ty_the_bh, pthuong As Decimal
            Dim dung_tuyen As Boolean
            ty_the_bh = If(rTheBH Is Nothing, 0, IsDBNull(rTheBH.Item("ptthe"), 0))
            ' pthuong becomes 100 once the cost date reaches the card's ngaymcct, and otherwise
            ' comes from the card.
            pthuong = If(rTheBH Is Nothing, 0, If(Not IsDBNull(rTheBH.Item("ngaymcct")) AndAlso CDate(rChiPhi.Item("ngay")) >= CDate(rTheBH.Item("ngaymcct")), 100, IsDBNull(rTheBH.Item("pthuong"), 0)))
            Dim mucMC As Decimal = If(rTheBH Is Nothing, 0, IsDBNull(rTheBH.Item("tranktc"), 0))
            dung_tuyen = If(rTheBH Is Nothing, False, rTheBH.Item("dungtuyen"))
            ' For a lastent, dmstentcodinh row of these two cost types, pthuong is restated as a
            ' share of ptthe: pthuong 60 with ptthe 80 gives 75. A ptthe of 0 gives 0 instead of a
            ' division by zero.
            If rChiPhi.Item("lastent") AndAlso _
                (rChiPhi.Item("maloaik") = IntVal(MaLoaiKs.BH100) OrElse rChiPhi.Item("maloaik") = IntVal(MaLoaiKs.CungChiTra)) AndAlso _
                rChiPhi.Item("dmstentcodinh") Then
                If ty_the_bh = 0 Then
                    pthuong = 0
                Else
                    pthuong = pthuong / ty_the_bh * 100
                End If
            ElseIf rChiPhi.Item("tyletren100pt") Then
                ' tyletren100pt forces 100 only when the stent case above did not apply.
                pthuong = 100
            End If
            ' A null or True value is reset, so ktcvuottran is False for every row after this
            ' line.
            If IsDBNull(rChiPhi.Item("ktcvuottran")) OrElse rChiPhi.Item("ktcvuottran") Then rChiPhi.Item("ktcvuottran") = False

            ' Cost type 1 is fully covered. The exception is a high-tech item whose cap applies
            ' and whose amount exceeds mucMC. For example, 12,000,000 against a cap of 10,000,000
            ' leaves 2,000,000 to the patient.
            If rChiPhi.Item("maloaik") = 1 Then
                If Not IsDBNull(rChiPhi.Item("kythuatcao"), False) OrElse IsDBNull(rChiPhi.Item("khongadtranktc"), False) OrElse rChiPhi.Item("thanhtienbhst") <= mucMC Then
                    rChiPhi.Item("tienbh") = rChiPhi.Item("thanhtienbhst")
                    rChiPhi.Item("tienbn") = 0
                    rChiPhi.Item("tienbncct") = 0
                    rChiPhi.Item("pthuong") = 100

                Else
                    rChiPhi.Item("tienbh") = mucMC
                    ' Both terms are rounded to dinhDangThanhTien before subtracting, so tienbh
                    ' plus tienbn equals the rounded thanhtienbhst.
                    rChiPhi.Item("tienbn") = Round(Round(CDec(rChiPhi.Item("thanhtienbhst")), dinhDangThanhTien) - Round(CDec(rChiPhi.Item("tienbh")), dinhDangThanhTien), dinhDangThanhTien)
                    rChiPhi.Item("tienbncct") = 0
                    rChiPhi.Item("pthuong") = 100
                End If
            ElseIf rChiPhi.Item("maloaik") = 2 Then
                ' Cost type 2 is wholly the patient's, taken from thanhtienst rather than the
                ' insured thanhtienbhst.
                rChiPhi.Item("tienbh") = 0
                rChiPhi.Item("tienbn") = rChiPhi.Item("thanhtienst")
                rChiPhi.Item("tienbncct") = 0
                rChiPhi.Item("pthuong") = 0

            ElseIf rChiPhi.Item("maloaik") = 3 Then
                ' Cost type 3 applies pthuong. A capped high-tech item above mucMC gets pthuong
                ' percent of the cap only.
                If IsDBNull(rChiPhi.Item("kythuatcao"), False) AndAlso Not IsDBNull(rChiPhi.Item("khongadtranktc"), False) AndAlso rChiPhi.Item("thanhtienbhst") > mucMC Then
                    rChiPhi.Item("tienbh") = Round(mucMC * pthuong / 100, dinhDangThanhTien)
                ElseIf IsDBNull(rChiPhi.Item("kythuatcao"), False) Then
                    ' Other high-tech items are rebuilt from rounded price and quantity: 100,000 ×
                    ' 2 × tyle 50 / 100 × pthuong 80 / 100 gives 80,000.
                    rChiPhi.Item("tienbh") = Round(CDec(Round(Round(CDec(IsDBNull(rChiPhi.Item("dongiabhyt"), rChiPhi.Item("dongia"))), dinhDangGia) * Round(CDec(rChiPhi.Item("soluongst")), dinhDangSoLuong), dinhDangThanhTien) * rChiPhi.Item("tyle") / 100 * pthuong / 100), dinhDangThanhTien)

                Else
                    ' Non-high-tech items take pthuong percent of the existing thanhtienbhst.
                    rChiPhi.Item("tienbh") = Round(CDec(rChiPhi.Item("thanhtienbhst") * pthuong / 100), dinhDangThanhTien)
                End If
                ' The patient share is the rounded insured amount, taking the price at dinhDangGia
                ' and the quantity at dinhDangSoLuong, minus the rounded insurer share.
                rChiPhi.Item("tienbn") = Round(Round(CDec(Round(CDec(IsDBNull(rChiPhi.Item("dongiabhyt"), rChiPhi.Item("dongia"))), dinhDangGia) * Round(CDec(rChiPhi.Item("soluongst")), dinhDangSoLuong) * rChiPhi.Item("tyle") / 100), dinhDangThanhTien) - Round(CDec(rChiPhi.Item("tienbh")), dinhDangThanhTien), dinhDangThanhTien)
                ' A lastent, dmstentcodinh row with lankestent above 1 carries no tienbncct.
                If rChiPhi.Item("lastent") AndAlso rChiPhi.Item("dmstentcodinh") AndAlso rChiPhi.Item("lankestent") > 1 Then
                    rChiPhi.Item("tienbncct") = 0
                ElseIf dung_tuyen Then
                    ' On dung_tuyen, tienbncct is the insured amount less tienbh, never more than
                    ' tienbn.
                    rChiPhi.Item("tienbncct") = Math.Min(rChiPhi.Item("tienbn"), Round(CDec(Round(CDec(IsDBNull(rChiPhi.Item("dongiabhyt"), rChiPhi.Item("dongia"))), dinhDangGia) * Round(CDec(rChiPhi.Item("soluongst")), dinhDangSoLuong) * rChiPhi.Item("tyle") / 100), dinhDangThanhTien) - rChiPhi.Item("tienbh"))

                Else
                    ' When theoptthe is set, the insured amount is scaled by pthuong/ptthe before
                    ' tienbh is subtracted: 100,000 × 40/80 − 40,000 gives 10,000. A ptthe of 0
                    ' makes the second operand 0. Because a Nothing card row also gives ptthe 0,
                    ' rTheBH is not read in that case.
                    rChiPhi.Item("tienbncct") = Math.Min(rChiPhi.Item("tienbn"), If(ty_the_bh = 0, 0, Round(Round(CDec(Round(CDec(IsDBNull(rChiPhi.Item("dongiabhyt"), rChiPhi.Item("dongia"))), dinhDangGia) * Round(CDec(rChiPhi.Item("soluongst")), dinhDangSoLuong) * rChiPhi.Item("tyle") / 100), dinhDangThanhTien) * If(rTheBH.Item("theoptthe"), pthuong / ty_the_bh, 1), dinhDangThanhTien) - rChiPhi.Item("tienbh")))
                End If
                ' Only cost type 3 stores the adjusted pthuong; types 1 and 2 store fixed values.
                rChiPhi.Item("pthuong") = pthuong
            Else
                ' Any other cost type zeroes every share.
                rChiPhi.Item("tienbh") = 0
                rChiPhi.Item("tienbn") = 0
                rChiPhi.Item("tienbncct") = 0
                rChiPhi.Item("pthuong") = 0

            End If
        End Sub

        ''' <summary>
        ''' Rounds quantity and price (dongiabhyt, or dongia when that is null or empty) separately,
        ''' applies tyle percent, then rounds the amount: 1.5 × 20,000 × 80 / 100 gives 24,000.
        ''' </summary>
        Public Function LamTronCPGoi(ByVal r As DataRow) As Decimal
            Return Round(CDec(Round(CDec(r.Item("soluong")), dinhDangSoLuong) * Round(CDec(IsNullOrEmpty(r.Item("dongiabhyt"), r.Item("dongia"))), dinhDangGia) * r.Item("tyle") / 100), dinhDangThanhTien)
        End Function

        ''' <summary>
        ''' Same rounding as LamTronCPGoi, but on soluongst, matching the insured-amount formula in
        ''' ApDungMucChuyenTuyen.
        ''' </summary>
        Public Function LamTronCPTrongGoi(ByVal r As DataRow) As Decimal
            Return Round(CDec(Round(CDec(r.Item("soluongst")), dinhDangSoLuong) * Round(CDec(IsNullOrEmpty(r.Item("dongiabhyt"), r.Item("dongia"))), dinhDangGia) * r.Item("tyle") / 100), dinhDangThanhTien)
        End Function

#Region "Class for functions"
        ''' <summary>
        ''' Set lankham or lankhamdtrixa before using the matching predicate.
        ''' </summary>
        Friend Class LanKhamFilter
            Public lankhamdtrixa As Integer
            Public lankham As Integer
            Public Function GetChiTietThuTien(ByVal rc As DataRow) As Boolean
                Return rc.Item("lankham") = lankham
            End Function

            Public Function GetChiTietThuTienDtriXa(ByVal rc As DataRow) As Boolean
                Return rc.Item("lankham") = lankhamdtrixa
            End Function
        End Class

        ''' <summary>
        ''' Each predicate compares card rows against the cost row in r, which must be set first.
        ''' </summary>
        Friend Class TheBHFilter
            Public r As DataRow

            ''' <summary>
            ''' A card counts from the later of ngayapdung and hanthetungay, and it matches when
            ''' that date is on or before the cost date.
            ''' </summary>
            Public Function GetTheTS(ByVal rr As DataRow) As Boolean
                Return If(rr.Item("ngayapdung") > rr.Item("hanthetungay"), rr.Item("ngayapdung"), rr.Item("hanthetungay")) <= r.Item("ngay")
            End Function
            Public Function GetTheSD(ByVal rr As DataRow) As Boolean
                ' A card row with null mahh applies to any item; otherwise mahh must match.
                If Not (IsDBNull(rr.Item("mahh")) OrElse rr.Item("mahh") = r.Item("mahh")) Then Return False
                ' A null stentlanthu is compared as -1.
                Return rr.Item("lanke") = IsDBNull(r.Item("stentlanthu"), -1)
            End Function
            Public Function GetChuaKiMoi(ByVal rr As DataRow) As Boolean
                If Not (IsDBNull(rr.Item("mahh")) OrElse rr.Item("mahh") = r.Item("mahh")) Then Return False
                ' Selects entries whose lanke is earlier than the cost row's stentlanthu.
                Return rr.Item("lanke") < r.Item("stentlanthu")
            End Function
        End Class

        Friend Class DungCuFilter
            Public kt As KeyValuePair(Of Integer, DataRow())
            ''' <summary>
            ''' Matches rows whose mabodungcu equals kt.Key.
            ''' </summary>
            Public Function GetPhieuSdtTheoPhieuThuoc(ByVal r As DataRow) As Boolean
                Return r.Item("mabodungcu") = kt.Key
            End Function
        End Class

        Friend Class NgoaiGoiFilter
            Public r As DataRow
            Public Function GetChiTietTenNgoaiGoi(ByVal rc As DataRow) As Boolean
                ' A null or empty magopktc is compared as Integer.MinValue, and rows flagged
                ' cpngoaigoi are excluded.
                Return IsNullOrEmpty(rc.Item("magopktc"), Integer.MinValue) = r.Item("magopktc") AndAlso Not CBool(rc.Item("cpngoaigoi"))
            End Function
        End Class
        Friend Class NgaySdtFilter
            Public r As DataRow
            Public Function GetPhieuSdtTheoNgay(ByVal rr As DataRow) As Boolean
                ' The start must be set and not after the cost date. The end is sddenngay, or
                ' sddenngaymax when sddenngay is null, and must not be before that date. AndAlso
                ' binds tighter than OrElse, which pairs each end check with its null test.
                If Not IsDBNull(rr.Item("sdtungay")) AndAlso rr.Item("sdtungay") <= r.Item("ngay") Then
                    If Not IsDBNull(rr.Item("sddenngay")) AndAlso rr.Item("sddenngay") >= r.Item("ngay") OrElse
                        IsDBNull(rr.Item("sddenngay")) AndAlso rr.Item("sddenngaymax") >= r.Item("ngay") Then
                        Return True
                    End If
                End If
                Return False
            End Function
            ''' <summary>
            ''' The dispensing-row predicate reads locNgay.r, while the group predicate reads this
            ''' class's own r, so set whichever one is used.
            ''' </summary>
            Friend Class ChiTietSdtFilter
                Public r As DataRow
                Public locNgay As NgaySdtFilter
                Public Function GetChiTietSdtTheoPhieuThuoc(ByVal rc As DataRow) As Boolean
                    Return rc.Item("mathanhtoanct") = locNgay.r.Item("mathanhtoanct")
                End Function
                Public Function GetChiTietSdtTheoNgoaiGoi(ByVal rc As DataRow) As Boolean
                    Return IsNullOrEmpty(rc.Item("magopktc"), Integer.MinValue) = r.Item("magopktc")
                End Function
            End Class
        End Class

#End Region

    End Class

    ''' <summary>
    ''' Selects detail rows sharing mathanhtoanct with r.
    ''' </summary>
    Friend Class ChiTietThuocFilter
        Public r As DataRow
        Public Function GetChiTietThuoc(ByVal rc As DataRow) As Boolean
            Return rc.Item("mathanhtoanct") = r.Item("mathanhtoanct")
        End Function
    End Class

    Partial Friend Class ChiPhiFilter
        Public rChiPhi As DataRow
        Public rChiPhiGoc As DataRow

        ''' <summary>
        ''' RowState is tested first because reading Item on a deleted DataRow throws, and AndAlso
        ''' stops before that read.
        ''' </summary>
        Public Function GetChiTietTheoGoc(ByVal r As DataRow) As Boolean
            Return r.RowState <> DataRowState.Deleted AndAlso r.Item("mathanhtoanct") = rChiPhiGoc.Item("mathanhtoanct")
        End Function

        Public Function GetChiTietTheoChiPhi(ByVal r As DataRow) As Boolean
            Return r.RowState <> DataRowState.Deleted AndAlso r.Item("mathanhtoanct") = rChiPhi.Item("mathanhtoanct")
        End Function

        Public Function GetTheTheoNgay(ByVal rr As DataRow) As Boolean
            ' Uses the same start-date rule as TheBHFilter.GetTheTS, but against rChiPhi.
            Return If(rr.Item("ngayapdung") > rr.Item("hanthetungay"), rr.Item("ngayapdung"), rr.Item("hanthetungay")) <= rChiPhi.Item("ngay")
        End Function

        Public Function GetChiTietChenhDM(ByVal r As DataRow) As Boolean
            ' Narrows the rChiPhi detail match to rows flagged chenhdm.
            Return r.RowState <> DataRowState.Deleted AndAlso r.Item("mathanhtoanct") = rChiPhi.Item("mathanhtoanct") AndAlso r.Item("chenhdm")
        End Function

    End Class
End Class
