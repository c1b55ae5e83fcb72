Imports CommonPrint
Imports CommonInput

''' <summary>Sets up the print layer (CommonPrint) for this program: its database, handlers and config types.</summary>
Public Module ModPrintSupport
    ''' <summary>
    ''' Backing field for DboAgent. It stays Nothing until the property is first read.
    ''' </summary>
    Private _dboAgent As DatabaseAcess
    ''' <summary>The print module's database (the working connection).</summary>
    Public ReadOnly Property DboAgent As DatabaseAcess
        Get
            ' The first read creates the connection object, and later reads return that same
            ' instance. InitAgents therefore hands CommonPrint the object the rest of the program
            ' gets from DboAgent.
            If _dboAgent Is Nothing Then _dboAgent = New DatabaseAcess
            Return _dboAgent
        End Get
    End Property

    ''' <summary>
    ''' Set by LoadTlMacDinhPrt once InitAgents has finished, so later calls skip the setup.
    ''' InitAgents itself never reads this flag, so calling it directly runs the whole setup again.
    ''' </summary>
    Private _tlMacDinhDaNap As Boolean
    ''' <summary>Points CommonPrint at this program's database, handlers and signature/fingerprint config types.</summary>
    Public Sub InitAgents()
        ' DbHelper is filled only when it is empty, so a helper that other code assigned earlier
        ' is kept.
        If PrintConfigs.DbHelper Is Nothing Then PrintConfigs.DbHelper = DboAgent
        ' TypeOf is False for Nothing and for any handler that is not an ActionHandler or a
        ' subclass of it. In both cases a new ActionHandler replaces it. An existing ActionHandler
        ' is kept. The same rule applies to PermissionCheck on the next line.
        If Not TypeOf PrintConfigs.ActionHandler Is ActionHandler Then PrintConfigs.ActionHandler = New ActionHandler
        If Not TypeOf PrintConfigs.PermissionCheck Is PermissionCheck Then PrintConfigs.PermissionCheck = New PermissionCheck
        ' These four type settings are overwritten on every call, unlike the conditional
        ' assignments above. CommonPrint then creates signature, fingerprint, report and cell info
        ' objects as the TORSATEC classes below.
        PrintConfigs.SignatureCfgType = GetType(TORSATECSignatureConfig)
        PrintConfigs.FingerprintCfgType = GetType(TORSATECFingerprintConfig)
        PrintConfigs.RptInfoType = GetType(TORSATECRptInfo)
        PrintConfigs.PrtCellInfoType = GetType(TORSATECPrtCellInfo)
        ' TORSATECDocViewerFingerprintAgent compares a cell's image by reference against
        ' PrintConfigs.BlankSignature. That check depends on the object stored here staying the
        ' one that later reads return.
        PrintConfigs.BlankSignature = My.Resources.Sign
        PrintConfigs.BlankFingerprint = My.Resources.BlankFingerprint
        ' The preview window receives a delegate to PrtDocumentConverter.ClsPrintToPrintDocument
        ' as its converter.
        LrSystemCore.frmXemIn.Converter = AddressOf PrtDocumentConverter.ClsPrintToPrintDocument
    End Sub

    ''' <summary>Makes the print layer ready before a template is printed (InitAgents, once).</summary>
    Public Sub LoadTlMacDinhPrt()
        ' Once the flag is True, every later call returns at once. Nothing in this module resets
        ' it.
        If _tlMacDinhDaNap Then Return
        InitAgents()
        ' The flag is set only after InitAgents returns. If InitAgents throws, the flag stays
        ' False and the next call tries the setup again.
        _tlMacDinhDaNap = True
    End Sub
End Module

Partial Module ModStructure
    ''' <summary>The name other parts' CreateStore readers use for FlgIgnoreUpdatePrirenor (the same flag).</summary>
    Public Property FlgIgnoreUpdateGiap As Boolean
        Get
            ' The property has no storage of its own. Reads and writes go straight to
            ' FlgIgnoreUpdatePrirenor, so a value set under either name is seen under the other.
            Return FlgIgnoreUpdatePrirenor
        End Get
        Set(value As Boolean)
            FlgIgnoreUpdatePrirenor = value
        End Set
    End Property
End Module

