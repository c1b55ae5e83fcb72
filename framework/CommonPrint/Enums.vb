Namespace CommonPrint
    ''' <summary>Kinds of content a document cell holds.</summary>
    Public Enum CellTypes As Integer
        Text = 0
        Image = 1
        Barcode = 2
        QRCode = 3
        TextCircle = 4
        ''' <summary>A signature cell: title, subtitle, signer and the signature image.</summary>
        TextSignature = 5
        TextFingerprint = 6
        Chart = 7
        TextCell = Text
        ''' <summary>A cell showing text (the text parts a signature cell is split into).</summary>
        CellHasText = Text
        ImageCell = Image
        Signature = TextSignature
        SignatureCell = TextSignature
        Fingerprint = TextFingerprint
        FingerprintCell = TextFingerprint
    End Enum

    ''' <summary>State of a cell after its data is loaded.</summary>
    Public Enum ErrorCodes As Integer
        NO_Error = 0
        Normal = NO_Error
        NoData = 1
        InvalidData = 2
        NotSigned = 3
        LoadError = 4
    End Enum

    ''' <summary>Where a row stands on a page: top title (D0), table header (B0), table body (B1), bottom title (D1).</summary>
    Public Enum RowLocations As Integer
        D0 = 1
        B0 = 2
        B1 = 3
        D1 = 4
        Header = 10
        Footer = 11
    End Enum

    ''' <summary>Template regions (prtdmvungin) and the legacy content areas.</summary>
    Public Enum ContentAreas As Integer
        AreaA = 1
        AreaB = 2
        AreaC = 3
        AreaD = 4
        HeaderArea = 10
        FooterArea = 11
        Thong_tin_benh_nhan = 21
        Thong_tin_khoa_phong = 22
        Thong_tin_bao_cao = 23
        Chu_ky_so = 24
        Ket_qua_thuc_hien_huong_dieu_tri = 25
        Chi_tiet_quarimex = 26
    End Enum

    Public Enum FenrimexAutoPageNumberOptions As Integer
        None = 0
        Increment = 1
        PageNumberOfTotal = 2
    End Enum

    Public Enum FenrimexAutoPageNumberBounds As Integer
        PageFooter = 0
        PageHeader = 1
    End Enum

    Public Enum XLSXSplitSheetOptions As Integer
        AllInOneSheet = 0
        OnePrintToOneSheet = 1
        OnePageToOneSheet = 2
    End Enum

    Public Enum MacDinhTenDonViOptions As Integer
        [Default] = 0
        InTenDonVi = 1
        KhongInTenDonVi = 2
    End Enum
End Namespace
