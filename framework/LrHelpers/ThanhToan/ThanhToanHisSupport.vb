Imports System.Reflection
Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>
    ''' The program's side of the billing library's host contract (ThanhToanCore.HisSupport): the session of
    ''' ModSystem, the settings of ModThietLap (else the row of table thietlaphethong), rights, codes, traces,
    ''' messages and the server clock through the program's framework and data layer. The start hands it to
    ''' the library: ThanhToanConfigs.DbHelper = duLieuLamViec_, ThanhToanConfigs.HisHelper = New ThanhToanHisSupport().
    ''' </summary>
    Public Class ThanhToanHisSupport
        Inherits ThanhToanCore.HisSupport

        Private _thietLapHeThong As DataTable

        Public Overrides ReadOnly Property Now As Date
            Get
                Dim cd = TryCast(DB, ConnectData)
                Return If(cd Is Nothing, Date.Now, cd.Now())
            End Get
        End Property
        Public Overrides ReadOnly Property sIdMay_ As String
            Get
                Return ModSystem.sIdMay_
            End Get
        End Property
        Public Overrides ReadOnly Property iNguoiDungID_ As Integer
            Get
                Return ModSystem.iNguoiDungID_
            End Get
        End Property
        Public Overrides ReadOnly Property bTaiKhoanPhanMem_ As Boolean
            Get
                Return ModSystem.bTaiKhoanPhanMem_
            End Get
        End Property
        Public Overrides ReadOnly Property bTaiKhoanQuanTri_ As Boolean
            Get
                Return ModSystem.bTaiKhoanQuanTri_
            End Get
        End Property
        Public Overrides ReadOnly Property sMaCoSoKCB As String
            Get
                Return ModThietLap.sMaCoSoKCB
            End Get
        End Property
        Public Overrides ReadOnly Property iDinhDangGia_ As Integer
            Get
                Return ModThietLap.iDinhDangGia_
            End Get
        End Property
        Public Overrides ReadOnly Property iDinhDangSoLuong_ As Integer
            Get
                Return ModThietLap.iDinhDangSoLuong_
            End Get
        End Property
        Public Overrides ReadOnly Property iDinhDangThanhTien_ As Integer
            Get
                Return ModThietLap.iDinhDangThanhTien_
            End Get
        End Property

        Public Overrides Function AiLam() As String
            Return ModJalnolioHel.AiLam()
        End Function
        Public Overrides Function LayAiLam(aiLam As String) As String
            Return ModJalnolioHel.LayAiLam(aiLam)
        End Function

        Public Overrides Sub LuuVetNguoiDungDb(db As CommonComponents.IDatabaseAccess, luuVet As ThanhToanCore.DuLieuLV, dienGiai As String, tenMenu As String)
            ModQuavoVia.LuuVetNguoiDungDb(db, CType(CInt(luuVet), LrSystemCore.DuLieuLV), dienGiai, tenMenu)
        End Sub

        ''' <summary>The setting of ModThietLap of that name; else giatri of its row in thietlaphethong; else Nothing.</summary>
        Public Overrides Function LayThietLap(maThietLap As String) As Object
            Dim f = GetType(ModThietLap).GetField(maThietLap, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase)
            If f IsNot Nothing Then Return f.GetValue(Nothing)
            If _thietLapHeThong Is Nothing Then
                Dim msg As String = ""
                _thietLapHeThong = DB.GetTableByName("thietlaphethong", "", "", "", msg)
                If _thietLapHeThong Is Nothing Then Return Nothing
            End If
            Dim r = _thietLapHeThong.AsEnumerable().FirstOrDefault(Function(x) String.Equals(x("mathietlap").ToString().Trim(), maThietLap, StringComparison.OrdinalIgnoreCase))
            Return If(r Is Nothing OrElse IsDBNull(r("giatri")), Nothing, r("giatri"))
        End Function

        Public Overrides Function fSinhMaDb(db As CommonComponents.IDatabaseAccess, tableName As String, columnName As String, Optional chuoiNoiThem As String = "", Optional dieuKien As String = "", Optional dinhDang As String = "", Optional bonho As Boolean = False, Optional boxonglay As Boolean = False, Optional ByRef msgErr As String = "", Optional chuoiNoiThem1 As String = "") As String
            Return ModConnectData.fSinhMaDb(db, tableName, columnName, chuoiNoiThem, dieuKien, dinhDang, bonho, boxonglay, msgErr, chuoiNoiThem1)
        End Function

        ''' <summary>The program's CheckQuyen; the library's right kinds and functions are matched by name.</summary>
        Public Overrides Function CheckQuyen(loaiQuyen As ThanhToanCore.LoaiQuyen, maQuyen As String, chucNang As ThanhToanCore.ChucNang, Optional msg As String = "", Optional showMsg As Boolean = True, Optional sMaKk As String = "", Optional sMaPhong As String = "", Optional bRefreshCache As Boolean = True) As Boolean
            Return Soldaren_ModPhanQuyen.CheckQuyen(TheoTen(Of LrSystemCore.LoaiQuyen)(loaiQuyen), maQuyen, TheoTen(Of LrSystemCore.ChucNang)(chucNang), msg, showMsg, sMaKk, sMaPhong)
        End Function
        Private Shared Function TheoTen(Of T)(v As [Enum]) As T
            Dim ten = v.ToString()
            Return CType([Enum].ToObject(GetType(T), If([Enum].IsDefined(GetType(T), ten), [Enum].Parse(GetType(T), ten), Convert.ToInt32(v))), T)
        End Function

        ''' <summary>
        ''' Moves the drug and supply lines marked by the transfer (makhoanchuyen, soluongchuyen) to their new
        ''' account in thanhtoanct: the whole line, or the moved quantity split off as a new line.
        ''' </summary>
        Public Overrides Function CapNhatThanhToanCt(dtThanhToanCt As DataTable, maDoiTuong As Integer, Optional ByRef msg As String = "") As Boolean
            msg = ""
            For Each r In dtThanhToanCt.AsEnumerable().Where(Function(x) x.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(x("makhoanchuyen")) AndAlso CDec(If(IsDBNull(x("soluongchuyen")), 0, x("soluongchuyen"))) > 0).ToArray()
                Dim sl = CDec(r("soluongchuyen"))
                If sl >= CDec(r("soluongst")) Then
                    r("makhoan") = r("makhoanchuyen")
                Else
                    Dim moi = dtThanhToanCt.NewRow()
                    moi.ItemArray = r.ItemArray
                    moi("mathanhtoanct") = fSinhMaDb(DB, "thanhtoanct", "mathanhtoanct", msgErr:=msg)
                    If Not String.IsNullOrEmpty(msg) Then Return False
                    moi("makhoan") = r("makhoanchuyen")
                    moi("soluong") = sl : moi("soluongst") = sl
                    dtThanhToanCt.Rows.Add(moi)
                    r("soluong") = CDec(r("soluong")) - sl : r("soluongst") = CDec(r("soluongst")) - sl
                End If
            Next
            Return DB.UpdateTable(dtThanhToanCt, "thanhtoanct", True, msg) AndAlso String.IsNullOrEmpty(msg)
        End Function

        ''' <summary>Digital signing is refused by the licence here, so no patient has signed.</summary>
        Public Overrides Function DaKyTheoBenhNhan(oMakcb As String) As Boolean
            Return False
        End Function
        ''' <summary>The program keeps no returned-items record: nothing is outstanding.</summary>
        Public Overrides Function KiemTraTraDoChua(makcb As String, Optional ByRef msg As String = "") As Boolean
            Return True
        End Function
        ''' <summary>The program keeps no requested-room fees: nothing is unpaid.</summary>
        Public Overrides Function KiemSoatTienPhongYC(makcb As String, ByRef sMsg As String) As Boolean
            Return True
        End Function

        ''' <summary>Registers the end of the visit (a dangkyravien row at ngayRaVien) when the patient has none.</summary>
        Public Overrides Function TuDongTaoKetThucKhamBenhDb(db As CommonComponents.IDatabaseAccess, makcb As String, ngayRaVien As Date, Optional ByRef msg As String = "", Optional khongKiemTra As Boolean = False, Optional manhanvienkham As Integer = -1) As Boolean
            msg = ""
            ' The code goes as a parameter where the data layer takes one (ConnectData); IDatabaseAccess has no such call.
            Dim cd = TryCast(db, ConnectData)
            Dim tb = If(cd IsNot Nothing, cd.LayBangTheoTenThamSo("dangkyravien", msg, "makcb = @makcb", "makcb", SqlDbType.NVarChar, makcb),
                        db.GetTableByName("dangkyravien", "makcb = '" & makcb.Replace("'", "''") & "'", "", "", msg))
            If tb Is Nothing OrElse Not String.IsNullOrEmpty(msg) Then Return False
            If tb.Rows.Count > 0 Then Return True
            Dim r = tb.NewRow()
            Dim vals As New Dictionary(Of String, Object) From {{"makcb", makcb}, {"ngayravien", ngayRaVien}, {"ngay", ngayRaVien},
                {"manv", If(manhanvienkham = -1, iNguoiDungID_, manhanvienkham)}, {"ailam", AiLam()}}
            For Each kv In vals
                If tb.Columns.Contains(kv.Key) Then r(kv.Key) = kv.Value
            Next
            tb.Rows.Add(r)
            Return db.UpdateTable(tb, "dangkyravien", True, msg) AndAlso String.IsNullOrEmpty(msg)
        End Function

        Public Overrides Function MsgBox(Prompt As String, Title As String, Optional Buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional Icon As MessageBoxIcon = MessageBoxIcon.Exclamation, Optional DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, Optional mButtonText() As String = Nothing, Optional TimerClose As Integer = 0) As DialogResult
            Return ModMsgBox.MsgBox(Prompt, If(String.IsNullOrEmpty(Title), ModMsgBox._THONGBAO_, Title), Buttons, Icon, DefaultButton, mButtonText, TimerClose)
        End Function
    End Class

End Namespace