''' <summary>Keys of PrtDocument.ExtendedProperties.</summary>
Public Class PrtDocExProperties
    Public Const Msg As String = "msg"
    Public Const Alert As String = "alert"
End Class

''' <summary>
''' BVSTSignaturePredef.AiDuocKys defines its members from these values. Renumbering a member here
''' renumbers it there too, and numbers already saved for a slot would then mean a different member.
''' </summary>
Public Enum AiDuocKys
    KhongChoPhepKy = 0
    ChiNvLapPhieu = 1
    ChiNvThietLap = 2
    CanSign = 3
End Enum
''' <summary>
''' Numbering starts at 1 and there is no member for 0. A default or unset value of this type
''' therefore matches no named member.
''' </summary>
Public Enum DuLieuKys
    makcb = 1
    mathuchi = 2
    Xml_or_DataSet_List = 3
    NapTuProcNapDuLieuKy = 4
End Enum
''' <summary>
''' The Description attributes supply the display text for each member.
''' IBVSTSignatureConfig.ThoiDiemKy is declared as a String, not as this enum.
''' </summary>
Public Enum ThoiDiemKys
    <ComponentModel.Description("Khi lưu")> KhiLuu = 1
    <ComponentModel.Description("Khi in")> KhiIn = 2
End Enum
Public Enum BatBuocKys
    KhongBatBuoc = 0
    BatBuoc = 1
End Enum
Public Enum KieuKys
    MacDinh = 0
End Enum

''' <summary>A signature slot of the program's templates.</summary>
Public Interface IBVSTSignatureConfig
    Inherits ISignatureConfig
    ''' <summary>
    ''' Shadows redeclares the ISignatureConfig members of the same name. An implementing class must
    ''' map both the base members and these, as TORSATECFingerprintConfig does for its three
    ''' interfaces.
    ''' </summary>
    Shadows Property SignatureKey As String
    Shadows Property SignatureName As String
    Shadows Property Description As String
    Property SignatureTitle As String
    Property SignatureSubTitle As String
    Property SignatureOrder As Integer
    Property IsPredefined As Boolean
    Property AiDuocKy As AiDuocKys
    Property ChucVuDuocKy As String
    Property VaiKyDuocKy As String
    Property ChuyenMonDuocKy As String
    Property KhoaDuocKy As String
    Property DonEvrofenDuocKy As String
    Property NhanVienDuocKy As String
    Property KeyData As String
    Property SubKeyData As String
    Property TableName As String
    Property ColumnMaNV As String
    Property ColumnDaKy As String
    Property SQLWhere As String
    Property ChuKyTrenBN As Boolean
    Property ThoiDiemKy As String
    Property ThoiDiemHuyKy As String
    Property BatBuocKy As BatBuocKys
    Property ProcChkKy As String
    Property ProcChkHuyKy As String
    Property DuLieuKy As DuLieuKys
    Property ProcNapDuLieuKy As String
    Property KieuKy As KieuKys
End Interface

''' <summary>A fingerprint slot of the program's templates.</summary>
Public Interface IBVSTFingerprintConfig
    Inherits IFingerprintConfig, IInputFingerprintConfig
    ''' <summary>
    ''' TORSATECFingerprintConfig maps each of these shadowed names, and the base members they hide,
    ''' onto one property through a single Implements list.
    ''' </summary>
    Shadows Property SignKey As String
    Shadows Property SignName As String
    Shadows Property Description As String
    Property IsPredefined As Boolean
    Property KeyData As String
    Property SubKeyData As String
    Property AiDuocKy As AiDuocKys
    Property ChuKyTrenBN As Boolean
End Interface

''' <summary>Signature slots the program knows in advance (BtnPrintHelper.InitSignaturePredefInPhoi).</summary>
Public Class BVSTSignaturePredef
    Inherits TORSATECSignaturePredef
    ''' <summary>
    ''' Each member takes its value from the module-level enum, so the numbers match. A cast between
    ''' the nested and module-level enums keeps the meaning.
    ''' </summary>
    Public Shadows Enum AiDuocKys
        KhongChoPhepKy = PrintSupport.AiDuocKys.KhongChoPhepKy
        ChiNvLapPhieu = PrintSupport.AiDuocKys.ChiNvLapPhieu
        ChiNvThietLap = PrintSupport.AiDuocKys.ChiNvThietLap
        CanSign = PrintSupport.AiDuocKys.CanSign
    End Enum
    Public Shadows Enum DuLieuKys
        makcb = PrintSupport.DuLieuKys.makcb
        mathuchi = PrintSupport.DuLieuKys.mathuchi
        Xml_or_DataSet_List = PrintSupport.DuLieuKys.Xml_or_DataSet_List
        NapTuProcNapDuLieuKy = PrintSupport.DuLieuKys.NapTuProcNapDuLieuKy
    End Enum
End Class

Public Class BVSTFingerprintPredef
    Inherits TORSATECFingerprintPredef
End Class

''' <summary>
''' Both constructors leave all setup to BVSTSignatureConfig, and the DataRow overload passes the
''' row straight through.
''' </summary>
Public Class TORSATECSignatureConfig
    Inherits BVSTSignatureConfig
    Public Sub New()
    End Sub
    Public Sub New(row As DataRow)
        MyBase.New(row)
    End Sub
    ''' <summary>
    ''' Clone builds a new TORSATECSignatureConfig and fills it through SetData. The copy is
    ''' therefore of this derived type, not the base type.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim c As New TORSATECSignatureConfig
        c.SetData(Me)
        Return c
    End Function
