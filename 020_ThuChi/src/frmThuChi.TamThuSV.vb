' Opens a phiếu in a frmThuChi window, and creates and saves a new phiếu from a parameter
' dictionary without user input. MoCuaSoNapPhieu checks sophieu through spchkphieuthuchi. It then
' either reuses an open ThuVienPhi form or opens a new one, and on a new form it defers NapPhieu
' until Shown. TamThuSV validates its parameters and drives a form, either the caller's or a
' hidden one built here, through NapBenhNhan, ThemPhieu, field setting and LuuPhieu. It returns
' error text in msg and saved ids in lstMaThuChiOut. Both methods clear the wait cursor only when
' they set it themselves.
Imports CommonComponents
Imports LrComponents
Imports HDDT6.LrHddtAPI
Imports HDDT6.LrHddtAPI.ProcHddtApi
Imports LrConnectData
Imports LrDllSupport.ModGiapSystem
Imports LrEnums
Imports LrHelpers
Imports LrHelpersKySo
Imports LrKyVanTay
Imports LrPhieuKham
Imports LrQuyen
Imports LrSystem
Imports LrThietLap
Imports System.Data.SqlClient
Imports LrSystemCore
Imports LrHelperCore
Imports System.Runtime.InteropServices
Imports KhoaSo
Imports DanhSachBN
Imports HDDT6.LrHddtBusiness.EnumsCore


Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form


    ''' <summary>
    '''     Mở frmThuChi từ phiếu thực hiện.<br></br>
    '''     Giống như vào More > Phiếu thu/chi.<br></br>
    '''     Sử dụng để TẠM THU/CHI cho Sinh viên.
    ''' </summary>
    ''' <param name="sophieu">Không được Rỗng.</param>
    ''' <param name="frm">Không cần truyền giá trị vào. Hàm sẽ tham chiếu giống như TryGetValue.</param>
    Public Shared Sub MoCuaSoNapPhieu(ByVal sophieu As String, Optional ByRef frm As frmThuChi = Nothing)
        ' An empty sophieu returns silently, with no message, and frm stays as passed.
        If IsNullOrEmpty(sophieu) Then
            Return
        End If

        ' If the caller already shows the wait cursor, it keeps it, because EXIT_SUB clears only a
        ' cursor set here.
        Dim wasWaitCursor = IsWaitCursor()
        If Not wasWaitCursor Then SetCursor(Cursors.WaitCursor)

        Dim msg = ""
        Dim dtb = duLieuLamViec_.StoredToDatatable(ProcNames.spchkphieuthuchi, msg, "sophieu", SqlDbType.NVarChar, sophieu)

        ' A non-empty msg from the stored procedure or a Nothing table both end at EXIT_SUB with a
        ' prefixed error.
        If IsNullOrEmpty(msg) AndAlso dtb IsNot Nothing Then

        Else
            msg = "Lỗi khi kiểm tra phiếu: " & IsNullOrEmpty(msg, "Dự liệu Nothing.")
            GoTo EXIT_SUB
        End If

        ' Zero rows means the phiếu does not exist, and only row 0 is read after this.
        If dtb.Rows.Count = 0 Then
            msg = "Số phiếu [" & sophieu & "] không tồn tại hoặc đã bị xóa."
            GoTo EXIT_SUB
        End If

        '---------------------------------------------------------
        'Kiểu này tránh Phiếu bị Save Changes rồi mất :"> do Requery
        Dim formOpened As EventHandler = New EventHandler(Sub(sender As Object, e As EventArgs)
                                                              ' This handler runs only on a newly opened form.
                                                              ' DoEvents lets the form finish its startup work
                                                              ' before NapPhieu, and errors are shown here because
                                                              ' the outer msg has already been reported by then.
                                                              Application.DoEvents()

                                                              Dim msgNap = ""
                                                              Call DirectCast(sender, frmThuChi).NapPhieu(CStr(dtb.Rows(0)("makcb")), CInt(dtb.Rows(0)("mathuchi")), msgNap)
                                                              If Not IsNullOrEmpty(msgNap) Then
                                                                  ModMsgBox.MsgBox(msgNap, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                                                              End If

                                                          End Sub)

        ' An open ThuVienPhi form is reused whatever maloaitc the row holds. Only a new form takes
        ' maloaitc from the row.
        frm = (From formX In Application.OpenForms.OfType(Of frmThuChi)()
               Where formX.MaLoaiTc = MaLoaiTCs.ThuVienPhi
               Select formX
        ).FirstOrDefault()

        If frm IsNot Nothing Then
            ' The flag is raised only around Activate, so it marks just this activation from code.
            frm._flgIgnoreActive = True
            frm.Activate()
            frm._flgIgnoreActive = False

            ' NapPhieu writes into the shared msg, which EXIT_SUB displays.
            frm.NapPhieu(CStr(dtb.Rows(0)("makcb")), CInt(dtb.Rows(0)("mathuchi")), msg)

            GoTo EXIT_SUB
        End If

        ' sMakcbLink is set only on the new-form path, before the form is created.
        sMakcbLink = CStr(dtb.Rows(0)("makcb"))

        frm = New frmThuChi With {.MaLoaiTc = CType(dtb.Rows(0)("maloaitc"), MaLoaiTCs)}

        OpenNewForm(frm, Nothing, False, Nothing, DialogResult.Cancel, False, False)

        Dim frmMoi = frm

        ' A new form that is not among the open forms, or whose hasShowModal is True, gets no
        ' Shown handler, so its phiếu is never loaded.
        frm = (From formX In Application.OpenForms.OfType(Of frmThuChi)()
               Where formX Is frmMoi AndAlso formX.hasShowModal = False
               Select formX
        ).FirstOrDefault()

        If frm IsNot Nothing Then
            AddHandler frm.Shown, formOpened
        End If


EXIT_SUB:
        If Not wasWaitCursor Then SetCursor(Nothing)


        If Not IsNullOrEmpty(msg) Then

            ModMsgBox.MsgBox(msg, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)

        End If

    End Sub

    Public Overloads Shared Sub TamThuSV(ByVal frmAct As frmThuChi, ByVal params As Dictionary(Of String, Object), ByRef msg As String, ByRef lstMaThuChiOut As List(Of Int32))
        Dim wasWaitCursor = IsWaitCursor()
        If Not wasWaitCursor Then SetCursor(Cursors.WaitCursor)


        Dim manv% = Integer.MinValue

        Dim ailam$ = ""


        ' The parameters manv, ailam, makcb and sotien are required. The first missing one sets
        ' msg and jumps to THOAT, leaving lstMaThuChiOut untouched.
        If Not params.TryGetValue("manv", manv) Then
            msg = "Thiếu tham số [manv]."
            GoTo THOAT

        End If

        If Not params.TryGetValue("ailam", ailam) Then
            msg = "Thiếu tham số [ailam]."
            GoTo THOAT

        End If

        If IsNullOrEmpty(ailam) Then
            ailam = "(Gọi từ Service)"
        End If


        Dim makcb$ = Nothing
        Dim sotien@ = Nothing

        If Not params.TryGetValue("makcb", makcb) Then
            msg = "Thiếu tham số [makcb]."
            GoTo THOAT
        End If

        If Not params.TryGetValue("sotien", sotien) Then
            msg = "Thiếu tham số [sotien]."
            GoTo THOAT
        End If

        ' A sotien of 0 or -5, for example, is rejected before any form is touched.
        If sotien <= 0 Then
            ''Không cho nhỏ hơn hoặc bằng zezo các kiểu gì hết <3
            msg = "[sotien] bắt buộc phải > 0."
            GoTo THOAT
        End If


        Dim mahinhthuctt% = Integer.MinValue
        Dim malydotc% = Integer.MinValue
        Dim noidungtc$ = ""

        ' A value of 0 is treated as absent and mapped to Integer.MinValue, which later leaves the
        ' combo selection unchanged.
        If params.ContainsKey("mahinhthuctt") Then
            mahinhthuctt = params("mahinhthuctt")

            If mahinhthuctt = 0 Then
                mahinhthuctt = Integer.MinValue

            End If

        End If

        If params.ContainsKey("malydotc") Then
            malydotc = params("malydotc")

            If malydotc = 0 Then
                malydotc = Integer.MinValue

            End If

        End If

        ' noidungtc defaults to empty and is always written to txtNoiDung, so it clears the text
        ' when the key is missing.
        If params.ContainsKey("noidungtc") Then
            noidungtc = params("noidungtc")

            If IsNullOrEmpty(noidungtc) Then
                noidungtc = ""

            End If

        End If


        '---------------------------------------------------------------------------------------------------------

        Dim frm As frmThuChi = frmAct
        Dim hasNew = False

        ' With no usable form, a hidden one is built off-screen at -9999,-9999 with a manual start
        ' position.
        If frm Is Nothing OrElse frm.IsDisposed Then
            Console.WriteLine("Create New frmThuChi.")

            Dim frmNew As New frmThuChi(MaLoaiTCs.ThuVienPhi)
            With frmNew
                .Location = New Point(-9999, -9999)
                .StartPosition = FormStartPosition.Manual

                ._flgTuDong = True
                ._flgIgnoreActive = True
            End With

            frm = frmNew
            frm.Icon = TaoIconTien()

            hasNew = True

        End If


        ' These fields are set on a caller's form as well, and are not reset before returning.
        frm._flgKhongKtQuyen = True
        frm._maNVLapPhieu = manv


        If hasNew = True Then
            ' A form that is never shown gets its Load and then its Shown handlers called directly
            ' to initialise it.
            frm.frmThuChi_Load(Nothing, Nothing)
            frm.frmThuChi_Shown(Nothing, Nothing)

        End If
        '###################################################

        If frm.AccessFlag <> AccessFlags.Normal Then
            ' Any AccessFlag other than Normal aborts the call, including on a form the caller
            ' passed in.
            msg = "FrmThuChi đang ở trạng thái bận, xin vui lòng thử lại sau."
            GoTo THOAT

        End If

        frm._aiLamRef = ailam

        ' Order matters here: the makcb is loaded before ThemPhieu, and amount and fields are set
        ' before LuuPhieu.
        Call frm.NapBenhNhan(makcb)

        Call frm.ThemPhieu(False, msg)

        If Not IsNullOrEmpty(msg) Then
            GoTo THOAT

        End If

        ' The amount is set both as the Decimal TienPhieu and, converted to Double, through
        ' SetTienBangSo.
        frm.TienPhieu = sotien

        frm.SetTienBangSo(Convert.ToDouble(sotien))

        '-------


        If Not mahinhthuctt = Integer.MinValue Then
            frm.txtHtThToan.SelectedValue = mahinhthuctt
        End If


        If Not malydotc = Integer.MinValue Then
            frm.txtLyDoTK.SelectedValue = malydotc
        End If

        frm.txtNoiDung.Text = noidungtc


        Dim flgSaved As Boolean = False
        Dim lstMaThuChi As List(Of Int32) = Nothing

        ' A failed save resets the access flag. A non-empty msg then exits without output, even
        ' when LuuPhieu returned True.
        If Not frm.LuuPhieu(msg, flgSaved, lstMaThuChi) Then
            frm.SetAccessFlag(AccessFlags.Normal)
        End If
        If Not IsNullOrEmpty(msg) Then
            GoTo THOAT
        End If

        ' Ids are handed back only when msg is still empty after saving.
        lstMaThuChiOut = lstMaThuChi

THOAT:
        If Not wasWaitCursor Then SetCursor(Nothing)

        ' Only a form created here is disposed, so a caller's form keeps the new state.
        If hasNew Then frm.Dispose()


    End Sub

    Public Overloads Shared Sub TamThuSV(ByVal params As Dictionary(Of String, Object), ByRef msg As String, ByRef lstMaThuChiOut As List(Of Int32))
        ' This overload always works on a temporary hidden form.
        TamThuSV(Nothing, params, msg, lstMaThuChiOut)

    End Sub

End Class
