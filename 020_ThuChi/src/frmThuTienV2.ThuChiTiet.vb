' Ticks or clears the collect flags (thubn, thuch, thudc) on rows of the payment detail grid,
' recomputes the row and form totals, and builds the lookup keys that depend on the transaction
' type. Each selection routine sets grgChiTiet.IgnoreSourceChanging while it edits SrcChiTiet and
' only resets it if it was off on entry, so nested calls leave it set for the outer caller. Rows
' that ChkCoTheThaoTac rejects are skipped. Changed rows go through CongTongTien before
' UpdateChkState, UpdateTongTien and the grid refresh run once at the end.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

#Region "Thu phần chi tiết"
    ''' <summary>
    ''' Sets the three flags to chon on every row, or only the rows of group gr, and skips a flag
    ''' whose amount is null or zero. Pass update False when the caller refreshes checkbox state and
    ''' totals itself.
    ''' </summary>
    Private Sub ThuTcTruTienBnPt(Optional ByVal chon As Boolean = True, Optional ByVal gr As GridGroup = Nothing, Optional ByVal update As Boolean = True)
        Dim n As DataRow, da As Boolean, coIsChanging As Boolean = Me.grgChiTiet.IgnoreSourceChanging
        If Not coIsChanging Then Me.grgChiTiet.IgnoreSourceChanging = True
        For Each n In If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
            If Not ChkCoTheThaoTac(n) Then Continue For
            da = False
            ' For a BHYT patient the patient share is flagged only on rows whose maloaik is 2. A
            ' null maloaik maps to Integer.MinValue, so it never matches.
            If (Not Me.StInfo.DoiTuongBHYT OrElse ModPrirenorSys.IsDBNull(n("maloaik"), Integer.MinValue) = 2) And ModPrirenorSys.IsDBNull(n("tienbn"), 0) <> 0 Then
                n("thubn") = chon
                da = True
            End If
            If ModPrirenorSys.IsDBNull(n("tiench"), 0) <> 0 Then
                n("thuch") = chon
                da = True
            End If
            If ModPrirenorSys.IsDBNull(n("tiendc"), 0) <> 0 Then
                n("thudc") = chon
                da = True
            End If
            If da Then CongTongTien(n)
        Next
        If update Then
            UpdateChkState()
            UpdateTongTien()
        End If
        Me.grgChiTiet.UpdateContent()
        If Not coIsChanging Then Me.grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Runs the three per-amount routines with update False, so the checkbox state and totals are
    ''' refreshed once here and not three times.
    ''' </summary>
    Private Sub ThuTcChiPhi(Optional ByVal chon As Boolean = True, Optional ByVal gr As GridGroup = Nothing)
        Dim coIsChanging As Boolean = Me.grgChiTiet.IgnoreSourceChanging
        If Not coIsChanging Then Me.grgChiTiet.IgnoreSourceChanging = True
        ThuTcTienBN(chon, gr, False) : ThuTcTienCh(chon, gr, False)
        ThuTcTienDC(chon, gr, False)
        ' The overall adjustment box ends up unchecked when deselecting, when no voucher row is
        ' loaded, or when tiendctong is null or zero. Otherwise the stored tiendctong value is
        ' converted to Boolean.
        Me.chkGomDcTong.Checked = If(Not chon OrElse _rDortalorPhieu Is Nothing OrElse Not (ModPrirenorSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0) <> 0), False, _rDortalorPhieu("tiendctong"))
        UpdateChkState()
        UpdateTongTien(True)
        Me.grgChiTiet.UpdateContent()
        If Not coIsChanging Then Me.grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Flips each flag whose amount is nonzero. Unlike ThuTcTruTienBnPt, it does not apply the
    ''' BHYT/maloaik rule to the patient share.
    ''' </summary>
    Private Sub DaoNguocChon(Optional ByVal gr As GridGroup = Nothing)
        Dim n As DataRow, doi As Boolean, coIsChanging As Boolean = Me.grgChiTiet.IgnoreSourceChanging
        If Not coIsChanging Then Me.grgChiTiet.IgnoreSourceChanging = True
        For Each n In If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
            If Not ChkCoTheThaoTac(n) Then Continue For
            doi = False
            If ModPrirenorSys.IsDBNull(n("tienbn"), 0) <> 0 Then n("thubn") = Not n("thubn") : doi = True
            If ModPrirenorSys.IsDBNull(n("tiench"), 0) <> 0 Then n("thuch") = Not n("thuch") : doi = True
            If ModPrirenorSys.IsDBNull(n("tiendc"), 0) <> 0 Then n("thudc") = Not n("thudc") : doi = True
            If doi Then CongTongTien(n)
        Next
        UpdateChkState() : UpdateTongTien() : Call Me.grgChiTiet.UpdateContent()
        If Not coIsChanging Then Me.grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Selects rows whose mathanhtoanct is in the array; duplicate ids collapse in the HashSet.
    ''' With selectedOnly True, every other operable row is cleared. With it False, those rows keep
    ''' their flags. For example, with ids {5, 7} a row with id 9 is cleared only when selectedOnly
    ''' is True.
    ''' </summary>
    Private Sub ChonThuTheoDsThanhToanCt(ByVal arMaThanhToanCt() As Long, Optional ByVal selectedOnly As Boolean = True)
        If arMaThanhToanCt Is Nothing Then Throw New Exception("arMaThanhToanCt không được phép Nothing.")
        Dim hashMaThanhToanCt As New HashSet(Of Long)(arMaThanhToanCt)
        Dim coIsChanging As Boolean = Me.grgChiTiet.IgnoreSourceChanging
        If Not coIsChanging Then Me.grgChiTiet.IgnoreSourceChanging = True
        For Each n As DataRow In SrcChiTiet.Rows
            If Not ChkCoTheThaoTac(n) Then Continue For
            ' A row with a null mathanhtoanct counts as not in the list.
            Dim coTrongDs As Boolean = Not n.IsNull("mathanhtoanct") AndAlso hashMaThanhToanCt.Contains(CLng(n("mathanhtoanct")))
            If selectedOnly AndAlso Not coTrongDs Then
                Dim bo As Boolean = False
                ' CongTongTien runs only when at least one flag actually changed from True to
                ' False.
                If CBool(n("thubn")) Then n("thubn") = False : bo = True
                If CBool(n("thuch")) Then n("thuch") = False : bo = True
                If CBool(n("thudc")) Then n("thudc") = False : bo = True
                If bo Then CongTongTien(n)
                Continue For
            End If
            If coTrongDs Then
                Dim da As Boolean = False
                If ModPrirenorSys.IsDBNull(n("tienbn"), 0) <> 0 Then n("thubn") = True : da = True
                If ModPrirenorSys.IsDBNull(n("tiench"), 0) <> 0 Then n("thuch") = True : da = True
                If ModPrirenorSys.IsDBNull(n("tiendc"), 0) <> 0 Then n("thudc") = True : da = True
                If da Then CongTongTien(n)
            End If
        Next
        UpdateChkState() : UpdateTongTien() : Call Me.grgChiTiet.UpdateContent()
        If Not coIsChanging Then Me.grgChiTiet.IgnoreSourceChanging = False
    End Sub

#End Region

#Region "Tự động lưu vết thu chi"

    ''' <summary>
    ''' Builds the tracking key from a form name chosen by type, then maKCB and maThuChi, joined by
    ''' StrJoin with the "~" separator and "{" "}" arguments. Any type other than Thu or Chi maps to
    ''' "frmTamUng".
    ''' </summary>
    Public Shared Function LayKeyLuuVetTc(ByVal maThuChi As Integer, ByVal maKCB As String, ByVal maLoaiTc As LrHelperCore.MaLoaiTCs) As String
        Dim strForm As String = Nothing
        Select Case maLoaiTc
            Case MaLoaiTCs.Thu : strForm = "frmThuChi"
            Case MaLoaiTCs.Chi : strForm = "frmChiTien"
            Case Else : strForm = "frmTamUng"
        End Select
        Return ModPrirenorSys.StrJoin(Of Object)(New Object() {strForm, maKCB, maThuChi}, "~", "{", "}")
    End Function