End Class

''' <summary>A fingerprint slot (prtthietlapvantay).</summary>
Public Class TORSATECFingerprintConfig
    Implements IBVSTFingerprintConfig
    ''' <summary>
    ''' RepSignKey, SignTitle and SignSubtitle belong to no interface, so only code that uses this
    ''' class directly can see them.
    ''' </summary>
    Public Property SignKey As String = "" Implements IBVSTFingerprintConfig.SignKey, IFingerprintConfig.SignKey, IInputFingerprintConfig.SignKey
    Public Property RepSignKey As String = ""
    Public Property SignName As String = "" Implements IBVSTFingerprintConfig.SignName, IFingerprintConfig.SignName, IInputFingerprintConfig.SignName
    Public Property Description As String = "" Implements IBVSTFingerprintConfig.Description, IFingerprintConfig.Description, IInputFingerprintConfig.Description
    Public Property IsPredefined As Boolean Implements IBVSTFingerprintConfig.IsPredefined
    Public Property KeyData As String = "" Implements IBVSTFingerprintConfig.KeyData
    Public Property SubKeyData As String = "" Implements IBVSTFingerprintConfig.SubKeyData
    Public Property AiDuocKy As AiDuocKys Implements IBVSTFingerprintConfig.AiDuocKy
    Public Property ChuKyTrenBN As Boolean = True Implements IBVSTFingerprintConfig.ChuKyTrenBN
    Public Property SignTitle As String = ""
    Public Property SignSubtitle As String = ""
    ''' <summary>
    ''' MemberwiseClone copies the field values. Every property here is a String, Boolean or enum,
    ''' so no mutable object is shared between the copies.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return MemberwiseClone()
    End Function
    Public Function GetSignTitle(signData As Object, cellInfo As Object, html As Boolean) As String Implements IFingerprintConfig.GetSignTitle
        ' An empty SignTitle falls back to SignName. For example, SignTitle "" with SignName "Left
        ' thumb" returns "Left thumb", and with html it is also HTML-encoded. The subtitle below
        ' has no such fallback.
        Dim t = If(SignTitle = "", SignName, SignTitle)
        Return If(html, Net.WebUtility.HtmlEncode(t), t)
    End Function
    Public Function GetSignSubtitle(signData As Object, cellInfo As Object, html As Boolean) As String Implements IFingerprintConfig.GetSignSubtitle
        Return If(html, Net.WebUtility.HtmlEncode(SignSubtitle), SignSubtitle)
    End Function
    ''' <summary>Reads the "property=value;..." text a fingerprint cell keeps (SmartCellConfig).</summary>
    Public Sub ValueFromString(value As String) Implements IFingerprintConfig.ValueFromString
        ' A Nothing value is treated as "", and the text is split at each ';'.
        For Each part In If(value, "").Split(";"c)
            Dim i = part.IndexOf("="c)
            ' IndexOf returns -1 when there is no '=' and 0 when the part starts with '='. Both
            ' cases are skipped, so every handled part has a non-empty name.
            If i <= 0 Then Continue For
            ' GetProperty matches the trimmed name case-sensitively. Unknown names and non-String
            ' properties are ignored. For example, "SignName=Left thumb;IsPredefined=True" sets
            ' SignName and skips IsPredefined, which is a Boolean. The value is everything after
            ' the first '=', untrimmed.
            Dim p = GetType(TORSATECFingerprintConfig).GetProperty(part.Substring(0, i).Trim())
            If p IsNot Nothing AndAlso p.PropertyType Is GetType(String) Then p.SetValue(Me, part.Substring(i + 1), Nothing)
        Next
    End Sub
End Class

''' <summary>Extended setup of a signature cell (SmartCellExConfig): title, subtitle, signed mark, note and description.</summary>
Public Class TORSATECSmartSignatureCellInfo
    Inherits SmartCellInfoBase
    Public Property ShowSignerName As Boolean = True
    Public Property SignerNameHeight As Single = 5
    Public Property SignTitleVisible As Boolean = True
    Public Property SignTitleHeight As Single = 5
    Public Property SignTitleFont As Font = New Font("Times New Roman", 10, FontStyle.Bold)
    Public Property SignTitleForeColor As Color = Color.Black
    Public Property SignSubtitleVisible As Boolean = True
    Public Property SignSubtitleHeight As Single = 5
    Public Property SignSubtitleFont As Font = New Font("Times New Roman", 9, FontStyle.Italic)
    Public Property SignSubtitleForeColor As Color = Color.Black
    Public Property SignedMarkVisible As Boolean = True
    Public Property SignedMarkWidth As Single = -1
    Public Property SignedMarkHeight As Single = -1
    Public Property SignedMarkAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Public Property SignedNoteVisible As Boolean = True
    ''' <summary>Note under the signature; {tennv}, {manv} and {ngayky} are filled from the signature.</summary>
    Public Property SignedNote As String = "{ngayky}"
    Public Property SignedNoteWidth As Single = -1
    Public Property SignedNoteHeight As Single = 4
    Public Property SignedNoteAlign As ContentAlignment = ContentAlignment.BottomCenter
    Public Property SignedNoteFont As Font = New Font("Times New Roman", 8)
    Public Property SignedNoteForeColor As Color = Color.Black
    Public Property SignedNoteTextAlign As HorizontalAlignment = HorizontalAlignment.Center
    Public Property SignedDescriptionVisible As Boolean = True
    Public Property SignedDesctiption As String = ""
    Public Property SignedDescriptionHeight As Single = 4
    Public Property SignedDescriptionAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Public Property SignedDescriptionFont As Font = New Font("Times New Roman", 8)
    Public Property SignedDescriptionForeColor As Color = Color.Black

    ''' <summary>
    ''' GetCellSignNoteStyleBox calls this and passes the result to ParseHtmlText. Overriding it
    ''' changes the note on every fingerprint cell.
    ''' </summary>
    Public Overridable Function GetSignedNoteText(signData As Object, Optional html As Boolean = False) As String
        Return FillSignText(SignedNote, signData, html)
    End Function
    Public Overridable Function GetSignedDescriptionText(signData As Object, Optional html As Boolean = False) As String
        Return FillSignText(SignedDesctiption, signData, html)
    End Function

    ''' <summary>Replaces {manv}, {tennv} and {ngayky} by the signature's values (HTML-encoded when html).</summary>
    Protected Function FillSignText(text As String, signData As Object, html As Boolean) As String
        ' An empty or Nothing text returns "". When signData is Nothing, the text is returned with
        ' its placeholders left in place.
        If String.IsNullOrEmpty(text) OrElse signData Is Nothing Then Return If(text, "")
        ' The lambda looks up a public property on the runtime type of signData and returns
        ' Nothing when that property is missing. This lets any data object supply the values.
        Dim get1 = Function(n As String) As Object
                       Dim p = signData.GetType().GetProperty(n)
                       Return If(p Is Nothing, Nothing, p.GetValue(signData, Nothing))
                   End Function
        Dim ngay = get1("NgayKy")
        ' NgayKy takes priority. ThoiGianKy, the name used by TORSATECPrintSignatureData, is used
        ' only when NgayKy is missing or Nothing.
        If ngay Is Nothing Then ngay = get1("ThoiGianKy")
        Dim enc = Function(v As Object) If(html, Net.WebUtility.HtmlEncode(If(v, "").ToString()), If(v, "").ToString())
        ' Each placeholder tries two property names in turn. TORSATECPrintSignatureData has no
        ' MaNVKy, so its MaNV is used. Replace is case-sensitive, so "{MaNV}" stays unchanged. A
        ' date prints as day/month/year with 24-hour time and no seconds; a value that is not a
        ' DateTime gives "".
        Return text.Replace("{manv}", enc(If(get1("MaNVKy"), get1("MaNV")))).Replace("{tennv}", enc(If(get1("TenNhanVienKy"), get1("TenNV")))).
            Replace("{ngayky}", enc(If(TypeOf ngay Is DateTime, CDate(ngay).ToString("dd/MM/yyyy HH:mm"), "")))
    End Function
