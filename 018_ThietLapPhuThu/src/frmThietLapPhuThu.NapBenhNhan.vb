' Loads a patient's data by code, saves edits with a discharge check, and routes keyboard
' shortcuts for the form. Assigning MaKCB at runtime calls NapBenhNhan. NapBenhNhan reads the
' patient status, recalculates charges for unpaid patients, loads all data and rebuilds the
' interface. Luu rereads the status, blocks saving for discharged patients unless they are
' unlocked, then validates, saves, switches to view mode and reloads. The _bFlgIgnore and
' _bFlgCmdKey flags are raised and cleared only by the outermost call that set them.
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmThietLapPhuThu
    Inherits Form

#Region "Khai báo"

#Region "Menu DsachBn"

#End Region

#End Region


#Region "Properties"

    Public Property AccessFlag As LrHelperCore.AccessFlags
        Get
            Return _AccessFlag
        End Get

        Protected Friend Set(value As LrHelperCore.AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    Public ReadOnly Property DB As LrSystemCore.ConnectData
        Get
            Return LrSystemCore.duLieuLamViec_
        End Get
    End Property

    Public ReadOnly Property IsViewMode As Boolean
        Get
            ' True only for exactly View. Any other flag value counts as editable.
            Return _AccessFlag = LrHelperCore.AccessFlags.View
        End Get
    End Property

#Region "Menu DsachBn"

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property MaKCB As String
        Get
            Return _MaKCB
        End Get

        Set(value As String)
            ' The setter stores nothing itself. Outside the designer it only triggers a load.
            If Not DesignMode Then
                NapBenhNhan(value)
            End If
        End Set
    End Property

    Public ReadOnly Property StInfo As LrHelperCore.TrangThaiBN
        Get
            Return uctHanhChinh.StInfo
        End Get
    End Property

    Public Shared ReadOnly Property QuyenCS As String
        Get
            Return LrSystemCore.Quyens.CsThietLapPhuThu
        End Get
    End Property

#End Region

    Public ReadOnly Property KeyLuuVet As String
        Get
            Return LrSystemCore.StrJoin(New String() {Me.Name, MaKCB}, "~", "{", "}")
        End Get
    End Property


    Private Property SrcChiPhi As DataTable
        Set(value As DataTable)
            grgNhom.DataSource = value

            ' The label height reset is skipped while the label does not exist.
            If _lblCpBorderRight Is Nothing Then Return
            _lblCpBorderRight.Height = 1
        End Set
        Get
            Return DirectCast(dtgChiPhi.DataSource, DataTable)
        End Get
    End Property

    Private ReadOnly Property DefaultView As DataView
        Get
            ' Returns Nothing when no table is bound.
            Return If(SrcChiPhi Is Nothing, Nothing, SrcChiPhi.DefaultView)
        End Get
    End Property

#End Region

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Return DoProcessCmdKey(msg, keyData)
    End Function

#Region "DsachBn"

    Public Function NapBenhNhan(sMaKCB As String) As Boolean
        Dim msg = ""

        ' Remembering the existing cursor state lets a nested call leave an outer caller's wait
        ' cursor in place.
        Dim flgIsWaitCursor = IsWaitCursor()

        If Not flgIsWaitCursor Then SetCursor(Cursors.WaitCursor)
        ' Only the call that raised _bFlgIgnore clears it at Xuat.
        Dim bFlgIgnore = _bFlgIgnore
        If Not bFlgIgnore Then _bFlgIgnore = True

        ' The status must be loaded first because the next step reads StInfo.DaThanhToan.
        DoGetData(sMaKCB, Datas.TrangThaiBN, True, msg)
        If Not IsNullOrEmpty(msg) Then GoTo Xuat

        ' Charges are recalculated only for a non-empty code on an unpaid patient. A recalculation
        ' error is shown but does not stop the load.
        If Not IsNullOrEmpty(sMaKCB) AndAlso Not StInfo.DaThanhToan Then
            Dim msgTt As String = ""
            ClsThanhToan.TinhTienBN(sMaKCB, LrHelperCore.TinhTienBNOptions.CapNhatChiPhiThayDoi, msgTt, Nothing)
            If Not IsNullOrEmpty(msgTt) Then ErrorMessage(msgTt, "", False, True)
        End If

        DoGetData(sMaKCB, Datas.TatCa, True, msg)
        If Not IsNullOrEmpty(msg) Then GoTo Xuat


' Both success and failure reach this label, so the flag, interface and cursor are always
' restored. The result is True only when msg is empty.
Xuat:
        If Not bFlgIgnore Then _bFlgIgnore = False
        InitInterface()
        If Not flgIsWaitCursor Then SetCursor(Nothing)


        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg, "", True, True)

        Return IsNullOrEmpty(msg)
    End Function

    Public Function ReLoad() As Boolean
        Return ReLoad(Datas.TatCa)
    End Function

    Public Function Luu(Optional ByRef msg As String = "") As Boolean
        ' Rereading the status just before saving checks the latest discharge and lock state.
        DoGetData(MaKCB, Datas.TrangThaiBN, True, msg)
        If Not IsNullOrEmpty(msg) Then GoTo Xuat

        '-------------------------------------
        If StInfo.DangKyRaVien AndAlso
           (Not bCpDcChiPhiSauRv OrElse StInfo.DaKhoaThanhToan) AndAlso
           (Not IsAdmin() OrElse StInfo.DaChotThanhToan OrElse Not StInfo.MoKhoaTamThoi) Then
            ' Saving is refused after a discharge registration when post-discharge edits are off
            ' or payment is locked. The only exception is an admin whose temporary unlock is
            ' active and whose payment is not finalized.
            msg = "Bệnh nhân đã " & If(StInfo.DaThanhToan, "thanh toán ra viện.", "đăng ký ra viện")
            InitInterface()
            GoTo Xuat
        End If

        If Not ValidateData(msg) Then GoTo Xuat

        If Not DoSaveData(msg) Then GoTo Xuat

        ' Only a successful save reaches this point. It returns the form to view mode and
        ' refreshes the data.
        SetAccessFlag(LrHelperCore.AccessFlags.View)
        ReLoad()
