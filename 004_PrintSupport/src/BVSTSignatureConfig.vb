' Maps one signature setup between a data row and a reflection-driven object that is edited in a
' property grid. Each setting is a property backed by a protected field and tagged with a
' DataColumn column name, plus DefaultValue, Category, Description and optional Editor attributes.
' Every constructor first runs InitClass, which hands the seven shared reflection caches to the
' base DoInitClass. After that, the row constructor imports column values, and the copy
' constructor walks the cached field list to duplicate another instance. Clone and CopyData route
' copying through the copy constructor and the base SetData.
Imports CommonComponents
Imports CommonPrint
Imports System.ComponentModel
Imports System.Reflection
''' <summary>
''' Property descriptors that TypeDescriptor builds for this class come from
''' BVSTSignatureConfigTypeDescriptionProvider, so a property grid can show a different set of
''' properties than reflection alone would.
''' </summary>
<TypeDescriptionProvider(GetType(BVSTSignatureConfigTypeDescriptionProvider))> _
Public Class BVSTSignatureConfig
Inherits SignatureConfig
    Implements IBVSTSignatureConfig

#Region "Constructors"
    ''' <summary>
    ''' Returns a new instance built by the copy constructor, so the clone gets its own copies of
    ''' every ICloneable field value.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Return New BVSTSignatureConfig(Me)
    End Function

    ''' <summary>
    ''' The CType cast throws InvalidCastException when obj is an ISignatureConfig of another class,
    ''' so only BVSTSignatureConfig instances can be copied into this one.
    ''' </summary>
    Protected Overrides Sub CopyData(obj As CommonPrint.ISignatureConfig)
        Me.SetData(CType(obj, BVSTSignatureConfig))
    End Sub

    ''' <summary>
    ''' Gives every property its field-initializer value, which matches its DefaultValue attribute.
    ''' Reset in a property grid uses those attributes.
    ''' </summary>
    Public Sub New()
        InitClass()
    End Sub

    ''' <summary>
    ''' _CfgRow is stored even when row is Nothing. In that case no import runs and the object keeps
    ''' its defaults.
    ''' </summary>
    Public Sub New(ByVal row As DataRow)
        InitClass()
        ' The row is kept before ImportData runs, so the import and later base-class code can
        ' reach the source row.
        Me._CfgRow = row
        If row Is Nothing = False Then
            Me.ImportData(row)
        End If
    End Sub

    ''' <summary>
    ''' Copies obj field by field through reflection rather than by property setters, so setter
    ''' rules such as turning Nothing into an empty string are not re-run. A field that is Nothing
    ''' in obj stays Nothing here.
    ''' </summary>
    Public Sub New(ByVal obj As BVSTSignatureConfig)
        InitClass()
        ' This calls ToArray on LstObjFields right after InitClass, so it relies on InitClass
        ' leaving that shared list set. The array is a snapshot taken before the loop writes
        ' fields.
        Dim lstFields As FieldInfo() = Me.LstObjFields.ToArray
        For Each field As FieldInfo In lstFields
            Dim val As Object = DirectCast(field.GetValue(obj), Object)
            ' Values that implement ICloneable are cloned, so mutable members are not shared with
            ' obj. Strings also implement ICloneable, but String.Clone returns the same instance,
            ' which is harmless because strings are immutable. Other reference values are shared
            ' by reference.
            If val Is Nothing = False AndAlso GetType(ICloneable).IsAssignableFrom(val.GetType) Then
                val = DirectCast(val, ICloneable).Clone
            End If
            ' Writes the value straight into the field of this instance, regardless of the field's
            ' access level.
            field.SetValue(Me, val)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' This and the next five overrides only forward to the base property. They exist so the
    ''' inherited values also satisfy IBVSTSignatureConfig while storage stays in SignatureConfig.
    ''' </summary>
    Public Overrides Property SignatureKey() As String Implements IBVSTSignatureConfig.SignatureKey
        Get
            Return MyBase.SignatureKey
        End Get
        Set(ByVal value As String)
            MyBase.SignatureKey = value
        End Set
    End Property

    Public Overrides Property SignatureName() As String Implements IBVSTSignatureConfig.SignatureName
        Get
            Return MyBase.SignatureName
        End Get
        Set(ByVal value As String)
            MyBase.SignatureName = value
        End Set
    End Property

    Public Overrides Property Description() As String Implements IBVSTSignatureConfig.Description
        Get
            Return MyBase.Description
        End Get
        Set(ByVal value As String)
            MyBase.Description = value
        End Set
    End Property

    Public Overrides Property SignatureTitle() As String Implements IBVSTSignatureConfig.SignatureTitle
        Get
            Return MyBase.SignatureTitle
        End Get
        Set(ByVal value As String)
            MyBase.SignatureTitle = value
        End Set
    End Property

    ''' <summary>
    ''' The interface member is spelled SignatureSubTitle. VB matches names without regard to case,
    ''' and the Implements clause binds it explicitly anyway.
    ''' </summary>
    Public Overrides Property SignatureSubtitle() As String Implements IBVSTSignatureConfig.SignatureSubTitle
        Get
            Return MyBase.SignatureSubtitle
        End Get
        Set(ByVal value As String)
            MyBase.SignatureSubtitle = value
        End Set
    End Property

    Public Overrides Property SignatureOrder() As Integer Implements IBVSTSignatureConfig.SignatureOrder
        Get
            Return MyBase.SignatureOrder
        End Get
        Set(ByVal value As Integer)
            MyBase.SignatureOrder = value
        End Set
    End Property

    ''' <summary>
    ''' The initializer must match the DefaultValue attribute below. Otherwise a property grid would
    ''' show a fresh object as changed, and Reset would give a different value than the constructor.
    ''' </summary>
    Protected _IsPredefined As Boolean = False
    ''' <summary>
    ''' The leading tab characters sort before letters in a property grid's alphabetical ordering.
    ''' Category "Info", with two tabs, therefore appears above categories with fewer or none, and
    ''' this property sorts first within it. ReadOnly(True) stops it being edited in the grid.
    ''' </summary>
    <DisplayName(vbTab & "IsPredefined")> _
    <[ReadOnly](True)> _
    <Description("Trạng thái thiết lập chữ kí được khớp từ các chữ kí được định nghĩa sẵn")> _
    <DataColumn("ispredefined")> _
    <DefaultValue(False), Category(vbTab & vbTab & "Info")> _
    Public Overridable Property IsPredefined() As Boolean Implements IBVSTSignatureConfig.IsPredefined
        Get
            Return Me._IsPredefined
        End Get
        Set(ByVal value As Boolean)
            Me._IsPredefined = value
        End Set
    End Property

    ''' <summary>
    ''' The enum default here and in DefaultValue must stay the same value.
    ''' </summary>
    Protected _AiDuocKy As AiDuocKys = AiDuocKys.ChiNvThietLap
    <DefaultValue(AiDuocKys.ChiNvThietLap), Category("AiDuocKy")> _
    <Description("Ai được phép kí")> _
    <DataColumn("aiduocphepky")> _
    Public Overridable Property AiDuocKy() As AiDuocKys Implements IBVSTSignatureConfig.AiDuocKy
        Get
            Return Me._AiDuocKy
        End Get
        Set(ByVal value As AiDuocKys)
            Me._AiDuocKy = value
        End Set
    End Property

    Protected _ChucVuDuocKy As String = ""
    ''' <summary>
    ''' The editor type opens a custom drop-down or dialog in the property grid. The chosen result
    ''' is stored as a plain string in this field.
    ''' </summary>
    <Category("AiDuocKy")> _
    <Description("Chức vụ được phép kí")> _
    <DataColumn("machucvuduocky")> _
    <Editor(GetType(ChucVuEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <DefaultValue("")> _
    Public Overridable Property ChucVuDuocKy() As String Implements IBVSTSignatureConfig.ChucVuDuocKy
        Get
            Return Me._ChucVuDuocKy
        End Get
        Set(ByVal value As String)
            ' Turns Nothing into an empty string, so readers of the property never see Nothing
            ' after assignment. "Not set" is then always represented as "".
            If value Is Nothing = True Then value = ""
            Me._ChucVuDuocKy = value
        End Set
    End Property

    Protected _VaiKyDuocKy As String = ""
    <Category("AiDuocKy")> _
    <Description("Vai kí được phép kí")> _
    <DataColumn("mavaikyduocky")> _
    <Editor(GetType(VaiKyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <DefaultValue("")> _
    Public Overridable Property VaiKyDuocKy() As String Implements IBVSTSignatureConfig.VaiKyDuocKy
        Get
            Return Me._VaiKyDuocKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._VaiKyDuocKy = value
        End Set
    End Property

    Protected _ChuyenMonDuocKy As String = ""
    <Category("AiDuocKy")> _
    <Description("Chuyên môn được phép kí")> _
    <DataColumn("machuyenmonduocky")> _
    <Editor(GetType(ChuyenMonEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <DefaultValue("")> _
    Public Overridable Property ChuyenMonDuocKy() As String Implements IBVSTSignatureConfig.ChuyenMonDuocKy
        Get
            Return Me._ChuyenMonDuocKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._ChuyenMonDuocKy = value
        End Set
    End Property

    Protected _KhoaDuocKy As String = ""
    <Category("AiDuocKy")> _
    <Description("Khoa được phép kí")> _
    <DataColumn("makkduocky")> _
    <Editor(GetType(KhoaEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <DefaultValue("")> _
    Public Overridable Property KhoaDuocKy() As String Implements IBVSTSignatureConfig.KhoaDuocKy
        Get
            Return Me._KhoaDuocKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._KhoaDuocKy = value
        End Set
    End Property

    Protected _DonEvrofenDuocKy As String = ""
    <Category("AiDuocKy")> _
    <Description("Đơn nguyên phép kí")> _
    <DataColumn("madonnguyenduocky")> _
    <Editor(GetType(DonEvrofenEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <DefaultValue("")> _
    Public Overridable Property DonEvrofenDuocKy() As String Implements IBVSTSignatureConfig.DonEvrofenDuocKy
        Get
            Return Me._DonEvrofenDuocKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._DonEvrofenDuocKy = value
        End Set
    End Property

    Protected _NhanVienDuocKy As String = ""
    <Category("AiDuocKy")> _
    <Description("Nhân viên được ký")> _
    <DataColumn("manvduocky")> _
    <Editor(GetType(NhanVienEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <DefaultValue("")> _
    Public Overridable Property NhanVienDuocKy() As String Implements IBVSTSignatureConfig.NhanVienDuocKy
        Get
            Return Me._NhanVienDuocKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._NhanVienDuocKy = value
        End Set
    End Property


    ''' <summary>
    ''' The remaining Data-category strings are stored as given, with only the Nothing-to-"" rule
    ''' applied. Nothing here checks that the text is a valid key, table, column or SQL fragment.
    ''' </summary>
    Protected _KeyData As String = ""
    <Category("Data")> _
    <Description("Key để xác định dữ liệu cần kí (Sử dụng các tham số truyền vào để tạo Key này)")> _
    <DataColumn("keydata")> _
    <DefaultValue("")> _
    Public Overridable Property KeyData() As String Implements IBVSTSignatureConfig.KeyData
        Get
            Return Me._KeyData
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._KeyData = value
        End Set
    End Property

    Protected _SubKeyData As String = ""
    <Category("Data")> _
    <Description("Key phụ để xác định dữ liệu cần kí (Sử dụng các tham số truyền vào để tạo Key này, không bắt buộc phải thiết lập)")> _
    <DataColumn("subkeydata")> _
    <DefaultValue("")> _
    Public Overridable Property SubKeyData() As String Implements IBVSTSignatureConfig.SubKeyData
        Get
            Return Me._SubKeyData
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._SubKeyData = value
        End Set
    End Property

    Protected _TableName As String = ""
    <Category("Data")> _
    <Description("Tên bảng dữ liệu")> _
    <DataColumn("tablename")> _
    <DefaultValue("")> _
    Public Overridable Property TableName() As String Implements IBVSTSignatureConfig.TableName
        Get
            Return Me._TableName
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._TableName = value
        End Set
    End Property

    Protected _ColumnMaNV As String = ""
    <Category("Data")> _
    <Description("Cột manv của nhân viên lập phiếu / thực hiện")> _
    <DataColumn("columnmanv")> _
    <DefaultValue("")> _
    Public Overridable Property ColumnMaNV() As String Implements IBVSTSignatureConfig.ColumnMaNV
        Get
            Return Me._ColumnMaNV
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._ColumnMaNV = value
        End Set
    End Property

    Protected _ColumnDaKy As String = ""
    <Category("Data")> _
    <Description("Tên cột lưu dữ liệu đã ký (Tương thích ngược với bản cũ của ký số, để trắng để không dùng cột daky)")> _
    <DataColumn("columndaky")> _
    <DefaultValue("")> _
    Public Overridable Property ColumnDaKy() As String Implements IBVSTSignatureConfig.ColumnDaKy
        Get
            Return Me._ColumnDaKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._ColumnDaKy = value
        End Set
    End Property

    ''' <summary>
    ''' The SQL text is kept verbatim. How it is combined with TableName when selecting rows depends
    ''' on the code that reads this configuration.
    ''' </summary>
    Protected _SQLWhere As String = ""
    ''' <summary>
    ''' The editor is named by an assembly-qualified string instead of GetType, so the property grid
    ''' loads the multiline editor from System.Design at design time. This project then needs no
    ''' compile-time reference to that assembly.
    ''' </summary>
    <Category("Data")> _
    <Description("Chuỗi lệnh SQL WHERE để xác định dòng dữ liệu cần ký")> _
    <DataColumn("sqlwhere")> _
    <DefaultValue("")> _
    <Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))> _
    <Localizable(True)> _
    Public Overridable Property SQLWhere() As String Implements IBVSTSignatureConfig.SQLWhere
        Get
            Return Me._SQLWhere
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._SQLWhere = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other Boolean setting, this one defaults to True, in both the initializer and the
    ''' DefaultValue.
    ''' </summary>
    Protected _ChuKyTrenBN As Boolean = True
    <Category("Configs")> _
    <Description("Chữ kí trên các phiếu theo bệnh nhân")> _
    <DataColumn("chukytrenbn")> _
    <DefaultValue(True)> _
    Public Overridable Property ChuKyTrenBN() As Boolean Implements IBVSTSignatureConfig.ChuKyTrenBN
        Get
            Return Me._ChuKyTrenBN
        End Get
        Set(ByVal value As Boolean)
            Me._ChuKyTrenBN = value
        End Set
    End Property

    Protected _ThoiDiemKy As String = ""
    ''' <summary>
    ''' ThoiDiemKy and ThoiDiemHuyKy share ThoiDiemKyEditor, so both hold values in the same string
    ''' format produced by that editor.
    ''' </summary>
    <Category("Configs")> _
    <Description("Thời điểm cho phép kí đối với chữ kí trên phiếu của bệnh nhân (Để trắng để không kiểm soát)")> _
    <DataColumn("thoidiemky")> _
    <Editor(GetType(ThoiDiemKyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <DefaultValue("")> _
    Public Overridable Property ThoiDiemKy() As String Implements IBVSTSignatureConfig.ThoiDiemKy
        Get
            Return Me._ThoiDiemKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._ThoiDiemKy = value
        End Set
    End Property

    Protected _ThoiDiemHuyKy As String = ""
    <Category("Configs")> _
    <Description("Thời điểm cho phép hủy kí đối với chữ kí trên phiếu của bệnh nhân (Để trắng để không kiểm soát)")> _
    <DataColumn("thoidiemhuyky")> _
    <Editor(GetType(ThoiDiemKyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <DefaultValue("")> _
    Public Overridable Property ThoiDiemHuyKy() As String Implements IBVSTSignatureConfig.ThoiDiemHuyKy
        Get
            Return Me._ThoiDiemHuyKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._ThoiDiemHuyKy = value
        End Set
    End Property

    ''' <summary>
    ''' The enum default here and in DefaultValue must stay the same value.
    ''' </summary>
    Protected _BatBuocKy As BatBuocKys = BatBuocKys.KhongBatBuoc
    <Category("Configs")> _
    <Description("Bắt buộc kí trên chữ kí")> _
    <DataColumn("batbuocky")> _
    <DefaultValue(BatBuocKys.KhongBatBuoc)> _
    Public Overridable Property BatBuocKy() As BatBuocKys Implements IBVSTSignatureConfig.BatBuocKy
        Get
            Return Me._BatBuocKy
        End Get
        Set(ByVal value As BatBuocKys)
            Me._BatBuocKy = value
        End Set
    End Property

    Protected _ProcChkKy As String = ""
    <Category("Configs")> _
    <Description("Proc để kiểm tra khi kí (Để trắng để kiểm tra theo mặc định)")> _
    <DataColumn("procchkky")> _
    <DefaultValue("")> _
    Public Overridable Property ProcChkKy() As String Implements IBVSTSignatureConfig.ProcChkKy
        Get
            Return Me._ProcChkKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._ProcChkKy = value
        End Set
    End Property

    Protected _ProcChkHuyKy As String = ""
    <Category("Configs")> _
    <Description("Proc để kiểm tra khi hủy kí (Để trắng để kiểm tra theo mặc định)")> _
    <DataColumn("procchkhuyky")> _
    <DefaultValue("")> _
    Public Overridable Property ProcChkHuyKy() As String Implements IBVSTSignatureConfig.ProcChkHuyKy
        Get
            Return Me._ProcChkHuyKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing = True Then value = ""
            Me._ProcChkHuyKy = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to NapTuProcNapDuLieuKy, so a fresh object expects ProcNapDuLieuKy to name a
    ''' procedure, per its description.
    ''' </summary>
    Protected _DuLieuKy As DuLieuKys = DuLieuKys.NapTuProcNapDuLieuKy
    <Category("Data")> _
    <Description("Phương thức tạo dữ liệu để kí")> _
    <DataColumn("dulieuky")> _
    <DefaultValue(DuLieuKys.NapTuProcNapDuLieuKy)> _
    Public Overridable Property DuLieuKy() As DuLieuKys Implements IBVSTSignatureConfig.DuLieuKy
        Get
            Return Me._DuLieuKy
        End Get
        Set(ByVal value As DuLieuKys)
            Me._DuLieuKy = value
        End Set
    End Property

    Protected _ProcNapDuLieuKy As String = ""
    <Category("Data")> _
    <Description("Proc để nạp dữ liệu kí (Bắt buộc khi DuLieuKy là NapTuProcNapDuLieuKy)")> _
    <DataColumn("procnapdulieuky")> _
    <DefaultValue("")> _
    Public Overridable Property ProcNapDuLieuKy() As String Implements IBVSTSignatureConfig.ProcNapDuLieuKy
        Get
            Return Me._ProcNapDuLieuKy
        End Get
        Set(ByVal value As String)
            Me._ProcNapDuLieuKy = value
        End Set
    End Property

    ''' <summary>
    ''' The enum default here and in DefaultValue must stay the same value.
    ''' </summary>
    Protected _KieuKy As KieuKys = KieuKys.MacDinh
    <Category("Configs")> _
    <Description("Kiểu ký trên chữ kí")> _
    <DataColumn("kieuky")> _
    <DefaultValue(KieuKys.MacDinh)> _
    Public Overridable Property KieuKy() As KieuKys Implements IBVSTSignatureConfig.KieuKy
        Get
            Return Me._KieuKy
        End Get
        Set(ByVal value As KieuKys)
            Me._KieuKy = value
        End Set
    End Property

#Region "Fields of class init"
    ''' <summary>
    ''' One blank instance is shared by all BVSTSignatureConfig objects. It is created on first
    ''' access, and its own construction runs InitClass like any other instance.
    ''' </summary>
    Private Shared _BlankObject As SignatureConfig = Nothing
    Protected Overrides ReadOnly Property BlankObject() As SignatureConfig
        Get
            ' The blank instance is built with the parameterless constructor, so it carries only
            ' the field initializer defaults.
            If _BlankObject Is Nothing = True Then _BlankObject = New BVSTSignatureConfig
            Return _BlankObject
        End Get
    End Property

    ''' <summary>
    ''' These caches are Shared in this class, so all BVSTSignatureConfig instances use one set,
    ''' kept apart from those of the base or sibling classes. The getters return them as they are,
    ''' with no lazy build. They are only populated through the InitClass call.
    ''' </summary>
    Private Shared _LstAllProps As List(Of PropertyInfo) = Nothing
    Protected Overrides ReadOnly Property LstAllProps() As System.Collections.Generic.List(Of System.Reflection.PropertyInfo)
        Get
            Return _LstAllProps
        End Get
    End Property

    Private Shared _LstObjFields As List(Of FieldInfo) = Nothing
    Protected Overrides ReadOnly Property LstObjFields() As System.Collections.Generic.List(Of System.Reflection.FieldInfo)
        Get
            Return _LstObjFields
        End Get
    End Property
    ''' <summary>
    ''' Holds the cached reflection data for this class, filled only through InitClass. The same
    ''' applies to the three dictionaries below.
    ''' </summary>
    Private Shared _LstObjSetProps As List(Of PropertyInfo) = Nothing
    Protected Overrides ReadOnly Property LstObjSetProps() As System.Collections.Generic.List(Of System.Reflection.PropertyInfo)
        Get
            Return _LstObjSetProps
        End Get
    End Property

    Private Shared _DicPropVsCol As Dictionary(Of PropertyInfo, String) = Nothing
    ''' <summary>
    ''' This and the following dictionary getters return the shared caches as they are, so they hold
    ''' data only after InitClass has run.
    ''' </summary>
    Protected Overrides ReadOnly Property DicPropVsCol() As System.Collections.Generic.Dictionary(Of System.Reflection.PropertyInfo, String)
        Get
            Return _DicPropVsCol
        End Get
    End Property

    Private Shared _DicNameVsProp As Dictionary(Of String, PropertyInfo) = Nothing
    Protected Overrides ReadOnly Property DicNameVsProp() As System.Collections.Generic.Dictionary(Of String, System.Reflection.PropertyInfo)
        Get
            Return _DicNameVsProp
        End Get
    End Property

    Private Shared _DicFieldNameVsProp As Dictionary(Of String, PropertyInfo) = Nothing
    Protected Overrides ReadOnly Property DicFieldNameVsProp() As System.Collections.Generic.Dictionary(Of String, System.Reflection.PropertyInfo)
        Get
            Return _DicFieldNameVsProp
        End Get
    End Property

    Private Shared _DicPropVsFieldName As Dictionary(Of PropertyInfo, String) = Nothing
    Protected Overrides ReadOnly Property DicPropVsFieldName() As System.Collections.Generic.Dictionary(Of System.Reflection.PropertyInfo, String)
        Get
            Return _DicPropVsFieldName
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Hàm khởi tạo các biến cần thiết cho đối tượng
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitClass()
        ' Every constructor calls this before touching any cache. It passes all seven shared
        ' caches to the base, so DoInitClass works on this class's own set rather than the base's
        ' set.
        MyBase.DoInitClass(_LstAllProps, _LstObjFields, _LstObjSetProps,
               _DicPropVsCol, _DicNameVsProp, _DicFieldNameVsProp, _DicPropVsFieldName)
    End Sub
End Class