End Class

''' <summary>
''' This class adds nothing, so fingerprint cells use the same note and description settings as
''' signature cells.
''' </summary>
Public Class TORSATECSmartFingerprintCellInfo
    Inherits TORSATECSmartSignatureCellInfo
End Class

''' <summary>A done signature as a signature cell holds it (SmartCellData).</summary>
Public Class TORSATECPrintSignatureData
    Inherits SmartCellInfoBase
    Implements ISignatureData
    Public Property SignatureKey As String = "" Implements ISignatureData.SignatureKey
    Public Property MaNV As String = "" Implements ISignatureData.MaNV
    Public Property TenNV As String = "" Implements ISignatureData.TenNV
    Public Property ThoiGianKy As DateTime Implements ISignatureData.ThoiGianKy
    Public Property SignImage As Image Implements ISignatureData.SignImage
End Class

''' <summary>
''' This class holds the patient's code and name where the signature data holds the staff member's.
''' </summary>
Public Class TORSATECPrintFingerprintData
    Inherits SmartCellInfoBase
    Implements IFingerprintData
    Public Property SignKey As String = "" Implements IFingerprintData.SignKey
    Public Property MaBN As String = "" Implements IFingerprintData.MaBN
    Public Property TenBN As String = "" Implements IFingerprintData.TenBN
    Public Property ThoiGianKy As DateTime Implements IFingerprintData.ThoiGianKy
    Public Property FingerprintImage As Image Implements IFingerprintData.FingerprintImage
