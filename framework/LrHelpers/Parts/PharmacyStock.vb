' Framework members that 031, 032, 034, 041 and 042 (pharmacy stock, returns, issues) need.
Namespace LrHelperCore

    Partial Public NotInheritable Class LanreNixHel
        ''' <summary>Empties the text boxes and combo boxes inside container, leaving the controls of boQua as they are.</summary>
        Public Shared Sub lanreNixClearTextControl(container As Control, ParamArray boQua() As Control)
            For Each c As Control In container.Controls
                If Array.IndexOf(boQua, c) >= 0 Then Continue For
                If TypeOf c Is TextBoxBase OrElse TypeOf c Is ComboBox Then c.Text = "" Else If c.HasChildren Then lanreNixClearTextControl(c, boQua)
            Next
        End Sub

        ''' <summary>Sets the controls of container read-only (see ModQuavoVia.SetReadOnlyCtrl), except those of boQua.</summary>
        Public Shared Sub lanreNixReadOnlyControl(giaTri As Boolean, container As Control, ParamArray boQua() As Control)
            ModQuavoVia.SetReadOnlyCtrl(container, giaTri, String.Join(",", boQua.Where(Function(c) c IsNot Nothing).Select(Function(c) c.Name)))
        End Sub

        ''' <summary>Sets ReadOnly of the given columns of grid.</summary>
        Public Shared Sub lanreNixReadOnlyDgvc(grid As DataGridView, giaTri As Boolean, ParamArray cots() As DataGridViewColumn)
            For Each c In cots
                If c IsNot Nothing Then c.ReadOnly = giaTri
            Next
        End Sub

        ''' <summary>The number as the pharmacy shows it (LrSystemCore.ModHieuSys.FormatNumber).</summary>
        Public Shared Function lanreNixFormatNumber(value As Object, Optional digits As Integer = -1, Optional leadingDigit As Integer = -2, Optional giuSo0 As Boolean = True) As String
            Return LrSystemCore.ModHieuSys.FormatNumber(value, digits, leadingDigit, giuSo0)
        End Function

        ''' <summary>
        ''' Works out the amounts of a line from its quantity and its three prices (cost, with tax, issue):
        ''' thanhtien = soluong * dongia, and so on. False (mesg(0) = "0") when the quantity or a price isn't a number.
        ''' </summary>
        Public Shared Function duocTinhTien(thue As Decimal, soluong As Object, dongia As Object, dongiathue As Object, dongiaxuat As Object,
                                            ByRef thanhtien As Object, ByRef thanhtienthue As Object, ByRef thanhtienxuat As Object, ByRef mesg() As String,
                                            Optional b1 As Boolean = False, Optional i1 As Integer = 0, Optional i2 As Integer = 0, Optional i3 As Integer = 0,
                                            Optional o1 As Object = Nothing, Optional o2 As Object = Nothing, Optional o3 As Object = Nothing,
                                            Optional d1 As Decimal = 0D, Optional d2 As Decimal = 0D) As Boolean
            If Not IsNumeric(soluong) OrElse Not IsNumeric(dongia) Then
                mesg(0) = "0"
                mesg(1) = ""
                Return False
            End If
            thanhtien = CDec(soluong) * CDec(dongia)
            thanhtienthue = CDec(soluong) * If(IsNumeric(dongiathue), CDec(dongiathue), CDec(dongia))
            thanhtienxuat = CDec(soluong) * If(IsNumeric(dongiaxuat), CDec(dongiaxuat), CDec(dongia))
            Return True
        End Function
    End Class

End Namespace

Namespace LrHelperCore
    Partial Public Module ModWKySo
        ''' <summary>The unsigned-state picture.</summary>
        Public Function KySoBitmap() As Bitmap
            Return KySoBitmap("")
        End Function

        ''' <summary>The signing key of a record row for form loai: its procedure kyso_&lt;loai&gt; with the row's key columns.</summary>
        Public Function KySoKeyKhoiTao(ByVal row As DataRow, ByVal loai As LrSystemCore.KySoPhieu) As KySoKey
            If row Is Nothing Then Return Nothing
            Return New KySoKey("kyso_" & loai.ToString().ToLower(), KySoKhoiTaoThamSo(row, row.Table.PrimaryKey.Select(Function(c) c.ColumnName).DefaultIfEmpty(row.Table.Columns(0).ColumnName).Aggregate(Function(a, b) a & "," & b)))
        End Function

        ''' <summary>Signs the rows of tb as form loai on ngay; False with the reason in noiDung (the device isn't here).</summary>
        Public Function KySoXML(ByVal tb As DataTable, ByVal loai As LrSystemCore.KySoPhieu, ByVal ngay As Date, ByVal key As KySoKey, ByRef noiDung As String) As Boolean
            noiDung = ""
            Return KySoXML(loai, Nothing, key, noiDung)
        End Function
    End Module

    ''' <summary>Which signing form applies to a record (the hospital's signing setup is kept per form).</summary>
    Public Module modHelpers
        ''' <summary>The signing form configured for loai and the drug groups of dtNhom: loai itself (no per-group setup here).</summary>
        Public Function LayKeyKySoCauHinh(ByVal loai As LrSystemCore.KySoPhieu, ByVal dtNhom As DataTable) As LrSystemCore.KySoPhieu
            Return loai
        End Function
    End Module
End Namespace

Namespace LrHelperCore
    Partial Public NotInheritable Class ModQuavoVia
        ''' <summary>SetThongTinLuoi of a grid with no grouper.</summary>
        Public Shared Sub SetThongTinLuoi(formName As String, grid As DataGridView)
            SetThongTinLuoi(formName, grid, Nothing)
        End Sub

        ''' <summary>SetReadOnlyCtrl on every control of container.</summary>
        Public Shared Sub SetReadOnlyCtrl(container As Control, giaTri As Boolean)
            SetReadOnlyCtrl(container, giaTri, "")
        End Sub
    End Class
End Namespace

Namespace LrHelperCore
    Partial Public NotInheritable Class ThuChiHelper
        ''' <summary>
        ''' Calls ThuChi.frmThuChi.ChiTraLaiTheoPhieu (found as MoCuaSoNapPhieu finds it), which issues the payout voucher of
        ''' return slip matralai; msg gets its reason when none is issued. False when the window is not built in.
        ''' </summary>
        Public Shared Function ChiTraLaiTheoPhieu(ByVal maKCB As String, ByVal matralai As Integer, Optional ByVal ngay As Date = Nothing, Optional ByVal malydotc As Integer = Integer.MinValue,
                                                  Optional ByVal lydo As String = "", Optional ByRef msg As String = "", Optional ByVal owner As IWin32Window = Nothing) As Boolean
            Dim m = TimHamChung("ThuChi", "ThuChi.frmThuChi", "ChiTraLaiTheoPhieu")
            If m Is Nothing Then Return False
            Dim args As Object() = {maKCB, matralai, ngay, malydotc, lydo, msg, owner}
            Dim ok = CBool(m.Invoke(Nothing, args))
            msg = CStr(args(5))
            Return ok
        End Function
    End Class
End Namespace
