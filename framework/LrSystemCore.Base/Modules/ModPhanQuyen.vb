Namespace LrSystemCore
    ''' <summary>
    ''' Permissions. The software account and administrators may do everything; other users hold the rights
    ''' listed in ModSystem.DanhSachQuyen_ (columns loaiquyen, tenquyen, chucnang, makk; filled at log-in).
    ''' </summary>
    Partial Public Module Soldaren_ModPhanQuyen
        Public Function CheckQuyen(ByVal loai As LoaiQuyen, ByVal tenQuyen As String, Optional ByVal chucNang As ChucNang = 0, Optional ByVal ghiChu As String = "",
                                   Optional ByVal thongBao As Boolean = False, Optional ByVal maKK As String = "", Optional ByVal maPhong As String = "",
                                   Optional ByVal adminDuocPhep As Boolean = True, Optional ByVal thamSoKhac As Object = Nothing) As Boolean
            If adminDuocPhep AndAlso ModSystem.IsAdmin() Then Return True
            Dim tb = ModSystem.DanhSachQuyen_
            Dim ok = tb IsNot Nothing AndAlso tb.AsEnumerable().Any(Function(r) r.RowState <> DataRowState.Deleted _
                AndAlso String.Equals(r("tenquyen").ToString(), tenQuyen, StringComparison.OrdinalIgnoreCase) _
                AndAlso (Not tb.Columns.Contains("loaiquyen") OrElse IsDBNull(r("loaiquyen")) OrElse CInt(r("loaiquyen")) = CInt(loai)) _
                AndAlso (Not tb.Columns.Contains("chucnang") OrElse IsDBNull(r("chucnang")) OrElse CInt(r("chucnang")) = CInt(chucNang)) _
                AndAlso (String.IsNullOrEmpty(maKK) OrElse Not tb.Columns.Contains("makk") OrElse IsDBNull(r("makk")) OrElse r("makk").ToString() = maKK))
            ' The missing right is named (no message text of the catalog is known for it).
            If Not ok AndAlso thongBao Then ModMsgBox.MsgBox(tenQuyen, ModMsgBox._THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return ok
        End Function
    End Module

    ''' <summary>The same check under its other name.</summary>
    Public NotInheritable Class Linh_ModPhanQuyen
        Private Sub New()
        End Sub
        Public Shared Function CheckQuyen(ByVal loai As LoaiQuyen, ByVal tenQuyen As String, Optional ByVal chucNang As ChucNang = 0, Optional ByVal ghiChu As String = "",
                                          Optional ByVal thongBao As Boolean = False, Optional ByVal sMaKK As String = "", Optional ByVal maPhong As String = "",
                                          Optional ByVal adminDuocPhep As Boolean = True, Optional ByVal thamSoKhac As Object = Nothing) As Boolean
            Return Soldaren_ModPhanQuyen.CheckQuyen(loai, tenQuyen, chucNang, ghiChu, thongBao, sMaKK, maPhong, adminDuocPhep, thamSoKhac)
        End Function
    End Class
End Namespace
