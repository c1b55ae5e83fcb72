Imports System.ComponentModel
Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>
    ''' Prints the discharge forms (phôi) of one patient: every template gets makcb and the discharge
    ''' signature slots.
    ''' </summary>
    Public Class BtnInPhoi
        Inherits BtnPrint

        <Browsable(False)>
        Public Property MaKCB As String = ""
        <Browsable(False)>
        Public Property StInfo As TrangThaiBN

        Public Sub New()
            KeyMauIn = "InPhoi"
        End Sub

        Private Sub BtnInPhoi_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles Me.PrintParamNeeded
            e.Params.TrySetValue("makcb", MaKCB)
            If e.SignaturePredef.Count = 0 Then PrintSupport.BtnPrintHelper.InitSignaturePredefInPhoi(e)
        End Sub
    End Class

    ''' <summary>
    ''' The Pay button of the billing screens: pays the loaded patient, or cancels the payment when
    ''' the patient is already paid, through the billing library; StateChanged follows a change.
    ''' </summary>
    Partial Public Class BtnThanhToan
        Inherits LrSystemCore.ExPanelSplitButton

        Public Event StateChanged(sender As Object, e As EventArgs)

        <Browsable(False)>
        Public Property Db As CommonComponents.IDatabaseAccess
        <Browsable(False)>
        Public Property MaKCB As String = ""
        <Browsable(False)>
        Public Property StInfo As TrangThaiBN
        ''' <summary>When False the form gives StInfo itself and NapBenhNhan does not load it.</summary>
        <Browsable(False)>
        Public Property TuNapTrangThaiBN As Boolean = True
        ''' <summary>The discharge-forms button that follows the paid patient.</summary>
        Public Property BtnInPhoi As BtnInPhoi
        <Browsable(False)>
        Public Property NgayRV As Date
        <Browsable(False)>
        Public Property NgayTT As Date
        <Browsable(False)>
        Public Property STT As String = ""

        ''' <summary>Loads the payment state of maKCB (status, discharge and payment dates, number).</summary>
        Public Sub NapBenhNhan(maKCB As String)
            Me.MaKCB = If(maKCB, "")
            NgayRV = Date.MinValue : NgayTT = Date.MinValue : STT = ""
            If TuNapTrangThaiBN Then
                StInfo = New TrangThaiBN()
                If Db IsNot Nothing Then StInfo.DB = Db
                Dim loi As String = ""
                If Me.MaKCB <> "" AndAlso Not StInfo.SetMaKCB(Me.MaKCB, LayTrangThaiBNOptions.TatCa, loi) Then
                    ModMsgBox.MsgBox(loi)
                    Return
                End If
            End If
            If StInfo Is Nothing OrElse Me.MaKCB = "" Then Return
            NgayRV = StInfo.NgayRaVien
            NgayTT = StInfo.NgayThanhToan
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("thanhtoanrv", msg, "makcb = @makcb", "makcb", SqlDbType.NVarChar, Me.MaKCB)
            If tb IsNot Nothing AndAlso tb.Rows.Count > 0 AndAlso tb.Columns.Contains("stt") Then STT = tb.Rows(0)("stt").ToString()
            If BtnInPhoi IsNot Nothing Then BtnInPhoi.MaKCB = Me.MaKCB : BtnInPhoi.StInfo = StInfo
        End Sub

        Private Sub BtnThanhToan_Click(sender As Object, e As EventArgs) Handles Me.Click
            If MaKCB = "" Then Return
            Dim msg As String = ""
            Dim ok As Boolean
            Try
                If StInfo IsNot Nothing AndAlso StInfo.DaThanhToan Then
                    ok = If(Db Is Nothing, ClsThanhToan.HuyThanhToanBN(MaKCB, msg:=msg), ClsThanhToan.HuyThanhToanBNDb(Db, MaKCB, msg:=msg))
                Else
                    Dim ngayTt As Date = If(NgayTT = Date.MinValue, ModLinhHel.Now(Nothing), NgayTT)
                    Dim ngayRv As Date = If(NgayRV = Date.MinValue, ngayTt, NgayRV)
                    ok = If(Db Is Nothing, ClsThanhToan.ThanhToanBN(MaKCB, ngayTt, ngayRv, msg:=msg), ClsThanhToan.ThanhToanBNdb(Db, MaKCB, ngayTt, ngayRv, msg:=msg))
                End If
            Catch ex As Exception
                ok = False : msg = ex.Message
            End Try
            If Not ok OrElse Not String.IsNullOrEmpty(msg) Then
                ModMsgBox.MsgBox(msg)
                Return
            End If
            Dim tuNap As Boolean = TuNapTrangThaiBN
            TuNapTrangThaiBN = True
            NapBenhNhan(MaKCB)
            TuNapTrangThaiBN = tuNap
            RaiseEvent StateChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Escape closes the open drop-down; the shortcut named in the button text, e.g. "Thanh toán (F10)", clicks it.</summary>
        Public Function DoProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If keyData = Keys.Escape AndAlso IsPopupVisible Then HidePopup() : Return True
            If Not Visible OrElse Not Enabled Then Return False
            Dim m = System.Text.RegularExpressions.Regex.Match(If(Text, ""), "\((F\d{1,2})\)")
            Dim k As Keys
            If m.Success AndAlso [Enum].TryParse(m.Groups(1).Value, k) AndAlso keyData = k Then
                PerformClick()
                Return True
            End If
            Return False
        End Function
    End Class

End Namespace
