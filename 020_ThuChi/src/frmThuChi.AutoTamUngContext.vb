' Drives frmThuChi through an automatic voucher without user input: a caller fills a context's
' public fields, then calls its Run method, whose (sender, e) signature fits an event handler. Run
' in AutoTamUngContext, AutoTamUngContext2 and AutoChiHoanUngContext opens a new voucher with
' ThemPhieu, strips the form down to the save, print and exit buttons, prefills it and, when
' AutoSave is LuuLuons.Co, clicks the save button itself. ResultMessage is the shared channel
' between these steps: ThemPhieu receives it, the prefill runs only while it is empty, and a
' leading "$$$$" decides whether the form is shown again or closed. The copy constructors
' duplicate a context field by field, so the copy works on the same form and dictionary.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuChi
    Inherits Form

    Partial Friend Class AutoTamUngContext
        ''' <summary>
        ''' Set back to False on the paths that finish the run (patient not loaded, marker handled);
        ''' callers can poll it to know the automatic step is over.
        ''' </summary>
        Public IsBusy As Boolean
        ''' <summary>
        ''' When True, Run leaves the cursor as it is instead of resetting it through
        ''' ModGiapSys.SetCursor(Nothing).
        ''' </summary>
        Public KeepCursor As Boolean
        ''' <summary>
        ''' Optional extras; Run reads only the AddParamKeys.MaHinhThucTT entry, and a Nothing
        ''' dictionary is allowed.
        ''' </summary>
        Public AddParams As Dictionary(Of String, Object)
        Public HideOnClose As Boolean
        ''' <summary>
        ''' Passed into ThemPhieu and inspected afterwards; an empty value means the prefill and
        ''' save go ahead, and "$$$$" at its start marks the save outcome.
        ''' </summary>
        Public ResultMessage As String
        Public ThuChiForm As frmThuChi
        ''' <summary>
        ''' Only LuuLuons.Co triggers the automatic save and the close-or-hide handling that follows
        ''' it.
        ''' </summary>
        Public AutoSave As frmThuChi.LuuLuons
        Public LyDo As String
        Public PID As String
        ''' <summary>
        ''' Integer.MinValue means "not supplied" and leaves the reason list untouched; the field's
        ''' default is 0, which is written to the list as a real value.
        ''' </summary>
        Public LyDoId As Integer
        Public NgayLap As Date
        ''' <summary>
        ''' Double.MinValue means "not supplied"; the default 0 is not skipped and puts "0" into the
        ''' amount box.
        ''' </summary>
        Public SoTien As Double

        ''' <summary>
        ''' If NapBenhNhan fails for PID, the run ends at once with the form hidden or closed and no
        ''' voucher opened.
        ''' </summary>
        Public Sub Run(sender As Object, e As EventArgs)
            If Not ThuChiForm.NapBenhNhan(PID) Then
                IsBusy = False
                If HideOnClose Then ThuChiForm.Hide() Else ThuChiForm.Close()
            Else
                ' Gives the save button no left margin, so it sits tight against the edge once the
                ' other buttons in its row are hidden below.
                ThuChiForm.btnLuu.Margin = New Padding(0, 3, 3, 3)
                ThuChiForm.ThemPhieu(False, ResultMessage)
                ' Hides the header panels and every control in fpnButons in one call; the next
                ' line re-shows only the four buttons this flow needs, so the order of the two
                ' calls matters.
                ModGiapSys.SetPropertySameValue("Visible", False, New Object() {ThuChiForm.pnlThongTin, ThuChiForm.pnlLine2Header, ThuChiForm.btnHoaDonDT, ThuChiForm.pnlTimPhieu, ThuChiForm.fpnButons.Controls})
                ModGiapSys.SetPropertySameValue("Visible", True, New Object() {ThuChiForm.btnLuu, ThuChiForm.btnInChiPhi, ThuChiForm.btnInPhieu, ThuChiForm.btnThoat})
                ' Patient data is fixed by NapBenhNhan and must not be edited in the automatic
                ' flow.
                ThuChiForm.uctHanhChinh.ReadOnly = True
                ' Prefill only when ThemPhieu left no message; otherwise the form is left as
                ' ThemPhieu set it and the message is handled below.
                If ModGiapSys.IsNullOrEmpty(ResultMessage) Then
                    If Not ModGiapSys.IsNullOrEmpty(NgayLap) Then ThuChiForm.uctNgayLap.Value = NgayLap
                    ' Setting SelectedValue first picks the reason from the list; a non-empty LyDo
                    ' then overwrites the displayed text.
                    If LyDoId <> Integer.MinValue Then ThuChiForm.txtLyDoTK.SelectedValue = LyDoId
                    If Not ModGiapSys.IsNullOrEmpty(LyDo) Then ThuChiForm.txtLyDoTK.Text = LyDo
                    If AddParams IsNot Nothing AndAlso AddParams.Keys.Contains(AddParamKeys.MaHinhThucTT) Then ThuChiForm.txtHtThToan.SelectedValue = AddParams(AddParamKeys.MaHinhThucTT)
                    ' CStr uses the current culture, so 1500000.5 becomes "1500000.5" or
                    ' "1500000,5" depending on the machine settings.
                    If SoTien <> Double.MinValue Then ThuChiForm.txtTienBangSo.Text = CStr(SoTien)
                    If AutoSave = LuuLuons.Co Then
                        ' Raised only around the programmatic click and lowered again in the
                        ' branches below once the outcome is known.
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = True
                        ThuChiForm.btnLuu.PerformClick()
                        ' After a save that left the form out of view mode, the message is set to
                        ' exactly "$$$$", which the branches below treat as a marker.
                        If Not ThuChiForm.IsViewMode Then ResultMessage = "$$$$"
                    End If
                End If
                ' Two parallel trees follow: the first applies only to an automatic save on a form
                ' in Add mode and adds a close for an empty message and a message box for a plain
                ' one.
                If AutoSave = LuuLuons.Co AndAlso ThuChiForm.AccessFlag = AccessFlags.Add Then
                    ' Exactly "$$$$": bring the form back on screen over its owner, restore full
                    ' opacity, clear the busy state and empty the message so the final
                    ' ErrorMessage call is skipped.
                    If ResultMessage = "$$$$" Then
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = False
                        If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                        ThuChiForm.CenterToScreen()
                        ThuChiForm.Opacity = 1
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        IsBusy = False
                        ResultMessage = ""
                    ElseIf ResultMessage.IndexOf("$$$$") = 0 Then
                        If HideOnClose Then ThuChiForm.Hide() Else ThuChiForm.Close()
                        IsBusy = False
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        ModMsgBox.MsgBox(Replace(ResultMessage, "$$$$", ""), "Tự động tạm ứng", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                        ResultMessage = ""
                    ElseIf ModGiapSys.IsNullOrEmpty(ResultMessage) Then
                        If HideOnClose Then ThuChiForm.Hide() Else ThuChiForm.Close()
                    Else
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = False
                        If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                        ThuChiForm.CenterToScreen()
                        ThuChiForm.Opacity = 1
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        ModMsgBox.MsgBox(ResultMessage, "Tự động tạm ứng", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                    End If
                Else
                    ' Same marker handling as above for forms not in Add mode or runs without auto
                    ' save.
                    If ResultMessage = "$$$$" Then
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = False
                        If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                        ThuChiForm.CenterToScreen()
                        ThuChiForm.Opacity = 1
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        IsBusy = False
                        ResultMessage = ""
                    ElseIf ResultMessage.IndexOf("$$$$") = 0 Then
                        If HideOnClose Then ThuChiForm.Hide() Else ThuChiForm.Close()
                        IsBusy = False
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        ModMsgBox.MsgBox(Replace(ResultMessage, "$$$$", ""), "Tự động tạm ứng", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                        ResultMessage = ""
                    Else
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = False
                        If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                        ThuChiForm.CenterToScreen()
                        ThuChiForm.Opacity = 1
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                    End If
                End If
                ' Reached with a non-empty message only on the branches that did not clear it: a
                ' plain message that neither equals nor starts with "$$$$".
                If Not ModGiapSys.IsNullOrEmpty(ResultMessage) Then ThuChiForm.ErrorMessage(ResultMessage, "", True, True)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Holds the same fields as AutoTamUngContext and adds a copy constructor.
    ''' </summary>
    Friend Class AutoTamUngContext2
        Public IsBusy As Boolean
        Public KeepCursor As Boolean
        Public AddParams As Dictionary(Of String, Object)
        Public HideOnClose As Boolean
        Public ResultMessage As String
        Public ThuChiForm As frmThuChi
        Public AutoSave As frmThuChi.LuuLuons
        Public LyDo As String
        Public PID As String
        Public LyDoId As Integer
        Public NgayLap As Date
        Public SoTien As Double

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies all twelve fields; AddParams and ThuChiForm are references, so the copy shares
        ''' the same dictionary and form. A Nothing argument yields a context with default values,
        ''' where LyDoId and SoTien are 0, not the MinValue "not supplied" markers.
        ''' </summary>
        Public Sub New(other As frmThuChi.AutoTamUngContext2)
            If other IsNot Nothing Then
                IsBusy = other.IsBusy
                AutoSave = other.AutoSave
                KeepCursor = other.KeepCursor
                ResultMessage = other.ResultMessage
                PID = other.PID
                HideOnClose = other.HideOnClose
                NgayLap = other.NgayLap
                LyDoId = other.LyDoId
                LyDo = other.LyDo
                ThuChiForm = other.ThuChiForm
                AddParams = other.AddParams
                SoTien = other.SoTien
            End If
        End Sub

        ''' <summary>
        ''' Runs exactly the same steps, marker rules and ordering as AutoTamUngContext.Run; a
        ''' change to one should be mirrored in the other.
        ''' </summary>
        Public Sub Run(sender As Object, e As EventArgs)
            If Not ThuChiForm.NapBenhNhan(PID) Then
                IsBusy = False
                If HideOnClose Then ThuChiForm.Hide() Else ThuChiForm.Close()
            Else
                ThuChiForm.btnLuu.Margin = New Padding(0, 3, 3, 3)
                ThuChiForm.ThemPhieu(False, ResultMessage)
                ModGiapSys.SetPropertySameValue("Visible", False, New Object() {ThuChiForm.pnlThongTin, ThuChiForm.pnlLine2Header, ThuChiForm.btnHoaDonDT, ThuChiForm.pnlTimPhieu, ThuChiForm.fpnButons.Controls})
                ModGiapSys.SetPropertySameValue("Visible", True, New Object() {ThuChiForm.btnLuu, ThuChiForm.btnInChiPhi, ThuChiForm.btnInPhieu, ThuChiForm.btnThoat})
                ThuChiForm.uctHanhChinh.ReadOnly = True
                If ModGiapSys.IsNullOrEmpty(ResultMessage) Then
                    If Not ModGiapSys.IsNullOrEmpty(NgayLap) Then ThuChiForm.uctNgayLap.Value = NgayLap
                    If LyDoId <> Integer.MinValue Then ThuChiForm.txtLyDoTK.SelectedValue = LyDoId
                    If Not ModGiapSys.IsNullOrEmpty(LyDo) Then ThuChiForm.txtLyDoTK.Text = LyDo
                    If AddParams IsNot Nothing AndAlso AddParams.Keys.Contains(AddParamKeys.MaHinhThucTT) Then ThuChiForm.txtHtThToan.SelectedValue = AddParams(AddParamKeys.MaHinhThucTT)
                    If SoTien <> Double.MinValue Then ThuChiForm.txtTienBangSo.Text = CStr(SoTien)
                    If AutoSave = LuuLuons.Co Then
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = True
                        ThuChiForm.btnLuu.PerformClick()
                        If Not ThuChiForm.IsViewMode Then ResultMessage = "$$$$"
                    End If
                End If
                If AutoSave = LuuLuons.Co AndAlso ThuChiForm.AccessFlag = AccessFlags.Add Then
                    If ResultMessage = "$$$$" Then
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = False
                        If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                        ThuChiForm.CenterToScreen()
                        ThuChiForm.Opacity = 1
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        IsBusy = False
                        ResultMessage = ""
                    ElseIf ResultMessage.IndexOf("$$$$") = 0 Then
                        If HideOnClose Then ThuChiForm.Hide() Else ThuChiForm.Close()
                        IsBusy = False
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        ModMsgBox.MsgBox(Replace(ResultMessage, "$$$$", ""), "Tự động tạm ứng", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                        ResultMessage = ""
                    ElseIf ModGiapSys.IsNullOrEmpty(ResultMessage) Then
                        If HideOnClose Then ThuChiForm.Hide() Else ThuChiForm.Close()
                    Else
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = False
                        If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                        ThuChiForm.CenterToScreen()
                        ThuChiForm.Opacity = 1
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        ModMsgBox.MsgBox(ResultMessage, "Tự động tạm ứng", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                    End If
                Else
                    If ResultMessage = "$$$$" Then
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = False
                        If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                        ThuChiForm.CenterToScreen()
                        ThuChiForm.Opacity = 1
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        IsBusy = False
                        ResultMessage = ""
                    ElseIf ResultMessage.IndexOf("$$$$") = 0 Then
                        If HideOnClose Then ThuChiForm.Hide() Else ThuChiForm.Close()
                        IsBusy = False
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                        ModMsgBox.MsgBox(Replace(ResultMessage, "$$$$", ""), "Tự động tạm ứng", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                        ResultMessage = ""
                    Else
                        ThuChiForm._flgKhongNapLaiDlTruocLuu = False
                        If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                        ThuChiForm.CenterToScreen()
                        ThuChiForm.Opacity = 1
                        If Not KeepCursor Then ModGiapSys.SetCursor(Nothing)
                    End If
                End If
                If Not ModGiapSys.IsNullOrEmpty(ResultMessage) Then ThuChiForm.ErrorMessage(ResultMessage, "", True, True)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Context for an automatic advance-refund voucher; it has no patient, amount, busy or cursor
    ''' fields, and its Run neither loads a patient nor uses the "$$$$" marker.
    ''' </summary>
    Friend Class AutoChiHoanUngContext
        Public AddParams As Dictionary(Of String, Object)
        Public HideOnClose As Boolean
        Public ResultMessage As String
        Public ThuChiForm As frmThuChi
        Public AutoSave As frmThuChi.LuuLuons
        Public LyDo As String
        Public LyDoId As Integer
        Public NgayLap As Date

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies all eight fields; a Nothing argument leaves defaults, where LyDoId 0 is written
        ''' to the reason list.
        ''' </summary>
        Public Sub New(other As frmThuChi.AutoChiHoanUngContext)
            If other IsNot Nothing Then
                NgayLap = other.NgayLap
                HideOnClose = other.HideOnClose
                LyDoId = other.LyDoId
                LyDo = other.LyDo
                AddParams = other.AddParams
                ResultMessage = other.ResultMessage
                AutoSave = other.AutoSave
                ThuChiForm = other.ThuChiForm
            End If
        End Sub

        ''' <summary>
        ''' The form is prepared the same way as in AutoTamUngContext.Run, but the current patient
        ''' of the form is used as it stands.
        ''' </summary>
        Public Sub Run(sender As Object, e As EventArgs)
            ThuChiForm.btnLuu.Margin = New Padding(0, 3, 3, 3)
            ThuChiForm.ThemPhieu(False, ResultMessage)
            ModGiapSys.SetPropertySameValue("Visible", False, New Object() {ThuChiForm.pnlThongTin, ThuChiForm.pnlLine2Header, ThuChiForm.btnHoaDonDT, ThuChiForm.pnlTimPhieu, ThuChiForm.fpnButons.Controls})
            ModGiapSys.SetPropertySameValue("Visible", True, New Object() {ThuChiForm.btnLuu, ThuChiForm.btnInChiPhi, ThuChiForm.btnInPhieu, ThuChiForm.btnThoat})
            ThuChiForm.uctHanhChinh.ReadOnly = True
            If ModGiapSys.IsNullOrEmpty(ResultMessage) Then
                If Not ModGiapSys.IsNullOrEmpty(NgayLap) Then ThuChiForm.uctNgayLap.Value = NgayLap
                If LyDoId <> Integer.MinValue Then ThuChiForm.txtLyDoTK.SelectedValue = LyDoId
                If Not ModGiapSys.IsNullOrEmpty(LyDo) Then ThuChiForm.txtLyDoTK.Text = LyDo
                If AddParams IsNot Nothing AndAlso AddParams.Keys.Contains(AddParamKeys.MaHinhThucTT) Then ThuChiForm.txtHtThToan.SelectedValue = AddParams(AddParamKeys.MaHinhThucTT)
                ' Ticking chkChiHoanUng before the click makes the saved voucher the refund kind.
                ThuChiForm.chkChiHoanUng.Checked = True
                ' No suppress flag is set around this click, unlike the advance flow.
                If AutoSave = LuuLuons.Co Then ThuChiForm.btnLuu.PerformClick()
            End If
            ' With auto save in Add mode, an empty message closes or hides the form, and any
            ' message shows the form again with a box titled for the refund; no ErrorMessage call
            ' follows in this class.
            If AutoSave = LuuLuons.Co AndAlso ThuChiForm.AccessFlag = AccessFlags.Add Then
                If ModGiapSys.IsNullOrEmpty(ResultMessage) Then
                    If HideOnClose Then ThuChiForm.Hide() Else ThuChiForm.Close()
                Else
                    If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                    ThuChiForm.CenterToScreen()
                    ThuChiForm.Opacity = 1
                    ModMsgBox.MsgBox(ResultMessage, "Tự động chi hoàn ứng", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                End If
            Else
                ' Without auto save, or outside Add mode, the form is only brought back on screen
                ' for the user to finish.
                If ThuChiForm.Owner IsNot Nothing Then ThuChiForm.Location = ThuChiForm.Owner.Location
                ThuChiForm.CenterToScreen()
                ThuChiForm.Opacity = 1
            End If
        End Sub
    End Class

    Partial Friend Class AutoPhieuContext
        Public IsBusy As Boolean
        Public KeepCursor As Boolean
        Public AddParams As Dictionary(Of String, Object)
        Public HideOnClose As Boolean
        Public ResultMessage As String
        Public ThuChiForm As frmThuChi
        Public AutoSave As frmThuChi.LuuLuons
        Public LyDo As String
        Public LyDoId As Integer
        Public NgayLap As Date
        ''' <summary>
        ''' Option1 and Option2 are copied by the constructor; no code shown here reads them.
        ''' </summary>
        Public Option1 As Boolean
        Public Option2 As Boolean

        ''' <summary>
        ''' Copies each of the twelve fields declared here, sharing the form and dictionary
        ''' references; a Nothing argument leaves every field at its default.
        ''' </summary>
        Public Sub New(other As frmThuChi.AutoPhieuContext)
            If other IsNot Nothing Then
                NgayLap = other.NgayLap
                AutoSave = other.AutoSave
                KeepCursor = other.KeepCursor
                IsBusy = other.IsBusy
                LyDoId = other.LyDoId
                LyDo = other.LyDo
                AddParams = other.AddParams
                ResultMessage = other.ResultMessage
                Option1 = other.Option1
                Option2 = other.Option2
                HideOnClose = other.HideOnClose
                ThuChiForm = other.ThuChiForm
            End If
        End Sub

        Public Sub New()
        End Sub
    End Class

End Class