Xuat:
        Return IsNullOrEmpty(msg)
    End Function
#End Region

    Protected Overridable Function DoProcessCmdKey(ByRef msg As Message,
                                                   keyData As Keys) As Boolean
        ' A key that arrives while the child control is already handling one is passed on
        ' unhandled.
        If _bFlgCmdKey Then Return False
        Dim ctl As Object = ActiveControl
        ' Follows ActiveControl down through nested containers by late binding to reach the
        ' innermost focused control, which cursor movement uses later.
        While ctl IsNot Nothing AndAlso ctl.GetType().GetProperty("ActiveControl") IsNot Nothing
            ctl = ctl.ActiveControl
        End While


        If keyData = (Keys.Control Or Keys.Shift Or Keys.R) Then
            ReLoad()
            Return True
        End If
        If keyData = Keys.F11 Then
            Using ft As New LrSystemCore.frmDichThuat(Me, "")

                If ft.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then LrSystemCore.CuaSo.Dich(Me, "")
            End Using
            Return True
        End If

        Dim bFlgCmdKey = _bFlgCmdKey
        ' The flag stays raised while uctHanhChinh handles the key, so a call back into this form
        ' returns at the guard above.
        If Not bFlgCmdKey Then _bFlgCmdKey = True
        If uctHanhChinh.DoProcessCmdKey(msg, keyData) Then
            If Not bFlgCmdKey Then _bFlgCmdKey = False
            Return True
        End If
        If Not bFlgCmdKey Then _bFlgCmdKey = False


        ' Ctrl+Shift+P only enables the print button and returns nothing, so the key still falls
        ' through to cursor movement and the base handler.
        If keyData = (Keys.Control Or Keys.Shift Or Keys.P) AndAlso bTaiKhoanPhanMem_ Then
            SetPropertySameValue("Enabled", True, New Object() {btnInPhieu})
        ElseIf (keyData = (Keys.Control Or Keys.F)) Then
            btnLoc.PerformClick()
            Return True
        ElseIf (keyData = Keys.Escape) Then
            btnThoat.PerformClick()
            Return True
        Else
            Select Case keyData
                Case Keys.Control Or Keys.S, Keys.F2
                    btnLuu.PerformClick()
                    Return True
                Case Keys.Control Or Keys.Delete, Keys.F8
                    btnXoa.PerformClick()
                    Return True
                Case Keys.Control Or Keys.P, Keys.F9
                    btnInPhieu.PerformClick()
                    Return True
            End Select
        End If

        ' Keys that no shortcut handles try focus movement first, then the default processing.
        If DiChuyenConTro(keyData, ctl, False, Nothing, Nothing, Nothing, False, True) Then Return True
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
