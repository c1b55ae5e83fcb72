' Checks through the stored procedure spchkttcuongphieu whether a record, identified by sMaKcb and
' optional ids, may go ahead, and turns the returned rows into messages. The three shorter
' overloads forward to the full overload. They fill in ngaythyl as DateTime.MinValue and, where
' the caller gives none, iMaNv as 0 and bThem as 100. A row with cam = 1 blocks the action: its
' message is shown against the control and False comes back at once. Rows with cam = 0 are shown
' one at a time, and a Cancel answer to any of them also returns False.
Imports System.Windows.Forms
Imports LrComponents

Module ModToDieuTri

    Public Function KiemTraDortalorDuLieu(ByVal oOwner As Object, ByVal sMaKcb As String, ByVal oNgay As DateTime, Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0, Optional ByVal iMaDieuTriDN As Long = 0, Optional ByVal iMaThanhToan As Long = 0, Optional ByVal iMaLyDo As Long = 0, Optional ByVal iMaPhauThuat As Long = 0, Optional ByVal bCoThe As Boolean = False, Optional ByVal bThuoc As Boolean = False, Optional ByVal bBoSung As Boolean = False, Optional ByVal bKhoaChiDinh As Boolean = True, Optional ByVal oDieukhien As Control = Nothing) As Boolean
        ' The caller gives no staff id here, so 0 is sent for iMaNv, and bThem 100 makes the
        ' "them" parameter DBNull.
        Return KiemTraDortalorDuLieu(oOwner, sMaKcb, oNgay, DateTime.MinValue, 0, iMaKhamBenh, iMaDieuTri, iMaDieuTriDN, iMaThanhToan, iMaLyDo, iMaPhauThuat, bCoThe, bThuoc, bBoSung, bKhoaChiDinh, oDieukhien, 100)
    End Function

    Public Function KiemTraDortalorDuLieu(ByVal oOwner As Object, ByVal sMaKcb As String, ByVal oNgay As DateTime, ByVal iMaNv As Integer, Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0, Optional ByVal iMaDieuTriDN As Long = 0, Optional ByVal iMaThanhToan As Long = 0, Optional ByVal iMaLyDo As Long = 0, Optional ByVal iMaPhauThuat As Long = 0, Optional ByVal bCoThe As Boolean = False, Optional ByVal bThuoc As Boolean = False, Optional ByVal bBoSung As Boolean = False, Optional ByVal bKhoaChiDinh As Boolean = True, Optional ByVal oDieukhien As Control = Nothing) As Boolean
        Return KiemTraDortalorDuLieu(oOwner, sMaKcb, oNgay, DateTime.MinValue, iMaNv, iMaKhamBenh, iMaDieuTri, iMaDieuTriDN, iMaThanhToan, iMaLyDo, iMaPhauThuat, bCoThe, bThuoc, bBoSung, bKhoaChiDinh, oDieukhien, 100)
    End Function

    ''' <summary>
    ''' This overload differs from the one above only in passing the caller's bThem through instead
    ''' of the fixed 100.
    ''' </summary>
    Public Function KiemTraDortalorDuLieu(ByVal oOwner As Object, ByVal sMaKcb As String, ByVal oNgay As DateTime, ByVal iMaNv As Integer, Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0, Optional ByVal iMaDieuTriDN As Long = 0, Optional ByVal iMaThanhToan As Long = 0, Optional ByVal iMaLyDo As Long = 0, Optional ByVal iMaPhauThuat As Long = 0, Optional ByVal bCoThe As Boolean = False, Optional ByVal bThuoc As Boolean = False, Optional ByVal bBoSung As Boolean = False, Optional ByVal bKhoaChiDinh As Boolean = True, Optional ByVal oDieukhien As Control = Nothing, Optional ByVal bThem As Integer = 100) As Boolean
        Return KiemTraDortalorDuLieu(oOwner, sMaKcb, oNgay, DateTime.MinValue, iMaNv, iMaKhamBenh, iMaDieuTri, iMaDieuTriDN, iMaThanhToan, iMaLyDo, iMaPhauThuat, bCoThe, bThuoc, bBoSung, bKhoaChiDinh, oDieukhien, bThem)
    End Function

    ''' <summary>
    ''' bThem is a tri-state flag: 100 sends DBNull, 0 sends False, and any other value sends True.
    ''' For example, bThem = 5 becomes True.
    ''' </summary>
    Public Function KiemTraDortalorDuLieu(ByVal oOwner As Object, ByVal sMaKcb As String, ByVal oNgay As DateTime, ByVal oNgayTHYL As DateTime, ByVal iMaNv As Integer, Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0, Optional ByVal iMaDieuTriDN As Long = 0, Optional ByVal iMaThanhToan As Long = 0, Optional ByVal iMaLyDo As Long = 0, Optional ByVal iMaPhauThuat As Long = 0, Optional ByVal bCoThe As Boolean = False, Optional ByVal bThuoc As Boolean = False, Optional ByVal bBoSung As Boolean = False, Optional ByVal bKhoaChiDinh As Boolean = True, Optional ByVal oDieukhien As Control = Nothing, Optional ByVal bThem As Integer = 100) As Boolean

        Dim sError As String = ""
        ' Parameters go in as name, type, value triples, and any error text comes back in sError.
        ' malydo and the four leading bit flags are passed as they are, without ValNull.
        Dim oTable As DataTable = duLieuLamViec_.StoredToDatatable("spchkttcuongphieu", sError _
                             , "makcb", SqlDbType.NVarChar, sMaKcb _
                             , "makhambenh", SqlDbType.BigInt, ValNull(iMaKhamBenh) _
                             , "madieutri", SqlDbType.BigInt, ValNull(iMaDieuTri) _
                             , "madieutridn", SqlDbType.BigInt, ValNull(iMaDieuTriDN) _
                             , "malydo", SqlDbType.Int, iMaLyDo _
                             , "mathanhtoan", SqlDbType.Int, ValNull(iMaThanhToan) _
                             , "ngay", SqlDbType.SmallDateTime, ValNull(oNgay) _
                             , "ngaythyl", SqlDbType.SmallDateTime, ValNull(oNgayTHYL) _
                             , "manv", SqlDbType.Int, ValNull(iMaNv) _
                             , "maphauthuat", SqlDbType.BigInt, ValNull(iMaPhauThuat) _
                             , "cothe", SqlDbType.Bit, bCoThe _
                             , "thuoc", SqlDbType.Bit, bThuoc _
                             , "batbuocbosung", SqlDbType.Bit, bBoSung _
                             , "khoachidinh", SqlDbType.Bit, bKhoaChiDinh _
                             , "them", SqlDbType.Bit, If(bThem = 100, DBNull.Value, CObj(bThem <> 0)) _
                             )
        ' On a call error the table is not examined. Message 53150 shows the error text and the
        ' check fails.
        If sError <> "" Then
            ThongBao.Hien(53150, sError)
            Cursor.Current = Cursors.Default
            Return False
        End If

        If oDieukhien Is Nothing Then oDieukhien = New TextBox
        If oOwner Is Nothing Then
            If oDieukhien.FindForm IsNot Nothing Then oOwner = oDieukhien.FindForm
        End If

        ' Blocking rows are handled before warnings. The message text is built by ThongBao.NoiDung
        ' from the integer code in tb0 and the arguments tb1 to tb3. Because the loop returns on
        ' its first row, only one blocking message is ever shown.
        For Each o As DataRow In oTable.Select("cam = 1")
            ModHieuCom.DuaRaThongBao(CType(oOwner, Form), oDieukhien _
                                     , ThongBao.NoiDung(CType(o("tb0"), Integer) _
                                                        , o("tb1") _
                                                        , o("tb2") _
                                                        , o("tb3")))
            Cursor.Current = Cursors.Default
            Return False
        Next

        ' Warnings are shown in table order. Any answer other than Cancel moves on to the next
        ' row.
        For Each o As DataRow In oTable.Select("cam = 0")
            Select Case ThongBao.Hien(o("tb0"), o("tb1"), o("tb2"), o("tb3"))
                Case MsgBoxResult.Cancel
                    ' On Cancel, DuaRaThongBao is called with empty text before the check fails.
                    ModHieuCom.DuaRaThongBao(CType(oOwner, Form), oDieukhien, "")
                    Cursor.Current = Cursors.Default
                    Return False
            End Select
        Next
        ' True is reached when the call succeeded, no row blocked, and no warning was cancelled,
        ' which includes an empty result table.
        Return True
    End Function

End Module