End Class

''' <summary>Loads the signature image of a signature cell from ListCK (blank image when not signed).</summary>
Public Class TORSATECDocViewerSignatureAgent
    Public Property Parameters As Dictionary(Of String, Object)
    Public Overridable Sub LoadDocCellSignData(cell As PrtDocumentCell, ByRef msg As String)
        Dim ck As Dictionary(Of String, Object) = Nothing
        Dim img As Image = Nothing
        ' An image is looked up only when ListCK exists and has an entry under the cell's name. A
        ' missing entry, or a Nothing image from InforSignImage, falls back to the blank
        ' signature.
        If LrSystemCore.modReport.ListCK IsNot Nothing AndAlso LrSystemCore.modReport.ListCK.TryGetValue(cell.Name, ck) Then img = LrSystemCore.modReport.InforSignImage(ck)
        cell.Image = If(img, PrintConfigs.BlankSignature)
    End Sub
End Class

Public Class TORSATECDocViewerFingerprintAgent
    Inherits TORSATECDocViewerSignatureAgent
    Public Overrides Sub LoadDocCellSignData(cell As PrtDocumentCell, ByRef msg As String)
        MyBase.LoadDocCellSignData(cell, msg)
        ' The check is by reference, so only the exact BlankSignature object that the base method
        ' put in is swapped for the blank fingerprint. A real signed image is left unchanged.
        If cell.Image Is PrintConfigs.BlankSignature Then cell.Image = PrintConfigs.BlankFingerprint
    End Sub
End Class

''' <summary>Shows the configs in the property grid as they are (no extra properties).</summary>
Public Class BVSTSignatureConfigTypeDescriptionProvider
    Inherits ComponentModel.TypeDescriptionProvider
    Public Sub New()
        ' The parent is the default provider for Object, and every descriptor request is passed to
        ' it. Properties therefore come from plain reflection, with nothing added or hidden.
        MyBase.New(ComponentModel.TypeDescriptor.GetProvider(GetType(Object)))
    End Sub
End Class
''' <summary>
''' This class inherits the pass-through behaviour unchanged.
''' </summary>
Public Class TORSATECPrtCellInfoTypeDescriptionProvider
    Inherits BVSTSignatureConfigTypeDescriptionProvider
End Class

''' <summary>The preview of this program (the V2 preview window).</summary>
Public Class frmXemInV2
    Inherits frmPrintPreview
End Class

Namespace My.Resources
    Partial Module Resources
        ''' <summary>The blank signature image.</summary>
        Public ReadOnly Property Sign As Bitmap
            Get
                ' GetObject reads the resource for the current Culture, and CType casts it to
                ' Bitmap. The blank fingerprint below is read the same way.
                Return CType(ResourceManager.GetObject("Sign", Culture), Bitmap)
            End Get
        End Property
        Public ReadOnly Property BlankFingerprint As Bitmap
            Get
                Return CType(ResourceManager.GetObject("BlankFingerprint", Culture), Bitmap)
            End Get
        End Property
    End Module
End Namespace