#End Region

#Region "Chọn mẫu in"

    ''' <summary>
    ''' Types other than Thu, Chi and TamUng return an empty string, so callers get no template key
    ''' for them.
    ''' </summary>
    Public Shared Function LayKeyMauIn(ByVal maLoaiTc As LrHelperCore.MaLoaiTCs) As String
        Select Case maLoaiTc
            Case LrHelperCore.MaLoaiTCs.Thu : Return "InPhieuThu"
            Case LrHelperCore.MaLoaiTCs.Chi : Return "InPhieuChi"
            Case LrHelperCore.MaLoaiTCs.TamUng : Return "InPhieuUng"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Returns the same strings as LayKeyMauIn for each type.
    ''' </summary>
    Public Shared Function LayKeyMIni(ByVal maLoaiTc As LrHelperCore.MaLoaiTCs) As String
        Select Case maLoaiTc
            Case LrHelperCore.MaLoaiTCs.Thu : Return "InPhieuThu"
            Case LrHelperCore.MaLoaiTCs.Chi : Return "InPhieuChi"
            Case LrHelperCore.MaLoaiTCs.TamUng : Return "InPhieuUng"
            Case Else : Return ""
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Any type other than Thu or Chi, including unknown values, gets the advance-payment
    ''' permission.
    ''' </summary>
    Public Shared Function LayQuyenCs(ByVal maLoaiTc As LrHelperCore.MaLoaiTCs) As String
        Select Case maLoaiTc
            Case LrHelperCore.MaLoaiTCs.Thu : Return Quyens.CsThuTien
            Case LrHelperCore.MaLoaiTCs.Chi : Return Quyens.CsChiTien
            Case Else : Return Quyens.CsTamUng
        End Select
    End Function

End Class
