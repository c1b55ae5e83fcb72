' Enums that are the types of the input controls' properties (the popup enums and SplitWordMatchModes are in Layout/).
Namespace LrSystemCore

    Public Enum MultiSelectStyles
        CheckBox = 0
        CodeAndTitle = 1
        DisplayCodeAndExtend = 2
        [Multi] = 3
    End Enum

    ''' <summary>Kind of number an LrTextNumeric accepts.</summary>
    Public Enum KieuNhapSo
        So = 0 : SoTuDong = 0
        SoDuong = 1 : So_duong = 1
        SoThuc = 2 : SoThapPhan = 2 : SoChinhXac = 2
        SoAm000 = 3
        Evrofen = 4 : SoEvrofen = 4 : ChiSoEvrofen = 4
    End Enum

    ''' <summary>What a uc_NgayGio lets the user type: the date, the time, or both.</summary>
    Public Enum KieuNhapNgay
        NgayGio = 0 : KieuChung = 0 : Tuy_Thuoc_CauHinh = 0 : gio_ngay_thang = 0
        Ngay = 1 : ChiNgay = 1 : NgayThangNam = 1 : Ngay_Thang_Nam = 1
        Gio = 2 : Giờ = 2 : KieuGio = 2 : ChiPhutGio = 2
        ThangNam = 3 : MMyy = 3
    End Enum

    ''' <summary>How a uc_NgayGio shows that its text is not a valid date.</summary>
    Public Enum KieuBaoLoi
        TextBox = 0 : DayLenUserControlNgay = 0
        LoiBuoc = 1 : Cap_bach = 1
    End Enum

    ''' <summary>Why an LrComboBox's value changed (passed to ValueChanged and to SelectedIndex(kind)).</summary>
    Public Enum LrComboBoxChangedType
        Code = 0 : GiaTri = 0 : SelectedValue = 0 : ToanPhan = 0
        ManHinh = 1 : Selected = 1
        TextChanged = 2
        TatDongPhieu = 3
    End Enum

End Namespace

Namespace CommonComponents

    ''' <summary>What typed text is matched against when an ExTextComboBox searches its rows.</summary>
    <Flags>
    Public Enum SearchMatchOptions
        MatchValueTotally = 1
        MatchValuePart = 2
        MatchDisplayTextTotally = 4
        MatchDisplayTextPart = 8
        MatchSearchString = 16
        MatchOtherSearchString = 32
        All = 63
    End Enum

    Public Enum PriorityOrders
        ByDisplayText = 0
        Value = 1
    End Enum

    Public Enum ItemPriorityOders
        ExactValueDefault = 0
        FavouriteFirst = 1
    End Enum

End Namespace
