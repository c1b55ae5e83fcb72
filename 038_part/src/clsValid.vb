' Checks a date against each payment row whose mactpt is in the given list by calling a stored
' procedure per row, shows any returned messages together in one box and returns True only when
' none came back.
Imports LrSystemCore

Public Class clsValid

#Region "Khối thuật toán"
    Public Shared Function KiemTraNgayXuatTH(ByVal mathanhtoanct As String, ByVal ngayth As DateTime) As Boolean
        Dim sTruyvan As String = ""
        ' mathanhtoanct is placed as is inside IN (...), so it must already be a comma-separated
        ' list of values.
        Dim dt_can As DataTable = duLieuLamViec_.LayBangTheoTen("thanhtoan", sTruyvan, String.Format("mactpt in ({0})", mathanhtoanct), False, True, "", "")
        Dim sls As String = ""
        For Each dr_can As DataRow In dt_can.Rows
            Dim objls = duLieuLamViec_.StoredExecReturn("spduocchksuangayxuattutruc", sTruyvan, _
                                     {"sOut", "4000", "oOut", "8"}, _
                                     New Object() {"mathanhtoan", SqlDbType.BigInt, dr_can("mathanhtoan"), "ngay", SqlDbType.DateTime, ngayth, "oOut", SqlDbType.Int, 0, "sOut", SqlDbType.NVarChar, ""})
            If objls.Length > 0 AndAlso objls(0).ToString.Length = 0 Then
                Continue For
            End If
            sls = sls & (vbCrLf & objls(0))
        Next
        If sls.Length > 0 Then MessageBox.Show(String.Format("Có lỗi khi cập nhật dữ liệu:{0}{1}", vbCrLf, sls))
        Return sls.Length = 0
    End Function
#End Region

End Class
