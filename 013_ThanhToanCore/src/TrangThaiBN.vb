Imports System.Data.SqlClient
Imports CommonComponents.ModSystem
Imports CommonComponents.ModConst
Imports CommonComponents.ModSQL
Imports CommonComponents
Imports System.Data
Imports System.Reflection

Public Class TrangThaiBN
    Implements ICloneable

#Region "Public property"
    ''' <summary>
    ''' [Thuộc tính] Mã khám chữa bệnh
    ''' </summary>
    Protected Friend _MaKCB As String = ""
    Public Property MaKCB As String
        Get
            Return _MaKCB
        End Get
        Set(ByVal value As String)
            Dim msg As String = ""
            ' Assigning MaKCB loads every field (TatCa) and throws on failure. Use SetMaKCB to
            ' choose the fields or to get the message instead of an exception.
            SetMaKCB(value, LayTrangThaiBNOptions.TatCa, msg)
            If Not IsNullOrEmpty(msg) Then
                Throw New Exception(msg)
            End If
        End Set
    End Property

    ''' <summary>
    ''' [Thuộc tính] Lớp truy cập CSDL
    ''' </summary>
    Protected Friend _DB As IDatabaseAccess = Nothing
    Public Property DB As IDatabaseAccess
        Get
            ' While no accessor is set, every read falls back to the shared
            ' ThanhToanConfigs.DbHelper.
            If _DB Is Nothing Then
                Return ThanhToanConfigs.DbHelper
            End If
            Return _DB
        End Get
        Set(ByVal value As IDatabaseAccess)
            _DB = value
        End Set
    End Property

    ''' <summary>
    ''' [Thuộc tính] Có nạp thông tin trạng thái đã xóa hay không?
    ''' </summary>
    Protected Friend _NapBenhNhanDaXoa As Boolean = False
    Public Property NapBenhNhanDaXoa As Boolean
        Get
            Return _NapBenhNhanDaXoa
        End Get
        Set(ByVal value As Boolean)
            _NapBenhNhanDaXoa = value
        End Set
    End Property

    ''' <summary>
    ''' [Thuộc tính] Dữ liệu
    ''' </summary>
    Protected Friend _DataRow As DataRow = Nothing
    Public ReadOnly Property DataRow As DataRow
        Get
            ' This never returns Nothing. When nothing is loaded it returns a new detached empty
            ' row, and writes to that row are not kept.
            Return If(IsNothing(_DataRow), (New DataTable).NewRow(), _DataRow)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân đã bị xóa hay chưa
    ''' </summary>
    Public ReadOnly Property DaXoa As Boolean
        Get
            ' chkMaKCB is False here, so this works on a row given through SetData or the row
            ' constructor without any MaKCB. A missing value reads as False instead of throwing.
            If Not ChkColLoaded("daxoa", False) Then
                Return False
            End If
            Return CType(_DataRow("daxoa"), Boolean)
        End Get
    End Property
    ''' <summary>
    ''' [Thuộc tính] Mã bệnh nhân
    ''' </summary>
    Public ReadOnly Property MaBN As String
        Get
            ' As with DaXoa, this needs no MaKCB, and a missing value reads as "".
            If Not ChkColLoaded("mabn", False) Then
                Return ""
            End If
            Return CType(_DataRow("mabn"), String)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân đã thanh toán hay chưa
    ''' </summary>
    Public ReadOnly Property DaThanhToan As Boolean
        Get
            If Not ChkColLoaded("dathanhtoan") Then
                Throw New Exception("Trạng thái đã thanh toán của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("dathanhtoan"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân thuộc dạng ngoài định suất hay không
    ''' </summary>
    Public ReadOnly Property NgoaiDinhSuat As Boolean
        Get
            If Not ChkColLoaded("ngoaidinhsuat") Then
                Throw New Exception("Trạng thái ngoài định suất của bệnh nhân.")
            End If
            Return CType(_DataRow("ngoaidinhsuat"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân đã quyết toán hay chưa
    ''' </summary>
    Public ReadOnly Property QuyetToan As Boolean
        Get
            If Not ChkColLoaded("quyettoan") Then
                Throw New Exception("Trạng thái quyết toán của bệnh nhân.")
            End If
            Return CType(_DataRow("quyettoan"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân đã khóa thanh toán hay chưa
    ''' </summary>
    Public ReadOnly Property DaKhoaThanhToan As Boolean
        Get
            If Not ChkColLoaded("dakhoathanhtoan") Then
                Throw New Exception("Trạng thái đã khóa thanh toán của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("dakhoathanhtoan"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân đã chốt thanh toán hay chưa
    ''' </summary>
    Public ReadOnly Property DaChotThanhToan As Boolean
        Get
            If Not ChkColLoaded("dachotthanhtoan") Then
                Throw New Exception("Trạng thái đã chốt thanh toán của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("dachotthanhtoan"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân đã thu chi sau thanh toán hay chưa
    ''' </summary>
    Public ReadOnly Property DaThuChiSauTT As Boolean
        Get
            If Not ChkColLoaded("datcsautt") Then
                Throw New Exception("Trạng thái đã đã thu chi sau thanh toán của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("datcsautt"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Id đối tượng thanh toán
    ''' </summary>
    Public ReadOnly Property MaDoiTuong As Integer
        Get
            If Not ChkColLoaded("madoituong") Then
                Throw New Exception("Id đối tượng của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("madoituong"), Integer)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Tên đối tượng thanh toán
    ''' </summary>
    Public ReadOnly Property TenDoiTuong As String
        Get
            If Not ChkColLoaded("tendoituong") Then
                Throw New Exception("Tên đối tượng của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("tendoituong"), String)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân thuộc đối tượng bảo hiểm y tế hay không
    ''' </summary>
    Public ReadOnly Property DoiTuongBHYT As Boolean
        Get
            If Not ChkColLoaded("dtbhyt") Then
                Throw New Exception("Trạng thái BHYT của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("dtbhyt"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân thuộc đối tượng miễn phí hay không
    ''' </summary>
    Public ReadOnly Property DoiTuongMienPhi As Boolean
        Get
            If Not ChkColLoaded("dtmienphi") Then
                Throw New Exception("Trạng thái miễn phí của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("dtmienphi"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân thuộc đối tượng viện phí hay không
    ''' </summary>
    Public ReadOnly Property DoiTuongVienPhi As Boolean
        Get
            If Not ChkColLoaded("dtbhyt") Then
                Throw New Exception("Trạng thái BHYT của bệnh nhân vẫn chưa được nạp.")
            End If
            If Not ChkColLoaded("dtmienphi") Then
                Throw New Exception("Trạng thái miễn phí của bệnh nhân vẫn chưa được nạp.")
            End If

            ' This is derived rather than loaded, so both source columns must be present. For
            ' example, dtbhyt False and dtmienphi False gives True; if either one is True, the
            ' result is False.
            Return Not (CType(_DataRow("dtbhyt"), Boolean) OrElse CType(_DataRow("dtmienphi"), Boolean))
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân là bệnh nhân tuyến dưới hay không
    ''' </summary>
    Public ReadOnly Property BnTuyenDuoi As Boolean
        Get
            If Not ChkColLoaded("bntuyenduoi") Then
                Throw New Exception("Trạng thái tuyến dưới của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("bntuyenduoi"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân có yêu cầu ra viện hay không
    ''' </summary>
    Public ReadOnly Property DangKyRaVien As Boolean
        Get
            If Not ChkColLoaded("daravien") Then
                Throw New Exception("Trạng thái đăng ký ra viện của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("daravien"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Id Dạng điều trị
    ''' </summary>
    Public ReadOnly Property DangDieuTri As Integer
        Get
            If Not ChkColLoaded("dangdieutri") Then
                Throw New Exception("Id dạng điều trị của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("dangdieutri"), Integer)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Tên dạng điều trị
    ''' </summary>
    Public ReadOnly Property TenDangDieuTri As String
        Get
            If Not ChkColLoaded("tendangdieutri") Then
                Throw New Exception("Tên dạng điều trị của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("tendangdieutri"), String)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân nội trú hay không
    ''' </summary>
    Public ReadOnly Property NoiTru As Boolean
        Get
            If Not ChkColLoaded("noitru") Then
                Throw New Exception("Trạng thái nội trú của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("noitru"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân điều trị ngoại trú hay không
    ''' </summary>
    Public ReadOnly Property DieuTriNgoaiTru As Boolean
        Get
            If Not ChkColLoaded("dieutringtru") Then
                Throw New Exception("Trạng thái điều trị ngoại trú của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("dieutringtru"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Ngày đăng ký
    ''' </summary>
    Public ReadOnly Property NgayDangKy As Date
        Get
            If Not ChkColLoaded("ngaydk") Then
                Throw New Exception("Ngày đăng ký của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("ngaydk"), Date)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Xác nhận BHYT 100% hay không? True: Xác nhận BHYT 100%, False: Không phải BHYT 100%
    ''' </summary>
    Public ReadOnly Property XacNhanBHYT100 As Boolean
        Get
            If Not ChkColLoaded("xacnhanbh100") Then
                Throw New Exception("Trạng thái xác nhận BHYT100 của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("xacnhanbh100"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Ngày xác nhận BHYT 100%
    ''' </summary>
    Public ReadOnly Property NgayXnBHYT100 As Date
        Get
            If Not ChkColLoaded("ngayxnbh100") Then
                Throw New Exception("Trạng thái xác nhận BHYT100 của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("ngayxnbh100"), Date)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân thuộc dạng cấp cứu hay không
    ''' </summary>
    Public ReadOnly Property CapCuu As Boolean
        Get
            If Not ChkColLoaded("capcuu") Then
                Throw New Exception("Trạng thái cấp cứu của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("capcuu"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Bệnh nhân được mở khóa tạm thời hay không
    ''' </summary>
    Public ReadOnly Property MoKhoaTamThoi As Boolean
        Get
            If Not ChkColLoaded("mokhoa") Then
                Throw New Exception("Trạng thái mở khóa tạm thời của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(_DataRow("mokhoa"), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Ngày ra viện
    ''' </summary>
    Public ReadOnly Property NgayRaVien As Date
        Get
            ' DBNull is allowed, so a patient not yet discharged reads as the default Date.
            If Not ChkColLoaded("ngayrv", True, False) Then
                Throw New Exception("Trạng thái ngày ra viện của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("ngayrv"), Nothing), Date)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Ngày thanh toán
    ''' </summary>
    Public ReadOnly Property NgayThanhToan As Date
        Get
            If Not ChkColLoaded("ngaytt", True, False) Then
                Throw New Exception("Trạng thái ngày thanh toán của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("ngaytt"), Nothing), Date)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Ngày in phơi cuối
    ''' </summary>
    Public ReadOnly Property NgayInPhoiCuoi As Date
        Get
            If Not ChkColLoaded("ngayinphoicuoi", True, False) Then
                Throw New Exception("Trạng thái ngày in phơi cuối của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("ngayinphoicuoi"), Nothing), Date)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Dữ liệu XML đã được xuất hay chưa
    ''' </summary>
    Public ReadOnly Property DaXuatXML As Boolean
        Get
            If Not ChkColLoaded("daxuatxml", True, False) Then
                Throw New Exception("Trạng thái đã xuất XML của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("daxuatxml"), Nothing), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Ngày xuất XML
    ''' </summary>
    Public ReadOnly Property NgayXuatXML As Date
        Get
            ' DBNull is allowed here, so an export date that was never set reads as the default
            ' Date, 1/1/0001, instead of throwing.
            If Not ChkColLoaded("ngayxuatxml", True, False) Then
                Throw New Exception("Ngày xuất XML của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("ngayxuatxml"), Nothing), Date)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Ngày đánh dấu để xuất XML
    ''' </summary>
    Public ReadOnly Property NgayDeXuatXML As Date
        Get
            ' As with NgayXuatXML, an unset mark date reads as the default Date rather than
            ' throwing.
            If Not ChkColLoaded("ngaydexuatxml", True, False) Then
                Throw New Exception("Ngày đánh dấu để xuất XML của bệnh nhân vẫn chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("ngaydexuatxml"), Nothing), Date)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Id tuyến đăng ký
    ''' </summary>
    Public ReadOnly Property MaTuyenDangKy As Integer
        Get
            ' DBNull is allowed, so a missing registration route reads as 0.
            If Not ChkColLoaded("matuyendangky", True, False) Then
                Throw New Exception("Tuyến đăng ký của bệnh nhân chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("matuyendangky"), Nothing), Integer)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Tên tuyến đăng ký
    ''' </summary>
    Public ReadOnly Property TenTuyenDangKy As String
        Get
            If Not ChkColLoaded("tentuyendangky", True, False) Then
                Throw New Exception("Tên tuyến đăng ký của bệnh nhân chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("tentuyendangky"), ""), String)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Dùng tuyến hay không?
    ''' </summary>
    Public ReadOnly Property DungTuyen As Boolean
        Get
            ' DBNull is allowed and reads as False, the same as an explicit False.
            If Not ChkColLoaded("dungtuyen", True, False) Then
                Throw New Exception("Tên tuyến đăng ký của bệnh nhân chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("dungtuyen"), False), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Thông tuyến hay không?
    ''' </summary>
    Public ReadOnly Property ThongTuyen As Boolean
        Get
            If Not ChkColLoaded("thongtuyen", True, False) Then
                Throw New Exception("Tên tuyến đăng ký của bệnh nhân chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("thongtuyen"), False), Boolean)
        End Get
    End Property

    ''' <summary>
    ''' [Thuộc tính] Duyệt giám định
    ''' </summary>
    Public ReadOnly Property DuyetGiamDinh As Boolean
        Get
            If Not ChkColLoaded("duyetgiamdinh", True, False) Then
                Throw New Exception("Trạng thái duyệt giám định của bệnh nhân chưa được nạp.")
            End If
            Return CType(IsDBNull(_DataRow("duyetgiamdinh"), False), Boolean)
        End Get
    End Property
#End Region

#Region "Private functions"
    Private Function ChkColLoaded(ByVal colName As String, Optional ByVal chkMaKCB As Boolean = True,
        Optional ByVal chkDbNull As Boolean = True)
        ' Unless chkMaKCB is False, calling a getter before any MaKCB is set throws instead of
        ' returning False.
        If chkMaKCB AndAlso String.IsNullOrEmpty(_MaKCB) Then
            Throw New Exception("Không có bệnh nhân nào được truyền vào để nạp trạng thái.")
        End If
        ' Returns False when no row is held, when the column was not included in the load, or, if
        ' chkDbNull is True, when the value is DBNull. Callers that pass chkDbNull False must
        ' handle DBNull themselves.
        If _DataRow Is Nothing OrElse Not _DataRow.Table.Columns.Contains(colName) OrElse
            (chkDbNull AndAlso IsDBNull(_DataRow(colName))) Then
            Return Not True
        End If
        Return Not False
    End Function
#End Region

#Region "Public functions"
    ''' <summary>
    ''' [Constructor] Khởi tạo một đối tượng trạng thái bệnh nhân mới.
    ''' </summary>
    ''' <param name="maKCB">Mã khám chữa bệnh của bệnh nhân cần lấy trạng thái</param>
    ''' <param name="db">Giao tiếp cơ sở dữ liệu</param>
    ''' <param name="datas">Dữ liệu cần nạp</param>
    Public Sub New(Optional ByVal maKCB As String = "",
                   Optional ByVal datas As LayTrangThaiBNOptions = LayTrangThaiBNOptions.MacDinh,
                   Optional ByVal db As IDatabaseAccess = Nothing)
        ' _DB must be assigned before RefreshData, because the load goes through the DB property.
        _DB = db
        _MaKCB = maKCB
        ' An empty code builds an unloaded object and makes no database call; any other code must
        ' load or the constructor throws.
        If Not IsNullOrEmpty(maKCB) Then
            Dim msg As String = ""
            RefreshData(datas, msg)
            If Not IsNullOrEmpty(msg) Then
                Throw New Exception(msg)
            End If
        End If
    End Sub

    ''' <summary>
    ''' [Constructor] Khởi tạo một trạng thái bệnh nhân từ một trạng thái bệnh nhận được cung cấp (dùng cho CLONE chẳng hạn)
    ''' </summary>
    ''' <param name="obj">Một đối tượng trạng thái bênh nhân</param>
    ''' <param name="db">Giao tiếp cơ sở dữ liệu</param>
    Public Sub New(ByVal obj As TrangThaiBN, Optional ByVal db As IDatabaseAccess = Nothing)
        _DB = db
        ' The DataRow is shared, not copied, so a later merge in RefreshData on either object is
        ' seen by both.
        _MaKCB = obj.MaKCB
        _DataRow = obj._DataRow
    End Sub

    ''' <summary>
    ''' [Constructor] Khởi tạo một trạng thái bệnh nhân từ một DataRow cho trước
    ''' </summary>
    ''' <param name="row">Một dòng dữ liệu (datarow)</param>
    ''' <param name="db">Giao tiếp cơ sở dữ liệu</param>
    Public Sub New(ByVal row As DataRow, Optional ByVal db As IDatabaseAccess = Nothing)
        _DB = db
        ' A non-null row must contain a "makcb" column, or this line throws.
        _MaKCB = If(row Is Nothing, "", row("makcb"))
        _DataRow = row
    End Sub

    ''' <summary>
    ''' Thiết lập mã khám chữa bệnh, và tự động nạp trạng thái nếu bệnh nhân tồn tại.
    ''' </summary>
    ''' <param name="maKCB">Mã khám chữa bệnh cần thiết lập</param>
    ''' <param name="datas">Dữ liệu cần nạp</param>
    ''' <param name="msg">Chuỗi lổi nếu có</param>
    Public Function SetMaKCB(ByVal maKCB As String, Optional ByVal datas As LayTrangThaiBNOptions = LayTrangThaiBNOptions.MacDinh, Optional ByRef msg As String = "") As Boolean
        Dim old As String = Me.MaKCB
        Dim oldRow As DataRow = _DataRow
        _MaKCB = maKCB
        ' Another patient starts from a new row, so nothing of the previous patient is kept.
        If maKCB <> old Then _DataRow = Nothing
        If Not RefreshData(datas, msg) Then
            ' On failure the previous MaKCB and row are restored.
            _MaKCB = old
            _DataRow = oldRow
            ' The "$$$$" prefix marks the "patient not found" case. It is stripped only here, when
            ' the load fails, so callers of RefreshData and the constructor receive the message
            ' with the marker still in it.
            If msg.Contains("$$$$") Then
                msg = msg.Replace("$$$$", "")
            End If
        End If
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Thiết lập dữ liệu
    ''' </summary>
    ''' <param name="row">Dữ liệu</param>
    Public Sub SetData(ByVal row As DataRow)
        ' Replaces the row without touching MaKCB, so the row and the code can refer to different
        ' patients.
        _DataRow = row
    End Sub

    ''' <summary>
    ''' Nạp lại thông tin.
    ''' </summary>
    Public Function RefreshData(Optional ByVal datas As LayTrangThaiBNOptions = LayTrangThaiBNOptions.MacDinh, Optional ByRef msg As String = "") As Boolean
        If Not IsNullOrEmpty(MaKCB) Then
            ' The requested option set is passed to the procedure as a bigint flag value, together
            ' with whether deleted patients may be returned.
            Dim output = DB.GetTableByProc("spgettrangthaibn", msg, "makcb", SqlDbType.NVarChar, MaKCB,
                                           "datas", SqlDbType.BigInt, CLng(datas), "napbndaxoa", SqlDbType.Bit, NapBenhNhanDaXoa)
            If IsNullOrEmpty(msg) AndAlso Not output Is Nothing Then
                ' Only the first row of the result is used; any further rows are ignored.
                If output.Rows.Count = 0 Then
                    msg = "$$$$ Không tìm thấy bệnh nhân nào có mã mã khám chữa bệnh " & MaKCB & "!"
                ElseIf _DataRow Is Nothing AndAlso output.Rows.Count > 0 Then
                    _DataRow = output.Rows(0)
                ElseIf output.Rows.Count > 0 Then
                    ' When a row is already held, the new result is merged into it rather than
                    ' replacing it. Missing columns are added to its table, so loads made with
                    ' different option sets add up.
                    For Each col As DataColumn In output.Columns
                        If Not _DataRow.Table.Columns.Contains(col.ColumnName) Then
                            Dim c As New DataColumn(col.ColumnName, col.DataType)
                            _DataRow.Table.Columns.Add(c)
                        End If
                        _DataRow(col.ColumnName) = output.Rows(0)(col.ColumnName)
                    Next
                End If
            Else
                msg = "Lỗi khi nạp trạng thái bệnh nhân: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            End If
        Else
            ' An empty MaKCB clears the loaded row and still counts as success. Setting MaKCB to
            ' "" is therefore the way to reset the state.
            _DataRow = Nothing
        End If
        Return IsNullOrEmpty(msg)
    End Function
#End Region

#Region "Operators"
    Public Shared Operator =(obj1 As TrangThaiBN, obj2 As TrangThaiBN) As Boolean
        ' Defined through <> so that the Nothing and same-row rules apply to both operators in the
        ' same way.
        Return Not obj1 <> obj2
    End Operator

    Public Shared Operator <>(obj1 As TrangThaiBN, obj2 As TrangThaiBN) As Boolean
        If (obj1 Is Nothing AndAlso obj2 IsNot Nothing) OrElse (obj1 IsNot Nothing AndAlso obj2 Is Nothing) Then
            Return True
        End If
        ' Both operands being Nothing, being the same instance, or sharing the same DataRow all
        ' count as equal here, so the property walk below runs only for two distinct rows.
        If Not (obj1 IsNot obj2 AndAlso obj1._DataRow IsNot obj2._DataRow) Then
            Return False
        End If
        ' The walk reads every public property except MaKCB, DataRow and DB. A getter that throws
        ' because its field is not loaded makes the comparison itself throw. A getter that returns
        ' Nothing on obj1 makes the Equals call fail.
        Dim listProps As PropertyInfo() = CType(obj1.GetType().GetProperties().Cast(Of PropertyInfo)(), PropertyInfo())
        For Each prop As PropertyInfo In listProps
            Select Case prop.Name
                Case "MaKCB", "DataRow", "DB"
                Case Else
                    If Not prop.GetValue(obj1, Nothing).Equals(prop.GetValue(obj2, Nothing)) Then
                        Return True
                    End If
            End Select
        Next
        Return False
    End Operator
#End Region

#Region "Clone"
    Public Function Clone() As Object Implements ICloneable.Clone
        ' The clone keeps the code, the accessor and the deleted-patient flag, and holds its own
        ' copy of the row, so a later load into either object is not seen by the other.
        Dim output As New TrangThaiBN(Me, _DB) With {._NapBenhNhanDaXoa = _NapBenhNhanDaXoa}
        If _DataRow IsNot Nothing Then output._DataRow = _DataRow.Table.Clone().Rows.Add(_DataRow.ItemArray)
        Return output
    End Function
#End Region

End Class
