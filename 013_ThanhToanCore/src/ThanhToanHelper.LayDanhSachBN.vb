' Fills a DataRow with its table's database column defaults, and fetches patient lists from the
' spgetdsbenhnhan stored procedure under many filters. SetDefaultDataRowDb reads column metadata
' through spgetallcols. It then evaluates each default as a DataColumn expression on a one-row
' scratch table and copies the result into the row. The long LayDanhSachBNdb overload turns each
' filter into a procedure parameter; the DanhSachBNs overload maps one preset to a fixed filter
' set and calls it, and the LayDanhSachBN wrappers forward with DB. Errors travel back through the
' ByRef msg, and the list functions return Nothing once msg is set.
Imports CommonComponents
Imports CommonComponents.ModEnumUlt
Imports CommonComponents.ModSystem
Imports ThanhToanCore.ThanhToanEnums
Imports System.Runtime.InteropServices
Imports System.Linq

Partial Public Class ThanhToanHelper
    ''' <summary>
    ''' The result lands in dr in place, and nothing is returned. A failed metadata load leaves dr
    ''' untouched and puts a prefixed message in msg. Only columns of dr whose names appear in the
    ''' procedure's colname list are touched, and the name match ignores case.
    ''' </summary>
    Public Shared Sub SetDefaultDataRowDb(ByVal db As CommonComponents.IDatabaseAccess, ByVal dr As System.Data.DataRow, ByVal tableName As String, ByVal blankOnly As Boolean, ByRef msg As String)
        'nếu blankOnly=true thì chỉ set giá trị các trường của dr về giá trị mặc định nếu nó DBNull, trường hợp ngược lại thì set bất kể dr đã có giá trị trước đó
        Dim tbCols As System.Data.DataTable = db.GetTableByProc(ProcNames.spgetallcols, msg, "tbname", System.Data.SqlDbType.NVarChar, tableName, "gettype", System.Data.SqlDbType.Bit, True, "getfulldef", System.Data.SqlDbType.Bit, True, "addsquarebrackets", System.Data.SqlDbType.Bit, False, "rettab", System.Data.SqlDbType.Bit, True)
        ' Any text left in msg after the metadata call counts as failure, so no column is filled.
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp danh sách cột: " & msg
        Else
            ' Indexes the metadata rows by lower-cased column name so each column of dr is found
            ' in one lookup. If the procedure returns a name twice, the first row is kept and
            ' later ones are ignored.
            Dim dicColRows As New Dictionary(Of String, System.Data.DataRow)
            Dim key As String = ""
            For Each r As System.Data.DataRow In tbCols.Rows
                key = r("colname").ToString.ToLower
                If Not dicColRows.ContainsKey(key) Then dicColRows.Add(key, r)
            Next
            'dùng table có 1 row 1 col cho dễ lấy giá trị mặc định của cột
            Dim tb As New System.Data.DataTable
            ' DataColumn expressions are worked out per row, so the scratch table needs a
            ' placeholder column and exactly one row. Each default is then read from tb.Rows(0).
            tb.Columns.Add("xxxxxxxxx", GetType(Integer))
            tb.Rows.Add(1)
            Dim rDefaultDef As System.Data.DataRow = Nothing
            For Each col As System.Data.DataColumn In dr.Table.Columns
                ' Columns with no metadata row are skipped and keep whatever value dr already
                ' holds.
                If Not dicColRows.TryGetValue(col.ColumnName.ToLower, rDefaultDef) Then Continue For
                Dim defaultVal As String = ""
                ' The expression engine cannot run the SQL getdate() function. It is therefore
                ' swapped for a quoted literal of the current time, for example '05/03/2024
                ' 14:30', which the DateTime column then converts.
                If rDefaultDef("defaultvalue").ToString.ToLower = "(getdate())" Then
                    defaultVal = "'" & Now.ToString("dd/MM/yyyy HH:mm") & "'"
                Else
                    defaultVal = rDefaultDef("defaultvalue").ToString
                End If
                ' An empty default text means the column has no default, so it is left alone even
                ' when blankOnly is False.
                If Not IsNullOrEmpty(defaultVal) Then
                    Dim colType As Type = Nothing
                    ' Maps the SQL type name to a .NET type so the expression result is converted
                    ' to a value the target column of dr can hold. Any type not listed falls back
                    ' to String.
                    Select Case rDefaultDef("typename").ToLower
                        Case "nvarchar", "char", "nchar", "ntext", "nvarchar", "text", "varchar", "xml"
                            colType = GetType(String)
                        Case "bigint"
                            colType = GetType(Long)
                        Case "binary"
                            colType = GetType(Byte())
                        Case "bit"
                            colType = GetType(Boolean)
                        Case "date", "datetime", "datetime2", "smalldatetime"
                            colType = GetType(DateTime)
                        Case "decimal", "float", "real"
                            colType = GetType(Decimal)
                        Case "int"
                            colType = GetType(Integer)
                        Case "smallint"
                            colType = GetType(Short)
                        Case "tinyint"
                            colType = GetType(Byte)
                        Case Else
                            colType = GetType(String)
                    End Select
                    ' The SQL default text becomes the column expression. For example, an int
                    ' column with default ((0)) evaluates to the Integer 0, and a varchar default
                    ' ('A') evaluates to the string A. Column names in dr.Table are unique, so
                    ' each added scratch column has its own name.
                    tb.Columns.Add(col.ColumnName, colType, defaultVal)
                    ' With blankOnly True, only DBNull fields are filled. With blankOnly False,
                    ' every column that has a default is overwritten, even if it already held a
                    ' value.
                    If IsDBNull(dr(col.ColumnName)) OrElse (Not blankOnly) Then
                        dr(col.ColumnName) = tb.Rows(0)(col.ColumnName)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Always uses blankOnly = True, so values already present in dr are kept and only DBNull
    ''' fields get their defaults.
    ''' </summary>
    Public Shared Sub SetDefaultDataRow(ByVal dr As System.Data.DataRow, ByVal tableName As String, ByRef msg As String)
        ' Forwards to SetDefaultDataRowDb with DB, so dr and msg behave exactly as described
        ' there.
        SetDefaultDataRowDb(DB, dr, tableName, True, msg)
    End Sub

    ''' <summary>
    ''' Returns the patient table from spgetdsbenhnhan, or Nothing when the call sets msg. Each
    ''' TatCa enum value and each empty code string leaves that filter unrestricted. The makhoas,
    ''' maphongs, madoituong and dangdieutri strings go to the procedure as given, so any list
    ''' format is the procedure's to parse.
    ''' </summary>
    Public Shared Function LayDanhSachBNdb( _
                            ByVal db As CommonComponents.IDatabaseAccess, _
                            ByVal tuNgay As Date, ByVal denNgay As Date, _
                            ByVal loaiNgay As GetDsBnLoaiNgays, _
                            Optional ByRef msg As String = "", _
                            Optional ByVal maKhoas As String = "", _
                            Optional ByVal maPhongs As String = "", _
                            Optional ByVal loaiKhoaPhong As LoaiKhoaPhongs = LoaiKhoaPhongs.KhPhongHienTai, _
                            Optional ByVal thanhToan As GetDsBnThanhToans = GetDsBnThanhToans.TatCa, _
                            Optional ByVal raVien As GetDsBnRaViens = GetDsBnRaViens.TatCa, _
                            Optional ByVal maDoiTuongs As String = "", _
                            Optional ByVal dangDieuTris As String = "", _
                            Optional ByVal tamThu As GetDsBnTamThus = GetDsBnTamThus.TatCa, _
                            Optional ByVal thuTien As GetDsBnThuTiens = GetDsBnThuTiens.TatCa, _
                            Optional ByVal chiTien As GetDsBnChiTiens = GetDsBnChiTiens.TatCa, _
                            Optional ByVal capCuu As GetDsBnCapCuus = GetDsBnCapCuus.TatCa, _
                            Optional ByVal coChiPhi As GetDsBnCoChiPhis = GetDsBnCoChiPhis.TatCa, _
                            Optional ByVal cotienbh As GetDsBnCoTienBHs = GetDsBnCoTienBHs.TatCa, _
                            Optional ByVal norrodor As GetDsBnNorrodors = GetDsBnNorrodors.TatCa, _
                            Optional ByVal maNoiCapThe As String = "", _
                            Optional ByVal maThe As String = "", _
                            Optional ByVal maKCBExc As String = "", Optional ByVal deXuatXml As Boolean = False) As System.Data.DataTable
        ' Clears msg before the call so that the check after it reflects only this procedure call,
        ' not text left by the caller.
        msg = ""
        ' Each enum or string filter passes through IsNullOrEmpty with its neutral value as the
        ' second argument. The last four parameters are sent unchanged.
        Dim tb As System.Data.DataTable = db.GetTableByProc(ProcNames.spgetdsbenhnhan, msg, _
                  "tungay", System.Data.SqlDbType.DateTime, IsNullOrEmpty(tuNgay, CObj(DBNull.Value)), _
                  "denngay", System.Data.SqlDbType.DateTime, IsNullOrEmpty(denNgay, CObj(DBNull.Value)), _
                  "loaingay", System.Data.SqlDbType.Int, IsNullOrEmpty(loaiNgay, GetDsBnLoaiNgays.NgayDangKy), _
                  "makhoas", System.Data.SqlDbType.NVarChar, IsNullOrEmpty(maKhoas, ""), _
                  "maphongs", System.Data.SqlDbType.NVarChar, IsNullOrEmpty(maPhongs, ""), _
                  "loaikhphong", System.Data.SqlDbType.Int, IsNullOrEmpty(loaiKhoaPhong, CObj(LoaiKhoaPhongs.KhPhongHienTai)), _
                  "thanhtoan", System.Data.SqlDbType.Int, IsNullOrEmpty(thanhToan, CObj(GetDsBnThanhToans.TatCa)), _
                  "ravien", System.Data.SqlDbType.Int, IsNullOrEmpty(raVien, GetDsBnRaViens.TatCa), _
                  "madoituong", System.Data.SqlDbType.NVarChar, IsNullOrEmpty(maDoiTuongs, ""), _
                  "dangdieutri", System.Data.SqlDbType.NVarChar, IsNullOrEmpty(dangDieuTris, ""), _
                  "tamthu", System.Data.SqlDbType.Int, IsNullOrEmpty(tamThu, CObj(GetDsBnTamThus.TatCa)), _
                  "thutien", System.Data.SqlDbType.Int, IsNullOrEmpty(thuTien, CObj(GetDsBnThuTiens.TatCa)), _
                  "chitien", System.Data.SqlDbType.Int, IsNullOrEmpty(chiTien, CObj(GetDsBnChiTiens.TatCa)), _
                  "capcuu", System.Data.SqlDbType.Int, IsNullOrEmpty(capCuu, GetDsBnCapCuus.TatCa), _
                  "cochiphi", System.Data.SqlDbType.Int, IsNullOrEmpty(coChiPhi, CObj(GetDsBnCoChiPhis.TatCa)), _
                  "cotienbh", System.Data.SqlDbType.Int, IsNullOrEmpty(cotienbh, CObj(GetDsBnCoTienBHs.TatCa)), _
                  "norrodor", System.Data.SqlDbType.Int, IsNullOrEmpty(norrodor, GetDsBnCapCuus.TatCa), _
                  "manoicapthe", System.Data.SqlDbType.NVarChar, maNoiCapThe, _
                  "mathe", System.Data.SqlDbType.NVarChar, maThe, _
                  "makcbexc", System.Data.SqlDbType.NVarChar, maKCBExc, _
                  "dexuatxml", System.Data.SqlDbType.Bit, deXuatXml)
        ' On error the table is dropped and Nothing is returned, so callers must check msg or test
        ' for Nothing before using the result.
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp danh sách bệnh nhân: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            Return Nothing
        Else
            Return tb
        End If
    End Function

    ''' <summary>
    ''' Same filters and results as LayDanhSachBNdb; the only difference is that it always queries
    ''' through DB.
    ''' </summary>
    Public Shared Function LayDanhSachBN( _
                            ByVal tuNgay As Date, ByVal denNgay As Date, _
                            ByVal loaiNgay As GetDsBnLoaiNgays, _
                            Optional ByRef msg As String = "", _
                            Optional ByVal maKhoas As String = "", _
                            Optional ByVal maPhongs As String = "", _
                            Optional ByVal loaiKhoaPhong As LoaiKhoaPhongs = LoaiKhoaPhongs.KhPhongHienTai, _
                            Optional ByVal thanhToan As GetDsBnThanhToans = GetDsBnThanhToans.TatCa, _
                            Optional ByVal raVien As GetDsBnRaViens = GetDsBnRaViens.TatCa, _
                            Optional ByVal maDoiTuongs As String = "", _
                            Optional ByVal dangDieuTris As String = "", _
                            Optional ByVal tamThu As GetDsBnTamThus = GetDsBnTamThus.TatCa, _
                            Optional ByVal thuTien As GetDsBnThuTiens = GetDsBnThuTiens.TatCa, _
                            Optional ByVal chiTien As GetDsBnChiTiens = GetDsBnChiTiens.TatCa, _
                            Optional ByVal capCuu As GetDsBnCapCuus = GetDsBnCapCuus.TatCa, _
                            Optional ByVal coChiPhi As GetDsBnCoChiPhis = GetDsBnCoChiPhis.TatCa, _
                            Optional ByVal cotienbh As GetDsBnCoTienBHs = GetDsBnCoTienBHs.TatCa, _
                            Optional ByVal norrodor As GetDsBnNorrodors = GetDsBnNorrodors.TatCa, _
                            Optional ByVal maNoiCapThe As String = "", _
                            Optional ByVal maThe As String = "", _
                            Optional ByVal maKCBExc As String = "", Optional ByVal deXuatXml As Boolean = False) As System.Data.DataTable
        ' Arguments are passed by position, so their order must match the LayDanhSachBNdb
        ' signature exactly. msg is ByRef there too, so any error text reaches the caller.
        Return LayDanhSachBNdb(DB, tuNgay, denNgay, loaiNgay, msg, maKhoas, maPhongs, loaiKhoaPhong, thanhToan, raVien, _
                               maDoiTuongs, dangDieuTris, tamThu, thuTien, chiTien, capCuu, coChiPhi, cotienbh, norrodor, _
                               maNoiCapThe, maThe, maKCBExc, deXuatXml)
    End Function


    ''' <summary>
    ''' Converts one preset of DanhSachBNs into a fixed filter set. Department and room are always
    ''' blank, and the room mode is always KhPhongHienTai. Only maDoiTuong and dangDieuTri come from
    ''' the caller, and the card and XML parameters keep their defaults.
    ''' </summary>
    Public Shared Function LayDanhSachBNdb(ByVal db As CommonComponents.IDatabaseAccess, _
                            ByVal tuNgay As Date, ByVal denNgay As Date, _
                            ByVal loaiNgay As GetDsBnLoaiNgays, _
                            ByVal danhSach As DanhSachBNs, _
                            Optional ByVal maDoiTuong As String = "", _
                            Optional ByVal dangDieuTri As String = "", Optional ByRef msg As String = "") As System.Data.DataTable
        ' Presets for which ModEnumUlt.Bindable returns False are rejected with an
        ' ArgumentException before any query runs.
        Dim isBindable As Boolean = ModEnumUlt.Bindable(danhSach)
        If Not isBindable Then Throw New ArgumentException("Hàm LayDanhSachBNDb không có phép chạy trên các giá trị của Param danhSach là các giá trị dẫn xuất thuộc Enum DanhSachBNs.")
        Dim tb As System.Data.DataTable = Nothing
        ' A bindable value that matches none of these cases skips the query, and Nothing is
        ' returned with msg unchanged.
        Select Case danhSach
            Case DanhSachBNs.ChuaThanhToan
                tb = LayDanhSachBNdb(db, tuNgay, denNgay, loaiNgay, msg, "", "", LoaiKhoaPhongs.KhPhongHienTai, _
                                     GetDsBnThanhToans.ChuaThanhToan, GetDsBnRaViens.TatCa, maDoiTuong, dangDieuTri, _
                                     GetDsBnTamThus.TatCa, GetDsBnThuTiens.TatCa, _
                                     GetDsBnChiTiens.TatCa, GetDsBnCapCuus.TatCa, GetDsBnCoChiPhis.TatCa, GetDsBnCoTienBHs.TatCa, _
                                     GetDsBnNorrodors.TatCa)
            Case DanhSachBNs.DaThanhToan
                tb = LayDanhSachBNdb(db, tuNgay, denNgay, loaiNgay, msg, "", "", LoaiKhoaPhongs.KhPhongHienTai, _
                                     GetDsBnThanhToans.DaThanhToan, GetDsBnRaViens.TatCa, maDoiTuong, dangDieuTri, _
                                     GetDsBnTamThus.TatCa, GetDsBnThuTiens.TatCa, GetDsBnChiTiens.TatCa, _
                                     GetDsBnCapCuus.TatCa, GetDsBnCoChiPhis.TatCa, GetDsBnCoTienBHs.TatCa, _
                                     GetDsBnNorrodors.TatCa)
            ' Two filters apply together: patients who have costs (CoChiPhi) and who have not yet
            ' paid (ChuaThuTien).
            Case DanhSachBNs.CoCPhiChuaThTien
                tb = LayDanhSachBNdb(db, tuNgay, denNgay, loaiNgay, msg, "", "", LoaiKhoaPhongs.KhPhongHienTai, _
                                     GetDsBnThanhToans.TatCa, GetDsBnRaViens.TatCa, maDoiTuong, dangDieuTri, _
                                     GetDsBnTamThus.TatCa, GetDsBnThuTiens.ChuaThuTien, _
                                     GetDsBnChiTiens.TatCa, GetDsBnCapCuus.TatCa, GetDsBnCoChiPhis.CoChiPhi, GetDsBnCoTienBHs.TatCa, _
                                     GetDsBnNorrodors.TatCa)
            Case DanhSachBNs.DaThuTien
                tb = LayDanhSachBNdb(db, tuNgay, denNgay, loaiNgay, msg, "", "", LoaiKhoaPhongs.KhPhongHienTai, _
                                     GetDsBnThanhToans.TatCa, GetDsBnRaViens.TatCa, maDoiTuong, dangDieuTri, _
                                     GetDsBnTamThus.TatCa, GetDsBnThuTiens.DaThuTien, _
                                     GetDsBnChiTiens.TatCa, GetDsBnCapCuus.TatCa, GetDsBnCoChiPhis.TatCa, GetDsBnCoTienBHs.TatCa, _
                                     GetDsBnNorrodors.TatCa)
            Case DanhSachBNs.DaTamThu
                tb = LayDanhSachBNdb(db, tuNgay, denNgay, loaiNgay, msg, "", "", LoaiKhoaPhongs.KhPhongHienTai, _
                                     GetDsBnThanhToans.TatCa, GetDsBnRaViens.TatCa, maDoiTuong, dangDieuTri, _
                                     GetDsBnTamThus.DaTamThu, GetDsBnThuTiens.TatCa, _
                                     GetDsBnChiTiens.TatCa, _
                                     GetDsBnCapCuus.TatCa, GetDsBnCoChiPhis.TatCa, GetDsBnCoTienBHs.TatCa, _
                                     GetDsBnNorrodors.TatCa)
            Case DanhSachBNs.DaChiTien
                tb = LayDanhSachBNdb(db, tuNgay, denNgay, loaiNgay, msg, "", "", LoaiKhoaPhongs.KhPhongHienTai, _
                                     GetDsBnThanhToans.TatCa, GetDsBnRaViens.TatCa, maDoiTuong, dangDieuTri, _
                                     GetDsBnTamThus.TatCa, GetDsBnThuTiens.TatCa, _
                                     GetDsBnChiTiens.DaChiTien, GetDsBnCapCuus.TatCa, GetDsBnCoChiPhis.TatCa, GetDsBnCoTienBHs.TatCa, _
                                     GetDsBnNorrodors.TatCa)
            ' Only the thutien filter is narrowed here, to DaThuChuaHetTien; every other filter
            ' stays TatCa.
            Case DanhSachBNs.CoCPhiThuChuaHetTien
                tb = LayDanhSachBNdb(db, tuNgay, denNgay, loaiNgay, msg, "", "", LoaiKhoaPhongs.KhPhongHienTai, _
                                     GetDsBnThanhToans.TatCa, GetDsBnRaViens.TatCa, maDoiTuong, dangDieuTri, _
                                     GetDsBnTamThus.TatCa, GetDsBnThuTiens.DaThuChuaHetTien, _
                                     GetDsBnChiTiens.TatCa, GetDsBnCapCuus.TatCa, GetDsBnCoChiPhis.TatCa, GetDsBnCoTienBHs.TatCa, _
                                     GetDsBnNorrodors.TatCa)
        End Select
        ' tb is either the table from the query, or Nothing on error or for an unmatched preset.
        Return tb
    End Function
    ''' <summary>
    ''' Preset form that always queries through DB. msg is the last parameter here, unlike in the
    ''' long overload where it is the fourth.
    ''' </summary>
    Public Shared Function LayDanhSachBN( _
                           ByVal tuNgay As Date, ByVal denNgay As Date, _
                           ByVal loaiNgay As GetDsBnLoaiNgays, ByVal danhSach As DanhSachBNs, _
                           Optional ByVal maDoiTuong As String = "", _
                           Optional ByVal dangDieuTri As String = "", Optional ByRef msg As String = "") As System.Data.DataTable
        Return LayDanhSachBNdb(DB, tuNgay, denNgay, loaiNgay, danhSach, maDoiTuong, dangDieuTri, msg)
    End Function
 
    ''' <summary>
    ''' Finds the row of tbNguonChiTraKhac linked to a cost row and returns Nothing when either
    ''' argument is Nothing or no row matches.
    ''' </summary>
    Protected Friend Shared Function LayTlNguonChiTraKhac(ByVal rChiPhi As System.Data.DataRow, ByVal tbNguonChiTraKhac As System.Data.DataTable) As System.Data.DataRow
        ' Guards the lambdas below, which read columns from both arguments and would fail on
        ' Nothing.
        If rChiPhi Is Nothing OrElse tbNguonChiTraKhac Is Nothing Then Return Nothing
        ' Keeps only rows whose autoid equals the cost row's plusbyknbenhnhan_id, with both sides
        ' non-null. It sorts them newest first by ngayct, then by ngayhethan, with nulls treated
        ' as 1/1/1900 so they sort last. For example, matches dated 05/03 and 10/03 give the 10/03
        ' row; if two rows share an ngayct, the later ngayhethan wins.
        Dim rNguonChiTraKhac As System.Data.DataRow = _
            tbNguonChiTraKhac.AsEnumerable.ToList.Where( _
                Function(r As System.Data.DataRow) _
                (IIf(Not IsDBNull(r("autoid")) AndAlso Not IsDBNull(rChiPhi("plusbyknbenhnhan_id")) AndAlso r("autoid") = rChiPhi("plusbyknbenhnhan_id"), True, False))).OrderByDescending( _
                Function(r1 As System.Data.DataRow) _
                IIf(Not IsDBNull(r1("ngayct")), r1("ngayct"), #1/1/1900#)).ThenByDescending( _
                    Function(r1 As System.Data.DataRow) _
                    IIf(Not IsDBNull(r1("ngayhethan")), r1("ngayhethan"), #1/1/1900#)).FirstOrDefault
        ' FirstOrDefault yields Nothing when the filter leaves no rows.
        Return rNguonChiTraKhac
    End Function

End Class
